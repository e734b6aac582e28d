' Responds after the user sorts one of the form's accounting grids. It records the sorted column
' and a toggled direction for that grid, finds separator rows and blanks their key column, and
' colours the other rows by grid-specific status rules. The key column is the one named after the
' grid without its "DGV_" prefix, so DGV_Stuff uses "Stuff". If enough separators exist, it
' re-sorts by that key column. That re-sort raises Sorted again, and the early exit on the key
' column ends the recursion.
Imports System.ServiceModel
Imports RenreNo.QUIZ_MM_EX_MAP

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the last user-sorted column name per grid, indexed 0 MainInventory, 1 Inventory, 2
    ''' Stuff, 3 Report, 4 Treasury, 5 Facture. The array must be allocated with at least six slots
    ''' before any of these grids raises Sorted.
    ''' </summary>
    Private SortedColumnNames As String()
    ''' <summary>
    ''' Uses the same slot order as SortedColumnNames. An unset slot holds Ascending (enum value 0),
    ''' so a grid's first sort flips it to Descending.
    ''' </summary>
    Private SortSlotDirections As ComponentModel.ListSortDirection()
    ''' <summary>
    ''' When True, the handler does nothing. This method only ever clears it, at its end.
    ''' </summary>
    Private SuppressSortHandling As Boolean

    Private Sub DGV_Sorted(ByVal dgv As DataGridView, ByVal e As System.EventArgs) Handles DGV_Facture.Sorted, DGV_Inventory.Sorted, DGV_Stuff.Sorted, DGV_MainInventory.Sorted, DGV_Treasury.Sorted, DGV_Report.Sorted, DGVDoc_Doc.Sorted
        ' Also skips when the sort is on the key column, which is what the handler's own re-sort
        ' produces, and skips grids with 0 or 1 rows, since there is nothing to order. DGVDoc_Doc
        ' matches no branch below, so direct keeps its default of Ascending.
        If SuppressSortHandling Or dgv.SortedColumn Is dgv.Columns.Item(dgv.Name.Replace("DGV_", "")) OrElse dgv.Rows.Count < 2 Then Exit Sub
        Dim direct As ComponentModel.ListSortDirection
        If dgv.Name = DGV_MainInventory.Name Then
            SortedColumnNames(0) = dgv.SortedColumn.Name
            ' The stored direction flips on each user sort, whatever direction the grid itself
            ' applied. It is then used for the key-column re-sort at the end.
            If SortSlotDirections(0) = ComponentModel.ListSortDirection.Descending Then
                SortSlotDirections(0) = ComponentModel.ListSortDirection.Ascending
            Else
                SortSlotDirections(0) = ComponentModel.ListSortDirection.Descending
            End If
            direct = SortSlotDirections(0)
        ElseIf dgv.Name = DGV_Inventory.Name Then
            SortedColumnNames(1) = dgv.SortedColumn.Name
            If SortSlotDirections(1) = ComponentModel.ListSortDirection.Descending Then
                SortSlotDirections(1) = ComponentModel.ListSortDirection.Ascending
            Else
                SortSlotDirections(1) = ComponentModel.ListSortDirection.Descending
            End If
            direct = SortSlotDirections(1)
        ElseIf dgv.Name = DGV_Stuff.Name Then
            SortedColumnNames(2) = dgv.SortedColumn.Name
            If SortSlotDirections(2) = ComponentModel.ListSortDirection.Descending Then
                SortSlotDirections(2) = ComponentModel.ListSortDirection.Ascending
            Else
                SortSlotDirections(2) = ComponentModel.ListSortDirection.Descending
            End If
            direct = SortSlotDirections(2)
        ElseIf dgv.Name = DGV_Report.Name Then
            SortedColumnNames(3) = dgv.SortedColumn.Name
            If SortSlotDirections(3) = ComponentModel.ListSortDirection.Descending Then
                SortSlotDirections(3) = ComponentModel.ListSortDirection.Ascending
            Else
                SortSlotDirections(3) = ComponentModel.ListSortDirection.Descending
            End If
            direct = SortSlotDirections(3)
        ElseIf dgv.Name = DGV_Treasury.Name Then
            SortedColumnNames(4) = dgv.SortedColumn.Name
            If SortSlotDirections(4) = ComponentModel.ListSortDirection.Descending Then
                SortSlotDirections(4) = ComponentModel.ListSortDirection.Ascending
            Else
                SortSlotDirections(4) = ComponentModel.ListSortDirection.Descending
            End If
            direct = SortSlotDirections(4)
        ElseIf dgv.Name = DGV_Facture.Name Then
            SortedColumnNames(5) = dgv.SortedColumn.Name
            If SortSlotDirections(5) = ComponentModel.ListSortDirection.Descending Then
                SortSlotDirections(5) = ComponentModel.ListSortDirection.Ascending
            Else
                SortSlotDirections(5) = ComponentModel.ListSortDirection.Descending
            End If
            direct = SortSlotDirections(5)
        End If
        ' Starts at 1 and counts non-separator rows. With 10 rows and 3 separators it ends at 8.
        Dim rowCounter As Integer = 1
        ' Index of the last separator found; it stays -1 when there are none.
        Dim lastEmptyRow As Integer = -1
        For i As Integer = 0 To dgv.Rows.Count - 1
            If dgv.Name = DGV_Stuff.Name Then
                ' In Stuff, a row is a separator when its description is non-empty and made only
                ' of '+' and '-' characters, for example "+-+-".
                If dgv.Rows(i).Cells(DesCol__.Name).Value IsNot DBNull.Value AndAlso dgv.Rows(i).Cells(DesCol__.Name).Value.ToString <> "" AndAlso dgv.Rows(i).Cells(DesCol__.Name).Value.ToString.Replace("+", "").Replace("-", "") = "" Then
                    dgv.Rows(i).Cells(dgv.Name.Replace("DGV_", "")).Value = DBNull.Value
                    lastEmptyRow = i
                    Continue For
                End If
            ElseIf dgv.Name = DGV_Treasury.Name Then
                ' In Treasury, a row with no customer ID is treated as a separator.
                If dgv.Rows(i).Cells(CustomerIDCol.Name).Value Is DBNull.Value Then
                    dgv.Rows(i).Cells(dgv.Name.Replace("DGV_", "")).Value = DBNull.Value
                    lastEmptyRow = i
                    Continue For
                End If
            ElseIf dgv.Name = DGV_Facture.Name Then
                ' In Facture, a row with no facture ID is a separator. Its Radif column is
                ' blanked, not the key column.
                If dgv.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                    dgv.Rows(i).Cells(Radif_Col_Facture.Name).Value = DBNull.Value
                    lastEmptyRow = i
                    Continue For
                End If
            ElseIf dgv.Columns.Contains(dgv.Name.Replace("DGV_", Compare)) AndAlso dgv.Rows(i).Cells(dgv.Name.Replace("DGV_", Compare)).Value.ToString.Replace("+", "").Replace("-", "") = "" Then
                dgv.Rows(i).Cells(dgv.Name.Replace("DGV_", "")).Value = DBNull.Value
                lastEmptyRow = i
                Continue For
            End If
            If dgv.Name = DGV_Treasury.Name Then
                ' Comparisons here are late-bound on cell values. Overdue items still in Wait
                ' status get a yellow background, and this check takes priority over the
                ' amount-mismatch check.
                If dgv.Name = DGV_Treasury.Name AndAlso dgv.Rows(i).Cells(DueDateCol.Name).Value IsNot DBNull.Value AndAlso dgv.Rows(i).Cells(DueDateCol.Name).Value < ServerDateTime AndAlso dgv.Rows(i).Cells(TreasuryStatusIDCol.Name).Value = TreasuryStatus.Wait Then
                    dgv.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                ElseIf CB_Aggregate_Treasury.Checked = False AndAlso dgv.Name = DGV_Treasury.Name AndAlso dgv.Rows(i).Cells(Col_DepositedAmount_Treasury.Name).Value IsNot DBNull.Value AndAlso dgv.Rows(i).Cells(Col_DepositedAmount_Treasury.Name).Value <> dgv.Rows(i).Cells(AmountColTreasury.Name).Value Then
                    dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                End If
            ElseIf dgv.Name = DGV_Facture.Name Then
                If CBFactoreType.SelectedValue = ODoc_OutputType.Recipt Then
                    ' Receipt rows that lack an ID or either cost, or that are cancelled, keep
                    ' their current colour. The inline If treats a null cancel flag as not
                    ' cancelled.
                    If dgv.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value OrElse dgv.Rows(i).Cells(Col_Cost.Name).Value Is DBNull.Value OrElse dgv.Rows(i).Cells(Col_OverHeadCost.Name).Value Is DBNull.Value OrElse If(dgv.Rows(i).Cells(CancelCol.Name).Value IsNot DBNull.Value, dgv.Rows(i).Cells(CancelCol.Name).Value, False) Then

                    Else
                        ' Costs are compared in whole thousands by integer division. 12345 and
                        ' 12999 both give 12, so the row is green, while 12999 and 13000 give red.
                        If dgv.Rows(i).Cells(Col_OverHeadCost.Name).Value \ 1000 = dgv.Rows(i).Cells(Col_Cost.Name).Value \ 1000 Then
                            dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                        Else
                            dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    End If
                ElseIf CBFactoreType.SelectedValue = ODoc_OutputType.Offer Then
                    ' For offers, rows missing either cost stay uncoloured. Matching wage and
                    ' total cost is green, reserved rows are blue, and the rest are red.
                    If dgv.Rows(i).Cells(Col_Cost.Name).Value Is DBNull.Value Then
                    ElseIf dgv.Rows(i).Cells(Col_WagesCost.Name).Value Is DBNull.Value Then

                    ElseIf dgv.Rows(i).Cells(Col_WagesCost.Name).Value = dgv.Rows(i).Cells(Col_Cost.Name).Value Then
                        dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                    ElseIf dgv.Rows(i).Cells(Col_Reserved.Name).Value IsNot DBNull.Value AndAlso dgv.Rows(i).Cells(Col_Reserved.Name).Value Then
                        dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
                    Else
                        dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    End If
                ElseIf CBFactoreType.SelectedValue = ODoc_OutputType.Request Or CBFactoreType.SelectedValue = ODoc_OutputType.ServicePaper Then
                    ' In fast mode, the document sum is checked against the pay-bill cost. Rows
                    ' with no ID, a hidden sum column, or a null or zero cost are skipped.
                    If CB_Fast.Checked Then
                        If dgv.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value OrElse Not dgv.Rows(i).Cells(Col_SumDoc.Name).Visible OrElse dgv.Rows(i).Cells(PayBillCostCol.Name).Value Is DBNull.Value OrElse dgv.Rows(i).Cells(PayBillCostCol.Name).Value = 0 Then
                        Else
                            If dgv.Rows(i).Cells(Col_SumDoc.Name).Value Is DBNull.Value OrElse dgv.Rows(i).Cells(Col_SumDoc.Name).Value = 0 Then
                            ElseIf dgv.Rows(i).Cells(Col_SumDoc.Name).Value = dgv.Rows(i).Cells(PayBillCostCol.Name).Value Then
                                dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                            Else
                                dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                            End If
                        End If
                    Else
                        ' Otherwise rows with no pager number are skipped. Unpaid rows, where
                        ' PayBill is null or False, are blue, a pager number of 1 is green, and
                        ' anything else is red.
                        If dgv.Rows(i).Cells(Col_PagerNumber.Name).Value Is DBNull.Value Then

                        ElseIf dgv.Rows(i).Cells(PayBillCol.Name).Value Is DBNull.Value OrElse Not dgv.Rows(i).Cells(PayBillCol.Name).Value Then
                            dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
                        ElseIf dgv.Rows(i).Cells(Col_PagerNumber.Name).Value = 1 Then
                            dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                        Else
                            dgv.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                        End If
                    End If
                End If
            End If
            ' Separator rows skip this increment through Continue For.
            rowCounter += 1
        Next
        ' Only the last separator found gets theCellStyle. Earlier separators keep their existing
        ' style.
        If lastEmptyRow > -1 Then dgv.Rows(lastEmptyRow).DefaultCellStyle = theCellStyle
        ' The number of separators equals RowCount minus rowCounter plus 1, so this re-sort needs
        ' at least three separators, not counting index 0 as the last. With 10 rows and 3
        ' separators, rowCounter 8 is less than 9, so the grid is sorted by the key column in the
        ' toggled direction.
        If lastEmptyRow > 0 AndAlso rowCounter < dgv.RowCount - 1 Then dgv.Sort(dgv.Columns(dgv.Name.Replace("DGV_", "")), direct)
        ' Reset regardless of whether a re-sort happened.
        SuppressSortHandling = False
    End Sub

End Class
End Namespace
