' Lets the Escape key dismiss the form, hiding the search list before closing it.
Namespace RenreNo
Partial Public Class AddTreasury
    Inherits System.Windows.Forms.Form

    Private Sub AddTreasury_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown


        ' Every other key is ignored here.
        If e.KeyCode = Keys.Escape Then
            LB_Search.Visible = False
            Me.Close()
        End If

    End Sub

End Class
End Namespace
