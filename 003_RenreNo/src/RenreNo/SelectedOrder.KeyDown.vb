' Closes the SelectedOrder form when the user presses the Escape key.
Namespace RenreNo
Partial Public Class SelectedOrder
    Inherits System.Windows.Forms.Form

    Private Sub SelectedOrder_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Any other key is ignored here.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub
End Class
End Namespace
