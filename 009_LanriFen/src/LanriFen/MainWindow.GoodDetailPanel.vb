' Builds the product detail panel on the main window for CurrentGood. It first lays a full-screen
' background image and a new grid on MainCanvas. Into the grid it adds an icon, a price box, a
' discount tag, an optional old-price box, an optional video or screenshot area, the name, a
' subtitle, a description and the price. Vertical positions are MarginTop plus offsets scaled by
' ScreenScale ratios, and the price box and tag are placed horizontally from the icon's pixel
' width. The method replaces the shared fields MainGrid, MyGoods, PriceBoxDEn, timeline, player
' and mediaClock. Any exception is logged under the source "createButton_Sale", and controls added
' before the failure stay on screen.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window


    ''' <summary>
    ''' item names the folder under Advertises that holds the media files, and orderId and ctr index
    ''' goods to read PicsCount. Grid children share one ZIndex, so a child added later draws over
    ''' an earlier one where they overlap.
    ''' </summary>
    Private Sub createButton(ByVal item As Integer, ByVal ctr As Integer, ByVal orderId As Integer)

        ' Stays zero unless the description is built from inventory items and an old price exists.
        ' In that case it narrows the description box.
        Dim iconWidth As Integer = 0
        Dim MarginTop As Integer
        Dim logoWidth As Integer
        Dim logoHeight As Integer
        ' Holds the icon's width in image pixels and is the anchor for the horizontal placement of
        ' both the price box and the discount tag.
        Dim PixelWidth2 As Integer

        Try

            ' Portrait layout replaces the default base offset. With HeightRatio 1 it is 475, and
            ' with HeightRatio 2 it is 950.
            MarginTop = DefaultMarginTop
            If AppConfig.Layout = LayoutModes.Portrait Then
                MarginTop = Convert.ToInt32(475 * ScreenScale.HeightRatio)
            End If

            ' Each call creates a new grid and the MainGrid field now points to it.
            MainGrid = New Grid()
            MainGrid.Width = ScreenWidth
            MainGrid.Height = ScreenHeight
            Dim Banner1 As Image = New Image()

            If AppConfig.Layout = LayoutModes.Landscape Then logoWidth = Convert.ToInt32(70 * ScreenScale.WidthRatio)
            If AppConfig.Layout = LayoutModes.Portrait Then logoHeight = Convert.ToInt32(150 * ScreenScale.WidthRatio)
            MainGrid.VerticalAlignment = Windows.VerticalAlignment.Top
            MainGrid.HorizontalAlignment = Windows.HorizontalAlignment.Center
            MainGrid.Margin = New Thickness(30 * ScreenScale.WidthRatio, 0, 0, 0)

            ' Removing before adding keeps the grid from being added twice, which WPF rejects
            ' because an element can have only one parent.
            MainCanvas.Children.Remove(MainGrid)
            MainCanvas.Children.Add(MainGrid)
            ' ZIndex 5 against the background's 3 keeps the whole grid drawn above the background
            ' image.
            Panel.SetZIndex(MainGrid, 5)
            Banner1 = New Image()
            Banner1.Name = "Banner"
            ' The background goes straight onto MainCanvas rather than into the grid and is
            ' stretched to the full screen size. MyGoods keeps a reference to it.
            Dim bitmapImage1 As BitmapImage = LoadImage("resources\BoardBG.png", Rotation.Rotate0)
            Banner1.Width = ScreenWidth
            Banner1.Height = ScreenHeight
            Banner1.Stretch = System.Windows.Media.Stretch.Fill
            Banner1.Source = bitmapImage1
            Banner1.Margin = New Thickness(0, 0, 0, 0)
            Panel.SetZIndex(Banner1, 3)
            MainCanvas.Children.Add(Banner1)
            MyGoods = Banner1

            Dim Logo As Image = New Image()
            Logo.VerticalAlignment = Windows.VerticalAlignment.Top
            Logo.Name = "icon_"

            ' Or evaluates both sides, so InventoryDetails must be non-null even when DescEN has
            ' text. If there is a description or any inventory item, iconBox.png is used, and
            ' otherwise iconBox1.png.
            If (Not CurrentGood.DescEN Is Nothing AndAlso CurrentGood.DescEN.Replace(" ", "") <> "") Or CurrentGood.InventoryDetails.Length > 0 Then
                bitmapImage1 = LoadImage("resources\iconBox.png", Rotation.Rotate0)
            Else
                bitmapImage1 = LoadImage("resources\iconBox1.png", Rotation.Rotate0)
            End If

            ' The icon is sized in raw image pixels, not scaled. PixelWidth2 copies that width as
            ' an Integer.
            Logo.Width = bitmapImage1.PixelWidth : PixelWidth2 = Logo.Width
            Logo.Height = bitmapImage1.PixelHeight
            Logo.Source = bitmapImage1
            Logo.Margin = New Thickness(0, MarginTop + 27 * ScreenScale.HeightRatio, 0, 0)

            Dim Logo2 As Image = New Image()
            bitmapImage1 = LoadImage("resources\NewPriceBox.png", Rotation.Rotate0)
            Logo2.Name = "PriceBox"

            Logo2.Width = bitmapImage1.PixelWidth
            Logo2.Height = bitmapImage1.PixelHeight
            Logo2.Source = bitmapImage1
            Logo2.VerticalAlignment = Windows.VerticalAlignment.Top
            ' The left margin is negated. With ScreenScale.WidthRatio = 1, ScreenWidth = 1080, icon 600 and box
            ' 400: 1000 is not above 1130, so the left margin is -(600 + 55) = -655. With icon 800
            ' the sum of 1200 is above 1130, so the box is pinned at -(1080 - 400 + 50) = -730.
            Logo2.Margin = New Thickness(-If(PixelWidth2 + Logo2.Width > ScreenWidth + 50 * ScreenScale.WidthRatio, ScreenWidth - Logo2.Width + 50 * ScreenScale.WidthRatio, PixelWidth2 + 55 * ScreenScale.WidthRatio), MarginTop + 70 * ScreenScale.HeightRatio, 0, 0)

            MainGrid.Children.Add(Logo2)


            ' Animates the price box's Opacity, starting from its current margin position. The tag
            ' below gets the same call with 0.2 in place of 0.5.
            CustomAnimation(Logo2, Logo2.Margin.Left, Logo2.Margin.Top, 1, 0, 1, 0.5, Image.OpacityProperty, False, Nothing, 0.5D, -1, 0, True)

            ' Only one handler is attached: touch on a touch screen, otherwise mouse.
            If IsTouchScreen Then
                AddHandler Logo2.TouchDown, AddressOf PriceBox_TouchDown
            Else
                AddHandler Logo2.MouseDown, AddressOf PriceBox_MouseDown

            End If

            ' The icon is added after the price box, so it draws over the box where the two
            ' overlap.
            MainGrid.Children.Add(Logo)

            ' The media area appears only when the config flag is on. Files are looked up under
            ' BaseDirectory\Advertises\<item>\.
            If AppConfig.UseMediaTimeLineForAdvertise Then
                If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Advertises\" & item & "\Video1.wmv") Or File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Advertises\" & item & "\Video1.mp4") Then
                    Dim videoDesign As Canvas = New Canvas()
                    videoDesign.VerticalAlignment = Windows.VerticalAlignment.Top
                    videoDesign.HorizontalAlignment = Windows.HorizontalAlignment.Center
                    ' A single-picture good gets a tall, narrow 200×475 area at MarginTop + 3. Any
                    ' other value gets 493×300 moved 175 further down. With ratios of 1 and
                    ' MarginTop 475, the top is 478 for a single picture and 653 otherwise.
                    If goods(orderId)(ctr).PicsCount = PicsCountType.One Then
                        videoDesign.Width = 200 * ScreenScale.WidthRatio
                        videoDesign.Height = 475 * ScreenScale.HeightRatio
                        videoDesign.Margin = New Thickness(0, MarginTop + 3 + 0, 0, 0)
                    Else
                        videoDesign.Width = 493 * ScreenScale.WidthRatio
                        videoDesign.Height = 300 * ScreenScale.HeightRatio
                        videoDesign.Margin = New Thickness(0, MarginTop + 3 + 175 * ScreenScale.HeightRatio, 0, 0)
                    End If
                    Dim animScr As Integer = MainGrid.Children.Add(videoDesign)
                    CorrectRatio = 0.01D

                    ' When both Video1.wmv and Video1.mp4 exist, the .wmv file wins.
                    If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Advertises\" & item & "\Video1.wmv") Then
                        timeline = New MediaTimeline(New System.Uri(AppDomain.CurrentDomain.BaseDirectory & "Advertises\" & item & "\Video1.wmv"))
                    Else
                        timeline = New MediaTimeline(New System.Uri(AppDomain.CurrentDomain.BaseDirectory & "Advertises\" & item & "\Video1.mp4"))
                    End If

                    ' RepeatBehavior Forever with AutoReverse plays the video forward, then
                    ' backward, without end. The video reaches the screen through the existing
                    ' videoDrawing instance, which is not created here. It gets a new 300×200 Rect
                    ' and player, and is painted as the canvas background by a DrawingBrush whose
                    ' default Fill stretch scales it to the canvas size.
                    Try
                        'Create clock and player that will control media display
                        player = New MediaPlayer()
                        timeline.RepeatBehavior = System.Windows.Media.Animation.RepeatBehavior.Forever
                        timeline.AutoReverse = True
                        mediaClock = timeline.CreateClock()
                        'Load media from timeline into player
                        player.Clock = mediaClock
                        'Create videoDrawing and assign play to it
                        videoDrawing.Rect = New Rect(0, 0, 300 * ScreenScale.WidthRatio, 200 * ScreenScale.HeightRatio)
                        videoDrawing.Player = player

                        Dim vidBrush As DrawingBrush = New DrawingBrush(videoDrawing)
                        videoDesign.Background = vidBrush
                    Catch exp As Exception
                        exp.Source = "createButton_Sale"
                        KioskModule.LogError(exp, False)
                    End Try
                    ' Once a player has a Clock, playback is driven through the clock's controller
                    ' rather than through the player. This call starts it.
                    mediaClock.Controller.Begin()
                Else
                    ' Without a video, a still image is shown. ScreenShot.jpg is preferred and
                    ' Video1.png is the fallback. The initial 613×475 size is overwritten by the
                    ' PicsCount branch below, which uses the same sizes as the video area.
                    Dim ScreenShot As Image = New Image()
                    ScreenShot.Width = 613 * ScreenScale.WidthRatio
                    ScreenShot.Height = 475 * ScreenScale.HeightRatio

                    If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Advertises\" & item & "\ScreenShot.jpg") Then
                        bitmapImage1 = LoadImage("Advertises\" & item & "\ScreenShot.jpg", Rotation.Rotate0)
                    Else
                        bitmapImage1 = LoadImage("Advertises\" & item & "\Video1.png", Rotation.Rotate0)
                    End If
                    ScreenShot.Source = bitmapImage1

                    If goods(orderId)(ctr).PicsCount = PicsCountType.One Then
                        ScreenShot.Width = 200 * ScreenScale.WidthRatio
                        ScreenShot.Height = 475 * ScreenScale.HeightRatio
                        ScreenShot.Margin = New Thickness(0, MarginTop + 3 + 0, 0, 0)
                    Else
                        ScreenShot.Width = 493 * ScreenScale.WidthRatio
                        ScreenShot.Height = 300 * ScreenScale.HeightRatio
                        ScreenShot.Margin = New Thickness(0, MarginTop + 3 + 175 * ScreenScale.HeightRatio, 0, 0)
                    End If
                    ScreenShot.VerticalAlignment = Windows.VerticalAlignment.Top
                    ' Hit testing is off so clicks pass through to the controls beneath.
                    ScreenShot.IsHitTestVisible = False
                    Dim animScr As Integer = MainGrid.Children.Add(ScreenShot)
                End If

            End If

            ' The discount tag is kept in PriceBoxDEn after its handlers are attached.
            Dim Banner2 As Image = New Image()
            Banner2.Name = "PriceTag_"
            bitmapImage1 = LoadImage("resources\discount.png", Rotation.Rotate0)

            Banner2.Width = bitmapImage1.PixelWidth
            Banner2.Height = bitmapImage1.PixelHeight
            Banner2.Source = bitmapImage1
            Banner2.VerticalAlignment = Windows.VerticalAlignment.Top
            ' Unlike the price box, this left margin is positive and uses unscaled 30 and -40.
            ' Icon 600, tag 300 and ScreenWidth 1080 give 560. Icon 900 gives 1200 > 1110, so 1080 -
            ' 300 + 30 = 810.
            Banner2.Margin = New Thickness(If((Banner2.Width + PixelWidth2 > ScreenWidth + 30), ScreenWidth - Banner2.Width + 30, PixelWidth2 - 40), MarginTop + 80 * ScreenScale.HeightRatio, 0, 0)
            MainGrid.Children.Add(Banner2)

            CustomAnimation(Banner2, Banner2.Margin.Left, Banner2.Margin.Top, 1, 0, 1, 0.5, Image.OpacityProperty, False, Nothing, 0.2D, -1, 0, True)

            If IsTouchScreen Then
                AddHandler Banner2.TouchDown, AddressOf PriceTag_TouchDown
            Else
                AddHandler Banner2.MouseDown, AddressOf PriceTag_MouseDown
            End If
            PriceBoxDEn = Banner2

            ' The old-price box appears only when Price2 is non-empty. It is shifted left by half
            ' the window's width and made 3 pixels taller than its image.
            If Not CurrentGood.Price2 Is Nothing AndAlso CurrentGood.Price2.Length <> 0 Then
                Dim PriceKolFar As Image = New Image()
                PriceKolFar.Name = "PriceFarKol"

                bitmapImage1 = LoadImage("resources\FalsePrice.png", Rotation.Rotate0)

                PriceKolFar.Width = bitmapImage1.PixelWidth
                PriceKolFar.Height = bitmapImage1.PixelHeight + 3
                PriceKolFar.Source = bitmapImage1
                PriceKolFar.Margin = New Thickness(-Me.Width * 0.5, MarginTop + 400 * ScreenScale.HeightRatio, 0, 0)
                PriceKolFar.VerticalAlignment = Windows.VerticalAlignment.Top
                PriceKolFar.HorizontalAlignment = Windows.HorizontalAlignment.Center
                MainGrid.Children.Add(PriceKolFar)
                If IsTouchScreen Then
                    AddHandler PriceKolFar.TouchDown, AddressOf PriceKolFar_TouchDown
                Else
                    AddHandler PriceKolFar.MouseDown, AddressOf PriceKolFar_MouseDown
                End If
                PriceKolFar.Visibility = Windows.Visibility.Visible
                ' When auto-select is on or the good is already selected, the click handler is
                ' called directly with Nothing as event arguments, so SelectedGood_Down must
                ' accept a null second argument.
                If AppConfig.AutoSelectGood Or CurrentGood.IsSelected Then
                    SelectedGood_Down(PriceKolFar, Nothing)
                End If
            End If

            ' The name box is one line wide and 750 scaled units across, and its font shrinks
            ' until the text fits.
            Dim ProductName As TextBox
            ProductName = New TextBox()
            ProductName.TextWrapping = TextWrapping.NoWrap
            ProductName.Text = CurrentGood.Name
            ProductName.Width = 750 * ScreenScale.WidthRatio
            If Config.Language = Languages.En Then
                ProductName.Style = TryCast(Me.FindResource("TxtBoxStyleTitle"), Style)
                ProductName.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                ProductName.FontSize = 38 * ScreenScale.WidthRatio
                ' The 2200-pixel-tall GDI+ bitmap exists only to get a Graphics for MeasureString.
                ' A GDI+ Font size is in points while WPF FontSize is in device-independent
                ' pixels, so the measured width comes out larger than WPF renders it.
                Dim bmp As New System.Drawing.Bitmap(CInt(ProductName.Width), 2200)
                Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                Dim font As System.Drawing.Font
                Dim strSize As System.Drawing.SizeF


                ' Each pass measures the text in bold at the rounded current size and steps the
                ' size down by 1. For example, with width 750, text measuring 820 at size 38 is
                ' retried at 37, 36 and so on, stopping at the first size that measures under 750.
                Do
                    font = New System.Drawing.Font(ProductName.FontFamily.ToString, CInt(ProductName.FontSize), System.Drawing.FontStyle.Bold)
                    strSize = g.MeasureString(ProductName.Text, font)

                    If strSize.Width < ProductName.Width Then
                        Exit Do
                    End If

                    ProductName.FontSize -= 1

                Loop

            Else
                ' The non-English branch uses the same fitting loop but starts from 47.49 scaled
                ' instead of 38.
                ProductName.Style = TryCast(Me.FindResource("TxtBoxStyle"), Style)
                ProductName.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                ProductName.FontSize = 47.49 * ScreenScale.WidthRatio
                Dim bmp As New System.Drawing.Bitmap(CInt(ProductName.Width), 2200)
                Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                Dim font As System.Drawing.Font
                Dim strSize As System.Drawing.SizeF


                Do
                    font = New System.Drawing.Font(ProductName.FontFamily.ToString, CInt(ProductName.FontSize), System.Drawing.FontStyle.Bold)
                    strSize = g.MeasureString(ProductName.Text, font)

                    If strSize.Width < ProductName.Width Then
                        Exit Do
                    End If

                    ProductName.FontSize -= 1
                Loop

            End If
            ProductName.TextAlignment = TextAlignment.Center
            ProductName.HorizontalAlignment = Windows.HorizontalAlignment.Center
            ProductName.Margin = New Thickness(0, MarginTop + 46 * ScreenScale.HeightRatio, 0, 0)
            ProductName.IsHitTestVisible = False
            MainGrid.Children.Add(ProductName)

            ' The second box is a wrapping subtitle. In English its text is always empty.
            ' Otherwise it shows a fixed Persian word only when there is no description but there
            ' are inventory items.
            ProductName = New TextBox()
            If Config.Language = Languages.En Then
                ProductName.Style = TryCast(Me.FindResource("TxtBoxStyleTitle"), Style)
                ProductName.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)

                If Not CurrentGood.DescEN Is Nothing AndAlso CurrentGood.DescEN.Replace(" ", "") <> "" Then
                    ProductName.Text = ""
                Else
                    ProductName.Text = ""
                End If
                ProductName.FontSize = 28 * ScreenScale.WidthRatio
                ProductName.Margin = New Thickness(0, MarginTop + 421 * ScreenScale.HeightRatio, 0, 0)
            Else
                ProductName.Style = TryCast(Me.FindResource("TxtBoxStyle"), Style)
                ProductName.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                ' Here InventoryDetails is read only when DescEN is blank. If both are empty, the
                ' text stays at the new TextBox's empty default.
                If Not CurrentGood.DescEN Is Nothing AndAlso CurrentGood.DescEN.Replace(" ", "") <> "" Then
                    ProductName.Text = ""
                ElseIf CurrentGood.InventoryDetails.Length > 0 Then
                    ProductName.Text = "رایگان"
                End If
                ProductName.FontSize = 38 * ScreenScale.WidthRatio
                ProductName.Margin = New Thickness(0, MarginTop + 465 * ScreenScale.HeightRatio, 0, 0)
            End If
            ProductName.Width = 590 * ScreenScale.WidthRatio
            ProductName.TextAlignment = TextAlignment.Left
            ProductName.TextWrapping = TextWrapping.Wrap
            ProductName.IsHitTestVisible = False
            MainGrid.Children.Add(ProductName)

            ' The description box is 200 scaled units tall and scrolls vertically when needed. Its
            ' text is DescEN passed through farsituner, or, failing that, the inventory item
            ' names.
            ProductName = New TextBox()
            If Config.Language = Languages.En Then
                ProductName.Style = TryCast(Me.FindResource("TxtBoxStyleTitle"), Style)
                ProductName.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                ProductName.FontSize = 18 * ScreenScale.WidthRatio

            Else
                ProductName.Style = TryCast(Me.FindResource("TxtBoxStyle"), Style)
                ProductName.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                ProductName.FontSize = 20 * ScreenScale.WidthRatio
            End If

            If Not CurrentGood.DescEN Is Nothing AndAlso CurrentGood.DescEN.Replace(" ", "") <> "" Then
                ProductName.Text = farsituner(CurrentGood.DescEN)
            ElseIf CurrentGood.InventoryDetails.Length > 0 Then
                ' Names are joined with ", ", skipping the separator after the last one. Items A,
                ' B and C give "A, B, C".
                For i As Integer = 0 To CurrentGood.InventoryDetails.Length - 1
                    ProductName.Text = ProductName.Text & CurrentGood.InventoryDetails(i).Name
                    If Not i = CurrentGood.InventoryDetails.Length - 1 Then
                        ProductName.Text = ProductName.Text & ", "
                    End If
                Next

                ' iconWidth is only set in the contents branch. It narrows the box by 150 *
                ' ScreenScale.WidthRatio so it clears the old-price box.
                If Not CurrentGood.Price2 Is Nothing AndAlso CurrentGood.Price2.Length <> 0 Then
                    iconWidth = Convert.ToInt32(150 * ScreenScale.WidthRatio)
                End If
            End If
            ' With a ratio of 1 and an old price shown, the width is 590 - 150 = 440. Otherwise it
            ' is 590.
            ProductName.Width = 590 * ScreenScale.WidthRatio - iconWidth
            ProductName.Height = 200 * ScreenScale.HeightRatio

            ProductName.VerticalScrollBarVisibility = ScrollBarVisibility.Auto

            ProductName.VerticalAlignment = Windows.VerticalAlignment.Top
            ProductName.Margin = New Thickness(0, MarginTop + 515 * ScreenScale.HeightRatio, 0, 0)
            ProductName.TextAlignment = TextAlignment.Left
            ProductName.TextWrapping = TextWrapping.Wrap
            ProductName.IsHitTestVisible = False
            MainGrid.Children.Add(ProductName)

            ' The price is one TextBlock with two runs: the amount and the money unit name.
            Dim ProductPrice As TextBlock
            ProductPrice = New TextBlock()
            If Config.Language = Languages.En Then
                ProductPrice.Style = TryCast(Me.FindResource("TxtbckLockStyleEn"), Style)
                ProductPrice.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
            Else
                ProductPrice.Style = TryCast(Me.FindResource("TxtbckLockStyle"), Style)
                ProductPrice.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
            End If
            Dim TumanRun As Documents.Run = New Documents.Run()
            ' The amount is Price minus DamanatRate percent, divided by MoneyUnitDivider, with
            ' thousands separators. For example, 250000 at a rate of 20 with divider 10 gives
            ' 250000 × 0.8 / 10 = 20000, shown as "20,000". The "#,#" format shows no digits for a
            ' zero amount.
            TumanRun.Text = (CurrentGood.Price * (1 - CurrentGood.DamanatRate / 100) / MoneyUnitDivider).ToString("#,#")


            Dim Tuman As Documents.Run = New Documents.Run()
            ' Both languages use the same font sizes. Only the unit text differs: the short name
            ' in English, the full name otherwise.
            If Config.Language = Languages.En Then
                Tuman.Text = MoneyUnitShortName
                TumanRun.FontSize = 35.84 * ScreenScale.WidthRatio
                Tuman.FontSize = 28.78 * ScreenScale.WidthRatio
            Else
                Tuman.Text = MoneyUnitName
                TumanRun.FontSize = 35.84 * ScreenScale.WidthRatio
                Tuman.FontSize = 28.78 * ScreenScale.WidthRatio
            End If
            ProductPrice.Inlines.Add(TumanRun)
            ProductPrice.Inlines.Add(Tuman)

            ProductPrice.Width = 674 * ScreenScale.WidthRatio
            ProductPrice.TextAlignment = TextAlignment.Center
            ProductPrice.HorizontalAlignment = Windows.HorizontalAlignment.Center

            ' The vertical offset here is scaled by WidthRatio, giving 128 in English and 114
            ' otherwise.
            If Config.Language = Languages.En Then
                ProductPrice.Margin = New Thickness(0, MarginTop + 128 * ScreenScale.WidthRatio, 0, 0)
            Else
                ProductPrice.Margin = New Thickness(0, MarginTop + 114 * ScreenScale.WidthRatio, 0, 0)

            End If

            ProductPrice.IsHitTestVisible = False

            MainGrid.Children.Add(ProductPrice)

        Catch ex As Exception
            ' The error is logged under the same source name as the media block, and the method
            ' returns with whatever controls were added up to that point.
            ex.Source = "createButton_Sale"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
