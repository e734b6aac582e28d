' Shows and handles a yes/no exit confirmation in a WPF kiosk window, with one handler that
' branches on the name of the clicked image. Clicking "Exite_Free1" builds a message canvas whose
' yes and no images are wired back to this same handler. "ImgYes_a" stops playback and timers,
' clears the screen, rebuilds the pages and the idle background, and may relaunch the process.
' "ImgNo_a" closes the message. The overlays are kept in the fields below so that a later click
' can remove what an earlier one added.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports WpfPageTransitions

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

#Region "variable"
    Dim TextBox_OnScreen As TextBox
    Dim _actPage As Page
    ''' <summary>
    ''' Typed as Object, so each Invoke on it is bound at run time rather than compile time.
    ''' </summary>
    Public MyDispatcher As Object = Me.Dispatcher
    Dim OkStat As Boolean
    ''' <summary>
    ''' All four StopStart flags are cleared together by the yes branch.
    ''' </summary>
    Dim StopStart As Boolean
    Dim StopStart2 As Boolean
    Dim StopStart3 As Boolean
    Dim StopStart1 As Boolean
    ''' <summary>
    ''' Records how the dialog was opened: IsSale when it came from a real input event, IsMainMsg
    ''' when it was called with a null e.
    ''' </summary>
    Dim IsSale As Boolean
    Dim IsMainMsg As Boolean
    ''' <summary>
    ''' Serves as both the opacity and the visibility switch for price and name images: 0.01 while a
    ''' video background runs, 1 for a still background.
    ''' </summary>
    Dim LevelVol As Decimal
    Dim ImgCredit As Image
    Dim Padash As Image
    Dim Gereftan As Image
    Dim pay As Image
    Dim Pardakht As Canvas
    Dim ImagePath1 As Canvas
    Dim Kharid As Canvas
    Dim imgkharid As Canvas
    Dim imgCart As Canvas
    Dim imgMsg As Canvas
    Dim MyGroup As Grid
    Dim MyCard As Grid
    Dim ImagePath As Image
    Dim imgkharid_img As Image
    Dim Posleft As Image
    Dim Posright As Image
    Dim AppBtn2 As Image
    ''' <summary>
    ''' Taken off MyGrid and replaced with a fresh instance on yes, so the next session starts with
    ''' a new transition control.
    ''' </summary>
    Dim AnimeLi As PageTransition
    Dim IsFirstOpen As Boolean
    Dim IsAgreeClk As Boolean
    Dim IsAgreeShow As Boolean
#End Region

    Private Sub ExiteIma_Down(sender As Image, e As EventArgs)
        Try
            If sender.Name = "Exite_Free1" Then
                Dim img As Image
                Dim bit As New BitmapImage
                ' Both buttons are shown through the dispatcher at Background priority, so the
                ' call waits behind pending higher-priority work.
                Me.MyDispatcher.Invoke(DispatcherPriority.Background,
                                       New BtnDelegate(AddressOf SetYesBtn), YesBtnState.Show)
                Me.MyDispatcher.Invoke(DispatcherPriority.Background,
                                       New BtnDelegate(AddressOf SetNoBtn), NoBtnState.Show)
                If e Is Nothing Then
                    IsMainMsg = True
                Else
                    IsSale = True
                End If
                ' The offset scales with the screen. For example, a WidthRatio of 1.5 gives a left
                ' margin of 92 × 1.5 = 138. The image sizes below use raw pixel dimensions and are
                ' not scaled.
                imgMsg = New Canvas With {.Margin = New Thickness(92 * ScreenScale.WidthRatio, 34 * ScreenScale.HeightRatio, 0, 0)}
                MainCanvas.Children.Add(imgMsg)
                ' A z-index of 4 keeps the dialog above siblings that have a lower z-index.
                Panel.SetZIndex(imgMsg, 4)

                img = New Image
                bit = New BitmapImage
                img.Name = "ImgMSG_a"
                bit = LoadImage("Msg_2.png", Rotation.Rotate0)
                img.Width = bit.PixelWidth
                img.Height = bit.PixelHeight
                img.Source = bit
                img.Margin = New Thickness(0, 0, 0, 0)
                imgMsg.Children.Add(img)

                img = New Image
                bit = New BitmapImage
                img.Name = "ImgYes_a"
                bit = LoadImage("Msg_3.png", Rotation.Rotate0)
                img.Width = bit.PixelWidth
                img.Height = bit.PixelHeight
                img.Source = bit
                img.Margin = New Thickness(234 * ScreenScale.WidthRatio, 75 * ScreenScale.HeightRatio, 0, 0)
                imgMsg.Children.Add(img)
                ' Only one input event is subscribed, which matches the device type. Each click
                ' arrives here once and is routed by the image Name.
                If IsTouchScreen Then
                    AddHandler img.TouchDown, AddressOf ExiteIma_Down
                Else
                    AddHandler img.MouseDown, AddressOf ExiteIma_Down
                End If


                img = New Image
                bit = New BitmapImage
                img.Name = "ImgNo_a"
                bit = LoadImage("Msg_4.png", Rotation.Rotate0)
                img.Width = bit.PixelWidth
                img.Height = bit.PixelHeight
                img.Source = bit
                img.Margin = New Thickness(70 * ScreenScale.WidthRatio, 75 * ScreenScale.HeightRatio, 0, 0)
                imgMsg.Children.Add(img)
                If IsTouchScreen Then
                    AddHandler img.TouchDown, AddressOf ExiteIma_Down
                Else
                    AddHandler img.MouseDown, AddressOf ExiteIma_Down
                End If
            ElseIf sender.Name = "ImgYes_a" Then
                RecordVal = False
                mplayer.Stop()
                mplayer1.Stop()
                tim.Stop()
                tim.Enabled = False

                StopStart = False
                StopStart1 = False
                StopStart2 = False
                StopStart3 = False

                ' Clears whichever of these stored overlays are on the canvas, including the
                ' dialog itself.
                MainCanvas.Children.Remove(imgkharid)
                MainCanvas.Children.Remove(imgCart)
                MainCanvas.Children.Remove(MyCard)
                MainCanvas.Children.Remove(MyGroup)
                MainCanvas.Children.Remove(ImagePath)
                MainCanvas.Children.Remove(ImagePath1)
                MainCanvas.Children.Remove(Pardakht)
                MainCanvas.Children.Remove(Kharid)
                MainCanvas.Children.Remove(imgMsg)
                MainCanvas.Children.Remove(imgkharid_img)
                MainCanvas.Children.Remove(ImgCredit)
                MainCanvas.Children.Remove(Gereftan)
                MainCanvas.Children.Remove(Padash)
                MainCanvas.Children.Remove(pay)
                MainCanvas.Children.Remove(Posleft)
                MainCanvas.Children.Remove(Posright)
                MyGrid.Children.Remove(imgkharid_img)
                IsAgreeShow = False
                IsAgreeClk = False
                MyGrid.Children.Remove(AnimeLi)
                AppBtn2.Visibility = Visibility.Hidden
                AnimeLi = New PageTransition
                ' Resets only the left margin to 3 and keeps the current top.
                TextBox_OnScreen.Margin = New Thickness(3, TextBox_OnScreen.Margin.Top, 0, 0)
                thePhonePage = New PhonePage()
                theRecipePage = New RecipePage()
                theConfirmPage = New ConfirmPage()
                thePayBillPage = New PayBillPage()
                theDeliveryPage = New DeliveryPage()
                theMelliCodePage = New MelliCodePage()
                theBoneCodePage = New BoneCodePage()
                theGuestNumberPage = New GuestNumberPage()
                theTableNumberPage = New TableNumberPage()

                ' Matching canvases are collected first and removed afterwards, because changing
                ' Children while enumerating it would break the loop.
                Dim imgTag As New List(Of Canvas)
                comedy = New List(Of Comedy_Type)
                CurrentComedy = New Comedy_Type
                For Each Img As Canvas In MainCanvas.Children.OfType(Of Canvas)()
                    If Img.Name = "Qtyy" Then
                        imgTag.Add(Img)
                    End If
                Next
                For i = 0 To imgTag.Count - 1
                    MainCanvas.Children.Remove(imgTag(i))
                Next
                OkStat = False
                ' A video background is used when either film file exists. SelectedFilm takes
                ' precedence over SelectedFilm1. Otherwise a still image is used.
                If File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm) Or File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm1) Then
                    LevelVol = 0.01D
                    If File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm) Then
                        timeline = New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm))
                    Else
                        timeline = New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm1))
                    End If

                    clock = timeline.CreateClock()
                    IniMediaElement()
                Else
                    LevelVol = 1
                    ' The extensionless custom background is preferred. IniMsg.jpg is the
                    ' fallback.
                    If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Backgrounds/Background_IniMsg_Img") = True Then
                        Dim BackgroundImg As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "Backgrounds/Background_IniMsg_Img")))
                        Me.Background = BackgroundImg
                    Else
                        Dim BackgroundImg As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "Backgrounds/IniMsg.jpg")))
                        Me.Background = BackgroundImg
                    End If

                End If
                ' The net result is that matching images are visible at full opacity when LevelVol
                ' is 1. With a video they are hidden at opacity 0.01.
                For Each item In MainCanvas.Children.OfType(Of Image)()
                    If item.Name = "ImgPrice" Or item.Name.Contains("Name") _
                        Or item.Name.Contains("material") Then
                        item.Visibility = Visibility.Visible
                        If LevelVol = 1 Then
                            item.Visibility = Visibility.Visible
                        Else
                            item.Visibility = Visibility.Hidden
                        End If
                        item.Opacity = LevelVol
                    End If
                Next
                _actPage = Page.Main
                UpdateDate()

                ' راه اندازی مجدد
                If Not IsFirstOpen Or My_Date.UpdateDate Then
                    System.Diagnostics.Process.Start(System.Windows.Application.ResourceAssembly.Location)
                    Application.Current.Shutdown()
                    End
                End If
                ' Reached only when no restart happened, so the next confirmed exit will relaunch.
                IsFirstOpen = False

            ElseIf sender.Name = "ImgNo_a" Then
                ' The yes and no images are children of imgMsg, so removing that canvas removes
                ' them too.
                IsMainMsg = False
                IsSale = False

                MainCanvas.Children.Remove(imgMsg)
            End If
        Catch ex As Exception
            ' The exception is tagged with this method's name before it is logged.
            ex.Source = "ExiteIma_Down"
            KioskModule.LogError(ex, False)
        End Try
        ' Runs after every branch, after caught exceptions, and for unmatched names. It does not
        ' run when the restart path has already ended the process.
        MsgOk_Down(Nothing, Nothing)
    End Sub

End Class
End Namespace
