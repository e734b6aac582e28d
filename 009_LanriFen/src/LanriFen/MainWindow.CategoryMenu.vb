' Builds the main screen of good-type tiles inside the window's existing MainCanvas, and is also
' used to rebuild it. It first counts the goods marked Show and picks design-pixel sizes for the
' kiosk layout, then scales those sizes by ScreenScale. Next it creates the header canvases, the
' arrow images and one image, caption and separator per shown good, laid out right to left and
' centred in one or two rows. Finally it animates the canvases in, adds hidden logo and progress
' images, and runs goodtypeendoffunction. Many window fields written here, such as G_BtnHeigth,
' g_imageheight, GoodtypeCanvas and MainImageCanvas, stay set for the rest of the window. When
' exactly one good is shown, its tile is selected at once through GoodType_Down.
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace LanriFen
    Partial Public Class MainWindow
        Inherits Window

        ''' <summary>
        ''' Every step is wrapped in one Try, so an exception at any point stops the build where it
        ''' is, leaving whatever was already added on MainCanvas, and is only logged.
        ''' </summary>
        Public Sub background_Loaded()
            Try
                ' Stays Nothing unless exactly one good is shown; it then holds that good's tile
                ' so the method can select it at the end.
                Dim Img_SinglegoodType As Image = Nothing

                ' A 500 ms timer is created and started here; setting Enabled and calling Start
                ' both start it, and this method attaches no Elapsed handler.
                tim = New Timers.Timer(500)
                tim.Enabled = True
                tim.Start()


                ' Page and selection flags go back to the main-page state, and the visible-goods
                ' count restarts at zero before the recount below.
                CurrentPage = Page.Main
                InitialLoad = True
                flowgoto = False
                IsGoodTypeSelected = False
                TotalGoodCount = 0
                ' Only goods with Show set are counted, so TotalGoodCount can be smaller than
                ' PCData_GoodList.Length.
                For i = 0 To PCData_GoodList.Length - 1
                    If (PCData_GoodList(i).Show) Then TotalGoodCount += 1
                Next
                ' The wait image is shown only when more than one good will be built; the Wait
                ' call mode makes this line block until ShowWaitImage has run.
                If TotalGoodCount > 1 Then Me.MyDispatcher.Invoke(DispatcherPriority.Background, New DispatcherHelper.ActionCallback(AddressOf ShowWaitImage), DispatcherHelper.CallMode.Wait)

                ' With 16 per column, every "<= 4/6/8" test below fails, so the final Else
                ' branches apply: button height 28, first top 39, image height 315 before scaling.
                g_counttoshowpercolumn = 16
                ' Holds how many tiles go in the first row; it equals the visible count unless the
                ' Portrait cap below lowers it, and any remaining tiles go to a second row.
                Dim NumberOfRowToShow = TotalGoodCount
                g_imageheight = 280
                TopImage = 0
                ' VB's And binds tighter than Or, so this reads as (Portrait and up to 4) or
                ' (Landscape and up to 6).
                If g_counttoshowpercolumn <= 4 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Or g_counttoshowpercolumn <= 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Landscape Then
                    G_BtnHeigth = 60
                    G_BtnFirstTop = 91
                    TopImage = 30
                ElseIf (g_counttoshowpercolumn <= 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Or g_counttoshowpercolumn <= 8 And Not ShopData.LocalReadKiosklayout = Kiosklayout.Portrait) Then
                    G_BtnHeigth = 28
                    If ShopData.LocalReadKiosklayout = Kiosklayout.Compact Then
                        G_BtnFirstTop = 39
                    Else
                        G_BtnHeigth = 80
                        TopImage = 40
                        G_BtnFirstTop = 70
                    End If
                Else
                    G_BtnHeigth = 28
                    G_BtnFirstTextTop = 172
                    G_BtnFirstTop = 39
                    G_categoryfirstimage = 183
                    g_imageheight = 315
                End If
                ' g_imageheight is scaled here, after the branch above has chosen its design
                ' value.
                g_imageheight = g_imageheight * ScreenScale.HeightRatio
                ' The Compact layout gets its own category font, button and image-top values; the
                ' other layouts are set in the Else.
                If ShopData.LocalReadKiosklayout = Kiosklayout.Compact Then
                    g_categoryfontsize = 12
                    G_CatBtnHeigth = 5
                    If (g_counttoshowpercolumn <= 8) Then
                        g_categoryheigth = 3
                        g_categoryimagetop = 190 * ScreenScale.HeightRatio
                        ' This assignment comes after the scaling on the line above, so it
                        ' replaces the scaled height with 123.
                        g_imageheight = 123
                    Else
                        g_categoryheigth = 2
                        g_categoryimagetop = 314 * ScreenScale.HeightRatio
                    End If

                Else
                    If ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Then
                        g_categoryfontsize = 6
                        ' Portrait shows at most 6 tiles in the first row; for example, with 9
                        ' visible goods, 6 go in row one and 3 in row two.
                        If NumberOfRowToShow > 6 Then NumberOfRowToShow = 6
                        G_CatBtnHeigth = 3
                        g_categoryheigth = 4
                    Else
                        g_categoryfontsize = 8
                        g_categoryheigth = 3
                        G_CatBtnHeigth = 4
                    End If
                End If
                ' The values above are in design pixels and are scaled only after the branch is
                ' chosen. For example, with ScreenScale.HeightRatio = 1.5 a button height of 28 becomes
                ' 42.
                G_BtnHeigth = G_BtnHeigth * ScreenScale.HeightRatio
                G_BtnFirstTextTop = G_BtnFirstTextTop * ScreenScale.HeightRatio
                G_BtnFirstTop = G_BtnFirstTop * ScreenScale.HeightRatio
                G_categoryfirstimage = G_categoryfirstimage * ScreenScale.HeightRatio

                ' Without a touch screen the category height is doubled, for example 2 becomes 4.
                If Not IsTouchScreen Then g_categoryheigth = g_categoryheigth * 2

                ' These two variables are reused for every image that follows; each block assigns
                ' a fresh Image or bitmap before use.
                Dim NewImageTop = New Image
                Dim NewImage = New BitmapImage
                'Use GoodtypeCanvas 
                If g_counttoshowpercolumn > 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Or g_counttoshowpercolumn > 8 And Not ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Then
                    GoodtypeCanvas = New Canvas
                    GoodtypeCanvas.Name = "GoodtypeCanvas"
                    GoodtypeCanvas.VerticalAlignment = VerticalAlignment.Top
                    GoodtypeCanvas.HorizontalAlignment = HorizontalAlignment.Left
                    If ShopData.LocalReadKiosklayout = Kiosklayout.Compact AndAlso PCData_CategoryList.Count > 0 Then
                        ' In Compact with categories present, the canvas is pulled left by half of
                        ' G_GoodtypeCanvasWidth.
                        GoodtypeCanvas.Margin = New Thickness(-G_GoodtypeCanvasWidth / 2, 0, 0, 0)
                    Else
                        GoodtypeCanvas.Margin = New Thickness(0, 0, 0, 0)
                    End If
                    ' Z-order on MainCanvas: logos and progress images 1, GoodtypeCanvas 3,
                    ' MainImageCanvas and right buttons 4, left arrow 5, or 12 when it is placed
                    ' in MyGrid.
                    Panel.SetZIndex(GoodtypeCanvas, 3)
                    MainCanvas.Children.Add(GoodtypeCanvas)

                    NewImageTop = New Image
                    NewImageTop.Name = "NewImageTop"
                    NewImage = New BitmapImage
                    NewImage = LoadImage("images/MainImage_Top.png", Rotation.Rotate0)
                    NewImageTop.Stretch = Stretch.Fill
                    NewImageTop.Width = ScreenWidth
                    ' Width is stretched to the full screen while height keeps the bitmap's pixel
                    ' height, so the header fills the width without changing its height.
                    NewImageTop.Height = NewImage.PixelHeight
                    NewImageTop.Source = NewImage
                    NewImageTop.Margin = New Thickness(0, 0, 0, 0)
                    GoodtypeCanvas.Children.Add(NewImageTop)
                End If
                'Create MainImageCanvas
                MainImageCanvas = New Canvas
                MainImageCanvas.Name = "MainImageCanvas"
                MainImageCanvas.VerticalAlignment = VerticalAlignment.Top
                MainImageCanvas.HorizontalAlignment = HorizontalAlignment.Left
                MainImageCanvas.Margin = New Thickness(0, 0, 0, 0)
                Panel.SetZIndex(MainImageCanvas, 4)
                MainCanvas.Children.Add(MainImageCanvas)

                NewImageTop = New Image
                NewImageTop.Name = "NewImageTopMain"
                NewImage = New BitmapImage

                ' With 16 per column the first and third alternatives cover every layout, so
                ' MainImage_TopMain.png is chosen.
                If g_counttoshowpercolumn > 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Or g_counttoshowpercolumn <= 8 And ShopData.LocalReadKiosklayout = Kiosklayout.Compact Or g_counttoshowpercolumn > 8 And Not ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Then
                    NewImage = LoadImage("images/MainImage_TopMain.png", Rotation.Rotate0)
                Else
                    NewImage = LoadImage("images/MainImage_TopMain_Porttrait.png", Rotation.Rotate0)
                End If
                NewImageTop.Stretch = Stretch.Fill
                NewImageTop.Width = ScreenWidth
                NewImageTop.Height = NewImage.PixelHeight

                NewImageTop.Source = NewImage
                NewImageTop.Margin = New Thickness(0, 0, 0, 0)
                MainImageCanvas.Children.Add(NewImageTop)

                NewImage = New BitmapImage
                '' Goodtype forward
                img_leftarrow = New Image
                img_leftarrow.Name = "img_leftarrow"
                ' In Portrait with more than 5 per column, the arrow goes into MyGrid instead of
                ' MainCanvas, drawn 10 px smaller than its bitmap, and txt_loyaltypin is moved
                ' right to 80 to make room.
                If ShopData.LocalReadKiosklayout = Kiosklayout.Portrait And g_counttoshowpercolumn > 5 Then
                    img_leftarrow.VerticalAlignment = VerticalAlignment.Top
                    img_leftarrow.HorizontalAlignment = HorizontalAlignment.Left
                    NewImage = LoadImage("images/Btn_Prev.png", Rotation.Rotate0)

                    img_leftarrow.Margin = New Thickness(0, 0, 0, 0)
                    MyGrid.Children.Add(img_leftarrow)
                    Panel.SetZIndex(img_leftarrow, 12)
                    txt_loyaltypin.Margin = New Thickness(80, txt_loyaltypin.Margin.Top, 0, 0)
                    img_leftarrow.Width = NewImage.PixelWidth - 10
                    img_leftarrow.Height = NewImage.PixelHeight - 10
                Else
                    NewImage = LoadImage("images/Btn_Prev.png", Rotation.Rotate0)
                    img_leftarrow.Margin = New Thickness(0, 28, 0, 0)
                    MainCanvas.Children.Add(img_leftarrow)
                    Panel.SetZIndex(img_leftarrow, 5)
                    img_leftarrow.Width = NewImage.PixelWidth
                    img_leftarrow.Height = NewImage.PixelHeight
                End If
                img_leftarrow.Source = NewImage
                ' Touch screens listen for TouchDown and other screens for MouseDown, and the same
                ' split is used for every interactive image below.
                If IsTouchScreen Then
                    AddHandler img_leftarrow.TouchDown, AddressOf GoodLeft_TouchDown
                Else
                    AddHandler img_leftarrow.MouseDown, AddressOf GoodLeft_MouseDown
                End If

                Dim NewImageLine = New BitmapImage
                ' Same test as the header choice, so the portrait separator image goes with the
                ' TopMain header; this bitmap is shared by every separator in the loop.
                If g_counttoshowpercolumn > 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Or g_counttoshowpercolumn <= 8 And ShopData.LocalReadKiosklayout = Kiosklayout.Compact Or g_counttoshowpercolumn > 8 And Not ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Then
                    NewImageLine = LoadImage("images/Btn_left_porttrait.png", Rotation.Rotate0)
                Else
                    NewImageLine = LoadImage("images/Btn_left.png", Rotation.Rotate0)
                End If

                NewImage = New BitmapImage
                ' Both right-hand images are removed before being added again, so a repeat call
                ' does not add an element that already has a parent, which WPF rejects.
                MainCanvas.Children.Remove(imgBtn_right)
                MainCanvas.Children.Remove(img_rightarrow)

                ' With 16 per column, every test fails until the innermost Else, so Btn_right.png
                ' is loaded.
                If g_counttoshowpercolumn <= 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Landscape Or g_counttoshowpercolumn <= 4 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Then
                    NewImage = LoadImage("images/Btn_right_porttrait.png", Rotation.Rotate0)
                Else
                    If g_counttoshowpercolumn <= 8 And Not (ShopData.LocalReadKiosklayout = Kiosklayout.Compact) Then
                        NewImage = LoadImage("images/Btn_right.png", Rotation.Rotate0)
                    Else
                        If g_counttoshowpercolumn <= 12 Then
                            NewImage = LoadImage("images/Btn_right1.png", Rotation.Rotate0)
                        Else
                            NewImage = LoadImage("images/Btn_right.png", Rotation.Rotate0)
                        End If
                    End If
                End If
                ' The chosen bitmap is kept in Img_bottom_Main and shared by imgBtn_right and
                ' img_rightarrow, both added hidden.
                Me.Img_bottom_Main = NewImage
                imgBtn_right.Width = Img_bottom_Main.PixelWidth
                imgBtn_right.Height = Img_bottom_Main.PixelHeight

                imgBtn_right.Source = NewImage
                imgBtn_right.Visibility = Visibility.Hidden
                Panel.SetZIndex(imgBtn_right, 4)
                MainCanvas.Children.Add(imgBtn_right)

                img_rightarrow.Width = NewImage.PixelWidth
                img_rightarrow.Height = NewImage.PixelHeight
                img_rightarrow.Source = NewImage
                img_rightarrow.Visibility = Visibility.Hidden
                imgBtn_right.Stretch = Stretch.Fill
                img_rightarrow.Stretch = Stretch.Fill
                Panel.SetZIndex(img_rightarrow, 4)
                MainCanvas.Children.Add(img_rightarrow)


                ' RiE counts only shown goods and drives placement, while i indexes the full list,
                ' so element names such as "txttitle" & i can skip numbers.
                Dim RiE As Integer = 0
                For i = 0 To PCData_GoodList.Length - 1

                    If Not PCData_GoodList(i).Show Then
                        Continue For
                    End If
                    Dim CustomImage = New Image

                    Dim Textn As New TextBox
                    Textn.Name = "txttitle" & i
                    'Creating Main Letters Functionality
                    Textn.Width = 170 * ScreenScale.WidthRatio
                    Textn.Height = 90 * ScreenScale.HeightRatio
                    Textn.Text = PCData_GoodList(i).goodname
                    ' English captions start at 20 pt and other languages at 25 pt, both scaled by
                    ' the width ratio; the loop below may shrink them further.
                    If Config.Language = Languages.En Then
                        Textn.Style = TryCast(Me.FindResource("txtstylebulanji"), Style)
                        Textn.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                        Textn.FontSize = 20 * ScreenScale.WidthRatio


                        Textn.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                    Else
                        Textn.Style = TryCast(Me.FindResource("txtstylebulanji"), Style)
                        Textn.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                        Textn.FontSize = 25 * ScreenScale.WidthRatio
                        Textn.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                    End If
                    Textn.TextWrapping = TextWrapping.Wrap


                    Textn.VerticalAlignment = VerticalAlignment.Top
                    Textn.HorizontalAlignment = HorizontalAlignment.Left
                    ' Right-to-left flow is used with centred text, so wrapped lines stay centred
                    ' under the tile.
                    Textn.FlowDirection = FlowDirection.RightToLeft
                    Textn.TextAlignment = TextAlignment.Center
                    Textn.Background = Brushes.Transparent
                    Textn.BorderBrush = Brushes.Transparent
                    Textn.Focusable = False
                    Textn.IsReadOnly = True
                    ' The caption ignores hit testing, so a press on the text reaches the tile
                    ' image beneath it and its handler.
                    Textn.IsHitTestVisible = False


                    Textn.Foreground = Brushes.White


                    CustomImage.Name = "img_main" & i
                    NewImage = New BitmapImage
                    ' Each good's picture is loaded from the images/uploaded folder using that
                    ' good's goodimage file name.
                    NewImage = LoadImage("images/uploaded/" & PCData_GoodList(i).goodimage, Rotation.Rotate0)


                    ' Tile width tiers: 170 square, 134 at 4:3, 151 square, or 134 square. With 16
                    ' per column none of the first three tests hold, and both inner branches give
                    ' the same 134 square.
                    If g_counttoshowpercolumn <= 5 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Or g_counttoshowpercolumn <= 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Landscape Then
                        Textn.Width = 170 * ScreenScale.WidthRatio
                        CustomImage.Width = 170 * ScreenScale.WidthRatio
                        CustomImage.Height = CustomImage.Width
                    Else
                        If g_counttoshowpercolumn <= 6 And ShopData.LocalReadKiosklayout = Kiosklayout.Portrait OrElse g_counttoshowpercolumn <= 8 And ShopData.LocalReadKiosklayout = Kiosklayout.Landscape Then
                            Textn.Width = 134 * ScreenScale.WidthRatio
                            CustomImage.Width = 134 * ScreenScale.WidthRatio

                            CustomImage.Height = CustomImage.Width * 3 / 4
                        Else
                            If g_counttoshowpercolumn <= 12 And Not (ShopData.LocalReadKiosklayout = Kiosklayout.Portrait) Then
                                Textn.Width = 151 * ScreenScale.WidthRatio
                                CustomImage.Width = 151 * ScreenScale.WidthRatio
                                CustomImage.Height = CustomImage.Width
                            Else
                                If PCData_GoodList.Length > 6 Then
                                    Textn.Width = 134 * ScreenScale.WidthRatio

                                    CustomImage.Width = 134 * ScreenScale.WidthRatio


                                    CustomImage.Height = CustomImage.Width

                                Else
                                    Textn.Width = 134 * ScreenScale.WidthRatio

                                    CustomImage.Width = 134 * ScreenScale.WidthRatio


                                    CustomImage.Height = CustomImage.Width

                                End If
                            End If
                        End If
                    End If

                    ' The 2200-pixel-high bitmap exists only to give a Graphics surface for
                    ' measuring; its width must be at least 1 or the Bitmap constructor throws,
                    ' and both objects are disposed for each tile.
                    Using b As New System.Drawing.Bitmap(CInt(Textn.Width), 2200)
                        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(b)

                            ' Shrinks the font 1 point at a time until the wrapped caption is shorter than
                            ' the box. The measurement uses the final box width set above. Once CInt of the
                            ' size reaches zero, the Font constructor throws and the outer Catch reports
                            ' it.
                            Do
                                ' CInt rounds the WPF font size to a whole GDI+ size, and
                                ' MeasureString wraps the text at the box width. For example, at
                                ' width 134 and height 90, a caption measuring 120 high at 25 is
                                ' tried again at 24.
                                Using MyFont As New System.Drawing.Font(Textn.FontFamily.ToString(), CInt(Textn.FontSize), System.Drawing.FontStyle.Regular)
                                    Dim test As New System.Drawing.SizeF
                                    test = g.MeasureString(Textn.Text, MyFont, CInt(Textn.Width))

                                    If test.Height < Textn.Height Then
                                        Exit Do
                                    Else
                                        Textn.FontSize -= 1

                                    End If
                                End Using
                            Loop
                        End Using
                    End Using

                    CustomImage.Stretch = Stretch.Uniform
                    CustomImage.Source = NewImage
                    ' The good's goodtypeid travels on the image itself, so code that receives
                    ' this image as the event sender can read it back from Tag.
                    CustomImage.Tag = PCData_GoodList(i).goodtypeid


                    Dim Imgrigharrow As New Image
                    Imgrigharrow.Name = "img_lineicon" & i
                    Imgrigharrow.Source = NewImageLine
                    Imgrigharrow.Width = NewImageLine.PixelWidth
                    Imgrigharrow.Height = NewImageLine.PixelHeight
                    ' This only happens when the Portrait cap left goods for a second row; the
                    ' tile and separator heights are then halved so both rows fit.
                    If TotalGoodCount > NumberOfRowToShow Then
                        Imgrigharrow.Height /= 2
                        CustomImage.Height /= 2
                    End If
                    Dim posx As Integer

                    ' Tiles are placed right to left with the row centred. For example, with
                    ' ScreenWidth 1080, 6 tiles of width 134 and separators of width 20, the row
                    ' spans 904, (1080+904)/2 = 992, the first tile sits at 858, the second at
                    ' 704, and the last at 88.
                    If RiE > NumberOfRowToShow - 1 Then
                        ' For the second row the same formula is used with TotalGoodCount minus
                        ' NumberOfRowToShow tiles, and RiE is counted from the start of that row.
                        posx = ((ScreenWidth + ((TotalGoodCount - NumberOfRowToShow) * CustomImage.Width) + ((TotalGoodCount - NumberOfRowToShow - 1) * Imgrigharrow.Width)) / 2) - ((RiE - NumberOfRowToShow + 1) * CustomImage.Width + ((RiE - NumberOfRowToShow) * Imgrigharrow.Width))
                        ' Second-row items are pushed down by one tile height; the separator top
                        ' centres it against that lower tile.
                        CustomImage.Margin = New Thickness(posx, G_BtnHeigth + CustomImage.Height + TopImage + 5, 0, 0)
                        Textn.Margin = New Thickness(posx, G_BtnHeigth + CustomImage.Height + 5, 0, 0)
                        Imgrigharrow.Margin = New Thickness(posx - Imgrigharrow.Width, G_BtnHeigth + (3 * CustomImage.Height - Imgrigharrow.Height) / 2 + 5, 0, 0)
                        MainImageCanvas.Children.Add(CustomImage)
                        MainImageCanvas.Children.Add(Textn)

                        ' A separator sits to the left of each tile, at posx minus its width, and
                        ' is left out after the last tile of each row.
                        If Not RiE = (TotalGoodCount - 1) Then
                            MainImageCanvas.Children.Add(Imgrigharrow)
                        End If
                    Else
                        ' posx is an Integer, so the centred position is rounded to whole pixels.
                        posx = ((ScreenWidth + ((NumberOfRowToShow * CustomImage.Width) + ((NumberOfRowToShow - 1) * Imgrigharrow.Width))) / 2) - ((RiE + 1) * CustomImage.Width + RiE * Imgrigharrow.Width)
                        CustomImage.Margin = New Thickness(posx, G_BtnHeigth + TopImage, 0, 0)
                        Imgrigharrow.Margin = New Thickness(posx - Imgrigharrow.Width, G_BtnFirstTop, 0, 0)
                        Textn.Margin = New Thickness(posx, G_BtnHeigth + 5, 0, 0)
                        MainImageCanvas.Children.Add(CustomImage)
                        MainImageCanvas.Children.Add(Textn)
                        If Not RiE = (NumberOfRowToShow - 1) Then
                            MainImageCanvas.Children.Add(Imgrigharrow)
                        End If
                    End If

                    If IsTouchScreen Then
                        AddHandler CustomImage.TouchDown, AddressOf GoodType_Down
                    Else
                        AddHandler CustomImage.MouseDown, AddressOf GoodType_Down
                    End If

                    ' When only one good is visible, its tile is remembered so it can be selected
                    ' automatically after the build.
                    If TotalGoodCount = 1 Then
                        Img_SinglegoodType = CustomImage

                    End If
                    RiE += 1
                Next

                ' BackEase with EaseOut overshoots slightly past the target and settles back;
                ' amplitude 0.8 sets the size of the overshoot.
                Dim smalldmean = New System.Windows.Media.Animation.BackEase With {
                                    .Amplitude = 0.8,
                                    .EasingMode = System.Windows.Media.Animation.EasingMode.EaseOut
                                }

                ' Both canvases animate Canvas.TopProperty with the same easing; the second call
                ' differs only in its 0.5 and 0 arguments after the easing.
                CustomAnimation(MainImageCanvas, MainImageCanvas.Margin.Left, MainImageCanvas.Margin.Top, 1, -100, 0, 0.5, Canvas.TopProperty, False, smalldmean, 0, -1, -1, True)
                CustomAnimation(GoodtypeCanvas, GoodtypeCanvas.Margin.Left, GoodtypeCanvas.Margin.Top, 1, -100, 0, 0.5, Canvas.TopProperty, False, smalldmean, 0.5, -1, 0, True)

                MainLayoutTop = New Image
                NewImage = New BitmapImage

                MainLayoutTop.Name = "MainLayoutTop"
                MainLayoutTop.Stretch = Stretch.Fill
                NewImage = LoadImage("images/LogoImage.png", Rotation.Rotate0)
                MainLayoutTop.Width = NewImage.PixelWidth
                MainLayoutTop.Height = NewImage.PixelHeight
                MainLayoutTop.Source = NewImage
                ' Both logo images sit just below the header, at g_imageheight: one at the left
                ' edge and one flush right at ScreenWidth minus its width. Both start hidden.
                MainLayoutTop.Margin = New Thickness(0, g_imageheight, 0, 0)
                MainLayoutTop.Visibility = Visibility.Hidden

                Panel.SetZIndex(MainLayoutTop, 1)
                MainCanvas.Children.Add(MainLayoutTop)
                If IsTouchScreen Then AddHandler MainLayoutTop.TouchDown, AddressOf MainLayoutTop_TouchDown
                If Not IsTouchScreen Then AddHandler MainLayoutTop.MouseDown, AddressOf MainLayoutTop_MouseDown

                MainLayoutDown = New Image
                MainLayoutDown.Name = "MainLayoutDown"
                MainLayoutDown.Stretch = Stretch.Fill

                NewImage = New BitmapImage
                NewImage = LoadImage("images/LogoImage.png", Rotation.Rotate0)
                MainLayoutDown.Width = NewImage.PixelWidth
                MainLayoutDown.Height = NewImage.PixelHeight
                MainLayoutDown.Source = NewImage

                MainLayoutDown.Margin = New Thickness(ScreenWidth - MainLayoutDown.Width, g_imageheight, 0, 0)
                MainLayoutDown.Visibility = Visibility.Hidden
                Panel.SetZIndex(MainLayoutDown, 1)
                MainCanvas.Children.Add(MainLayoutDown)
                If IsTouchScreen Then AddHandler MainLayoutDown.TouchDown, AddressOf MainLayoutDown_TouchDown
                If Not IsTouchScreen Then AddHandler MainLayoutDown.MouseDown, AddressOf MainLayoutDown_MouseDown

                ' This test uses TotalGoodCount, not the per-column value. Compact with up to 8
                ' goods extends the logos by 124 px and Portrait by 240 px, and Stretch.Fill
                ' stretches the bitmap to the new height.
                If ShopData.LocalReadKiosklayout = Kiosklayout.Compact And TotalGoodCount <= 8 Then
                    MainLayoutDown.Height = NewImage.PixelHeight + 124
                    MainLayoutTop.Height = NewImage.PixelHeight + 124
                Else
                    If ShopData.LocalReadKiosklayout = Kiosklayout.Portrait Then
                        MainLayoutDown.Height = NewImage.PixelHeight + 240
                        MainLayoutTop.Height = NewImage.PixelHeight + 240
                    End If
                End If

                img_bottomboxleft = New Image


                NewImage = New BitmapImage
                NewImage = LoadImage("images/ProgressImage.png", Rotation.Rotate0)
                img_bottomboxleft.Width = NewImage.PixelWidth
                img_bottomboxleft.Height = NewImage.PixelHeight
                img_bottomboxleft.Source = NewImage
                img_bottomboxleft.IsHitTestVisible = False

                ' The progress image is centred between g_imageheight and G_returnbtntop and then
                ' raised 20 px. For example, with 315 and 715 and a 60 px image: 315 + (400 −
                ' 60)/2 − 20 = 465.
                img_bottomboxleft.Margin = New Thickness(29, g_imageheight + ((G_returnbtntop - g_imageheight) - img_bottomboxleft.Height) / 2 - 20, 0, 0)
                img_bottomboxleft.Visibility = Visibility.Hidden

                Panel.SetZIndex(img_bottomboxleft, 1)
                img_bottomboxleft.IsHitTestVisible = False
                MainCanvas.Children.Add(img_bottomboxleft)

                img_bottomboxright = New Image


                NewImage = New BitmapImage
                NewImage = LoadImage("images/ProgressImage.png", Rotation.Rotate0)
                img_bottomboxright.Width = NewImage.PixelWidth
                img_bottomboxright.Height = NewImage.PixelHeight
                img_bottomboxright.Source = NewImage
                img_bottomboxright.IsHitTestVisible = False
                ' The right progress image is placed 80 px in from the right screen edge, at the
                ' same top as the left one.
                img_bottomboxright.Margin = New Thickness(ScreenWidth - 80, g_imageheight + ((G_returnbtntop - g_imageheight) - img_bottomboxright.Height) / 2 - 20, 0, 0)
                img_bottomboxright.Visibility = Visibility.Hidden
                img_bottomboxright.IsHitTestVisible = False
                Panel.SetZIndex(img_bottomboxright, 1)
                MainCanvas.Children.Add(img_bottomboxright)
                ' GoodtypeCanvas is hidden after its animation has been started.
                GoodtypeCanvas.Visibility = Visibility.Hidden
                ' Dispatcher.Invoke is synchronous, so this waits until goodtypeendoffunction has
                ' run at background priority before continuing.
                Application.Current.Dispatcher.Invoke(DispatcherPriority.Background, New ThreadStart(AddressOf goodtypeendoffunction))

                ' The handler is called directly with the single tile as sender and no event
                ' arguments, just as a press on that tile would.
                If TotalGoodCount = 1 AndAlso Not Img_SinglegoodType Is Nothing Then GoodType_Down(Img_SinglegoodType, Nothing)
            Catch ex As Exception
                ' Source is overwritten with "Main.xaml" before logging, so the logged error names
                ' that source, not the original one.
                ex.Source = "Main.xaml"

                KioskModule.LogError(ex, False)
            End Try
        End Sub

    End Class
End Namespace
