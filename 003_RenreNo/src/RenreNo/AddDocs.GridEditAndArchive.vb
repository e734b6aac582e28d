' Handles data entry and archive review for a journal document grid. While a cell is being edited,
' entering a debit clears the credit on the same row, and the reverse. Focus then moves along a
' fixed column order, and the mouse-down flag stops that movement when the edit was ended by a
' click. Clicking an archive row loads that version into the document grid, and a button then
' saves it. Sorting by debit or credit renumbers the rows, and the sort checkbox saves the
' document and restores row-number order.
Imports CalraRel.ClassDAL

Namespace RenreNo
Partial Public Class AddDocs
    Inherits System.Windows.Forms.Form

    Dim KeyFlag As Boolean
    ''' <summary>
    ''' Set on mouse down and cleared on mouse up and at the end of CellEndEdit. While it is set,
    ''' CellEndEdit neither clears the opposite amount nor moves focus.
    ''' </summary>
    Dim MouseFlag As Boolean
    ''' <summary>
    ''' الإنتقال بين الخلايا
    ''' </summary>
    ''' <param name="sender">عنصر التحكم كشبكة</param>
    ''' <param name="e">الخلية</param>
    Private Sub DGVDoc_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDoc.CellEndEdit
        ' At CellEndEdit the current cell is still the edited cell, so its indexes identify what
        ' was just edited.
        Dim ColumnIndex As Integer = DGVDoc.CurrentCell.ColumnIndex
        Dim RowIndex As Integer = DGVDoc.CurrentCell.RowIndex
        Try
            If Not MouseFlag Then
                If sender.Columns(ColumnIndex).Name = DebitCol.Name Then
                    If sender.Rows(RowIndex).Cells(ColumnIndex).Value IsNot DBNull.Value Then
                        ' Commas are removed first, so a value such as "1,000" counts as entered,
                        ' while an empty string leaves the other side unchanged.
                        If sender.Rows(RowIndex).Cells(ColumnIndex).Value.ToString().Replace(",", "") <> "" Then
                            sender.Rows(RowIndex).Cells(CreditCol.Name).Value = 0
                        End If
                    End If
                End If
                If sender.Columns(ColumnIndex).Name = CreditCol.Name Then
                    If sender.Rows(RowIndex).Cells(ColumnIndex).Value IsNot DBNull.Value Then
                        If sender.Rows(RowIndex).Cells(ColumnIndex).Value.ToString().Replace(",", "") <> "" Then
                            sender.Rows(RowIndex).Cells(DebitCol.Name).Value = 0
                        End If
                    End If
                End If
                ' After the last column (DetailAccountID1) focus wraps to LedgerID on the next
                ' row, but not from the final row.
                If ColumnIndex = DGVDoc.Columns(DetailAccountID1Col.Name).Index Then
                    If RowIndex < DGVDoc.Rows.Count - 1 Then
                        DGVDoc.CurrentCell = DGVDoc(DGVDoc.Columns(LedgerIDCol.Name).Index, RowIndex + 1)
                    End If
                Else
                    ' Otherwise focus advances on the same row in the order Ledger, Debit, Credit,
                    ' Description, DetailAccountID, DetailAccountID1. For example, finishing Debit
                    ' on row 2 lands on Credit on row 2.
                    If RowIndex < DGVDoc.Rows.Count - 1 Then
                        SendKeys.Send("{TAB}")
                    End If
                    If ColumnIndex = DGVDoc.Columns(LedgerIDCol.Name).Index Then
                        DGVDoc.CurrentCell = DGVDoc(DGVDoc.Columns(DebitCol.Name).Index, RowIndex)
                    ElseIf ColumnIndex = DGVDoc.Columns(DebitCol.Name).Index Then
                        DGVDoc.CurrentCell = DGVDoc(DGVDoc.Columns(CreditCol.Name).Index, RowIndex)
                    ElseIf ColumnIndex = DGVDoc.Columns(CreditCol.Name).Index Then
                        DGVDoc.CurrentCell = DGVDoc(DGVDoc.Columns(DescriptionCol.Name).Index, RowIndex)
                    ElseIf ColumnIndex = DGVDoc.Columns(DescriptionCol.Name).Index Then
                        DGVDoc.CurrentCell = DGVDoc(DGVDoc.Columns(DetailAccountIDCol.Name).Index, RowIndex)
                    ElseIf ColumnIndex = DGVDoc.Columns(DetailAccountIDCol.Name).Index Then
                        DGVDoc.CurrentCell = DGVDoc(DGVDoc.Columns(DetailAccountID1Col.Name).Index, RowIndex)
                    End If
                End If
            End If
            MouseFlag = False
            KeyFlag = True
        Catch ex As Exception
            ' Tags the exception with its location before it is passed to the main form's message
            ' box.
            ex.Source = "AddDocs try get cellEndEdit"
            My.Forms.PrincipalMain.ExMsgBox(ex, True)
        End Try
    End Sub
    Private Sub DGVDoc_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVDoc.CellMouseDown
        MouseFlag = True
    End Sub
    Private Sub DGVDoc_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGVDoc.CellMouseUp
        MouseFlag = False
    End Sub
    Private Sub DGVDocument_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV_DocArchives.CellContentClick
        ' Header clicks report a row index of -1 and are ignored.
        If e.RowIndex > -1 Then
            ' The query is built from cells of the clicked archive row, each formatted through
            ' SqlNumber. The result replaces the document grid's data source.
            Dim Dt As DataTable = My.Forms.PrincipalMain.RunSql("select * from DBDoc.POSDocumentIDArchive where DocumentIDRecord= " & SqlNumber(sender.Rows(e.RowIndex).Cells(RecordDateTimeColArchive.Name).Value) & " and DocumentID=" & SqlNumber(sender.Rows(e.RowIndex).Cells(DocumentIDColArchive.Name).Value) & " and RecordDateTimeArchive=" & SqlNumber(sender.Rows(e.RowIndex).Cells(RecordDateTimeColArchive.Name).Value), True, True, True, 30, False, True)
            DGVDoc.DataSource = Dt
            ' Every non-new row that has an ID value is painted red.
            For i As Integer = 0 To DGVDoc.Rows.Count - 1
                If DGVDoc.Rows(i).Cells(IDCol.Name).Value IsNot DBNull.Value And Not DGVDoc.Rows(i).IsNewRow Then
                    DGVDoc.Rows(i).DefaultCellStyle.BackColor = Color.Red
                End If
            Next
            ' Lets the user save the loaded archive version through Butt_FinalEddition_Click.
            Butt_FinalEddition.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Parses using the current culture and writes using the invariant culture, so the SQL text
    ''' always uses "." as the decimal mark, for example 1234.5 becomes "1234.5". A DBNull value
    ''' throws InvalidCastException.
    ''' </summary>
    Private Shared Function SqlNumber(ByVal value As Object) As String
        Return Convert.ToDecimal(value, System.Globalization.CultureInfo.CurrentCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Sub Butt_FinalEddition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butt_FinalEddition.Click
        ' The button is hidden before saving so it cannot be pressed again during the save.
        Butt_FinalEddition.Visible = False
        SaveDoc()
    End Sub

    Private Sub DGVDoc_Sorted(ByVal sender As DataGridView, ByVal e As EventArgs) Handles DGVDoc.Sorted
        If sender.Columns(sender.SortedColumn.Name).Name = DebitCol.Name Then
            Dim Dtre As DataTable = sender.DataSource
            If sender.SortOrder = SortOrder.Ascending Then
                Dtre.DefaultView.Sort = DebitCol.DataPropertyName & " desc"
            Else
                Dtre.DefaultView.Sort = DebitCol.DataPropertyName & " asc"
            End If
            ' If the box was checked, unchecking it raises CBSort_CheckedChanged.
            CBSort.Checked = False
            ' Reassigning the table rebinds the grid so it follows the view's new sort.
            sender.DataSource = Dtre
        ElseIf sender.Columns(sender.SortedColumn.Name).Name = CreditCol.Name Then
            Dim Dtre As DataTable = sender.DataSource
            If sender.SortOrder = SortOrder.Ascending Then
                Dtre.DefaultView.Sort = CreditCol.DataPropertyName & " asc"
            Else
                Dtre.DefaultView.Sort = CreditCol.DataPropertyName & " desc"
            End If
            CBSort.Checked = False
            sender.DataSource = Dtre
        End If
        ' Renumbers rows 1..n in the displayed order, so the row-number column records the current
        ' order for CBSort to sort by later.
        For RI As Integer = 0 To sender.Rows.Count - 1
            sender.Rows(RI).Cells(RowNoCol.Name).Value = RI + 1
        Next
    End Sub
    Private Sub CBSort_CheckedChanged(sender As Object, e As EventArgs) Handles CBSort.CheckedChanged
        ' The document is saved before the grid is re-sorted by row number.
        SaveDoc()
        Try
            DGVDoc.Sort(DGVDoc.Columns(RowNoCol.Name), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            ' Sorting can throw, for example while new rows are being entered, and the user is
            ' warned instead.
            MsgBox("لا يمكن ترتيب أعمدة إدخال صفوف جديدة", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
        End Try
    End Sub
    Private Sub Butt_DelRows_Click(sender As Object, e As EventArgs) Handles Butt_DelRows.Click
        ' Walks backwards so that removing a row does not shift rows not yet visited. For example,
        ' removing row 3 of 0..4 leaves row 4 already checked.
        For R As Integer = DGVDoc.RowCount - 1 To 0 Step -1
            ' AndAlso keeps the Boolean test from running on a DBNull checkbox value.
            If DGVDoc.Rows(R).Cells(SelectCol.Name).Value IsNot DBNull.Value AndAlso DGVDoc.Rows(R).Cells(SelectCol.Name).Value Then
                DGVDoc.Rows.RemoveAt(R)
            End If
        Next
    End Sub
    Private Sub Butt_Restore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Butt_Restore.Click
        RestoreDocument(Butt_Restore, Nothing)
    End Sub
    Private Sub DGVDocument_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGV_DocArchives.DataError
        ' Replaces a value the archive grid cannot display with DBNull. Handling this event
        ' suppresses the grid's default error dialog.
        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
    End Sub
End Class
End Namespace
