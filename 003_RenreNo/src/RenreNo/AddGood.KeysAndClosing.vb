' Lets the user dismiss the AddGood form by pressing Escape, which closes it.
Namespace RenreNo
Partial Public Class AddGood
    Inherits System.Windows.Forms.Form

    Private Sub AddGood_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The form's KeyDown receives keys typed into its child controls only when the form's
        ' KeyPreview is True.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub AddGood_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

End Class
End Namespace
