' Builds the window's stage in code. It first picks a video background or a still image, then adds
' a header strip, centered artwork, a tappable image, a Persian-only extra image, a hint panel
' image and three read-only header text boxes. The percent field carries the first choice forward
' as the opacity of the central images. Positions come from ScreenWidth, ScreenHeight and the
' ScreenScale ratios. The fg offset computed for the tappable image anchors the items placed below
' it. Fields keep the hint image and text boxes so they can be reached after setup.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    Dim hintBoldText As TextBox
    Dim hintThinText As TextBox
    Dim hintPriceText As TextBox
    ''' <summary>
    ''' Opacity applied to the central images: 0.01 when a film file was found, so they barely show
    ''' over the video, and 1 when the still background is used.
    ''' </summary>
    Dim percent As Decimal
    Dim hintImage As Image
    Public SelectedFilm As String
    Public SelectedFilm1 As String
    Dim clock As System.Windows.Media.MediaClock
    ''' <summary>
    ''' Declared WithEvents so Handles clauses can subscribe to this timeline; clock is the playback
    ''' clock created from it.
    ''' </summary>
    Public WithEvents timeline As System.Windows.Media.MediaTimeline

    ''' <summary>
    ''' Runs once the SelectedFilm fields are set, because they decide whether video or a still
    ''' background is used. Any exception stops the remaining steps but leaves the elements already
    ''' added in place.
    ''' </summary>
    Private Sub stagesetUp()
        Try
            Panel.SetZIndex(TopCanvas, 12)
            ' Paths are built by plain concatenation onto the base directory, so the film fields
            ' must supply any separator. Video mode is chosen if either file exists.
            If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm) Or System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm1) Then
                percent = 0.01D
                ' When both files exist, SelectedFilm wins. SelectedFilm1 is used only when
                ' SelectedFilm is missing.
                If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm) Then
                    timeline = New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm))
                Else
                    timeline = New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm1))
                End If
                ' The clock is created before IniMediaElement is called, so that routine finds
                ' both timeline and clock already set.
                clock = timeline.CreateClock()
                IniMediaElement()
            Else
                percent = 1


                ' Still-image mode. The jpg is tried first and the bmp is the fallback; this
                ' fallback is not checked for existence before loading.
                If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\diamond.jpg") Then
                    Me.Background = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\diamond.jpg")))
                Else
                    Me.Background = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\damond.bmp")))
                End If
            End If
            Dim maincanimage As New System.Windows.Controls.Image
            maincanimage.Name = "daccanvodbg"
            Dim bmpimg As New System.Windows.Media.Imaging.BitmapImage
            bmpimg = LoadImage("daccanvodbg.png", System.Windows.Media.Imaging.Rotation.Rotate0)
            maincanimage.Source = bmpimg
            maincanimage.Margin = New Thickness(0, 0, 0, 0)
            ' A full-width header strip on TopCanvas, 50 units tall scaled by HeightRatio.
            ' Stretch.Fill lets the bitmap distort to that box.
            maincanimage.Width = ScreenWidth
            maincanimage.Stretch = Stretch.Fill
            maincanimage.Height = CDec(50) * ScreenScale.HeightRatio
            maincanimage.VerticalAlignment = VerticalAlignment.Top
            maincanimage.HorizontalAlignment = HorizontalAlignment.Left
            maincanimage.Visibility = System.Windows.Visibility.Visible
            Panel.SetZIndex(maincanimage, 10)
            Me.TopCanvas.Children.Add(maincanimage)

            Dim daccanempty As New System.Windows.Controls.Image
            daccanempty.Name = "daccanemptypng"
            Dim bmpimgdaccannemlty As New System.Windows.Media.Imaging.BitmapImage
            bmpimgdaccannemlty = LoadImage("daccanemptypng.png", System.Windows.Media.Imaging.Rotation.Rotate0)
            ' This image is added only when LoadImage returns an object, and it keeps its native
            ' pixel size.
            If bmpimgdaccannemlty IsNot Nothing Then
                daccanempty.Source = bmpimgdaccannemlty
                daccanempty.Width = bmpimgdaccannemlty.PixelWidth
                daccanempty.Height = bmpimgdaccannemlty.PixelHeight
                ' Images taller than 500 pixels are pinned to the top-left corner. Smaller ones
                ' are centered horizontally with their bottom edge at ScreenHeight/4.5. For
                ' example, a 400x200 image on a 1080x1920 screen gets a left margin of 340 and a
                ' top margin of about 426.7 - 200 = 226.7.
                If daccanempty.Height > 500 Then
                    daccanempty.Margin = New Thickness(0, 0, 0, 0)
                Else
                    daccanempty.Margin = New Thickness((ScreenWidth) / 2 - daccanempty.Width / 2, (ScreenHeight / 4.5) - daccanempty.Height, 0, 0)
                End If
                daccanempty.VerticalAlignment = VerticalAlignment.Top
                daccanempty.HorizontalAlignment = HorizontalAlignment.Left
                daccanempty.Visibility = System.Windows.Visibility.Visible
                Me.MainCanvas.Children.Add(daccanempty)
                Panel.SetZIndex(daccanempty, 10)
                daccanempty.Opacity = percent
            End If



            Dim daccancharg As New System.Windows.Controls.Image
            daccancharg.Name = "daccancharegpng"
            Dim bmpimgsssssdaccannemlty As New System.Windows.Media.Imaging.BitmapImage
            bmpimgsssssdaccannemlty = LoadImage("daccancharegpng.png", System.Windows.Media.Imaging.Rotation.Rotate0)
            daccancharg.Source = bmpimgsssssdaccannemlty
            daccancharg.Width = ((415) * ScreenScale.WidthRatio)
            daccancharg.Height = (415) * ScreenScale.HeightRatio
            ' This places the image's center at 40% of the screen height. The result is stored in
            ' an Integer, so it is rounded. For example, on a 1920-high screen with HeightRatio 1,
            ' this gives 768 - 207.5 = 560.5, which rounds to even as 560. Later items are placed
            ' at fixed offsets from fg.
            Dim fg As Integer = ((ScreenHeight * 1.2 / 3) - daccancharg.Height / 2)
            daccancharg.Margin = New Thickness(ScreenWidth / 2 - daccancharg.Width / 2, fg, 0, 0)
            daccancharg.VerticalAlignment = VerticalAlignment.Top
            daccancharg.HorizontalAlignment = HorizontalAlignment.Left
            daccancharg.Visibility = System.Windows.Visibility.Visible
            Me.MainCanvas.Children.Add(daccancharg)

            Panel.SetZIndex(daccancharg, 10)
            ' Input wiring depends on IsTouchScreen. A touch screen gets TouchDown handlers and
            ' mouse setups get MouseDown handlers. MainWindow_Down goes on the window's Preview
            ' event, so it sees every press before the element that was hit.
            If IsTouchScreen Then
                AddHandler daccancharg.TouchDown, AddressOf daccancharg_TouchDown
                AddHandler Me.PreviewTouchDown, AddressOf MainWindow_Down
            Else
                AddHandler daccancharg.MouseDown, AddressOf daccancharg_MouseDown
                AddHandler Me.PreviewMouseDown, AddressOf MainWindow_Down
            End If
            daccancharg.Opacity = percent
            ' The extra image exists only for the Persian language setting. It uses the bitmap's
            ' pixel size and sits 550 units below fg.
            If (Config.Language = Languages.Fa) Then
                Dim dochardaccancheck As New System.Windows.Controls.Image
                dochardaccancheck.Name = "doubledaccancheck"
                Dim bmpimgssdochardaccannemlty As New System.Windows.Media.Imaging.BitmapImage
                bmpimgssdochardaccannemlty = LoadImage("doubledaccancheck.png", System.Windows.Media.Imaging.Rotation.Rotate0)
                dochardaccancheck.Width = bmpimgssdochardaccannemlty.PixelWidth
                dochardaccancheck.Height = bmpimgssdochardaccannemlty.PixelHeight

                dochardaccancheck.Stretch = Stretch.Fill
                dochardaccancheck.Source = bmpimgssdochardaccannemlty
                ' No alignment is set here, unlike the sibling images, so the margin is applied
                ' against the element's default alignment.
                dochardaccancheck.Margin = New Thickness((ScreenWidth) / 2 - dochardaccancheck.Width / 2, fg + 550, 0, 0)
                dochardaccancheck.Visibility = System.Windows.Visibility.Visible
                Panel.SetZIndex(dochardaccancheck, 10)
                Me.MainCanvas.Children.Add(dochardaccancheck)
                dochardaccancheck.Opacity = percent
                If IsTouchScreen Then
                    AddHandler dochardaccancheck.TouchDown, AddressOf dochardaccancheck_TouchDown
                Else
                    AddHandler dochardaccancheck.MouseDown, AddressOf dochardaccancheck_MouseDown
                End If
            End If

            Dim daccanemptyquestion As New System.Windows.Controls.Image
            daccanemptyquestion.Name = "daccanemptyquestionpng"
            Dim daccanemptyquestionimgasdsd As New System.Windows.Media.Imaging.BitmapImage
            daccanemptyquestionimgasdsd = LoadImage("daccanemptyquestionpng.png", System.Windows.Media.Imaging.Rotation.Rotate0)
            daccanemptyquestion.Source = daccanemptyquestionimgasdsd
            daccanemptyquestion.Width = (585) * ScreenScale.WidthRatio
            daccanemptyquestion.Height = (81) * ScreenScale.HeightRatio
            ' The question banner is a fixed 585x81 scaled box, centered horizontally 433 units
            ' below fg, which places it above the Persian-only image.
            daccanemptyquestion.Margin = New Thickness((ScreenWidth) / 2 - daccanemptyquestion.Width / 2, fg + 433, 0, 0)
            daccanemptyquestion.VerticalAlignment = VerticalAlignment.Top
            daccanemptyquestion.HorizontalAlignment = HorizontalAlignment.Left
            daccanemptyquestion.Visibility = System.Windows.Visibility.Visible
            Panel.SetZIndex(daccanemptyquestion, 10)
            Me.MainCanvas.Children.Add(daccanemptyquestion)
            daccanemptyquestion.Opacity = percent

            hintImage = New Image()
            Dim tghtthfgh As New System.Windows.Media.Imaging.BitmapImage
            hintImage.Name = "hintImage"
            ' The first Source assignment is overwritten a few lines later. The bgsugestion bitmap
            ' supplies both the final picture and the size.
            tghtthfgh = LoadImage("daccanemptyquestionpng.png", System.Windows.Media.Imaging.Rotation.Rotate0)
            hintImage.Source = tghtthfgh
            tghtthfgh = New System.Windows.Media.Imaging.BitmapImage
            tghtthfgh = LoadImage("bgsugestion.png", System.Windows.Media.Imaging.Rotation.Rotate0)
            hintImage.Width = tghtthfgh.PixelWidth
            hintImage.Height = tghtthfgh.PixelHeight
            hintImage.Source = tghtthfgh
            hintImage.VerticalAlignment = VerticalAlignment.Top
            hintImage.HorizontalAlignment = HorizontalAlignment.Left
            ' Z-index 11 on HintCan places this image above the z-10 items added to the same
            ' panel.
            Panel.SetZIndex(hintImage, 11)
            Me.HintCan.Children.Add(hintImage)

            Dim hintText As TextBox = New TextBox
            hintText.Name = "hintBoldText"
            hintText.Width = 300 * ScreenScale.WidthRatio
            hintText.Height = 40 * ScreenScale.HeightRatio
            ' The bold label only has text for Persian. For other languages it stays empty.
            If Config.Language = Languages.Fa Then
                hintText.Text = "جزییات"
            Else
                hintText.Text = ""
            End If
            hintText.VerticalAlignment = VerticalAlignment.Top
            hintText.HorizontalAlignment = HorizontalAlignment.Left
            hintText.FlowDirection = System.Windows.FlowDirection.RightToLeft
            hintText.TextAlignment = TextAlignment.Right
            hintText.Background = Brushes.Transparent
            hintText.BorderBrush = Brushes.Transparent
            hintText.FontSize = 20 * ScreenScale.WidthRatio
            ' English uses the configured font. Every other language uses a fixed bold font, as do
            ' the other two header boxes.
            If Config.Language = Languages.En Then
                hintText.FontFamily = New FontFamily(Config.FontName)
            Else
                hintText.FontFamily = New FontFamily("IRANSans(FaNum) Bold")
            End If
            ' Each header text box is made display-only. With no focus, read-only text and no hit
            ' testing, presses pass through to whatever lies beneath.
            hintText.Focusable = False
            hintText.IsReadOnly = True
            hintText.IsHitTestVisible = False
            hintText.Foreground = Brushes.Black
            ' The small negative top margin lifts the text slightly into the header strip.
            hintText.Margin = New Thickness(3 * ScreenScale.WidthRatio, -5 * ScreenScale.HeightRatio, 0, 0)
            Me.TopCanvas.Children.Add(hintText)
            Panel.SetZIndex(hintText, 10)
            hintBoldText = hintText


            hintText = New TextBox
            hintText.Name = "hintThinText"
            hintText.Width = 300 * ScreenScale.WidthRatio
            hintText.Height = 40 * ScreenScale.HeightRatio
            hintText.Text = "اسپرسو سرد"
            hintText.FlowDirection = System.Windows.FlowDirection.RightToLeft
            hintText.TextAlignment = TextAlignment.Center
            hintText.Background = Brushes.Transparent
            hintText.BorderBrush = Brushes.Transparent
            hintText.FontSize = 20 * ScreenScale.WidthRatio
            hintText.FontFamily = New FontFamily("IRANSans(FaNum) Bold")
            hintText.Focusable = False
            hintText.IsReadOnly = True
            hintText.IsHitTestVisible = False
            hintText.Foreground = Brushes.Black
            hintText.VerticalAlignment = VerticalAlignment.Top
            hintText.HorizontalAlignment = HorizontalAlignment.Left
            ' Centered horizontally on the screen, using the box's own scaled width.
            hintText.Margin = New Thickness((ScreenWidth / 2) - hintText.Width / 2, -5 * ScreenScale.HeightRatio, 0, 0)

            Me.TopCanvas.Children.Add(hintText)

            Panel.SetZIndex(hintText, 10)
            hintThinText = hintText
            ' The literal set above is only a placeholder. HintTitle replaces it as soon as the
            ' box is created.
            hintThinText.Text = HintTitle

            hintText = New TextBox
            hintText.Name = "hintThinText"
            hintText.Width = 300 * ScreenScale.WidthRatio
            hintText.Height = 40 * ScreenScale.HeightRatio
            ' The price box shows HintPrice. It is placed so its right edge sits 10 scaled units
            ' from the screen's right side and uses a slightly smaller font.
            hintText.Text = HintPrice
            hintText.FlowDirection = System.Windows.FlowDirection.RightToLeft
            hintText.TextAlignment = TextAlignment.Left
            hintText.Background = Brushes.Transparent
            hintText.BorderBrush = Brushes.Transparent
            hintText.FontSize = 18 * ScreenScale.WidthRatio
            hintText.FontFamily = New FontFamily("IRANSans(FaNum) Bold")
            hintText.Focusable = False
            hintText.IsReadOnly = True
            hintText.IsHitTestVisible = False
            hintText.Foreground = Brushes.Black
            hintText.VerticalAlignment = VerticalAlignment.Top
            hintText.HorizontalAlignment = HorizontalAlignment.Left
            hintText.Margin = New Thickness((ScreenWidth) - hintText.Width - 10 * ScreenScale.WidthRatio, 0, 0, 0)
            Me.TopCanvas.Children.Add(hintText)
            Panel.SetZIndex(hintText, 10)
            hintPriceText = hintText
        Catch ex As Exception
            ' Errors are tagged with a fixed Source string and passed to KioskModule.LogError with
            ' False, so the method returns normally instead of rethrowing.
            ex.Source = "MainWIndow.xaml.vb => Class MainWindow -> ginaryar()"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
End Class
End Namespace
