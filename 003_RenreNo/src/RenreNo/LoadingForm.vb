Namespace RenreNo
    ''' <summary>The loading screen Main shows first: a wait text, closed with OK once it is on screen.</summary>
    Public Class LoadingForm
        Inherits System.Windows.Forms.Form

        Friend WithEvents Label1 As Label

        Public Sub New()
            Label1 = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Tahoma", 28.0!), .Text = "..."}
            Controls.Add(Label1)
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            Size = New Size(600, 200)
            ShowInTaskbar = False
        End Sub

        Private Sub LoadingForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            Refresh()
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
