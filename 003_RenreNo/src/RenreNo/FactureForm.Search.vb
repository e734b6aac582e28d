' Runs the invoice search for this form. A start and finish date taken from the year, month and
' day combo boxes, an optional account and an optional invoice number become a SQL WHERE clause.
' Which of eight radio buttons is checked chooses the table and the type and status filters. The
' rows that come back are adjusted in memory, cost columns are shown or hidden to suit the invoice
' kind, and the table is bound to DGVFacture. Any exception is handed to WriteException.
Imports CalraRel
Imports CalraRel.BaseInfos
Imports LanviRa
Imports OnBarcode.Barcode
Imports NorberiaUtils.EasyCompilerServices
Imports NorberiaUtils.ValueFormatter
Imports ThoughtWorks.QRCode.Codec

Namespace RenreNo
Partial Public Class FactureForm
    Inherits System.Windows.Forms.Form

#Region "Searching Invoice"

    Private Sub ViewBTN_Click(sender As System.Windows.Forms.Button, e As System.EventArgs) Handles SearchFactureButt.Click
        Try
            If CBDetailAccountFacture.SelectedValue Is Nothing Then
                CBDetailAccountMain.SelectedValue = DBNull.Value
            End If

            ' An empty start year stops the search before any query runs or the grid changes.
            If YEARCOMBOS.Text = "" Then Return

            ' When the finish-date combos are hidden, the finish date copies the start date, so
            ' the search covers exactly one day.
            If Not YEARCOMBOF.Visible Then
                YEARCOMBOF.Text = YEARCOMBOS.Text
                MONTHCOMBOF.Text = MONTHCOMBOS.Text
                DAYCOMBOF.Text = DAYCOMBOS.Text
            End If

            ' Packs the date as year*10000 + month*100 + day, so integer order matches day order;
            ' month 3 and day 4 add 304. Non-numeric combo text makes CDbl throw, and the Catch
            ' below handles it.
            Dim DateS As Integer = CInt((CDbl(YEARCOMBOS.Text) * 10000) + (CDbl(MONTHCOMBOS.Text) * 100) + CDbl(DAYCOMBOS.Text))
            Dim DateF As Integer = CInt((CDbl(YEARCOMBOF.Text) * 10000) + (CDbl(MONTHCOMBOF.Text) * 100) + CDbl(DAYCOMBOF.Text))

            ' Fixed hour bounds; the hour condition only requires values between 0 and 2400, so it
            ' never narrows the search further.
            Dim HS As Integer = 0
            Dim HF As Integer = 2400

            DGVFacture.Visible = True

            Dim cond As String = ""
            Dim table As New DataTable

            Dim LendingPurchaseTable As String = "tblFacturePurchaseType"
            Dim LendingOrderTable As String = "tblFactureOrderType"
            Dim WastageTable As String = "tblFactureWastageType"
            Dim PurchaseDetailTable As String = "tblFacturePurchaseDetailType"
            ' Because of the INNER JOIN, a purchase invoice with no detail rows is left out, and
            ' one with several detail rows appears once per detail row.
            Dim PurchaseTable As String = "(tblFacturePurchaseType INNER JOIN " & PurchaseDetailTable & " ON det_fct_id=fct_id)"
            Dim FactureDetailtable As String = "tblFactureDetailType"
            Dim FactureMaintable As String = "(tblFactureMainType INNER JOIN " & FactureDetailtable & " ON det_fct_id=fct_id)"

            ' Each branch below builds its own condition: fct_type 0 for the order side and 1 for
            ' the purchase side, base_type 5 for forward invoices and 6 for returns. If no radio
            ' button is checked, cond stays empty and the empty table declared above is bound.
            If RBOrder.Checked Then 'خروجی کالا'
                ' The base_status filter is added only for the joined main and purchase tables;
                ' the lending and wastage branches have no status filter.
                Dim finishedformula As String = " AND (base_status IN (5,8))"
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= (" AND (account_ID=") & CBDetailAccountFacture.SelectedValue & ")"
                End If
                ' Removing the mask's "_" placeholders leaves an empty string when nothing was
                ' typed. Val reads the leading number, so "12a" gives 12 and text with no leading
                ' digits gives 0.
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND fct_num=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=0) AND (finished IN (0,1)) AND (base_type=" & 5 & ")"

                table = CType(GetDataFromSQL("SELECT * FROM " & FactureMaintable & " WHERE" & cond & finishedformula & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable)

            ElseIf RBPurchase.Checked Then 'خرید کالا
                Dim finishedformula As String = " AND (base_status IN (3,2))"
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= (" AND (account_ID=") & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND fct_num=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=1) AND (finished IN (0,1)) AND (base_type=" & 5 & ")"

                table = CType(GetDataFromSQL("SELECT * FROM " & PurchaseTable & " WHERE" & cond & finishedformula & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable)

            ElseIf RBOrderReturn.Checked Then 'برگشت از خروجی
                Dim finishedformula As String = " AND (base_status IN (5,8))"
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= (" AND (account_ID=") & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    ' Unlike every other branch, a typed number here is matched against
                    ' fct_rasidNum, not fct_num.
                    cond = cond & " AND fct_rasidNum=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=0) AND (finished IN (0,1)) AND (base_type=" & 6 & ")"
                table = CType(GetDataFromSQL("SELECT * FROM " & FactureMaintable & " WHERE" & cond & finishedformula & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable) 'Return From Order

            ElseIf RBPurchaseReturn.Checked Then 'برگشت از خرید
                Dim finishedformula As String = " AND (base_status IN (3,2))"
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= (" AND (account_ID=") & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND fct_num=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=1) AND (finished IN (0,1)) AND (base_type=" & 6 & ")"
                table = CType(GetDataFromSQL("SELECT * FROM " & PurchaseTable & " WHERE" & cond & finishedformula & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable)

            ElseIf RBWastage.Checked Then 'فاکتور ضایعات
                ' Wastage uses its own wst_ day, hour and number columns and adds no return, type,
                ' finished or base_type filters.
                cond = " wst_day>=" & DateS & " AND wst_day<=" & DateF & " AND wst_hour>=" & HS & " AND wst_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= " AND (account_ID=" & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND wst_num=" & Val(FactureNumberTxt.Text)
                End If

                table = CType(GetDataFromSQL("SELECT * FROM " & WastageTable & " WHERE" & cond & " ORDER BY wst_num", True, True, True, 30, False, True), DataTable) 'Wastage

            ElseIf RBLendingOrder.Checked Then 'خروجی مانده
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= " AND (account_ID=" & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND fct_num=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=0) AND (finished IN (0,1)) AND (base_type=" & 5 & ")"

                table = CType(GetDataFromSQL("SELECT * FROM " & LendingOrderTable & " WHERE" & cond & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable) 'LendindOrder

            ElseIf RBLendingOrderReturn.Checked Then 'برگشت از خروجی مانده
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= " AND (account_ID=" & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND fct_num=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=0) AND (finished IN (0,1)) AND (base_type=" & 6 & ")"

                table = CType(GetDataFromSQL("SELECT * FROM " & LendingOrderTable & " WHERE" & cond & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable) 'Return from LendindOrder

            ElseIf RBLendingPurchase.Checked Then  'خرید مانده
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= " AND (account_ID=" & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND fct_num=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=1) AND (finished IN (0,1)) AND (base_type=" & 5 & ")"

                table = CType(GetDataFromSQL("SELECT * FROM " & LendingPurchaseTable & " WHERE" & cond & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable) 'LendindPurchase

            ElseIf RBLendingPurchaseReturn.Checked Then  'برگشت از خرید مانده
                cond = " fct_day>=" & DateS & " AND fct_day<=" & DateF & " AND fct_hour>=" & HS & " AND fct_hour<=" & HF
                If CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue IsNot DBNull.Value Then
                    cond &= " AND (account_ID=" & CBDetailAccountFacture.SelectedValue & ")"
                End If
                If FactureNumberTxt.Text.Replace("_", "") <> "" Then
                    cond = cond & " AND fct_num=" & Val(FactureNumberTxt.Text)
                End If
                cond = cond & " AND (fct_isreturn IN (0,3)) AND (fct_type=1) AND (finished IN (0,1)) AND (base_type=" & 6 & ")"
                table = CType(GetDataFromSQL("SELECT * FROM " & LendingPurchaseTable & " WHERE" & cond & " ORDER BY fct_num", True, True, True, 30, False, True), DataTable) 'Return From LendingPurchase
            End If

            ' UnitVis is False for wastage and for the four lending modes. For those modes the
            ' tax, price, discount and pay-bill columns are hidden, and the ordinary order and
            ' purchase modes show them.
            Dim UnitVis As Boolean = Not (RBWastage.Checked = True Or RBLendingOrder.Checked = True Or RBLendingOrderReturn.Checked = True Or RBLendingPurchase.Checked = True Or RBLendingPurchaseReturn.Checked = True)
            DGVFacture.Columns(TTaxCol.Name).Visible = UnitVis
            DGVFacture.Columns(TPriceCol.Name).Visible = UnitVis
            DGVFacture.Columns(DiscountCol.Name).Visible = UnitVis

            DGVFacture.Columns(PayBillCostCol.Name).Visible = UnitVis
            DGVFacture.Columns(PayBillTypeIDCol.Name).Visible = UnitVis

            ' A Nothing result with a stored exception message shows that message, then the built
            ' WHERE text, and ends the search without touching the grid's data source.
            If table Is Nothing And _ExceptionMessage <> "" Then
                MsgBox(_ExceptionMessage, _ExceptionStyle, _ExceptionTitle)


                MsgBox(cond, MsgBoxStyle.OkOnly)
                Return

            End If
            For i As Integer = 0 To table.Rows.Count - 1
                Dim Row As DataRow = table.Rows(i)
                ' Rows whose GoneTable holds nothing but commas and ", " separators are passed
                ' over, so their cost columns keep their database values, DBNull included.
                If Row("GoneTable").ToString.Replace(", ", "").Replace(",", "") = "" Then Continue For

                ' Turning ", " into "," before the split keeps leading spaces out of the code and
                ' value pieces.
                Row("GoneCode") = Row("GoneCode").ToString.Replace(", ", ",")
                Row("GoneValue") = Row("GoneValue").ToString.Replace(", ", ",")
                Dim Codes = Row("GoneCode").ToString.Split(","c)
                Dim Values = Row("GoneValue").ToString.Split(","c)
                Dim Dd As Integer = 0
                ' DBNull becomes 0 here so that the addition below works on numbers.
                If Row("PayBillCost") Is DBNull.Value Then Row("PayBillCost") = 0

                If Row("OtherCost") Is DBNull.Value Then Row("OtherCost") = 0
                If Row("TTax") Is DBNull.Value Then Row("TTax") = 0
                ' TotalAllFacture takes PayBillCost before OtherCost is added to it, so the order
                ' matters: PayBillCost 100 and OtherCost 20 give TotalAllFacture 100 and
                ' PayBillCost 120.
                Row("TotalAllFacture") = Row("PayBillCost")
                Row("PayBillCost") += Row("OtherCost")
                Row("OtherCost") = Row("OtherCost")
                Row("TTax") = Row("TTax")

            Next
            ' Binding happens only after the loop, so the grid shows the adjusted values.
            DGVFacture.DataSource = table

        Catch ex As Exception
            ' Every failure in the handler ends up here, including a bad date conversion and a
            ' failed query, and is passed to WriteException.
            WriteException(ex, True)
        End Try
    End Sub

#End Region


End Class

End Namespace
