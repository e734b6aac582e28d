Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace LanriFen
''' <summary>
''' The page that asks the customer to confirm the order before the checkout pages: Approve goes
''' on (ApproveDown), Deny goes back to the menu (DenyDown).
''' </summary>
Public Class ConfirmPage
    Public Event ApproveDown()
    Public Event DenyDown()
    Public Approve As New Image
    Public Deny As New Image
    Public LastClick As Boolean

    Private Sub ConfirmPage_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            Me.Width = ScreenWidth
            Me.Height = ScreenHeight
            Dim background As BitmapImage = LoadImage("Image\Confirm\ConfirmBackground.jpg")
            If background IsNot Nothing Then Me.Background = New ImageBrush(background)
            MainGrid.VerticalAlignment = VerticalAlignment.Top
            MainGrid.HorizontalAlignment = HorizontalAlignment.Center
            MainGrid.Margin = New Thickness(0, (ScreenHeight - 1024 * ScreenScale.HeightRatio) / 2, 0, 0)

            Dim buttons() As Image = {Approve, Deny}
            Dim names() As String = {"ConfirmButtonApprove", "ConfirmButtonDeny"}
            Dim lefts() As Integer = {200, -200}
            For i As Integer = 0 To buttons.Length - 1
                buttons(i).Name = names(i)
                Dim source As BitmapImage = LoadImage("Image\Confirm\" & names(i) & ".png")
                If source IsNot Nothing Then
                    buttons(i).Source = source
                    buttons(i).Width = source.PixelWidth * ScreenScale.WidthRatio
                    buttons(i).Height = source.PixelHeight * ScreenScale.HeightRatio
                End If
                buttons(i).Margin = New Thickness(lefts(i) * ScreenScale.WidthRatio, 600 * ScreenScale.HeightRatio, 0, 0)
                buttons(i).VerticalAlignment = VerticalAlignment.Top
                buttons(i).HorizontalAlignment = HorizontalAlignment.Center
                MainGrid.Children.Add(buttons(i))
                If IsTouchScreen Then
                    AddHandler buttons(i).TouchUp, AddressOf Button_Up
                Else
                    AddHandler buttons(i).MouseUp, AddressOf Button_Up
                End If
            Next
        Catch ex As Exception
            ex.Source = "ConfirmPage_Loaded"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' One answer a page: a second tap while the next page comes in is ignored.
    ''' </summary>
    Private Sub Button_Up(ByVal sender As Image, ByVal e As EventArgs)
        If LastClick Then Return
        LastClick = True
        If sender Is Approve Then
            RaiseEvent ApproveDown()
        Else
            RaiseEvent DenyDown()
        End If
    End Sub

End Class
End Namespace
