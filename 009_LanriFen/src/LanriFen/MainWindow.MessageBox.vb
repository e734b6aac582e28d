' Builds and drives an in-window message overlay: a full-screen, semi-transparent grid holding a
' background card image, a tappable exit image, a title box and a body text box. MsgBoxGrid
' assembles the grid once, hides it, and fills the shared fields, so it has to run before MsgShow.
' MsgShow makes the grid visible and fills in the text. The exit image's handler, MsgOk_Down,
' hides the grid and clears the body text.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Imports System.Data.SqlClient
Imports System.Data.Sql


Imports System.Windows.Threading


Imports System.ComponentModel.Design


Imports System.Net.Sockets

Imports System.Windows.Shell
Imports System.Windows.Interop

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' These are Shared so that the Shared MsgShow can reach the controls; they stay Nothing until
    ''' MsgBoxGrid assigns them.
    ''' </summary>
    Shared MsgIma As Image
    Shared MsgBackImage As Image
    Public Shared MsgTxt As TextBox
    Public Shared MsgTitle As TextBox


    ''' <summary>
    ''' SPointy is scaled by ScreenScale.WidthRatio, but SPointx is used unscaled as the grid's left
    ''' margin. MsgGrid is returned even if an exception stopped the build partway.
    ''' </summary>
    Private Function MsgBoxGrid(ByVal SPointx As Integer, SPointy As Integer, backPath As String, exitPath As String) As Grid

        Try
            Dim backBitmap As New BitmapImage
            backBitmap = LoadImage(backPath, Rotation.Rotate0)

            ' With SPointy 200, WidthRatio 1.5 and a 400-pixel bitmap, the card's top is 300 and
            ' its height is CInt(407.5) = 408.
            MsgBackImage = KioskModule.MakeImage(0, CInt(SPointy * ScreenScale.WidthRatio), backBitmap.PixelWidth, _
                                     CInt(backBitmap.PixelHeight + (5 * ScreenScale.WidthRatio)), _
                                     backgroundOFCard, backPath, False)


            MsgGrid.Children.Add(MsgBackImage)
            MsgGrid.Margin = New Thickness(SPointx, 0, 0, 0)
            MsgGrid.Width = ScreenWidth
            MsgGrid.Height = ScreenHeight
            MsgGrid.VerticalAlignment = VerticalAlignment.Top
            MsgGrid.HorizontalAlignment = HorizontalAlignment.Center
            MsgGrid.Visibility = Windows.Visibility.Hidden

            MsgIma = New Image
            MsgIma.HorizontalAlignment = HorizontalAlignment.Center
            backBitmap = LoadImage(exitPath, Rotation.Rotate0)
            ' The exit image's top is the card's bottom minus 1.5 times the exit bitmap's height,
            ' so it sits inside the card's lower edge; with a 60-pixel exit image, 300 + 408 - 90
            ' = 618.
            MsgIma = KioskModule.MakeImage(0, CInt(MsgBackImage.Margin.Top + MsgBackImage.Height - (backBitmap.PixelHeight * 1.5)), 0, 0, _
                                          Orangecolor, exitPath, False)
            MsgGrid.Children.Add(MsgIma)

            ' Only one of touch or mouse input is wired, depending on IsTouchScreen.
            If IsTouchScreen = True Then
                AddHandler MsgIma.TouchDown, AddressOf MsgOk_Down
            Else
                AddHandler MsgIma.MouseDown, AddressOf MsgOk_Down
            End If

            ' The body starts 100 scaled units below SPointy and is shortened by the same amount,
            ' so it sits below the title.
            MsgTxt = KioskModule.MakeLabelBox(0, CInt((SPointy + 100) * ScreenScale.WidthRatio), CInt(MsgBackImage.Width), _
                                         CInt(MsgBackImage.Height - (100 * ScreenScale.WidthRatio)), _
                                         CardMainFontColor, BackOfText, MyFonts.MainFont, _
                                         CInt(30 * ScreenScale.WidthRatio), TextAlignment.Center, Brushes.DarkGray, False, FlowDirection.RightToLeft, 10, TextWrapping.NoWrap)
            ' This overrides the NoWrap passed above, so long messages wrap.
            MsgTxt.TextWrapping = TextWrapping.Wrap

            MsgTxt.FontWeight = FontWeights.Bold
            MsgGrid.Children.Add(MsgTxt)


            MsgTitle = KioskModule.MakeLabelBox(0, CInt((SPointy + 10) * ScreenScale.WidthRatio), CInt(MsgBackImage.Width), CInt(MsgBackImage.Height), _
                                           CardMainFontColor, TitleBackColor, MyFonts.MainFont, _
                                           CInt(40 * ScreenScale.WidthRatio), TextAlignment.Center, System.Windows.Media.Brushes.Red, False, FlowDirection.RightToLeft, 10, TextWrapping.NoWrap)
            MsgTitle.FontWeight = FontWeights.Bold
            MsgGrid.Children.Add(MsgTitle)


            ' Z-index 12 and an alpha of 150 out of 255 put the overlay above other content and
            ' dim it.
            Panel.SetZIndex(MsgGrid, 12)
            MsgGrid.Background = New SolidColorBrush(System.Windows.Media.Color.FromArgb(150, 100, 100, 100))

        Catch ex As Exception
            ex.Source = "Main_Msg_Then_Exit"
            KioskModule.LogError(ex, False)

        Finally

        End Try
        Return MsgGrid
    End Function
    Sub MsgOk_Down(sender As System.Windows.Controls.Image, e As System.EventArgs)
        Try
            ' The title is left as it is; the next MsgShow overwrites it.
            MsgGrid.Visibility = Windows.Visibility.Hidden
            MsgTxt.Text = ""
        Catch ex As Exception
            ex.Source = "MsgOk_Down"
            KioskModule.LogError(ex, False)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' MsgBoxGrid must have run first. Leaving out the title clears the previous one.
    ''' </summary>
    Public Shared Sub MsgShow(Txt As String, Optional _Style As Microsoft.VisualBasic.MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Optional _Title As String = "")
        Try

            ' Visibility is set before the text, so a failure on MsgTxt leaves the overlay shown
            ' with stale text.
            MsgGrid.Visibility = Windows.Visibility.Visible
            MsgTxt.Text = Txt
            MsgTitle.Text = _Title

        Catch ex As Exception
            ex.Source = "goodShow"
            KioskModule.LogError(ex, False)

        Finally

        End Try

    End Sub

End Class
End Namespace
