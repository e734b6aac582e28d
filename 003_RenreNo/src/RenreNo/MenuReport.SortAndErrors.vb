' Keeps three report grids consistent after the user sorts them: it restyles the total row,
' renumbers the row-number column around that total row, and re-sorts on that column when the
' total row ends up in the middle. Sort state is held per grid in two arrays, with index 0 for
' DGVOrders, 1 for DGVReport and 2 for DGVReportByDay. When the NOTSortedByMeYet flag is set,
' renumbering is skipped for one Sorted event, after which the flag is cleared. The other handlers
' show DGVReport data errors, switch customer combo visibility by order type, and style total rows
' of DGVTotalReport.
Imports System.ComponentModel
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row style given to total rows, both after sorting and when DGVTotalReport gets a new data
    ''' source.
    ''' </summary>
    Dim FirstCol As DataGridViewCellStyle
    Dim NOTSortedByMeYet As Boolean
    Dim LastSortedColumn(2) As String
    ''' <summary>
    ''' Starts as Ascending, the enum's zero value, so the first handled sort of each grid flips it
    ''' to Descending.
    ''' </summary>
    Dim ASCoDESC(2) As ListSortDirection

    ''' <summary>
    ''' Handles the Sorted event of all three grids and picks its branch by comparing the grid's
    ''' name.
    ''' </summary>
    Private Sub SortedReport(ByVal dgv As DataGridView, ByVal e As System.EventArgs) Handles DGVOrders.Sorted, DGVReportByDay.Sorted, DGVReport.Sorted

        ' Some times DataGridView created error at sort method so after sorted data because of same according 
        'bug of 'operator' ( in middle operator changing value befor method is end)
        'so stop changinging of selection row

        Me.SuspendLayout()
        dgv.ClearSelection()
        Me.ResumeLayout()
        Application.DoEvents()

        ' Styles only the first row whose row-number cell is DBNull. The renumbering below gives
        ' the total row that DBNull cell in DGVOrders and DGVReport.
        For i = 0 To dgv.Rows.Count - 1
            If dgv.Name = DGVOrders.Name Then
                If dgv.Rows(i).Cells(RadifCol.Name).Value Is DBNull.Value Then
                    dgv.Rows(i).DefaultCellStyle = FirstCol
                    Exit For
                End If
            ElseIf dgv.Name = DGVReport.Name Then
                If dgv.Rows(i).Cells(RadifCol_.Name).Value Is DBNull.Value Then
                    dgv.Rows(i).DefaultCellStyle = FirstCol
                    Exit For
                End If
            ElseIf dgv.Name = DGVReportByDay.Name Then
                If dgv.Rows(i).Cells(RadifCol_Date.Name).Value Is DBNull.Value Then
                    dgv.Rows(i).DefaultCellStyle = FirstCol
                    Exit For
                End If

            End If
        Next

        If dgv.Rows.Count > 1 AndAlso Not NOTSortedByMeYet Then
            ' The re-sort further down raises Sorted again, so this handler runs a second time.
            ' Renumbering repeats then unless that column's DataPropertyName matches NonSort.
            If Not dgv.SortedColumn.DataPropertyName = ActionByProcess.NonSort.GetString Then
                Dim sort As ListSortDirection

                If dgv.Name = DGVOrders.Name Then
                    LastSortedColumn(0) = dgv.SortedColumn.Name

                    If ASCoDESC(0) = ListSortDirection.Descending Then
                        ASCoDESC(0) = ListSortDirection.Ascending

                    Else
                        ASCoDESC(0) = ListSortDirection.Descending
                    End If
                    sort = ASCoDESC(0)
                ElseIf dgv.Name = DGVReport.Name Then
                    LastSortedColumn(1) = dgv.SortedColumn.Name
                    If ASCoDESC(1) = ListSortDirection.Descending Then
                        ASCoDESC(1) = ListSortDirection.Ascending

                    Else
                        ASCoDESC(1) = ListSortDirection.Descending
                    End If
                    sort = ASCoDESC(1)
                ElseIf dgv.Name = DGVReportByDay.Name Then
                    LastSortedColumn(2) = dgv.SortedColumn.Name
                    If ASCoDESC(2) = ListSortDirection.Descending Then
                        ASCoDESC(2) = ListSortDirection.Ascending

                    Else
                        ASCoDESC(2) = ListSortDirection.Descending
                    End If
                    sort = ASCoDESC(2)
                End If

                ' Numbers count only non-total rows. For example, rows A, Total, B become 1,
                ' DBNull, 2, and rowOrderRadof is set to 1. DGVReportByDay has no total-row check
                ' and numbers every row.
                Dim Radif As Integer = 1
                Dim rowOrderRadof As Integer = -1
                For i = 0 To dgv.Rows.Count - 1

                    If dgv.Name = DGVOrders.Name Then
                        If dgv.Rows(i).Cells(CustomerNameCol.Name).Value IsNot DBNull.Value AndAlso dgv.Rows(i).Cells(CustomerNameCol.Name).Value.ToString = ActionByProcess.TotalOfPageReport.GetString Then
                            dgv.Rows(i).Cells(RadifCol.Name).Value = DBNull.Value
                            rowOrderRadof = i
                            Continue For
                        Else
                            dgv.Rows(i).Cells(RadifCol.Name).Value = Radif

                        End If
                    ElseIf dgv.Name = DGVReport.Name Then
                        If dgv.Rows(i).Cells(TopicCol_.Name).Value IsNot DBNull.Value AndAlso dgv.Rows(i).Cells(TopicCol_.Name).Value.ToString = ActionByProcess.TotalOfPageReport.GetString Then
                            dgv.Rows(i).Cells(RadifCol_.Name).Value = DBNull.Value
                            rowOrderRadof = i
                            Continue For
                        Else
                            dgv.Rows(i).Cells(RadifCol_.Name).Value = Radif
                        End If
                    ElseIf dgv.Name = DGVReportByDay.Name Then

                        dgv.Rows(i).Cells(RadifCol_Date.Name).Value = Radif
                    End If
                    Radif += 1

                Next


                ' A re-sort happens only when the total row is neither first nor last. With four
                ' rows and the total at index 2, the test 2 > 0 and 2 < 3 passes. With the total
                ' at index 3, the test fails and the order stays as the user sorted it.
                If rowOrderRadof > 0 AndAlso rowOrderRadof < dgv.Rows.Count - 1 Then
                    If dgv.Name = DGVOrders.Name Then
                        DGVOrders.Sort(dgv.Columns.Item(RadifCol.Name), ListSortDirection.Ascending)

                    ElseIf dgv.Name = DGVReport.Name Then
                        DGVReport.Sort(dgv.Columns.Item(RadifCol_.Name), ListSortDirection.Ascending)

                    ElseIf dgv.Name = DGVReportByDay.Name Then
                        DGVReportByDay.Sort(dgv.Columns.Item(RadifCol_Date.Name), ListSortDirection.Ascending)

                    End If

                End If

            End If


        End If
        ' Cleared on every exit path, so the next Sorted event is always renumbered.
        NOTSortedByMeYet = False
    End Sub

    Private Sub DGVreport_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVReport.DataError
        ' Handling this event replaces the grid's default error dialog with the exception text.
        ' The button result is not used.
        Dim ff As MsgBoxResult = MsgBox(e.Exception.Message)
    End Sub

    Private Sub CBOrderType_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBOrderType.SelectedIndexChanged
        ' When a real order type is selected, the customer combo is shown unless the bespoke type
        ' is chosen and RBBespoken is checked; in that case its visibility is left as it was.
        If Not sender.SelectedValue Is Nothing AndAlso Not sender.SelectedValue Is DBNull.Value Then
            If BasicMethode.IsSelectedOrderType(BespokeOrderType) AndAlso RBBespoken.Checked Then

            Else
                CBCustomers.Visible = True
            End If

        Else
            ' With no selection, the customer combo shows exactly when the ingredient-type combo
            ' is hidden.
            CBCustomers.Visible = Not CB_IngredientType.Visible
        End If


    End Sub

    Private Sub DGVReportTotal_DataSourceChanged(sender As DataGridView, e As EventArgs) Handles DGVTotalReport.DataSourceChanged
        ' Unlike the sort handler, this loop does not stop at the first match; every row whose
        ' topic is the total-price text gets FirstCol.
        For i = 0 To sender.RowCount - 1
            If sender.Rows(i).Cells(Col_Topic_TotalReporrt.Name).Value IsNot DBNull.Value AndAlso sender.Rows(i).Cells(Col_Topic_TotalReporrt.Name).Value = ActionByProcess.TotalPriceScaplesTotal.GetString Then
                sender.Rows(i).DefaultCellStyle = FirstCol
            End If
        Next
    End Sub

End Class
End Namespace
