' Builds a SQL query for the bills of one restaurant and table, adding filters from the arguments
' and from the report form's check boxes and combo boxes, then runs it through
' SQLStringWithOutTran. Each returned row may be skipped or dropped, and the rows that remain add
' their amounts into ReportData.Totals. The amounts are summed in raw units before each row is
' divided by MulEuroCon for display. A summary row is built from the totals and added to the
' table, which is then bound to DGVOrders with the last grid row styled as the total. The query
' text is finally handed to LoadDataGridViewSettings.
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The time filter is skipped only when the range is at least 0 to 2359. For example,
    ''' fromTime=800 and toTime=2359 adds " and cd between 800 and 2359". orderTypes is read only
    ''' when useOrderTypeList is False, and each decimal digit of it becomes one order type.
    ''' </summary>
    Private Sub LoadTableBills(ByVal restNo As Integer, ByVal tableNo As Integer, ByVal fromTime As Integer, ByVal toTime As Integer, ByVal useOrderTypeList As Boolean, ByVal orderTypes As Integer)
        Dim BillTypeClause As String
        Dim p, BillsQuery, ad, ae, af, ag As String
        ' Counts the rows that pass the price filter, and is stored in
        ' ReportData.Totals.zeroorders at the end.
        Dim CountOrdersDel As Integer
        Dim dr As DataRow


        DGVOrders.Visible = True

        BillsQuery = "select              TCASHIERSID,             TRESTNO,              TTABLENO,               CD,                CT1 from PayBills " &
            "where trestno=" & restNo & " and                 TTABLENO=" & tableNo
        If fromTime > 0 Or toTime < 2359 Then
            BillsQuery = BillsQuery & " and cd between " & fromTime & " and " & toTime
        End If
        If CB_Official.Checked Then BillsQuery = BillsQuery & " and isnull(official,0)=1"

        ' Each checked bill type adds the SQL fragment held in its "Qu" column, and the checked
        ' types are joined with OR inside one AND group. With fragments A and B checked, this
        ' gives " and (  ( A)  or  ( B)  )".
        BillTypeClause = ""
        For i As Integer = 0 To CLPayBillType.Items.Count - 1
            If CLPayBillType.GetItemChecked(i) Then
                If BillTypeClause = "" Then
                    BillTypeClause = BillTypeClause & " and (  "
                Else
                    BillTypeClause = BillTypeClause & " or "
                End If

                BillTypeClause = BillTypeClause & " ( " & CLPayBillType.Items.Item(i)("Qu") & ") "
            End If
        Next

        ' The not-paid and cancelled check boxes extend the same OR group, so a bill matches if
        ' any chosen condition holds.
        If CBNotPay.Checked Then
            If BillTypeClause = "" Then
                BillTypeClause = BillTypeClause & " and (  "
            Else
                BillTypeClause = BillTypeClause & " or "
            End If
            BillTypeClause = BillTypeClause & "  ( ISNULL(ct1,0)=NetPAyCashAMount) "
        End If

        If CBCancel.Checked Then
            If BillTypeClause = "" Then
                BillTypeClause = BillTypeClause & " and (  "
            Else
                BillTypeClause = BillTypeClause & " or "
            End If
            BillTypeClause = BillTypeClause & "  ( SALE=200 ) "
        End If
        If Not BillTypeClause = "" Then BillTypeClause = BillTypeClause & " )"
        BillsQuery = BillsQuery + BillTypeClause

        BillTypeClause = ""
        If Not BillTypeClause = "" Then BillTypeClause = BillTypeClause & " )"
        BillsQuery = BillsQuery + BillTypeClause

        ' This filter applies only when the selected value is an Integer above zero and the combo
        ' text is not empty.
        If TypeOf CBGood.SelectedValue Is Integer AndAlso CBGood.SelectedValue > 0 AndAlso Not CBGood.Text = "" Then
            BillsQuery = BillsQuery & " AND EXISTS(SELECT top 1 1 from basket with(nolock) where (CUSTID=BASKETGUID and token=" & CBGood.SelectedValue & ") or (TOKENGROUP=BASKETGUID and TOKEN=" & CBGood.SelectedValue & ") or (TOKENGROUP=BASKETGUID and TOKEN=" & CBGood.SelectedValue & ") or (TOKENSITEM=BASKETGUID and TOKENSITEM=" & CBGood.SelectedValue & ") )"
        End If


        ' Only one customer filter is used, in this order of priority: a non-zero customer code,
        ' then a selected company, then the check box asking for any customer code above zero.
        If Not Me.CustomerCodeVal.Value = 0 Then
            BillsQuery = BillsQuery + " AND EXISTS(SELECT top 1 1 from basket with(nolock) where CUSTID =basketguid and TCUSTOMERCODE=" & CustomerCodeVal.Value & ")"
        ElseIf Not Me.CBCompany.Text = "" AndAlso Not CBCompany.SelectedValue Is Nothing Then
            BillsQuery = BillsQuery & " AND EXISTS(SELECT top 1 1 from basket with(nolock) where CUSTID =basketguid and  TCOMPANY=" & CBCompany.SelectedValue & ")"

        ElseIf CBCustomer.Checked = True Then
            BillsQuery = BillsQuery + " AND EXISTS(SELECT top 1 1 from basket with(nolock) where CUSTID =basketguid and  TCUSTOMERCODE>0)"
        End If
        If useOrderTypeList = True Then

            ' When the order type list is hidden, no order type filter is added even though the
            ' list was requested.
            If CLOrderType.Visible = True Then
                Dim OrderTypeClause As String = ""
                For i As Integer = 0 To CLOrderType.Items.Count - 1
                    If CLOrderType.GetItemChecked(i) Then
                        If OrderTypeClause = "" Then
                            OrderTypeClause = OrderTypeClause & " and (  "
                        Else
                            OrderTypeClause = OrderTypeClause & " or "
                        End If

                        OrderTypeClause = OrderTypeClause & " ( ordertype=" & CLOrderType.Items.Item(i)("id") & ") "
                    End If
                Next
                If Not OrderTypeClause = "" Then OrderTypeClause = OrderTypeClause & " )"
                If Not OrderTypeClause = "" Then BillsQuery = BillsQuery & OrderTypeClause
            End If

        Else
            Dim OrderTypeClause As String = ""

            ' Each character of the number becomes one OR term. For example, 135 gives " and (  (
            ' ordertype=1)  or  ( ordertype=3)  or  ( ordertype=5) )".
            For i As Integer = 0 To orderTypes.ToString.Length - 1
                If OrderTypeClause = "" Then
                    OrderTypeClause = OrderTypeClause & " and (  "
                Else
                    OrderTypeClause = OrderTypeClause & " or "
                End If

                OrderTypeClause = OrderTypeClause & " ( ordertype=" & orderTypes.ToString.Substring(i, 1) & ") "
            Next
            If Not OrderTypeClause = "" Then OrderTypeClause = OrderTypeClause & " )"
            If Not OrderTypeClause = "" Then BillsQuery = BillsQuery & OrderTypeClause
        End If

        If CBPersonalKioskTabletID.Visible Then
            If Not CBPersonalKioskTabletID.SelectedValue Is Nothing Then
                ' A kiosk selection needs both a basket history entry for that cashier and the
                ' bill's own cashier to match.
                BillsQuery = BillsQuery & " AND Exists (select top 1 1 from baskethistory with(nolock) where CUSTID=PayBills.BASKETGUID AND CASHIERSID=" & CBPersonalKioskTabletID.SelectedValue & ") AND PayBills.TCASHIERSID=" & CBPersonalKioskTabletID.SelectedValue
            End If

        End If
        If CB_Official.Checked Then
            BillsQuery = BillsQuery + " and isnull(official,0)=1"
        End If
        If CBDeliver.Checked Then
            BillsQuery = BillsQuery + " and isnull( Delivered,0)=1   "
        End If
        ' Sale status terms are joined with OR inside their own AND group: 200 for cancelled, 500
        ' for paid, and above 1000 for not paid.
        If CBCancel.Checked Or CBPay.Checked Or CBNotPay.Checked Then
            BillsQuery = BillsQuery & " and (  "


            Dim SaleStatusClause As String = ""
            If CBCancel.Checked Then SaleStatusClause = SaleStatusClause & "  ( SALE=200 ) "
            If CBPay.Checked Then
                If Not SaleStatusClause = "" Then SaleStatusClause = SaleStatusClause & " or "
                SaleStatusClause = SaleStatusClause & " paybills.SALE=500 "
            End If
            If CBNotPay.Checked Then
                If Not SaleStatusClause = "" Then SaleStatusClause = SaleStatusClause & " or "
                SaleStatusClause = SaleStatusClause & " paybills.SALE>1000 "
            End If

            BillsQuery = BillsQuery & SaleStatusClause & ")"
        End If

        If CBChangedOrder.Checked Then BillsQuery += " and (Prepcate=0 or  exists(select top 1 1 from BasketOrders O with(nolock) where O.TOrderGuid=Paybills.BasketGuid and O.TPrepCat=0))"

        ' Grouping on the selected columns and ordering by cd gives one row per group in ascending
        ' cd order.
        BillsQuery = BillsQuery & " group by paybills.      TCASHIERSID,           paybills.   TRESTNO,              paybills.    TTABLENO,                 paybills. CD,                PayBills.CT1  order by cd "
        p = ""

        ad = ""
        ad &= ""
        ad &= ""
        af = ""
        ae = ""
        ag = "" & ad & ""

        Dim Dtkat As DataTable = SQLStringWithOutTran("" & af & "" & ag & "" & BillsQuery & ae & p & "", True, True, True, 30, False, True)

        ' Both messages appear only when OutputStringDataBase is set, and the second one shows the
        ' query text. Either way, a Nothing result ends the method on the next line.
        If Dtkat Is Nothing And Not OutputStringDataBase = "" Then MsgBox("לא ניתן לתשאל את מסד הנתונים המבוקש " & OutputStringDataBase, MsgErrorStyle, MsgErrorTitle) : MsgBox(BillsQuery)
        If Dtkat Is Nothing Then Exit Sub

        For i As Integer = 0 To Dtkat.Rows.Count - 1 Step 1
            dr = Dtkat.Rows(i)
            ' Rows whose TRESTNO is empty once both markers are removed are skipped, so they count
            ' toward no total.
            If dr("TRESTNO").ToString.Replace("ני", "").Replace("נג", "") = "" Then Continue For
            If dr("QT") Is DBNull.Value Then dr("QT") = 0
            dr("TRestNo") = dr("TRestNo").ToString.Replace("נג", "").Replace("ני", "")
            dr("TPrepCat") = dr("TPrepCat").ToString.Replace("נג", "").Replace("ני", "")
            ' TRestNo is read as a comma-separated list of numbers. Their sum goes into tq and
            ' into the customer order total, and the loop length follows the entry count of
            ' TPrepCat.
            Dim der() As String = dr("TRestNo").ToString.Split(",")
            Dim dert() As String = dr("TPrepCat").ToString.Split(",")
            Dim tq As Integer = 0
            For y As Integer = 0 To dert.Length - 1 Step 1
                tq += der(y)
                ReportData.Totals.ordernumberscustomer += der(y)
            Next

            ' With a non-zero price filter, a row whose price in display units differs is deleted,
            ' and its tq is taken back out. For example, tq=3 is added and then subtracted,
            ' leaving the total unchanged.
            If Not TPriceVal.Value = 0 Then
                If TPriceVal.Value <> dr("TPrice") / MulEuroCon Then
                    Dtkat.Rows(i).Delete()
                    ReportData.Totals.ordernumberscustomer -= tq
                    Continue For
                End If
            End If

            CountOrdersDel += 1

            ' Every counted row adds TPrice+HH either to the fire-sent total or to the put total,
            ' and also to totprice below.
            If dr("Firesend") Then
                ReportData.Totals.totfireprice += dr("TPrice") + dr("HH")
            Else
                ReportData.Totals.totput += dr("TPrice") + dr("HH")
            End If
            ' Delivered rows that were not fire-sent feed the customer, preparation and
            ' delivered-price totals. Other rows that were not fire-sent add only their HH to the
            ' not-delivered total.
            If dr("Delivered") And Not dr("Firesend") Then
                If Not dr("HH") Is DBNull.Value Then
                    ReportData.Totals.totcustomer += dr("HH")
                End If
                ReportData.Totals.NumberOrdersPrep += dr("QT")
                ReportData.Totals.ZikayonOrdersTotalPrice += dr("TPrice") + dr("HH")
                ReportData.Totals.SendToPrepCat += dr("QUANCality")
            ElseIf Not dr("Firesend") Then
                If Not dr("HH") Is DBNull.Value Then
                    ReportData.Totals.totnotdelivered += dr("HH")
                End If
            End If
            ' The totals above use raw amounts, and the row is only converted to display units
            ' after that. TRestno is computed from the original TPrice before the next line
            ' overwrites TPrice.
            ReportData.Totals.totprice += dr("TPrice") + dr("HH")
            dr("TRestno") = (dr("TPRICE") - dr("HH")) / MulEuroCon
            dr("TPrice") = (dr("TPrice") + dr("HH")) / MulEuroCon
            dr("QT") = dr("QT") / MulEuroCon
            dr("HH") = dr("HH") / MulEuroCon
            dr("QUANCality") = dr("QUANCality") / MulEuroCon

        Next
        ' The summary row is built from the accumulated raw totals, each divided by MulEuroCon
        ' where it is shown.
        dr = Dtkat.NewRow

        dr("TrestNo") = "סהכ"
        ' Net amount equals totprice minus the customer total and minus the amount sent to
        ' preparation, in display units.
        dr("TRestno") = (ReportData.Totals.totprice - ReportData.Totals.totcustomer - ReportData.Totals.SendToPrepCat) / MulEuroCon
        dr("HH") = ReportData.Totals.totcustomer / MulEuroCon
        dr("QUANCALITY") = ReportData.Totals.ONComplete
        dr("QT") = ReportData.Totals.NumberOrdersPrep / MulEuroCon
        dr("QUANCality") = ReportData.Totals.SendToPrepCat / MulEuroCon
        dr("TPrice") = (ReportData.Totals.totprice - ReportData.Totals.totcustomer) / MulEuroCon
        Dtkat.Rows.Add(dr)
        ' The summary row was added to the table last, so the final grid row gets the total style.
        DGVOrders.DataSource = Dtkat

        DGVOrders.Rows(DGVOrders.RowCount - 1).DefaultCellStyle = OpenColorOrdersTotal

        ReportData.Totals.zeroorders = CountOrdersDel
        ' Receives the final query text after the grid is bound.
        LoadDataGridViewSettings(BillsQuery, True)


    End Sub


End Class
End Namespace
