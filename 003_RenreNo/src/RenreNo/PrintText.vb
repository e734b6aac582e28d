' Dialog that shows a footer text box whose layout depends on Type, closes on Escape and returns
' OK from its button. Type must be set before the form loads, because the Load handler reads it
' once.
Imports CalraRel.GlobalAPI

Namespace RenreNo
Public Class PrintText
    Public NumberOnly As Boolean
    Public EnterActive As Boolean
    Public Type As Input_Type

    Public Enum Input_Type
        FooterOnly
        Description
    End Enum

    Private Sub InputForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub Input1_Load() Handles MyBase.Load
        Try
            ' KeyPreview sends keys to the form first, so Escape closes it even while a text box
            ' has focus.
            KeyPreview = True
            SetFormSkin()
            If Type = Input_Type.FooterOnly Then
                ' FooterOnly moves the box to the top and makes it 600 tall, covering the title.
                FooterTxt.Location = New Drawing.Point(FooterTxt.Location.X, 4)
                FooterTxt.Size = New Drawing.Size(FooterTxt.Width, 600)
                FooterTxt.BringToFront()
            ElseIf Type = Input_Type.Description Then
                FooterTxt.Location = New Drawing.Point(FooterTxt.Location.X, TitleTxt.Location.Y + TitleTxt.Size.Height)
                ' This places the box just under the title, keeping a 10-pixel margin. For
                ' example, a 40-pixel title gives a height of 550.
                FooterTxt.Size = New Drawing.Size(FooterTxt.Width, 600 - TitleTxt.Size.Height - 10)
                FooterTxt.BringToFront()
            End If
        Catch ex As Exception
            ErrHandle(ex, True)
        End Try
    End Sub

    Private Sub OKButt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButt.Click
        ' On a modal form, setting DialogResult closes it and returns OK to ShowDialog.
        DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
