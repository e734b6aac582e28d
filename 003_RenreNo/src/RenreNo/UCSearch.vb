' Search box control that raises Search with the typed text and the column set by its owner in
' Col_Name, from the button or the Enter key, and raises Exit when focus leaves.
Namespace RenreNo
Public Class UCSearch
    Public Col_Name As String
    Public Col_Index As Integer
    Public Event Search(ByVal Str As String, ByVal Col As String)
    Public Event [Exit](ByVal Col As String)
    Private Sub UCSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub Search_Click(sender As Object, e As EventArgs) Handles Butt_Search.Click
        RaiseEvent Search(Txt_Str.Text, Col_Name)
    End Sub
    Private Sub Txt_Str_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Str.KeyDown
        ' Enter triggers the same search as the button, and other keys are left to the text box.
        If e.KeyCode = Keys.Enter Then
            RaiseEvent Search(Txt_Str.Text, Col_Name)
        End If
    End Sub

    Private Sub UCSearch_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        RaiseEvent [Exit](Col_Index)
    End Sub
End Class
End Namespace
