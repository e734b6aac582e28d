' Builds the kiosk's menu tiles inside the shared MenuFoodList canvas and decides whether the
' right scroll arrow is shown. InsertMenuPosition stacks five elements for one menu or submenu
' entry: a background, a hidden content image, a frame, a selection marker and a visible content
' image. It wires touch or mouse handlers according to the entry type. InsertMenuFastFood switches
' the visible panels, marks the list active, and lays translucent hit rectangles in a fixed
' three-column grid over fast-food artwork, with a zero-padded count box. ShiftMenu reads the item
' counters in the fields to set arrow visibility, and every method logs its own exceptions through
' KioskModule.LogError without rethrowing.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Dim isMenuFoodListActive As Boolean
    ''' <summary>
    ''' Parent canvas for every element the insert methods create. It is never cleared here, so
    ''' repeated calls add to the existing children. It must be assigned before either insert method
    ''' runs, or the first access throws and the call is only logged.
    ''' </summary>
    Dim MenuFoodList As Canvas
    ''' <summary>
    ''' Set by InsertMenuFastFood to its natural-size backdrop image.
    ''' </summary>
    Dim btnFastFoodBack As Image
    ''' <summary>
    ''' Each InsertMenuPosition call overwrites these, so they refer to the elements of the most
    ''' recent entry only, not to every entry in the list.
    ''' </summary>
    Dim btnMainBack As Image
    Dim btnMainContent As Image
    Dim btnMainMenu As Image
    ''' <summary>
    ''' ShiftMenu sets the visibility of these arrows; neither is created in these methods.
    ''' </summary>
    Dim BtnMenuLeft As Image
    Dim BtnMenuRight As Image
    ''' <summary>
    ''' ShiftMenu divides SelectFoodItemsCount by MaxVisibleMenuFoodlist. If MaxVisibleMenuFoodlist
    ''' is zero, that Decimal division throws DivideByZeroException, which is caught and logged with
    ''' both arrows left as they were.
    ''' </summary>
    Dim SelectFoodItemsCount As Decimal
    Dim MaxVisibleMenuFoodlist As Decimal
    ''' <summary>
    ''' Scratch state for InsertMenuFastFood: the count text before padding, and the text box that
    ''' displays it.
    ''' </summary>
    Dim Tmp_Text As String
    Dim Tmp_TextBox As TextBox

    ''' <summary>
    ''' شیفت کردن لیست منوها و تغییر منوهای قابل نمایش در صورتی که
    ''' تعداد منوهای قابل ثبت بیشتر از ظرفیت نمایش باشد
    ''' </summary>
    Private Sub ShiftMenu()
        ' The right arrow is visible only when the compared count exceeds
        ' floor(SelectFoodItemsCount / MaxVisibleMenuFoodlist). In GeneralFood mode the count is
        ' ceiling(GoodType.Length / 2). With 7 types, 10 selected items and 4 visible, 4 >
        ' floor(2.5) = 2, so the arrow shows. With 3 types, ceiling(1.5) = 2 is not greater than
        ' 2, so it is hidden.
        Try
            Dim LeftState As Visibility
            If ClientSetting.CommandMode = CommandMode.GeneralFood Then
                If Math.Ceiling(Data.GoodType.Length / 2) > Math.Floor(SelectFoodItemsCount / MaxVisibleMenuFoodlist) Then
                    LeftState = Visibility.Visible
                Else
                    LeftState = Visibility.Hidden
                End If
            Else
                ' Outside GeneralFood mode the full GoodType.Length is compared, so the same 3
                ' types against floor(10 / 4) = 2 show the arrow.
                If Data.GoodType.Length > Math.Floor(SelectFoodItemsCount / MaxVisibleMenuFoodlist) Then
                    LeftState = Visibility.Visible
                Else
                    LeftState = Visibility.Hidden
                End If

            End If

            BtnMenuRight.Visibility = LeftState
            ' The left arrow is hidden whatever the counts are.
            BtnMenuLeft.Visibility = Visibility.Hidden
        Catch ex As Exception
            ' The error is tagged and logged, not rethrown, so the caller carries on.
            ex.Source = "ShiftMenu"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' درج یک منو یا گروه منو
    ''' </summary>
    ''' <param name="Index_X"></param>
    ''' <param name="Index_Y"></param>
    ''' <param name="ID"></param>
    Private Sub InsertMenuPosition(ByVal Index_X As Integer,
                                       ByVal Index_Y As Integer,
                                       ByVal ID As String,
                                       ByVal menuCount As Decimal,
                                       ByVal type As Integer)
        ' The whole MenuFoodList canvas is first moved to (Index_X, Index_Y). Type 1 takes the
        ' main-menu path, with the SelectFood and Menu handlers and GetNextPositionMain. Any other
        ' value takes the submenu path. Only non-1 types load the "right" or "left" content image,
        ' chosen by RightToLeftEnabled.
        Try
            Dim FirstMapFoodImgName As String
            If type = 1 Then
                FirstMapFoodImgName = ""
            Else
                If ClientSetting.RightToLeftEnabled = 1 Then
                    FirstMapFoodImgName = "right"
                Else
                    FirstMapFoodImgName = "left"
                End If
            End If
            Dim MapFoodlistImageCanvas As New Canvas ' canvas For All Controls
            Dim MapFoodlistImageLeft As New Windows.Controls.Image
            Dim Map_Food_List_Image_Left_Img As New BitmapImage
            ''''''''''''''''''''''''''''''''''''''''''''''''Setting Canvas'''''''''''''''''''''''''''''''''''''''''''''''''''''''
            MenuFoodList.Margin = New Thickness(Index_X, Index_Y, 0, 0)
            ''''''''''''''''''''''''''''''''''''''''''Setting Left Image Controls'''''''''''''''''''''''''''''''''''''''''''''''''
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu & "background.png", Rotation.Rotate0)
            ' Each image control takes the bitmap's pixel size unscaled; only the margins are
            ' multiplied by ScreenScale ratios.
            MapFoodlistImageLeft.Width = Map_Food_List_Image_Left_Img.PixelWidth
            MapFoodlistImageLeft.Height = Map_Food_List_Image_Left_Img.PixelHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            MapFoodlistImageLeft.Margin = New Thickness(0, (70 * ScreenScale.HeightRatio), 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)
            ' The background starts hidden and is kept in btnMainBack. Children added later draw
            ' over earlier ones in the canvas.
            MapFoodlistImageLeft.Visibility = Visibility.Hidden
            btnMainBack = MapFoodlistImageLeft

            ''''''''''''''''''''''''''''''''''''''''''Setting Right Text Controls'''''''''''''''''''''''''''''''''''''''''''''''''
            MapFoodlistImageLeft = New Windows.Controls.Image
            ' Two elements carry ID in Tag and the name "content". This hidden copy sits at (10,
            ' 75) scaled and gets the SelectFood or SelectSubFood handlers. The visible copy
            ' created last sits at (10, 9) and gets the Menu or Sub_Menu handlers.
            MapFoodlistImageLeft.Tag = ID
            MapFoodlistImageLeft.Name = "content"

            Map_Food_List_Image_Left_Img = New BitmapImage
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu & FirstMapFoodImgName & ".png", Rotation.Rotate0)
            MapFoodlistImageLeft.Width = Map_Food_List_Image_Left_Img.PixelWidth
            MapFoodlistImageLeft.Height = Map_Food_List_Image_Left_Img.PixelHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            MapFoodlistImageLeft.Margin = New Thickness((10 * ScreenScale.WidthRatio), (75 * ScreenScale.HeightRatio), 0, 0)
            MapFoodlistImageLeft.Visibility = Visibility.Hidden

            MenuFoodList.Children.Add(MapFoodlistImageLeft)
            btnMainContent = MapFoodlistImageLeft
            ''''''''''''''''''''''''''''''''set Action on List
            If type = 1 Then
                ' Only one of TouchDown or MouseDown is wired, chosen by IsTouchScreen, so an element
                ' never gets both handlers.
                If IsTouchScreen Then
                    AddHandler MapFoodlistImageLeft.TouchDown, AddressOf Menu_SelectFood_Touch
                Else
                    AddHandler MapFoodlistImageLeft.MouseDown, AddressOf Menu_SelectFood_MouseDown
                End If
            Else
                If IsTouchScreen Then
                    AddHandler MapFoodlistImageLeft.TouchDown, AddressOf Menu_SelectSubFood_Touch
                Else
                    AddHandler MapFoodlistImageLeft.MouseDown, AddressOf Menu_SelectSubFood_MouseDown
                End If
            End If

            MapFoodlistImageLeft = New Windows.Controls.Image
            Map_Food_List_Image_Left_Img = New BitmapImage
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu & "frame.png", Rotation.Rotate0)
            MapFoodlistImageLeft.Width = Map_Food_List_Image_Left_Img.PixelWidth
            MapFoodlistImageLeft.Height = Map_Food_List_Image_Left_Img.PixelHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            ' The frame is placed at the canvas origin, so it draws over the background and hidden
            ' content added before it.
            MapFoodlistImageLeft.Margin = New Thickness(0, 0, 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)

            '''_______________________________________setting the slides
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim pos As Point
            MapFoodlistImageLeft = New Windows.Controls.Image
            Map_Food_List_Image_Left_Img = New BitmapImage

            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_select, Rotation.Rotate0)
            MapFoodlistImageLeft.Width = Map_Food_List_Image_Left_Img.PixelWidth
            MapFoodlistImageLeft.Height = Map_Food_List_Image_Left_Img.PixelHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            ' For type 1, menuCount is clamped to 9 before GetNextPositionMain, so any larger
            ' count places the marker where 9 does. Submenus pass the count unchanged to
            ' GetNextPositionSub.
            If type = 1 Then
                If menuCount > 9 Then
                    menuCount = 9
                End If
                pos = GetNextPositionMain(menuCount)
            Else
                pos = GetNextPositionSub(menuCount)
            End If

            ' The point's Y becomes the left offset and its X the top offset.
            MapFoodlistImageLeft.Margin = New Thickness(pos.Y, pos.X, 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)
            btnMainMenu = MapFoodlistImageLeft

            ' Added after the frame and marker, so this visible content image draws on top of
            ' them.
            MapFoodlistImageLeft = New Windows.Controls.Image
            MapFoodlistImageLeft.Tag = ID
            MapFoodlistImageLeft.Name = "content"

            Map_Food_List_Image_Left_Img = New BitmapImage
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu & FirstMapFoodImgName & ".png", Rotation.Rotate0)
            MapFoodlistImageLeft.Width = Map_Food_List_Image_Left_Img.PixelWidth
            MapFoodlistImageLeft.Height = Map_Food_List_Image_Left_Img.PixelHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            MapFoodlistImageLeft.Margin = New Thickness((10 * ScreenScale.WidthRatio), (9 * ScreenScale.HeightRatio), 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)
            If type = 1 Then
                If IsTouchScreen Then
                    AddHandler MapFoodlistImageLeft.TouchDown, AddressOf Menu_Touch
                Else
                    AddHandler MapFoodlistImageLeft.MouseDown, AddressOf Menu_MouseDown
                End If
            Else
                If IsTouchScreen Then
                    AddHandler MapFoodlistImageLeft.TouchDown, AddressOf Sub_Menu_Touch
                Else
                    AddHandler MapFoodlistImageLeft.MouseDown, AddressOf Sub_Menu_Mouse
                End If
            End If
        Catch ex As Exception
            ' Logged under the source name "InsertMenu". Elements added before the failure stay in
            ' MenuFoodList.
            ex.Source = "InsertMenu"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' چیدن پوشه فست فود
    ''' </summary>
    ''' <param name="Index_X"></param>
    ''' <param name="Index_Y"></param>
    ''' <param name="ID"></param>
    Private Sub InsertMenuFastFood(ByVal Index_X As Integer,
                                        ByVal Index_Y As Integer,
                                        ByVal ID As String,
                                       ByVal menuCount As Decimal)
        Try
            Dim MapFoodlistImageLeft As Windows.Controls.Image
            Dim Map_Food_List_Image_Left_Img As BitmapImage

            Dim FastFoodImageHeight As Integer
            Dim FastFoodImageWidth As Integer
            ' The product is converted to Integer by rounding, so with ScreenScale.WidthRatio = 1.5, 61 × 1.5 =
            ' 91.5 becomes 92.
            FastFoodImageWidth = (61 * ScreenScale.WidthRatio)
            FastFoodImageHeight = (61 * ScreenScale.HeightRatio)

            ' Dispatcher.Invoke runs synchronously, so the food panel is hidden and the menu panel
            ' shown before any fast-food element is built.
            MyDispatcher.Invoke(DispatcherPriority.Background, New UiHelper.PanelDelegate(AddressOf SetFoodPanel), UiHelper.FoodPanel.Hidden)
            MyDispatcher.Invoke(DispatcherPriority.Background, New UiHelper.PanelDelegate(AddressOf SetMenuPanel), UiHelper.MenuPanel.Visible)

            MenuFoodList.Margin = New Thickness(Index_X, Index_Y, 0, 0)
            isMenuFoodListActive = True
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''Setting Image Controls '''''''''''''''''''''''''''''''''''''''''''''''''''''
            MapFoodlistImageLeft = New Windows.Controls.Image
            Map_Food_List_Image_Left_Img = New BitmapImage
            ' FastFood.png is drawn twice. The first copy is the natural-size backdrop kept in
            ' btnFastFoodBack at (-5, -2). The second copy is squeezed into a single cell of w × h
            ' at (2w, h).
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu + "FastFood.png", Rotation.Rotate0)
            MapFoodlistImageLeft.Width = Map_Food_List_Image_Left_Img.PixelWidth
            MapFoodlistImageLeft.Height = Map_Food_List_Image_Left_Img.PixelHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            MapFoodlistImageLeft.Margin = New Thickness(-5, -2, 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)
            btnFastFoodBack = MapFoodlistImageLeft
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            MapFoodlistImageLeft = New Windows.Controls.Image
            MapFoodlistImageLeft.Name = "header"
            Map_Food_List_Image_Left_Img = New BitmapImage
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu + "FastFood-Header.png", Rotation.Rotate0)
            MapFoodlistImageLeft.Width = Map_Food_List_Image_Left_Img.PixelWidth
            MapFoodlistImageLeft.Height = Map_Food_List_Image_Left_Img.PixelHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            ' Offsets are multiples of the rounded cell size w × h. With ratio 1 a cell is 61 ×
            ' 61, so the header sits 122 down.
            MapFoodlistImageLeft.Margin = New Thickness(-5, FastFoodImageHeight * 2, 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)

            MapFoodlistImageLeft = New Windows.Controls.Image
            Map_Food_List_Image_Left_Img = New BitmapImage
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu + "FastFood-Text.png", Rotation.Rotate0)
            ' The text strip is stretched to two cells by one cell whatever the bitmap's size.
            ' With ratio 1 it is 122 × 61 at 305 down.
            MapFoodlistImageLeft.Width = (FastFoodImageWidth * 2)
            MapFoodlistImageLeft.Height = FastFoodImageHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            MapFoodlistImageLeft.Margin = New Thickness(0, 5 * FastFoodImageHeight, 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)

            MapFoodlistImageLeft = New Windows.Controls.Image
            Map_Food_List_Image_Left_Img = New BitmapImage
            Map_Food_List_Image_Left_Img = LoadImage(ImageFolder.c_Menu + "FastFood.png", Rotation.Rotate0)
            MapFoodlistImageLeft.Width = FastFoodImageWidth
            MapFoodlistImageLeft.Height = FastFoodImageHeight
            MapFoodlistImageLeft.Source = Map_Food_List_Image_Left_Img
            MapFoodlistImageLeft.Margin = New Thickness(2 * FastFoodImageWidth, FastFoodImageHeight, 0, 0)
            MenuFoodList.Children.Add(MapFoodlistImageLeft)

            ' The four arrays are read in parallel by index. Each must hold at least as many
            ' entries as Food_Images_Y_Axis (twelve), or the loop throws after adding only some
            ' rectangles.
            Dim Food_Images_Y_Axis() As String = New String() {"19611", "231", "240", "249", "258", "267", "276", "285", "294", "303", "FastFood-Text", "222"}
            ' Columns are at 0, w and 2w. Entry 0 is the lone cell at (2w, h), and entries 1 to 9
            ' fill rows 2h, 3h and 4h left to right. Entry 10 spans two cells at (0, 5h), and
            ' entry 11 is the cell at (2w, 5h).
            Dim Food_Images_X_Axis() As Integer = New Integer() {2 * FastFoodImageWidth, 0, FastFoodImageWidth _
                                         , 2 * FastFoodImageWidth, 0, FastFoodImageWidth _
                                         , 2 * FastFoodImageWidth, 0, FastFoodImageWidth _
                                         , 2 * FastFoodImageWidth, 0, 2 * FastFoodImageWidth _
                                                           }

            Dim Food_Images_Position_Y() As Integer = New Integer() {FastFoodImageHeight, 2 * FastFoodImageHeight _
                                              , 2 * FastFoodImageHeight, 2 * FastFoodImageHeight _
                                              , 3 * FastFoodImageHeight, 3 * FastFoodImageHeight _
                                              , 3 * FastFoodImageHeight, 4 * FastFoodImageHeight _
                                              , 4 * FastFoodImageHeight, 4 * FastFoodImageHeight _
                                              , 5 * FastFoodImageHeight, 5 * FastFoodImageHeight _
                                              }

            Dim Food_Images_Width() As Integer = New Integer() {FastFoodImageWidth, FastFoodImageWidth _
                                             , FastFoodImageWidth, FastFoodImageWidth _
                                             , FastFoodImageWidth, FastFoodImageWidth _
                                             , FastFoodImageWidth, FastFoodImageWidth _
                                             , FastFoodImageWidth, FastFoodImageWidth _
                                             , 2 * FastFoodImageWidth, FastFoodImageWidth _
                                             }
            Dim smallFood As Windows.Shapes.Rectangle
            For x As Integer = 0 To Food_Images_Y_Axis.Length - 1
                ' Each Tag joins the array entry and ID with a comma; entry 2 with ID "5" gives
                ' "240,5". Event handlers receive this rectangle as the sender.
                smallFood = New Windows.Shapes.Rectangle With {.Name = "content", .Tag = Food_Images_Y_Axis(x) & "," & ID, .Margin = New Thickness(Food_Images_X_Axis(x), Food_Images_Position_Y(x), 0, 0), .Width = Food_Images_Width(x), .Height = FastFoodImageHeight}
                ' The gray fill has alpha 50 of 255, so the artwork stays visible. Because the
                ' fill is not null, the rectangle's whole area responds to touch or mouse.
                smallFood.Fill = New SolidColorBrush(Color.FromArgb(50, 100, 100, 100))

                MenuFoodList.Children.Add(smallFood)
                If IsTouchScreen Then
                    AddHandler smallFood.TouchDown, AddressOf Menu_FastFood_Touch
                Else
                    AddHandler smallFood.MouseDown, AddressOf Menu_FastFood_MouseDown
                End If
            Next
            ' The count box covers the two cells left of entry 0: it starts at (0, h) and is 2w
            ' wide.
            Tmp_TextBox = New TextBox
            Tmp_TextBox.Width = FastFoodImageWidth * 2
            ' Its height is 64 scaled, not the cell height.
            Tmp_TextBox.Height = 64 * ScreenScale.HeightRatio
            Tmp_TextBox.Background = Brushes.Transparent

            ' English uses Config.FontName at 42 scaled; other languages use IRANYekan at 44. Both
            ' branches use the same margin.
            If Config.Language = Languages.En Then
                Tmp_TextBox.Margin = New Thickness(0, FastFoodImageHeight, 0, 0)
                Tmp_TextBox.FontFamily = New FontFamily(Config.FontName)
                Tmp_TextBox.FontSize = 42 * ScreenScale.HeightRatio
            Else
                Tmp_TextBox.Margin = New Thickness(0, FastFoodImageHeight, 0, 0)
                Tmp_TextBox.FontFamily = New FontFamily("IRANYekan")
                Tmp_TextBox.FontSize = 44 * ScreenScale.HeightRatio
            End If

            Tmp_TextBox.BorderThickness = New Thickness(0)
            Tmp_TextBox.VerticalAlignment = VerticalAlignment.Top
            Tmp_TextBox.HorizontalAlignment = HorizontalAlignment.Left
            Tmp_TextBox.TextAlignment = TextAlignment.Center

            ' Hit testing is off, so touches pass through to the elements beneath. MaxLength
            ' limits typing only, not the Text assigned below.
            Tmp_TextBox.IsHitTestVisible = False
            Tmp_TextBox.MaxLength = 3
            ' The Decimal is converted to text using the current culture, so a fractional count
            ' such as 2.5 keeps its culture's decimal separator.
            Tmp_Text = CType(menuCount, String)

            MenuFoodList.Children.Add(Tmp_TextBox)
            ' Counts shorter than three characters are left-padded with zeros. For menuCount 7 the
            ' text is "7", "000".Substring(1) gives "00", and the box shows "007"; 42 shows "042".
            ' Longer text, such as 1234, is shown unchanged.
            If Tmp_Text.Length < 3 Then
                Tmp_TextBox.Text = "000".Substring(Tmp_Text.Length) + Tmp_Text
            Else
                Tmp_TextBox.Text = Tmp_Text
            End If
        Catch ex As Exception
            ' Elements added before a failure remain in MenuFoodList, and isMenuFoodListActive may
            ' already be True.
            ex.Source = "InsertMenuFastFood"
            KioskModule.LogError(ex, False)
        End Try

    End Sub

End Class
End Namespace
