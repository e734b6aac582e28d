' Lets the Escape key close this form, whichever control has focus.
Namespace RenreNo
Public Class Form_Porsant

#Region "Keys"
    Private Sub Form_Porsant_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Without key preview, the form's KeyDown handler would not receive keys aimed at its
        ' focused child controls.
        KeyPreview = True
    End Sub
    Private Sub Form_Porsant_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
#End Region

End Class
End Namespace
