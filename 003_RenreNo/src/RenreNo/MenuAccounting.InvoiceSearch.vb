' Runs the invoice search for the accounting form when its search button is clicked. It checks the
' chosen date range, then sets which filter checkboxes and buttons are visible and what they say
' for the selected document type. It then loads the matching rows through GetFacture and rebuilds
' each row's totals from the comma-separated line-item fields. Finally it adds a totals row at the
' bottom and binds the table to DGV_Facture. Everything it uses lives in the form's controls, and
' the FormLoaded check stops it from running before the form has finished loading.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.CompilerServices

Imports RenreNo.MenuAccounting
Imports RenreNo.ValtetecAccounting
Imports System.Drawing.Printing
Imports RenreNo.SQLTools
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

#End Region

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

#Region "Facture"

    ''' <summary>
    ''' Work happens in a fixed order: layout fixes, date checks, control visibility and captions,
    ''' the query, row totals, and finally binding the grid.
    ''' </summary>
    Public Sub SearchFactureButt_Click(sender As Button, e As EventArgs) Handles SearchFactureButt.Click
        Try
            If Not FormLoaded Then Exit Sub
            ' Once a data source is bound, CustomerNameCol is removed if present, then added back
            ' with display index 15, so the column ends up in the grid exactly once.
            If DGV_Facture.DataSource IsNot Nothing Then
                If DGV_Facture.Columns.Contains(CustomerNameCol.Name) Then DGV_Facture.Columns.Remove(CustomerNameCol.Name)
                CustomerNameCol.DisplayIndex = 15
                DGV_Facture.Columns.Add(CustomerNameCol)
            End If
            ' With CBToday checked, the finish minute and hour come from MStatic.NowTime, which is
            ' read as HHMM. For example, 1435 gives hour 14 and minute 35.
            If CBToday.Checked Then
                Dim GotDate As Boolean = Pdate.GetDate
                MinF.Value = MStatic.NowTime Mod 100
                HourF.Value = MStatic.NowTime \ 100
            End If

            ' With no start year chosen, nothing is searched and the grid is left unchanged.
            If YEARCOMBOS.Text = "" Then Exit Sub


            ' When the finish-date combos are hidden, the finish date copies the start date, so
            ' the search covers a single day.
            If YEARCOMBOF.Visible = False Then
                YEARCOMBOF.SelectedItem = YEARCOMBOS.SelectedItem
                MONTHCOMBOF.SelectedItem = MONTHCOMBOS.SelectedItem
                DAYCOMBOF.SelectedItem = DAYCOMBOS.SelectedItem
            End If
            ' Dates are packed as yyyymmdd integers. A negative month moves the year back by one
            ' and uses the month's absolute value. For example, year 1402 with month -12 and day 5
            ' gives 14011205.
            Dim FDATES As Integer = (YEARCOMBOS.SelectedItem + If(MONTHCOMBOS.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(MONTHCOMBOS.SelectedItem)) * 100 + DAYCOMBOS.Text
            Dim FDATEF As Integer = (YEARCOMBOF.SelectedItem + If(MONTHCOMBOF.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(MONTHCOMBOF.SelectedItem)) * 100 + DAYCOMBOF.Text
            ' Because both dates are yyyymmdd, a plain integer comparison finds a start date that
            ' falls after the finish date.
            If FDATES > FDATEF Then
                MsgBox(GetTxt(345375), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, GetTxt(22715))
                Exit Sub
            End If

            ' Times are packed as HHMM the same way, so 9:05 becomes 905.
            Dim StartDate = CInt(HourI.Value * 100 + MinI.Value)
            Dim FinishDate = CInt(HourF.Value * 100 + MinF.Value)

            DGV_Facture.Visible = True
            ' For these document types the unify-facture button stays hidden even when the
            ' ISRealRymak check passes.
            Dim HideUnifyDocFacture As Boolean = (CBFactoreType.SelectedValue = DocType.PSP_Inp Or CBFactoreType.SelectedValue = DocType.Exp_Buy Or CBFactoreType.SelectedValue = DocType.InpBuy Or CBFactoreType.SelectedValue = DocType.Damages_Inp Or CBFactoreType.SelectedValue = DocType.InpMasraf Or CBFactoreType.SelectedValue = DocType.ExpMasraf Or CBFactoreType.SelectedValue = DocType.Carry_Req)
            Butt_HeadBreak.Visible = CBFactoreType.SelectedValue = DocType.Exp_Inp
            Butt_Overhead.Visible = CBFactoreType.SelectedValue = DocType.Exp_Inp
            Butt_UnifyDocFacture.Visible = ISRealRymak(GetTxt(329080)) AndAlso Not HideUnifyDocFacture
            Butt_UnifyDoc.Visible = ISRealRymak(GetTxt(329080))


            ' These lines reset controls to a default state; the document-type branches below then
            ' show or relabel only what each type needs.
            Butt_Porsant.Visible = False
            CLB_Included.Visible = False

            CB_Docs.Visible = True
            CB_DocRegistered.Visible = CB_Docs.Checked
            CB_StoreRegistered.Visible = CB_Store.Checked
            ' When the ISRealRymak check fails and the type is Exp_Inp or PSP_Exp, the document
            ' filters and the DocRegCol column are hidden. The InpMasraf branch is the only one
            ' that shows CB_Docs again.
            If ISRealRymak(GetTxt(329080)) = False AndAlso (CBFactoreType.SelectedValue = DocType.Exp_Inp Or CBFactoreType.SelectedValue = DocType.PSP_Exp) Then
                CB_Docs.Visible = False
                CB_DocRegistered.Visible = False
                DGV_Facture.Columns(DocRegCol.Name).Visible = False
            End If

            CB_Storable.Visible = False
            CB_Store.Visible = True

            CB_Cancel_.Visible = False
            CB_Canceled.Visible = False

            CB_Reserved.Visible = False
            CB_Support.Visible = False
            CB_Buffer.Visible = False
            CB_Guaranty.Visible = False
            CB_PSPFacture.Visible = False


            Butt_SearchSpecial1.Visible = False
            CB_Official.Visible = True
            CB_nonOfficial.Visible = False


            ' These are default captions; several of the branches below replace them.
            AddFactureButt.Text = GetTxt(148128)
            CB_Store.Text = GetTxt(179147)
            CB_Docs.Text = GetTxt(189719)
            CB_DocRegistered.Text = GetTxt(306231)
            CB_StoreRegistered.Text = GetTxt(345426)
            CB_Official.Text = GetTxt(163541)
            CB_OfficialInvoiceRegistered.Text = GetTxt(218668)
            ' The PSP combo column is removed and re-added with a new DataSource: the request list
            ' for Carry_Req, the general list otherwise. Its DisplayIndex is saved first and put
            ' back afterward so the column keeps its place. CB_PSP is then cleared, so this
            ' rebinding runs once per check.
            If CB_PSP.Checked Then
                Dim ColIndex = DGV_Facture.Columns(Col_PSP.Name).DisplayIndex
                Dim ColIndex2 = DGV_Facture.Columns(Col_PSP.Name).Index
                DGV_Facture.Columns.Remove(DGV_Facture.Columns(Col_PSP.Name))
                If CBFactoreType.SelectedValue = DocType.Carry_Req Then
                    Col_PSP.DataSource = Pinfo.PSP_Request
                Else
                    Col_PSP.DataSource = Pinfo.PSP
                End If
                CB_PSP.Checked = False
                Col_PSP.DisplayMember = GetTxt(10565)
                Col_PSP.ValueMember = GetTxt(194128)
                DGV_Facture.Columns.Add(Col_PSP)
                DGV_Facture.Columns(Col_PSP.Name).DisplayIndex = ColIndex
            End If
            CB_CB_ReservedYes.Text = GetTxt(303607)
            ' Only one branch applies per search. A type that matches none of them keeps the
            ' defaults set above.
            If CBFactoreType.SelectedValue = DocType.InpMasraf Then
                CB_nonOfficial.Visible = True
                CB_nonOfficial.Text = GetTxt(306420)
                CB_Reserved.Text = GetTxt(189409)
                Butt_SearchSpecial1.Visible = True
                CB_Reserved.Visible = True
                CB_Docs.Visible = True
                CB_Store.Text = GetTxt(29975)
                CB_Docs.Text = GetTxt(310930)
                CB_DocRegistered.Text = GetTxt(306231)
                CB_StoreRegistered.Text = GetTxt(303380)
                CB_Support.Visible = True
                CB_Support.Text = GetTxt(345445)
                AddFactureButt.Text = GetTxt(345456)
                Butt_Porsant.Visible = ISRealRymak(GetTxt(195936))
                CLB_Included.Visible = True
                Butt_Porsant.Location = New Point(Butt_ReportByDeatail.Location.X, 594)

            ElseIf CBFactoreType.SelectedValue = DocType.ExpMasraf Then
                Butt_SearchSpecial1.Visible = True

                CB_Store.Visible = True
                CB_Store.Text = GetTxt(29975)
                CB_StoreRegistered.Text = GetTxt(303380)

                CB_Docs.Text = GetTxt(30020)
                CB_DocRegistered.Text = GetTxt(345487)
                CB_Support.Text = GetTxt(345506)
                CB_Support.Visible = True

                CB_Official.Visible = True
                CB_Official.Text = GetTxt(196296)
                CB_OfficialInvoiceRegistered.Text = GetTxt(303380)

                CB_Cancel_.Visible = True
                ' CB_Canceled appears only when CB_Cancel_ is checked; otherwise it stays hidden
                ' from the reset above.
                If CB_Cancel_.Checked Then CB_Canceled.Visible = True

            ElseIf CBFactoreType.SelectedValue = DocType.WasteFacture Then
                CB_Reserved.Text = GetTxt(195875)
                CB_CB_ReservedYes.Text = GetTxt(303607)
                CB_Reserved.Visible = True
                CB_Docs.Visible = False
                CB_DocRegistered.Visible = False
            ElseIf CBFactoreType.SelectedValue = DocType.Carry_Req Then
                CB_Docs.Visible = False
                CB_DocRegistered.Visible = False

                CB_Store.Visible = False
                CB_StoreRegistered.Visible = False
                AddFactureButt.Text = GetTxt(345529)
            ElseIf CBFactoreType.SelectedValue = DocType.CashOut Then
                CB_Reserved.Text = GetTxt(189099)
                CB_CB_ReservedYes.Text = GetTxt(219390)
                CB_Reserved.Visible = True
            ElseIf CBFactoreType.SelectedValue = DocType.PSP_Exp Or CBFactoreType.SelectedValue = DocType.Exp_Inp Or CBFactoreType.SelectedValue = DocType.Exp_Buy Then
                CB_nonOfficial.Visible = True
                CB_nonOfficial.Text = GetTxt(315834)
                CB_Storable.Visible = True
                CB_Buffer.Visible = True
                CB_Guaranty.Visible = True
                CB_PSPFacture.Visible = True
                CB_Reserved.Text = GetTxt(345554)
                CB_Reserved.Visible = True
                CB_Cancel_.Visible = True
                If CB_Cancel_.Checked Then CB_Canceled.Visible = True

                If ISRealRymak(GetTxt(194351)) Then
                    CB_Support.Visible = True

                End If
                CB_Support.Text = GetTxt(195812)
                CB_OfficialInvoiceRegistered.Text = GetTxt(303607)
            End If

            ' The recorder filter is passed only when CBRecorder is visible and holds an Integer
            ' value; otherwise 0 is sent. Aggregation is requested only when CB_Aggregate is both
            ' visible and checked.
            Dim Data As DataTable = GetFacture(Nothing, FDATES, FDATEF, StartDate, FinishDate, CBFactoreType.SelectedValue, If(CBRecorder.Visible AndAlso TypeOf CBRecorder.SelectedValue Is Integer AndAlso CBRecorder.SelectedValue IsNot Nothing AndAlso CBRecorder.SelectedValue IsNot DBNull.Value, CBRecorder.SelectedValue, 0), CB_Aggregate.Visible And CB_Aggregate.Checked)
            ' A missing table together with server error text means the query failed; the text is
            ' shown and the grid is left as it was.
            If Data Is Nothing And MStatic.ServerErrorText <> "" Then
                MsgBox(MStatic.ServerErrorText, MStatic.AccMsg, MStatic.AccTitle)
                Exit Sub
            End If

            ' These running totals fill the summary row added after the loop.
            Dim FDateP As Int64 = 0
            Dim FDateB As Int64 = 0
            Dim FM001 As Int64 = 0
            Dim FMM001 As Int64 = 0
            Dim FdiscP As Int64 = 0
            Dim FdiscAM As Int64 = 0
            Dim FdiscB As Int64 = 0
            Dim FAlavans As Int64 = 0
            Dim FV300 As Int64 = 0 'ارزش
            Dim FW300 As Int64 = 0 'ارزش

            For Each Row As DataRow In Data.Rows
                ' Rows whose field is empty once the two marker strings are stripped are skipped.
                ' They add nothing to the totals and their cells are not rewritten.
                If Row(GetTxt(148625)).ToString.Replace(GetTxt(161191), "").Replace(GetTxt(161194), "") = "" Then Continue For
                ' Quantities, prices and both discount fields are comma-separated lists with one
                ' entry per line item, read by position after the same marker strings are
                ' stripped.
                Dim Numbers = Row(GetTxt(144867)).ToString.Replace(GetTxt(161194), "").Replace(GetTxt(161191), "").Split(",")
                Dim Price = Row(GetTxt(1183)).ToString.Replace(GetTxt(161194), "").Replace(GetTxt(161191), "").Split(",")
                Dim DiscountP As String() = Row(GetTxt(148967)).ToString.Replace(GetTxt(161194), "").Replace(GetTxt(161191), "").Split(",")
                Dim DiscountAM As String() = Row(GetTxt(148757)).ToString.Replace(GetTxt(161194), "").Replace(GetTxt(161191), "").Split(",")
                Dim FPvalue As Long = 0
                Dim FDvalue As Long = 0
                Dim FRyal As Long = 0
                ' For each line, Fdisc is the first discount percentage times quantity times the
                ' absolute price, divided by 100. A missing or blank discount entry counts as 0.
                ' For example, quantity 2, price 500 and discount 10 give Fdisc 100.
                For i = 0 To Numbers.Length - 1
                    Dim Fdisc As ULong
                    ' The price is negated when negative, so the amount stored in the unsigned
                    ' Fdisc is not negative.
                    If Price(i) < 0 Then
                        Fdisc = (If(DiscountAM.Length > i AndAlso DiscountAM(i) <> "", DiscountAM(i), 0) * Numbers(i) * -Price(i)) / 100
                    Else
                        Fdisc = (If(DiscountAM.Length > i AndAlso DiscountAM(i) <> "", DiscountAM(i), 0) * Numbers(i) * Price(i)) / 100

                    End If
                    ' FDvalue adds up quantity times price with its sign, so negative prices
                    ' reduce the row total.
                    FDvalue += Numbers(i) * Price(i)

                    FPvalue += Fdisc
                    ' The second percentage applies to the line amount after Fdisc. Continuing the
                    ' example, 9 percent of 1000 minus 100 adds 81.
                    FRyal += If(DiscountP.Length > i AndAlso DiscountP(i) <> "", DiscountP(i), 0) * (Numbers(i) * Price(i) - Fdisc) / 100
                Next
                ' Null amounts are set to 0 so the subtraction and totals below can run on them.
                If Row(GetTxt(144726)) Is DBNull.Value Then Row(GetTxt(144726)) = 0
                If Row(GetTxt(49482)) Is DBNull.Value Then Row(GetTxt(49482)) = 0
                Row(GetTxt(148923)) = If(Row(GetTxt(148923)) Is DBNull.Value, 0, Row(GetTxt(148923)))
                ' For ExpMasraf and Carry_Req the row keeps the server's amounts. For other types,
                ' the old value is copied out before that field is overwritten with FDvalue, so
                ' the copy must stay ahead of the overwrite.
                If CBFactoreType.SelectedValue = DocType.ExpMasraf Or CBFactoreType.SelectedValue = DocType.Carry_Req Then
                Else
                    Row(GetTxt(304403)) = FDvalue - Row(GetTxt(49482))
                    Row(GetTxt(148581)) = Row(GetTxt(144726))
                    Row(GetTxt(144726)) = FDvalue
                End If
                ' Null cells count as zero in the totals.
                FDateB += If(Row(GetTxt(148943)) IsNot DBNull.Value, Row(GetTxt(148943)), 0)
                FDateP += If(Row(GetTxt(52970)) IsNot DBNull.Value, Row(GetTxt(52970)), 0)
                FM001 += Row(GetTxt(144726))
                FMM001 += Row(GetTxt(304403))

                FW300 += If(Row(GetTxt(148581)) IsNot DBNull.Value, Row(GetTxt(148581)), 0)
                FV300 += If(Row(GetTxt(49482)) IsNot DBNull.Value, Row(GetTxt(49482)), 0)
                FdiscB += If(Row(GetTxt(59851)) IsNot DBNull.Value, Row(GetTxt(59851)), 0)
                FdiscP += If(Row(GetTxt(53062)) IsNot DBNull.Value, Row(GetTxt(53062)), 0)
                FdiscAM += If(Row(GetTxt(305180)) IsNot DBNull.Value, Row(GetTxt(305180)), 0)
                FAlavans += If(Row(GetTxt(21740)) IsNot DBNull.Value, Row(GetTxt(21740)), 0)

            Next

            ' The two labels are filled only when the first row's field is not null; otherwise
            ' they are cleared.
            If Data IsNot Nothing AndAlso Data.Rows.Count > 0 AndAlso Data.Rows(0)(GetTxt(52970)) IsNot DBNull.Value Then
                LBSellPrice.Text = FM001
                LBCost.Text = FDateP
            Else
                LBSellPrice.Text = ""
                LBCost.Text = ""

            End If
            ' The totals row is added to the same DataTable, so it is bound and shown as the last
            ' grid row. Anything reading the table afterward sees it as an extra row.
            Dim newrow = Data.NewRow()
            newrow(GetTxt(148943)) = FDateB
            newrow(GetTxt(52970)) = FDateP
            newrow(GetTxt(144726)) = FM001
            newrow(GetTxt(304403)) = FMM001
            newrow(GetTxt(148581)) = FW300
            newrow(GetTxt(49482)) = FV300
            newrow(GetTxt(59851)) = FdiscB
            newrow(GetTxt(53062)) = FdiscP
            newrow(GetTxt(305180)) = FdiscAM
            newrow(GetTxt(21740)) = FAlavans
            ' In the totals row this field is left null and another is set to a fixed caption,
            ' which tells it apart from data rows.
            newrow(GetTxt(263627)) = DBNull.Value
            newrow(GetTxt(236156)) = GetTxt(163386)
            Data.Rows.Add(newrow)
            DGV_Facture.DataSource = Data

        Catch ex As Exception
            ' Any exception during the search goes to ErrHandle, so a failure partway through can
            ' leave controls changed while the grid still shows the earlier data.
            ErrHandle(ex, True)
        End Try
    End Sub


#End Region


End Class
End Namespace
