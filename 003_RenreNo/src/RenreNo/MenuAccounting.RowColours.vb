' Recolours the rows of six grids each time a grid's data source changes, and closes the form from
' a timer once no tab pages remain. The data-source handler picks a rule set by comparing the
' sender's Name with each grid's Name. Grid rows of certain kinds get the shared theCellStyle
' first; the later colour loops skip those same rows, so the style they were given is not
' overwritten. On the invoice grid, the document type selected in CBFactoreType and the CB_Fast
' check box choose which foreground rule applies. Every other handler here has an empty body and
' does nothing when raised.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports ValtetecInvoce
Imports SergeUtilities
Imports System.Windows.Forms.DataVisualization.Charting
Imports SergeUtilities.LanguageData
Imports SergeUtilities.DGVPrinterHelper.DGVPrinter
Imports SergeUtilities.Tools_DGV
Imports SergeUtilities.Extension_Class
Imports SergeUtilities.Z_GromCoordRoyta
Imports RenreNo.ValtetecEnums
Imports CalraRel
Imports Newtonsoft.Json
Imports SergeUtilities.NumberToWord
Imports RenreNo.BaseClass_CS
Imports RenreNo.Tools_VB
Imports CalraRel.PrintFacture.PrintLabels
Imports CalraRel.SerialPrint
Imports CalraRel.WSPos_Service
Imports SergeUtilities.Clipboard2
Imports System.Security.Cryptography
Imports System.Security.Cryptography.SHA256Managed
Imports System.Threading
Imports System.Threading.Thread
Imports System.Transactions
Imports TaxCollectData.Library
Imports CalraRel.B_TaxFreeKiosk
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Private Sub DGV_Device_Products_RowPrePaint(sender As Object, e As EventArgs)
    End Sub

    Private Sub AddDocsButt_Doc_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub CB_Filter_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub Butt_AggregateInvoice_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Butt_ColumnSelect_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Butt_UnifyDoc_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Butt_RecordDoc_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub CBDetailAccount_TextChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub CBDetailAccount_GotFocus(sender As Object, e As EventArgs)
    End Sub

    Private Sub CBDetailAccount_KeyDown(sender As Object, e As KeyEventArgs)
    End Sub

    Private Sub CBDetailAccount_LostFocus(sender As Object, e As EventArgs)
    End Sub

    Private Sub DGV_Facture_CellClick(sender As Object, e As DataGridViewCellEventArgs)
    End Sub

    Private Sub DGV_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
    End Sub

    Private Sub CBDetailAccountFacture_SelectedValueChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub FactureNumberTxt_KeyDown(sender As Object, e As KeyEventArgs)
    End Sub

    Private Sub SearchFactureButt_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub DateCombos_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub NowRButt_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub CBFactoreType_SelectedValueChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub BasketTimerTick(sender As Object, e As EventArgs) Handles TimerAccounting.Tick
        ' The timer is stopped before anything else, so this runs once per start even if closing
        ' the form takes time.
        TimerAccounting.Stop()
        If TabControl1.TabPages.Count = 0 Then
            ' Closing goes through the exit button's own handler, passing the button as sender and
            ' no event arguments.
            Exit_But_Click(Exit_But, Nothing)
        End If
        TimerAccounting.Enabled = False
    End Sub

    ''' <summary>
    ''' The sender is typed as DataGridView so its rows can be read directly; an empty grid skips
    ''' every loop and leaves nothing recoloured.
    ''' </summary>
    Private Sub DGV_DataSourceChanged(sender As System.Windows.Forms.DataGridView, e As EventArgs) Handles DGV_Facture.DataSourceChanged, DGV_Inventory.DataSourceChanged, DGV_Stuff.DataSourceChanged, DGV_MainInventory.DataSourceChanged, DGV_Treasury.DataSourceChanged, DGV_Report.DataSourceChanged
        If sender.Name = DGV_Inventory.Name Then
            For I = 0 To sender.Rows.Count - 1
                ' Inventory rows whose topic equals DefineMongez replace their whole default style
                ' with theCellStyle.
                If sender.Rows(I).Cells(Topic_Col_Inventory.Name).Value = TopicsDefine.DefineMongez Then
                    sender.Rows(I).DefaultCellStyle = theCellStyle
                End If
            Next

        ElseIf sender.Name = DGV_MainInventory.Name Then
            For I = 0 To sender.Rows.Count - 1
                If sender.Rows(I).Cells(Topic_Col_MainInventory.Name).Value = TopicsDefine.DefineMaliat Then
                    sender.Rows(I).DefaultCellStyle = theCellStyle
                End If
            Next

        ElseIf sender.Name = DGV_Stuff.Name Then
            For I = 0 To sender.Rows.Count - 1
                ' The description cell is checked for DBNull first, so the comparison with
                ' DefineSodSandok only runs on rows that hold a value.
                If sender.Rows(I).Cells(DesCol__.Name).Value IsNot DBNull.Value Then
                    If sender.Rows(I).Cells(DesCol__.Name).Value = TopicsDefine.DefineSodSandok Then
                        sender.Rows(I).DefaultCellStyle = theCellStyle
                    End If
                End If
            Next

        ElseIf sender.Name = DGV_Report.Name Then
            For I = 0 To sender.Rows.Count - 1
                If sender.Rows(I).Cells(Topic_Col_Report.Name).Value IsNot DBNull.Value Then
                    If sender.Rows(I).Cells(Topic_Col_Report.Name).Value = TopicsDefine.DefineSarane Then
                        sender.Rows(I).DefaultCellStyle = theCellStyle
                    End If
                End If
            Next
        ElseIf sender.Name = DGV_Treasury.Name Then
            For I = 0 To sender.Rows.Count - 1
                ' Treasury rows with no customer ID get theCellStyle, and the colour loop below
                ' skips them because it requires a customer ID.
                If sender.Rows(I).Cells(CustomerIDCol.Name).Value Is DBNull.Value Then
                    sender.Rows(I).DefaultCellStyle = theCellStyle
                End If
            Next
            ' The detailed colouring runs only below 1500 rows: 1499 rows are coloured, while at
            ' 1500 only the no-customer styling above applies.
            If sender.Rows.Count < 1500 Then
                For I = 0 To sender.Rows.Count - 1
                    If Not sender.Rows(I).Cells(CustomerIDCol.Name).Value Is DBNull.Value Then
                        ' AndAlso stops before the date comparison when the due date is DBNull;
                        ' the background turns yellow only for a past due date whose status is
                        ' still Wait.
                        Dim BackGroundCol As Boolean = (sender.Rows(I).Cells(DueDateCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(DueDateCol.Name).Value < PersianTodayDate) AndAlso sender.Rows(I).Cells(TreasuryStatusIDCol.Name).Value = TreasuryStatus.Wait
                        If BackGroundCol Then
                            sender.Rows(I).DefaultCellStyle.BackColor = Color.Yellow
                        End If

                        ' رنگ قلم در صورتی که واریزی وجود داشته باشد ولی برابر با مبلغ نباشد
                        Dim colorHeart As Boolean = Not CB_Aggregate_Treasury.Checked AndAlso sender.Rows(I).Cells(Col_DepositedAmount_Treasury.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(Col_DepositedAmount_Treasury.Name).Value <> sender.Rows(I).Cells(AmountColTreasury.Name).Value
                        ' This check is independent of the yellow one, so a row can have both a
                        ' yellow background and red text; when the aggregate box is checked, the
                        ' text colour is never changed.
                        If colorHeart Then
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    End If
                Next
            End If
        Else
            If sender.Name = DGV_Facture.Name Then
                For I = 0 To sender.Rows.Count - 1
                    ' Invoice rows without an invoice ID get theCellStyle, and every foreground
                    ' loop below skips rows with no ID.
                    If sender.Rows(I).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                        sender.Rows(I).DefaultCellStyle = theCellStyle
                    End If
                Next

                ' InvoiceBgColor runs after the no-ID styling and before any foreground colour is
                ' set.
                InvoiceBgColor(CBFactoreType.SelectedValue)


                ' Full mode (CB_Fast unchecked) uses the pager and payment flags, and fast mode
                ' compares the document sum with the payment cost. Document types not named in
                ' this chain get no foreground rule.
                If Not CB_Fast.Checked AndAlso (CBFactoreType.SelectedValue = Doc_Type.Doc_Factore Or CBFactoreType.SelectedValue = Doc_Type.Doc_Factore_Feroshi) Then
                    For I = 0 To sender.Rows.Count - 1
                        ' Rows without a pager number or an invoice ID keep their current colour.
                        If sender.Rows(I).Cells(Col_PagerNumber.Name).Value Is DBNull.Value OrElse sender.Rows(I).Cells(FactureIDCol.Name).Value Is DBNull.Value Then Continue For

                        ' A null or False PayBill gives blue whatever the pager number is;
                        ' otherwise pager 1 gives green and any other pager, such as 3, gives red.
                        If sender.Rows(I).Cells(PayBillCol.Name).Value Is DBNull.Value OrElse Not sender.Rows(I).Cells(PayBillCol.Name).Value Then
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Blue
                        ElseIf sender.Rows(I).Cells(Col_PagerNumber.Name).Value = 1 Then
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Green
                        Else
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Red
                        End If

                    Next
                ElseIf CBFactoreType.SelectedValue = Doc_Type.Doc_Factore Or CBFactoreType.SelectedValue = Doc_Type.Doc_Factore_Feroshi Then
                    For I = 0 To sender.Rows.Count - 1
                        ' The Then Else Continue For form keeps a row only if it has an ID, a
                        ' visible sum column, and a non-null, non-zero payment cost.
                        If sender.Rows(I).Cells(FactureIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(Col_SumDoc.Name).Visible AndAlso sender.Rows(I).Cells(PayBillCostCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(PayBillCostCol.Name).Value <> 0 Then Else Continue For

                        ' A null or zero sum leaves the colour unchanged; a sum of 500 against a
                        ' cost of 500 gives green, and 500 against 450 gives red.
                        If (Not sender.Rows(I).Cells(Col_SumDoc.Name).Value Is DBNull.Value) AndAlso sender.Rows(I).Cells(Col_SumDoc.Name).Value <> 0 Then
                            If sender.Rows(I).Cells(Col_SumDoc.Name).Value = sender.Rows(I).Cells(PayBillCostCol.Name).Value Then
                                sender.Rows(I).DefaultCellStyle.ForeColor = Color.Green
                            Else
                                sender.Rows(I).DefaultCellStyle.ForeColor = Color.Red
                            End If
                        End If

                    Next
                ElseIf CBFactoreType.SelectedValue = Doc_Type.Doc_Hazine_Mostaghel Then
                    For I = 0 To sender.Rows.Count - 1

                        ' A null cancel cell counts as not cancelled here, and rows missing an ID,
                        ' cost or overhead cost are skipped.
                        If sender.Rows(I).Cells(FactureIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(Col_Cost.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(Col_OverHeadCost.Name).Value IsNot DBNull.Value AndAlso Not (sender.Rows(I).Cells(CancelCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(CancelCol.Name).Value) Then Else Continue For

                        ' Integer division compares the values in whole thousands, truncated:
                        ' 12,400 and 12,900 both give 12 and show green, while 12,900 and 13,100
                        ' give 12 and 13 and show red, and so do 999 and 1000.
                        If (sender.Rows(I).Cells(Col_OverHeadCost.Name).Value \ 1000) = sender.Rows(I).Cells(Col_Cost.Name).Value \ 1000 Then
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Green
                        Else
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    Next
                ElseIf CBFactoreType.SelectedValue = Doc_Type.Doc_Havaleh_Anbar Then
                    For I = 0 To sender.Rows.Count - 1
                        ' Unlike the overhead branch, this one requires a non-null cancel cell but
                        ' does not test its value.
                        If sender.Rows(I).Cells(FactureIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(Col_Cost.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(CancelCol.Name).Value IsNot DBNull.Value Then Else Continue For

                        ' Rows with no wages cost keep their colour because there is nothing to
                        ' compare with the cost.
                        If sender.Rows(I).Cells(Col_WagesCost.Name).Value Is DBNull.Value Then Continue For

                        ' A reserved row shows blue before any cost check, so equal wages and cost
                        ' only give green on rows that are not reserved.
                        If sender.Rows(I).Cells(Col_Reserved.Name).Value IsNot DBNull.Value AndAlso sender.Rows(I).Cells(Col_Reserved.Name).Value Then
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Blue
                        ElseIf sender.Rows(I).Cells(Col_WagesCost.Name).Value = sender.Rows(I).Cells(Col_Cost.Name).Value Then
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Green
                        Else
                            sender.Rows(I).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    Next
                End If

            End If
        End If
    End Sub


End Class


End Namespace
