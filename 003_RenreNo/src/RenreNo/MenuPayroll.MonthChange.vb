' Loads the wage rows for the chosen month and shows them in DGV_Wages with a totals row on top.
' On a month change the handler fetches a table with fnGetDataTable, numbers the rows, and sums
' every numeric column except a fixed exclusion list. It then averages three columns, blanks zero
' totals, and shows or hides the matching "_Append" grid columns. It reads PayrollMonthString,
' SelectedYear and NoRowsIndexing, and sets IsCalculationDone once the grid data is built.
Imports SergeUtils
Imports System.Data.SqlClient

Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

#Region " Private Variables"
    Private NoRowsIndexing As Boolean
#End Region
    Private PayrollMonthString As String
    Private IsCalculationDone As Boolean


    Private Sub CB_Month_SelectedIndexChanged(ByVal sender As System.Windows.Forms.ComboBox, ByVal e As System.EventArgs) Handles CB_Month.SelectedIndexChanged

        Try
            ' Resetting the combo to DBNull at the end can raise this event again; this check
            ' makes that pass do nothing.
            If sender.SelectedValue IsNot DBNull.Value Then
                If sender.SelectedValue IsNot Nothing Then

                    DGV_Wages.Columns(DateCol.Name).Visible = True

                    Dim dt As DataTable = fnGetDataTable(MsgTxt(500026) & PayrollMonthString & MsgTxt(500027) & SelectedYear.ToString & MsgTxt(500028) & sender.SelectedValue & MsgTxt(500029),
                                                  True, True, True, 30UI, False, True)

                    For i = 0 To dt.Rows.Count - 1
                        ' Numbering runs before the totals row is inserted, so data rows get 1..n
                        ' and the totals row gets none.
                        dt.Rows(i)("NOP") = i + 1
                    Next
                    Dim rowSum As DataRow
                    rowSum = dt.NewRow()

                    ' Excluded columns are never seeded or summed, so they keep the new row's
                    ' default in the totals row.
                    For Each column As DataColumn In dt.Columns
                        If (column.ColumnName = "Name" Or column.ColumnName = "Day_of_Leave" Or column.ColumnName = "Bonus_Append_Maternity" Or column.ColumnName = "Backdate" Or column.ColumnName = "Day_of_App_Maternity" Or column.ColumnName = "Wages_Append_Maternity" Or column.ColumnName = "Bonus" Or column.ColumnName = "Tax") = False Then
                            rowSum(column.ColumnName) = 0
                        End If
                    Next
                    For Each rows As DataRow In dt.Rows
                        For Each column As DataColumn In dt.Columns
                            If (column.ColumnName = "Name" Or column.ColumnName = "Day_of_Leave" Or column.ColumnName = "Bonus_Append_Maternity" Or column.ColumnName = "Backdate" Or column.ColumnName = "Day_of_App_Maternity" Or column.ColumnName = "Wages_Append_Maternity" Or column.ColumnName = "Bonus" Or column.ColumnName = "Tax") = False Then
                                ' Null cells count as zero in the sums.
                                rowSum(column.ColumnName) += If(rows(column.ColumnName) Is DBNull.Value, 0, rows(column.ColumnName))
                            End If

                        Next
                    Next

                    ' With no rows, no totals row is added and an empty table is bound.
                    If dt.Rows.Count > 0 Then
                        rowSum("NOP") = DBNull.Value
                        rowSum("Name") = MsgTxt(500030)
                        ' CInt uses banker's rounding: a Wage sum of 300001 over 2 rows gives
                        ' 150000.5, which becomes 150000.
                        rowSum("Min_Wage") = CInt(rowSum("Min_Wage") / dt.Rows.Count)
                        rowSum("Wage") = CInt(rowSum("Wage") / dt.Rows.Count)
                        rowSum("Consumption_Tax") = CInt(rowSum("Consumption_Tax") / dt.Rows.Count)
                        For Each column As DataColumn In dt.Columns
                            If rowSum(column.ColumnName) IsNot DBNull.Value Then
                                ' A total of zero is blanked, and its "_Append" column is hidden
                                ' when the grid has one.
                                If rowSum(column.ColumnName).ToString = "0" Then
                                    rowSum(column.ColumnName) = DBNull.Value
                                    If DGV_Wages.Columns.Contains(column.ColumnName & "_Append") Then
                                        DGV_Wages.Columns(column.ColumnName & "_Append").Visible = False
                                    End If
                                ElseIf DGV_Wages.Columns.Contains(column.ColumnName & "_Append") Then
                                    DGV_Wages.Columns(column.ColumnName & "_Append").Visible = True
                                End If
                            End If
                        Next
                        ' Inserting at index 0 keeps the totals as the first grid row.
                        dt.Rows.InsertAt(rowSum, 0)
                    End If

                    ' When NoRowsIndexing is set, the grid keeps its old data, but
                    ' IsCalculationDone is still set.
                    If NoRowsIndexing = False Then
                        DGV_Wages.DataSource = dt
                    End If
                    CB_Month.SelectedValue = DBNull.Value

                    IsCalculationDone = True

                End If
            End If
        Catch ex As Exception
            ' When an error occurs, IsCalculationDone is left unchanged.
            ErrorMessageBox(ex, True)
        End Try

    End Sub


End Class
End Namespace
