' Lets the user pick a document row: clicking a row closes the dialog with OK and that row's ID in
' DocumentID, or with Abort when the ID is null.
Namespace RenreNo
Public Class SelectDoc
    Public TreasuryID As Guid
    Public DocumentID As Guid
    Private Sub SelectDoc_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectDoc_Load() Handles MyBase.Load
        Try
            ' This is needed so that Escape reaches the form's KeyDown handler even while the grid
            ' has focus.
            Me.KeyPreview = True
        Catch ex As Exception
            ValtetecMessageBox(ex, True)
        End Try
    End Sub

    Private Sub DGVDocs_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVDocs.CellClick
        ' Header clicks report row -1 and are ignored.
        If e.RowIndex > -1 Then
            If sender.Rows(e.RowIndex).Cells(DocumentIDCol.Name).Value IsNot DBNull.Value Then
                Me.DocumentID = CType(sender.Rows(e.RowIndex).Cells(DocumentIDCol.Name).Value, Guid)
                DialogResult = DialogResult.OK
            Else
                DialogResult = DialogResult.Abort
            End If
            Me.Close()
        End If
    End Sub

End Class
End Namespace
