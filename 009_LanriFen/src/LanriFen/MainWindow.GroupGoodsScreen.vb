' Builds the kiosk screen that shows the products of one menu group as a centred strip of tiles,
' each with a picture, a caption and a click target that calls OpenSelectedBook.
' InitializeScreenBoughtedBooks throws away the previous canvas held in CanvasSelectedBook and
' rebuilds it from StructImageSelectBookFavorite. Tile size, separator image and row layout depend
' on the language and on CountRowGroup. The layout fields below hold the vertical and horizontal
' offsets that the placement arithmetic reads.
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports OnBarcode.Barcode.ASPNET
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.Common
Imports Newtonsoft.Json
Imports Microsoft.Expression.Encoder.Devices

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window
#Region "Method & Event & Properties"

    ''' <summary>
    ''' Canvas for this screen; it is replaced on every build, so only one copy is ever a child of
    ''' MainCanvas.
    ''' </summary>
    Private CanvasSelectedBook As Canvas
    ''' <summary>
    ''' Added to the tops of tiles and captions but not to separators, so it shifts tiles without
    ''' moving the separator strip.
    ''' </summary>
    Private UpperSpaceTickets As Integer
    ''' <summary>
    ''' Picks the separator image and the tile size; it is read here and is separate from the item
    ''' count of the group being shown.
    ''' </summary>
    Private CountRowGroup As Integer
    ''' <summary>
    ''' Base top for first-row tiles and separators.
    ''' </summary>
    Private spaceFirstRow As Integer
    ''' <summary>
    ''' Base top for first-row captions and for every element of the second row.
    ''' </summary>
    Private spacePlus As Integer
    ''' <summary>
    ''' Half of this is used as a leftward shift of the whole canvas for Arabic when menu bar items
    ''' exist.
    ''' </summary>
    Private OffsetLeftCanvas As Integer

    Private Sub InitializeScreenBoughtedBooks(ByVal PageGroup As Integer)
        Try

            Dim ObjImageSource1 As New BitmapImage()
            ' Arabic always takes the first image, whatever the count; Persian takes it above 6
            ' and other languages above 8; Persian up to 6 and English up to 8 take the second.
            If (CountRowGroup > 6 And Config.Language = Languages.Fa) Or (CountRowGroup <= 8 And Config.Language = Languages.Ar) Or (CountRowGroup > 8 And Not Config.Language = Languages.Fa) Then
                ObjImageSource1 = LoadImage(GetFileImageApplicationFromMemory(ListImageApplication, 17805), Rotation.Rotate0)
            Else
                ObjImageSource1 = LoadImage(GetFileImageApplicationFromMemory(ListImageApplication, 17850), Rotation.Rotate0)
            End If

            Dim img As New Image()
            Dim imgEn As New Image()
            Dim ObjImageSource3 As New BitmapImage()
            Dim txt As New TextBox
            ' PageGroup counts down from the highest group id; with a maximum of 5 and PageGroup 2
            ' the group with MenuGroup 3 is used. FindIndex gives -1 when no group matches.
            Dim GroupIndex As Integer = ListImageSelectBookFavorite.ToList().FindIndex(Function(x) x.MenuGroup = GetMaxGroupId() - PageGroup)
            Dim CountRowInGroup As Integer = StructImageSelectBookFavorite(GroupIndex).Count
            Dim CountRowInPage As Integer = CountRowInGroup 'وقتی ترتیب جایگاه محصولات جلو باشد سطر ما به اندازه سطری که در ترتیب چیده شده است

            ' Only Persian caps a row at 6, so a second row, with its halved heights and font
            ' shrinking, happens only for Persian groups of 7 or more items.
            If Config.Language = Languages.Fa Then
                If CountRowInPage > 6 Then
                    CountRowInPage = 6
                End If
            End If

            ' Removing the old canvas first keeps repeated calls from stacking screens on top of
            ' each other.
            MainCanvas.Children.Remove(CanvasSelectedBook)
            CanvasSelectedBook = New Canvas()
            CanvasSelectedBook.Name = "CanvasSelectedBook"
            CanvasSelectedBook.VerticalAlignment = Windows.VerticalAlignment.Top
            CanvasSelectedBook.HorizontalAlignment = HorizontalAlignment.Left
            If Config.Language = Languages.Ar AndAlso ListMenuBarItems.Count > 0 Then
                CanvasSelectedBook.Margin = New Thickness(-OffsetLeftCanvas / 2, 0, 0, 0)
            Else
                CanvasSelectedBook.Margin = New Thickness(0, 0, 0, 0)
            End If
            ' Z-index 3 keeps the strip above lower layers of MainCanvas.
            Panel.SetZIndex(CanvasSelectedBook, 3)
            MainCanvas.Children.Add(CanvasSelectedBook)

            img = New Image()
            img.Name = "imgRight"
            ObjImageSource3 = New BitmapImage()
            ObjImageSource3 = LoadImage(GetImageInTextPath() & Convert.ToChar(7) & "6.png", Rotation.Rotate0)

            'General Style Image
            img.Stretch = Stretch.Fill
            ' The background is stretched to the full screen width but keeps its native pixel
            ' height.
            img.Width = ScreenWidth
            ' رکتانگلی
            img.Height = ObjImageSource3.PixelHeight
            img.Source = ObjImageSource3
            img.Margin = New Thickness(0, 0, 0, 0)
            CanvasSelectedBook.Children.Add(img)

            Dim UserImage As Image

            ' Each item gets a caption, a tile, an overlay and, except the last in its row, a
            ' separator.
            For key = 0 To CountRowInGroup - 1

                txt = New TextBox()
                txt.Name = "TxtIndex" + CStr(key)
                txt.Width = 170
                txt.Height = 80
                txt.Text = StructImageSelectBookFavorite(GroupIndex)(key).Name

                ''Gradient Text Box hame
                If Config.Language = Languages.En Then
                    txt.Style = TryCast(FindResource("ButtonTextBoxEn2"), Style)
                    txt.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                    txt.FontSize = 22 * ScreenScale.WidthRatio
                Else
                    txt.Style = TryCast(FindResource("ButtonTextBox"), Style)
                    txt.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                    txt.FontSize = 22 * ScreenScale.WidthRatio
                End If

                txt.VerticalAlignment = Windows.VerticalAlignment.Top
                txt.HorizontalAlignment = HorizontalAlignment.Left
                ' Right-to-left flow is used for every language, English included.
                txt.FlowDirection = FlowDirection.RightToLeft
                txt.TextAlignment = TextAlignment.Center
                txt.Background = Brushes.Transparent
                txt.BorderBrush = Brushes.Transparent
                ' The caption is added above its tile, so turning off focus and hit testing lets
                ' clicks pass through to the tile underneath.
                txt.Focusable = False
                txt.IsReadOnly = True
                txt.IsHitTestVisible = False
                txt.Foreground = Brushes.White
                txt.TextWrapping = TextWrapping.Wrap

                're-declare some objects as new objects
                img = New Image()
                imgEn = New Image()
                img.Name = "imgBought_" + CStr(key)
                imgEn.Name = "imgBought_" + CStr(key)
                ObjImageSource3 = New BitmapImage

                ObjImageSource3 = LoadImage(GetImageInTextPath() & Convert.ToChar(7) & StructImageSelectBookFavorite(GroupIndex)(key).ImageNameCategoryGroup, Rotation.Rotate0)

                ' Arabic never takes the first two branches. With a width ratio of 1 a 134-wide
                ' tile is 100.5 high, and 170 and 151 tiles are square.
                If (CountRowGroup <= 5 And Config.Language = Languages.Fa) Or (CountRowGroup <= 6 And Config.Language = Languages.En) Then
                    txt.Width = 170 * ScreenScale.WidthRatio
                    img.Width = 170 * ScreenScale.WidthRatio
                    img.Height = img.Width
                ElseIf ((CountRowGroup <= 6 And Config.Language = Languages.Fa) OrElse (CountRowGroup <= 8 And Config.Language = Languages.En)) Then
                    txt.Width = 134 * ScreenScale.WidthRatio
                    img.Width = 134 * ScreenScale.WidthRatio
                    img.Height = (img.Width * 3) / 4
                ElseIf CountRowGroup <= 12 And Not Config.Language = Languages.Fa Then
                    txt.Width = 151 * ScreenScale.WidthRatio
                    img.Width = 151 * ScreenScale.WidthRatio
                    img.Height = img.Width
                Else
                    txt.Width = 134 * ScreenScale.WidthRatio
                    img.Width = 134 * ScreenScale.WidthRatio
                    img.Height = (img.Width * 3) / 4
                End If

                ' The font is shrunk only on two-row screens. It is measured with GDI+ at the
                ' box's final width and 80 height, one point at a time, until the wrapped text is
                ' shorter than 80. A font size that reaches 0 makes the Font constructor throw,
                ' which ends up in the Catch.
                If CountRowInGroup > CountRowInPage Then
                    ' The bitmap is only a drawing surface for measurement; its width matches the
                    ' caption so MeasureString wraps at the same width.
                    Using bb As New System.Drawing.Bitmap(CInt(txt.Width), 2200)
                        Using gg As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bb)
                            Do
                                'Convert the WPF styles to their WinForm equivalent
                                Using myfont As New System.Drawing.Font(txt.FontFamily.ToString, CInt(txt.FontSize), System.Drawing.FontStyle.Regular)

                                    Dim sizeF As New System.Drawing.SizeF
                                    sizeF = gg.MeasureString(txt.Text, myfont, CInt(txt.Width))

                                    If sizeF.Height >= txt.Height Then
                                        txt.FontSize -= 1
                                    Else
                                        Exit Do
                                    End If
                                End Using
                            Loop
                        End Using
                    End Using
                End If

                img.Stretch = Stretch.Uniform
                img.Source = ObjImageSource3
                ' Tile and overlay carry the same product ID, so either one identifies the same
                ' product when clicked.
                img.Tag = StructImageSelectBookFavorite(GroupIndex)(key).ProductID
                imgEn.Tag = StructImageSelectBookFavorite(GroupIndex)(key).ProductID

                UserImage = New Image()
                UserImage.Name = "UserImage" + CStr(key)

                UserImage.Source = ObjImageSource1
                ' Separator size comes from the image's pixels and is not scaled by ScreenScale.
                UserImage.Width = ObjImageSource1.PixelWidth
                UserImage.Height = ObjImageSource1.PixelHeight

                ' In two-row mode a 170-high tile becomes 85 and the separator is halved too, so
                ' two rows fit in the space of one.
                If CountRowInGroup > CountRowInPage Then
                    UserImage.Height = UserImage.Height / 2
                    img.Height = img.Height / 2

                    ' The overlay only gets a picture in two-row mode; at opacity 0 it is
                    ' invisible but WPF still hit-tests it.
                    imgEn.Source = LoadImage(GetImageInTextPath() & Convert.ToChar(7) & "20.png", Rotation.Rotate0)
                    imgEn.Opacity = 0
                    imgEn.Stretch = Stretch.UniformToFill
                End If

                ' Second-row items are numbered from key - CountRowInPage and centred on their own
                ' count, so a short second row is centred independently.
                If key > CountRowInPage - 1 Then

                    ' spaceTop is used as the left margin. The row is centred and filled from the
                    ' right. Example: ScreenWidth 1920, 6 tiles 170 wide, separators 20 wide. The row
                    ' is 6*170+5*20 = 1120, so its right edge is (1920+1120)/2 = 1520. Key 0 sits
                    ' at 1350 and key 1 at 1160.
                    Dim spaceTop As Integer = CInt(((ScreenWidth) + ((CountRowInGroup - CountRowInPage) * img.Width) + (((CountRowInGroup - CountRowInPage) - 1) * UserImage.Width)) / 2 - ((((key - CountRowInPage) + 1) * img.Width) + ((key - CountRowInPage) * UserImage.Width)))

                    ' The tile bottom is lined up with the bottom of the second separator band,
                    ' spacePlus + 2H + 15, with an extra 5 plus UpperSpaceTickets.
                    img.Margin = New Thickness(spaceTop, spacePlus + (2 * UserImage.Height) - img.Height + 20 + UpperSpaceTickets, 0, 0)
                    txt.Margin = New Thickness(spaceTop, spacePlus + UserImage.Height + 15 + UpperSpaceTickets, 0, 0)
                    UserImage.Margin = New Thickness(spaceTop - UserImage.Width, spacePlus + UserImage.Height + 15, 0, 0)
                    ' The separator sits just left of its tile, so the leftmost tile of a row, the
                    ' last key there, gets none.
                    If key <> CountRowInGroup - 1 Then
                        CanvasSelectedBook.Children.Add(UserImage)
                    End If
                Else

                    ' Same centring as the second row, but over the first CountRowInPage items
                    ' with key used directly.
                    Dim spaceTop As Integer = CInt(((ScreenWidth) + (CountRowInPage * img.Width) + ((CountRowInPage - 1) * UserImage.Width)) / 2 - ((((key) + 1) * img.Width) + (key * UserImage.Width)))
                    ' The tile bottom lines up with the separator bottom at spaceFirstRow + H + 5,
                    ' offset only by UpperSpaceTickets.
                    img.Margin = New Thickness(spaceTop, spaceFirstRow + UserImage.Height - img.Height + 5 + UpperSpaceTickets, 0, 0)
                    UserImage.Margin = New Thickness(spaceTop - UserImage.Width, spaceFirstRow + 5, 0, 0)
                    txt.Margin = New Thickness(spaceTop, spacePlus + 5, 0, 0)

                    If key <> CountRowInPage - 1 Then
                        CanvasSelectedBook.Children.Add(UserImage)
                    End If


                End If

                ' The overlay starts at the tile's left edge, spaceTop, at the separator's top,
                ' and spans the tile width and separator height.
                imgEn.Margin = New Thickness(UserImage.Margin.Left + UserImage.Width, UserImage.Margin.Top, 0, 0)
                imgEn.Width = img.Width
                imgEn.Height = UserImage.Height

                ' The order of adding sets the stacking: overlay at the bottom, tile above it,
                ' caption on top.
                CanvasSelectedBook.Children.Add(imgEn)
                CanvasSelectedBook.Children.Add(img)
                CanvasSelectedBook.Children.Add(txt)

                ' Both the tile and the overlay get the same handler, using touch or mouse events
                ' to match the device.
                If IsTouchScreen Then
                    AddHandler img.TouchDown, AddressOf OpenSelectedBook
                    AddHandler imgEn.TouchDown, AddressOf OpenSelectedBook

                Else
                    AddHandler img.MouseDown, AddressOf OpenSelectedBook
                    AddHandler imgEn.MouseDown, AddressOf OpenSelectedBook

                End If

            Next

        Catch ex As Exception
            ' Any failure stops the build, and the canvas keeps whatever was added before the
            ' error.
            ex.Source = "InitializeScreenBoughtedBooks"
            KioskModule.LogError(ex, False)
        End Try
    End Sub


#End Region

End Class
End Namespace
