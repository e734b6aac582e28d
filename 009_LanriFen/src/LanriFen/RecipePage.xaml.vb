' Builds a full-screen receipt page that shows a tracking code and either an animated QR code over
' a static background or, for an award, a looping video background, and raises Close when the
' screen is pressed. When the page loads, it first starts a card-payment step for the bank chosen
' by thePayType. It then lays out the controls through AddMyImage. The layout depends on whether
' menic\print.png exists. Outside the award case, da1_Completed restarts itself on each completion
' to wipe the QR code in and out. BorderDigit, canvas and imgqrcode are shared by the layout and
' the animation.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace LanriFen
Public Class RecipePage
    ''' <summary>
    ''' Raised on any press of the page, in either layout, so the owner can dismiss it.
    ''' </summary>
    Public Event Close()
    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on da1_Completed follows each new animation
    ''' assigned to da1, which keeps the reveal loop running.
    ''' </summary>
    Private WithEvents da1 As New DoubleAnimation
    Private WithEvents da As New DoubleAnimation
    Public Award As Boolean = False
    ''' <summary>
    ''' Relative to the application folder; the award branch of the Loaded handler reads it again,
    ''' so a value set before loading is the one that plays.
    ''' </summary>
    Public SelectedFilm As String = "FA96FDC0-6631-4FFF-AFCA-DCEE91BB0C5B.wmv"
    ''' <summary>
    ''' Field initializers run in declaration order, so this timeline always uses the default
    ''' SelectedFilm; the award branch builds a fresh timeline and player rather than reusing these.
    ''' </summary>
    Public WithEvents timeline As New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm))
    Private WithEvents player As New MediaPlayer
    Private clock As MediaClock = timeline.CreateClock()
    Dim video As New VideoDrawing
    Dim image As New Image
    Dim imgqrcode As New Image
    Dim canvas As New Canvas
    Dim BorderDigit As New Border
    Public TextBox1 As New TextBox
    Public TrackingCode As New TextBox
    ''' <summary>
    ''' Only the value 2 selects the Sarmayeh bank; every other value, including the default 0,
    ''' selects Meli.
    ''' </summary>
    Public thePayType As Integer
    Private Sub RecipePage_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Try
            If thePayType = 2 Then
                ' Dispatcher.Invoke is synchronous, so the rest of the layout waits until
                ' StartPcPos returns.
                Dispatcher.Invoke(DispatcherPriority.Background, New PcPosDelegate(AddressOf StartPcPos), PcPosBank.Sarmayeh)
            Else
                Dispatcher.Invoke(DispatcherPriority.Background, New PcPosDelegate(AddressOf StartPcPos), PcPosBank.Meli)
            End If
            Me.Width = ScreenWidth
            Me.Height = ScreenHeight
            Dim bmi As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "Meli4.png")))
            Me.Background = bmi
            MainGrid.VerticalAlignment = Windows.VerticalAlignment.Top
            MainGrid.HorizontalAlignment = Windows.HorizontalAlignment.Center
            ' Centres a 1024-unit-high design vertically, e.g. ScreenHeight 1080 with HeightRatio
            ' 1 gives a top margin of (1080 - 1024) / 2 = 28.
            MainGrid.Margin = New Thickness(0, (ScreenHeight - 1024 * ScreenScale.HeightRatio) / 2, 0, 0)
            MainGrid.Width = ScreenWidth
            ' The presence of this file alone selects the large layout; the page never reads its
            ' contents here apart from showing it.
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "menic\print.png") Then
                MainGrid.Margin = New Thickness(0, 0, 0, 0)
                AddMyImage(True)
            Else
                AddMyImage(False)
            End If
            If Award Then
                TextBox1.Foreground = Brushes.White
                TrackingCode.Foreground = Brushes.White
                image.Visibility = Windows.Visibility.Hidden
                canvas.Visibility = Windows.Visibility.Hidden
                ' Recreated here so the timeline uses the current SelectedFilm and gets repeat and
                ' reverse settings before its clock is made; a clock made earlier would not
                ' reflect them.
                timeline = New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm))
                player = New MediaPlayer()
                timeline.RepeatBehavior = RepeatBehavior.Forever
                timeline.AutoReverse = True
                clock = timeline.CreateClock()
                player.Clock = clock
                ' A DrawingBrush stretches its drawing to fill by default, so this rectangle sets
                ' the video's proportions rather than its on-screen size.
                video.Rect = New Rect(0, 0, 300 * ScreenScale.WidthRatio, 200 * ScreenScale.HeightRatio)
                video.Player = player
                Dim vidbrush As New DrawingBrush(video)
                Me.Background = vidbrush
            Else
                ' Called directly to start the QR wipe loop; in the award branch it is never
                ' started because the canvas is hidden.
                da1_Completed(Nothing, Nothing)
            End If

            ' Only one input closes the page: touch when IsTouchScreen is set, otherwise the mouse.
            If IsTouchScreen = True Then
                AddHandler Me.TouchDown, AddressOf tim_Elapsed
            Else
                AddHandler Me.MouseDown, AddressOf tim_Elapsed
            End If
        Catch ex As Exception
            ex.Source = "RecipePage_Loaded"
            ' Errors are logged with this method name as the source and not rethrown, so a failed
            ' step leaves the page partly built but still shown.
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses between two layouts: true shows print.png large and centred with the tracking code
    ''' below it, false shows a small QR code and a caption placed at fixed offsets over a coloured
    ''' receipt image.
    ''' </summary>
    Private Sub AddMyImage(addMyLogo As Boolean)
        If addMyLogo Then
            TrackingCode.Margin = New Thickness(0, 700 * ScreenScale.HeightRatio, 0, 0)
            ' Both language branches below overwrite this with 72, so the tracking code always
            ' ends up at size 72 scaled.
            TrackingCode.FontSize = 48 * ScreenScale.WidthRatio
            If Config.Language = Languages.En Then
                TrackingCode.FontFamily = New FontFamily(Config.FontName)
                TrackingCode.FontSize = 72 * ScreenScale.WidthRatio

                TrackingCode.FlowDirection = FlowDirection.LeftToRight

            Else
                TrackingCode.FontFamily = New FontFamily(Config.FontName)
                TrackingCode.FontSize = 72 * ScreenScale.WidthRatio
                TrackingCode.FlowDirection = FlowDirection.RightToLeft

            End If
            TrackingCode.Width = 650
            TrackingCode.BorderBrush = Brushes.Transparent
            TrackingCode.Background = Brushes.Transparent
            TrackingCode.BorderThickness = New Thickness(0)
            TrackingCode.VerticalAlignment = Windows.VerticalAlignment.Top
            TrackingCode.HorizontalAlignment = Windows.HorizontalAlignment.Center
            ' The code box takes no focus, input or hit tests, so it cannot capture presses meant
            ' for the page's close handler.
            TrackingCode.Focusable = False
            TrackingCode.Foreground = Brushes.Black
            TrackingCode.IsHitTestVisible = False
            TrackingCode.IsReadOnly = True
            TrackingCode.Name = "TrackingCode"
            TrackingCode.TextAlignment = TextAlignment.Center
            BorderDigit = New Border
            BorderDigit.Margin = New Thickness(0, 0, 0, 0)
            BorderDigit.Width = 400 * ScreenScale.WidthRatio
            BorderDigit.Height = 600 * ScreenScale.HeightRatio
            BorderDigit.BorderBrush = Brushes.Transparent
            BorderDigit.BorderThickness = New Thickness(1)
            BorderDigit.Margin = New Thickness(0, 0, 0, 0)
            canvas.Children.Add(BorderDigit)
            ' The image sits inside the border so that animating the border's top and height in
            ' da1_Completed moves and resizes the visible area of the code.
            BorderDigit.Child = imgqrcode
            imgqrcode.VerticalAlignment = Windows.VerticalAlignment.Top
            imgqrcode.HorizontalAlignment = Windows.HorizontalAlignment.Center
            canvas.Margin = New Thickness(0, 850 * ScreenScale.HeightRatio, 0, 0)
            canvas.Width = 400 * ScreenScale.WidthRatio
            canvas.VerticalAlignment = Windows.VerticalAlignment.Top
            canvas.HorizontalAlignment = Windows.HorizontalAlignment.Center
            Dim qrbitmap As New BitmapImage
            qrbitmap = LoadImage("menic\print.png", Windows.Media.Imaging.Rotation.Rotate0)
            imgqrcode.Width = qrbitmap.PixelWidth
            imgqrcode.Height = qrbitmap.PixelHeight
            imgqrcode.Source = qrbitmap
            ' The canvas is as tall as the bitmap, so the wipe animation covers the whole image.
            canvas.Height = imgqrcode.Height
            MainGrid.Children.Add(canvas)
            image = KioskModule.MakeImage(0, 450, 0, 0, "BlueRecipeCodeTransparent.png", "GreenRecipeCodeTransparent.png", True)
            MainGrid.Children.Add(image)
            MainGrid.Children.Add(TrackingCode)
        Else
            BorderDigit = New Border
            BorderDigit.Margin = New Thickness(0, 0, 0, 0)
            BorderDigit.Width = 230 * ScreenScale.WidthRatio
            BorderDigit.Height = 500 * ScreenScale.HeightRatio
            BorderDigit.BorderBrush = Brushes.Transparent
            BorderDigit.BorderThickness = New Thickness(1)
            ' The negative left margin shifts the border 25 scaled units left inside its canvas.
            BorderDigit.Margin = New Thickness(-25 * ScreenScale.WidthRatio, 0, 0, 0)
            canvas.Children.Add(BorderDigit)
            BorderDigit.Child = imgqrcode
            imgqrcode.VerticalAlignment = Windows.VerticalAlignment.Top
            imgqrcode.HorizontalAlignment = Windows.HorizontalAlignment.Center
            ' The blue and green receipt artwork differ, so the QR canvas's left offset follows
            ' the configured colour: 506 for blue, 686 otherwise.
            If AppSettings.F_COLOR = ColorType.Blue Then
                canvas.Margin = New Thickness(506 * ScreenScale.WidthRatio, 450 * ScreenScale.HeightRatio, 0, 0)
            Else
                canvas.Margin = New Thickness(686 * ScreenScale.WidthRatio, 450 * ScreenScale.HeightRatio, 0, 0)
            End If

            canvas.Width = 71 * ScreenScale.WidthRatio
            canvas.Height = 77 * ScreenScale.HeightRatio
            canvas.VerticalAlignment = Windows.VerticalAlignment.Top
            canvas.HorizontalAlignment = Windows.HorizontalAlignment.Center
            Dim qrbitmap As New BitmapImage
            ' Sized to the bitmap's pixel dimensions, not to the 71 by 77 canvas that holds it.
            qrbitmap = LoadImage("menic\qrcode.bmp", Windows.Media.Imaging.Rotation.Rotate0)
            imgqrcode.Width = qrbitmap.PixelWidth
            imgqrcode.Height = qrbitmap.PixelHeight
            imgqrcode.Source = qrbitmap

            Dim bit As BitmapImage = New BitmapImage()
            If AppSettings.F_COLOR = ColorType.Blue Then
                bit = LoadImage("menic\BlueRecipeCode.png", Windows.Media.Imaging.Rotation.Rotate0)
            Else
                bit = LoadImage("menic\GreenRecipeCode.png", Windows.Media.Imaging.Rotation.Rotate0)
            End If
            image.Width = bit.PixelWidth
            image.Height = bit.PixelHeight
            image.Source = bit
            image.Margin = New Thickness(0, 202 * ScreenScale.HeightRatio, 0, 0)
            TextBox1.Width = 182 * ScreenScale.WidthRatio
            TextBox1.Height = 90 * ScreenScale.HeightRatio
            TextBox1.Background = Brushes.Transparent
            ' Each language has its own caption text, offsets, font size and text direction; only
            ' the font family is shared.
            If Config.Language = Languages.En Then
                TextBox1.Margin = New Thickness(-300 * ScreenScale.WidthRatio, 520 * ScreenScale.HeightRatio, 0, 0)
                TextBox1.Text = "I have eaten my granted food"
                TextBox1.FontFamily = New FontFamily(Config.FontName)
                TextBox1.FontSize = 28 * ScreenScale.WidthRatio

                TextBox1.FlowDirection = FlowDirection.LeftToRight
                TextBox1.TextAlignment = TextAlignment.Left
            Else
                TextBox1.Margin = New Thickness(60 * ScreenScale.WidthRatio, 536 * ScreenScale.HeightRatio, 0, 0)
                TextBox1.Text = "تغذیه ام را دریافت کرده ام"
                TextBox1.FontFamily = New FontFamily(Config.FontName)
                TextBox1.FontSize = 48 * ScreenScale.WidthRatio
                TextBox1.FlowDirection = FlowDirection.RightToLeft
                TextBox1.TextAlignment = TextAlignment.Right
            End If
            TextBox1.BorderThickness = New Thickness(0)
            TextBox1.VerticalAlignment = Windows.VerticalAlignment.Top
            TextBox1.HorizontalAlignment = Windows.HorizontalAlignment.Center
            TextBox1.Focusable = False
            TextBox1.Foreground = Brushes.Black
            TextBox1.IsHitTestVisible = False
            TextBox1.IsReadOnly = True
            TextBox1.Name = "TextBox1"
            TrackingCode.Width = 182 * ScreenScale.WidthRatio
            TrackingCode.Height = 90 * ScreenScale.HeightRatio
            TrackingCode.Background = Brushes.Transparent
            If Config.Language = Languages.En Then
                TrackingCode.Margin = New Thickness(-70 * ScreenScale.WidthRatio, 550 * ScreenScale.HeightRatio, 0, 0)
                TrackingCode.FontFamily = New FontFamily(Config.FontName)
                TrackingCode.FontSize = 72 * ScreenScale.WidthRatio
                TrackingCode.FlowDirection = FlowDirection.LeftToRight
            Else
                TrackingCode.Margin = New Thickness(-290 * ScreenScale.WidthRatio, 526 * ScreenScale.HeightRatio, 0, 0)
                TrackingCode.FontFamily = New FontFamily(Config.FontName)
                TrackingCode.FontSize = 72 * ScreenScale.WidthRatio
                TrackingCode.FlowDirection = FlowDirection.RightToLeft
            End If
            TrackingCode.BorderThickness = New Thickness(0)
            TrackingCode.VerticalAlignment = Windows.VerticalAlignment.Top
            TrackingCode.HorizontalAlignment = Windows.HorizontalAlignment.Center
            TrackingCode.Focusable = False
            TrackingCode.Foreground = Brushes.Black
            TrackingCode.IsHitTestVisible = False
            TrackingCode.IsReadOnly = True
            TrackingCode.Name = "TrackingCode"
            TrackingCode.TextAlignment = TextAlignment.Center
            ' Grid children added later draw on top, so the receipt image sits under the QR code
            ' and both text boxes.
            MainGrid.Children.Add(image)
            MainGrid.Children.Add(canvas)
            MainGrid.Children.Add(TextBox1)
            MainGrid.Children.Add(TrackingCode)
        End If
    End Sub
    ''' <summary>
    ''' The only handler for the press, whichever of touch or mouse was wired in the Loaded handler.
    ''' </summary>
    Private Sub tim_Elapsed(sender As Object, e As EventArgs)
        RaiseEvent Close()
    End Sub
    ''' <summary>
    ''' Alternates between two two-second passes, using imgqrcode.VerticalAlignment as the direction
    ''' flag. With canvas.Height 77, the first pass grows the border's height from 0 to 77 with its
    ''' top held at 0. The next pass shrinks the height from 77 to 0 while the top moves from 0 to
    ''' 77, so the bottom edge stays fixed.
    ''' </summary>
    Private Sub da1_Completed(sender As Object, e As EventArgs) Handles da1.Completed
        Try
            ' New instances are needed because an animation that has already run keeps its From
            ' and To values; assigning da1 also moves the WithEvents hook onto the new object, so
            ' this method runs again when that pass ends.
            da1 = New DoubleAnimation
            da = New DoubleAnimation
            da1.Duration = TimeSpan.FromSeconds(2)
            da.Duration = TimeSpan.FromSeconds(2)
            ' Top is the initial value set in AddMyImage, so the first pass always takes the Else
            ' branch and grows the border.
            If imgqrcode.VerticalAlignment = Windows.VerticalAlignment.Bottom Then
                imgqrcode.VerticalAlignment = Windows.VerticalAlignment.Top
                da1.From = canvas.Height
                da1.To = 0
                da.From = 0
                da.To = canvas.Height
            Else
                da1.From = 0
                da1.To = canvas.Height
                da.From = 0
                da.To = 0
                imgqrcode.VerticalAlignment = Windows.VerticalAlignment.Bottom
            End If
            ' Both animations have the same duration, so starting them together keeps the top and
            ' the height in step; only da1's completion drives the next pass.
            BorderDigit.BeginAnimation(Canvas.TopProperty, da)
            BorderDigit.BeginAnimation(HeightProperty, da1)
        Catch ex As Exception
            ex.Source = "da1_Completed"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
