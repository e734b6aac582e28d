' Handles a mouse or touch press on the main kiosk window and decides what the press dismisses. A
' press on the scroll viewer shows the guide. In RTL languages it reveals the guide images, swaps
' the background and starts a 500 ms timer; in English it reuses Circle_Down. Any other press
' first shrinks an enlarged corner text box, or else closes at most one open overlay panel,
' checked in a fixed order. When something closes, the routed event is marked handled, and any
' exception is tagged and logged instead of propagating.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Timers
Imports System.Threading
Imports System.IO
Imports System.Media
Imports IxmeVan
Imports Newtonsoft.Json
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Imaging


Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Declared WithEvents, so any Handles-bound handlers move to each new Timer assigned below;
    ''' while it is enabled, scroll viewer presses are ignored.
    ''' </summary>
    Dim WithEvents tim As Timers.Timer

    Dim MediaClk As MediaClock
    Dim HintTextParent3Ctrl As Integer
    Dim HintTextParent4Ctrl As Integer
    Dim isSaadatPanelP As Boolean
    Dim isSaadatPanel As Boolean
    Dim isAviniPanel As Boolean
    Dim MainMenu As Boolean
    Dim isNextGestureCylce As Boolean
    ''' <summary>
    ''' Set to 1 once the RTL guide is shown; while it stays 1, repeat scroll viewer presses change
    ''' nothing.
    ''' </summary>
    Dim GuideOpacity As Decimal
    Dim iSaadatCanvas As Canvas
    Dim iSaadatCanvasP As Canvas
    Dim tele2 As Canvas
    Dim ExiteCanvas As Canvas
    Dim aviniCanvas As Canvas
    Dim SelectedGoodGrid As Grid
    Dim MainDotImage As Image
    Dim imgCornerText As Image

    Private Sub MainWindow_Down(ByVal sender As Object, ByVal e As EventArgs)
        Dim overlayClosed As Boolean = False
        Dim mString As MouseEventArgs
        Dim tString As TouchEventArgs
        Try

            Dim Source As String
            If IsTouchScreen Then
                ' The args are cast to the touch or mouse type that matches IsTouchScreen, and
                ' only that variable is used again when marking the event handled.
                tString = e
                Source = tString.Source.SelectCircleValue
            Else
                mString = e
                Source = mString.Source.SelectCircleValue
            End If
            ' Scroll viewer presses return after this block, so none of the overlay closing below
            ' runs for them.
            If Source = theScrollViewer.Name And Not tim.Enabled Then
                If (Config.Language <> Languages.En) Then 'RTL
                    If Not GuideOpacity = 1 Then
                        GuideOpacity = 1

                        For Each ctr As Image In MainCanvas.Children.OfType(Of Image)
                            If ctr.Name.Contains("crc") Or ctr.Name.Contains("TitleHelp") Then
                                ctr.Visibility = Windows.Visibility.Visible
                                ctr.Opacity = Convert.ToDouble(GuideOpacity)
                            End If
                        Next
                        clock.Controller.Stop()
                        Dim obm1 As ImageBrush
                        If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "UserInterface\Kiosk\images\theme-default\LightSourceRtl.jpg") Then
                            obm1 = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "UserInterface\Kiosk\images\theme-default\LightSourceRtl.jpg")))
                        Else
                            obm1 = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "UserInterface\Kiosk\images\theme-default\LightSource.jpg")))
                        End If
                        Me.Background = obm1
                        tim = New Timers.Timer(500)
                        tim.Enabled = True
                        tim.Start()
                        MainMenu = False
                        isNextGestureCylce = True
                    End If
                Else  'LTR
                    ' In English the circle handler is reused by passing a new Image named crc as
                    ' the sender, as if a guide circle had been pressed.
                    Dim c As New Image
                    c.Name = "crc"
                    Circle_Down(c, Nothing)
                End If
                Return

            End If

            HintTextParent3Ctrl = 0
            HintTextParent4Ctrl = 0
            HintCan.Visibility = Windows.Visibility.Hidden

            Dim cornerBoxEnlarged As Boolean = False
            ' The box counts as enlarged unless the press came from a StackPanel, there is no box,
            ' its height is zero, or its height already equals the collapsed 43 units scaled.
            ' Example: HeightRatio 1.5 gives 64.5, which Convert.ToInt32 rounds to even as 64, so
            ' a box 64 high counts as collapsed.
            If Source = "StackPanel" OrElse imgCornerText Is Nothing OrElse Not imgCornerText.Height > 0 OrElse CInt(imgCornerText.Height) = Convert.ToInt32(43I * ScreenScale.HeightRatio) Then 'Dar hale kootah shodan Nist

                cornerBoxEnlarged = False
            Else
                cornerBoxEnlarged = True
            End If
            ' Shrinking the corner box comes first, and the ElseIf chain means at most one overlay
            ' closes per press.
            If cornerBoxEnlarged = True Then
                overlayClosed = True
                With imgCornerText

                    .Margin = New Thickness(Convert.ToDouble(13I * ScreenScale.WidthRatio), Convert.ToDouble(63I * ScreenScale.HeightRatio), 0, 0)
                End With

                Dim ima As New BitmapImage

                ima = LoadImage("UserInterface\Kiosk\images\theme-default\box\materialbpy2).png", Rotation.Rotate0)

                imgCornerText.Source = ima
                Panel.SetZIndex(imgCornerText, -1)
                ' Width and height animate back to 76 and 43 units scaled by the screen ratios,
                ' and the ZIndex of -1 places the box behind the other children.
                CustomAnimation(imgCornerText, imgCornerText.Margin.Left, imgCornerText.Margin.Top, 1, imgCornerText.Width, Convert.ToInt32(76I * ScreenScale.WidthRatio), 0.5, Image.WidthProperty, False, Nothing, 0D, -1, -1.0, True)
                CustomAnimation(imgCornerText, imgCornerText.Margin.Left, imgCornerText.Margin.Top, 1, imgCornerText.Height, Convert.ToInt32(43I * ScreenScale.HeightRatio), 0.5, Image.HeightProperty, False, Nothing, 0D, -1, -1.0, True)
                ' Clearing the reference means the next press finds no enlarged box and falls
                ' through to the overlay checks.
                imgCornerText = Nothing
            ElseIf ExiteCanvas.IsLoaded And Not Source = "ExiteImage" And Not Source = "ExiteImageP" And Not Source = "ExiteImageEn" Then
                overlayClosed = True
                Dim a As New Image
                a.Name = "ExiteImage"
                ExiteIma_Down(a, Nothing)
            ElseIf iSaadatCanvasP.IsLoaded And Not Source = "iSaadatImageP" And Not Source = "iSaadatImageEn" Then
                overlayClosed = True
                isSaadatPanelP = False
                MainCanvas.Children.Remove(iSaadatCanvasP)
                MainDotImage.Visibility = Windows.Visibility.Hidden
            ElseIf iSaadatCanvas.IsLoaded And Not Source = "iSaadatImage" And Not Source = "iSaadatImageMain" And Not Source = "iSaadatImageP" And Not Source = "iSaadatImageEn" Then
                overlayClosed = True
                isSaadatPanel = False
                MainCanvas.Children.Remove(iSaadatCanvas)
                MainDotImage.Visibility = Windows.Visibility.Hidden
            ElseIf aviniCanvas.IsLoaded And Not Source = "Materialbpy2" And Not Source = "MaterialbpyP" Then

                overlayClosed = True
                isAviniPanel = False
                tele2.Children.Remove(aviniCanvas)
            ElseIf SelectedGoodGrid.IsLoaded And (Source.Contains("Goods_") Or Source = "OnlineHelpImage") Then
                overlayClosed = True
                Dim a As New Image
                a.Name = "SelectedGoodClose"
                SelectedGood_Down(a, Nothing)

            End If

            ' Marking the routed event handled stops it from reaching further handlers once
            ' something was dismissed.
            If overlayClosed Then
                If IsTouchScreen Then
                    tString.Handled = True
                Else
                    mString.Handled = True
                End If

            End If

        Catch ex As Exception

            ' The fixed Source code tags the log entry with its origin, and the press is otherwise
            ' dropped.
            ex.Source = "9014"
            KioskModule.LogError(ex, False)
        End Try

    End Sub

End Class
End Namespace
