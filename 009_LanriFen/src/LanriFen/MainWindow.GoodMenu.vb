' Builds a pop-up canvas of goods for one can grouping and places it on the main canvas at a given
' point. Each category name in the grouping is looked up in AllTheCategories_CAN and then in the
' matching inner list of AllTheNested_CAN. Each match gets a clickable image, an optional shadow
' image, a name label and a discounted price label. Each call replaces the canvas kept in
' canGoodCategory, so only the newest menu stays on MainCanvas. Failures are logged, not rethrown.
Imports System
Imports System.Collections.Generic
Imports System.Windows
Imports System.Windows.Controls
Imports System.windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Threading
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Data.SqlClient
Imports System.Timers
Imports System.Windows.Media.Imaging
Imports LanriFen.Process
Imports Newtonsoft.Json

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Set to True by CreateGoodMenu before any rows are built, so it stays True even if the build
    ''' throws partway through.
    ''' </summary>
    Private IsShowingCanGroup As Boolean
    ''' <summary>
    ''' Holds the current goods menu, so the next CreateGoodMenu call can take it off MainCanvas
    ''' before adding a new one.
    ''' </summary>
    Private canGoodCategory As Canvas

    ''' <summary>
    ''' Location is used as the canvas margin on MainCanvas. CanGroup.Categories gives one row per
    ''' name, and its cFarsiName is stripped from each label.
    ''' </summary>
    Private Sub CreateGoodMenu(ByVal Location As Point, ByVal CanGroup As CanGroupings)
        Try
            Dim GoodImageMenu As New Image
            Dim GoodImageMenuHeight As Integer = Convert.ToInt32(80 * ScreenScale.HeightRatio)
            ' Takes the previous menu off MainCanvas so repeated calls do not stack menus.
            Me.MainCanvas.Children.Remove(canGoodCategory)
            canGoodCategory = New Canvas
            canGoodCategory.VerticalAlignment = VerticalAlignment.Top
            canGoodCategory.HorizontalAlignment = HorizontalAlignment.Left
            canGoodCategory.Margin = New Thickness(Location.X, Location.Y, 0, 0)
            Me.IsShowingCanGroup = True

            Me.MainCanvas.Children.Add(canGoodCategory)
            ' Z-index 5 lifts the menu above MainCanvas children that keep the default index.
            Panel.SetZIndex(canGoodCategory, 5)

            canGoodCategory.Width = Convert.ToDouble(200 * ScreenScale.WidthRatio)
            ' One row per category, for example 3 categories at HeightRatio 1 give 3 × 80 = 240.
            canGoodCategory.Height = GoodImageMenuHeight * CanGroup.Categories.Length

            ' Rows are built from last to first. Position comes from Counter, so the order only
            ' decides stacking: elements added later draw on top, so row 0's images and labels
            ' cover the rows below it where they overlap.
            For Counter As Integer = CanGroup.Categories.Length - 1 To 0 Step -1
                ' A name is used only if it exists both as a category in AllTheCategories_CAN and
                ' as a cNestedCode in that category's nested list. Otherwise the row is skipped
                ' and leaves a blank slot.
                Dim NestedCategoryIndex As Integer = AllTheCategories_CAN.ToList().FindIndex(Function(x) x.Name = CanGroup.Categories(Counter))
                If NestedCategoryIndex = -1 Then Continue For
                Dim NestedGroupIndex As Integer = AllTheNested_CAN(NestedCategoryIndex).ToList().FindIndex(Function(x) x.cNestedCode = CanGroup.Categories(Counter))
                If NestedGroupIndex = -1 Then Continue For

                Dim ImagePositionX As Integer = Convert.ToInt32(252 * ScreenScale.HeightRatio)
                ' Rows sit 40 units down, then one row height apart, for example Counter 2 at
                ' ratio 1 gives 40 + 2 × 80 = 200.
                Dim ImagePositionY As Integer = Convert.ToInt32(40 * ScreenScale.HeightRatio + GoodImageMenuHeight * Counter)
                GoodImageMenu = New Image
                GoodImageMenu.Name = "GoodImage"
                Dim CategoryImage As New BitmapImage
                Dim ImageWidth As Integer

                ' The last row, built first, gets the selected artwork. If that image cannot be
                ' loaded, it falls back to the normal one.
                If (Counter = CanGroup.Categories.Length - 1) Then
                    CategoryImage = LoadImage("/Images/CategoryGoodMenuSelected.png", Rotation.Rotate0)
                    If CategoryImage Is Nothing Then
                        CategoryImage = LoadImage("/images/CategryGoodMenu.png", Rotation.Rotate0)
                    End If
                Else
                    CategoryImage = LoadImage("/images/CategryGoodMenu.png", Rotation.Rotate0)
                End If

                ' The image keeps the bitmap's own pixel size rather than being scaled to the row
                ' height.
                GoodImageMenu.Width = CategoryImage.PixelWidth
                GoodImageMenu.Height = CategoryImage.PixelHeight
                GoodImageMenu.Source = CategoryImage

                ImageWidth = CInt(GoodImageMenu.Width)
                ' The Tag carries the category name for GoodCan_Down to read. The touch or mouse
                ' handler is chosen by IsTouchScreen, so only one input path fires.
                GoodImageMenu.Tag = CanGroup.Categories(Counter)
                GoodImageMenu.Margin = New Thickness(Convert.ToDouble(ImagePositionX - (60 * ScreenScale.WidthRatio)), ImagePositionY, 0, 0)
                canGoodCategory.Children.Add(GoodImageMenu)
                If IsTouchScreen Then
                    AddHandler GoodImageMenu.TouchDown, AddressOf GoodCan_Down
                Else
                    AddHandler GoodImageMenu.MouseDown, AddressOf GoodCan_Down
                End If

                ' The shadow image is drawn over the row but is not hit-testable, so taps still
                ' reach the row image beneath it.
                If KioskConfig.Kaleed_Active Then
                    GoodImageMenu = New Image
                    GoodImageMenu.Name = "ShadowImage"
                    GoodImageMenu.Stretch = Media.Stretch.Fill
                    CategoryImage = New BitmapImage
                    Dim TempCategory = AllTheNested_CAN(NestedCategoryIndex)(NestedGroupIndex)
                    ' A pressed listener state loads the same shadow file rotated 90 degrees
                    ' instead of upright.
                    If TempCategory.ListenerState = ListenerStates.Pressed Then
                        CategoryImage = LoadImage("/Images/" & "TankShadowImages" & CanGroup.Categories(Counter) & ".png", Media.Imaging.Rotation.Rotate90)
                    Else
                        CategoryImage = LoadImage("/Images/" & "TankShadowImages" & CanGroup.Categories(Counter) & ".png", Rotation.Rotate0)
                    End If

                    GoodImageMenu.IsHitTestVisible = False
                    GoodImageMenu.Source = CategoryImage
                    GoodImageMenu.Tag = CanGroup.Categories(Counter)
                    GoodImageMenu.Width = 80.42414355628058 * Convert.ToDouble(ScreenScale.WidthRatio)
                    GoodImageMenu.Height = 37.89473684210526 * Convert.ToDouble(ScreenScale.HeightRatio)
                    ' The last row's shadow sits 10 units higher than the others.
                    If Counter = CanGroup.Categories.Length - 1 Then
                        GoodImageMenu.Margin = New Thickness(ImagePositionX + 49.78792822185971 * Convert.ToDouble(ScreenScale.WidthRatio), ImagePositionY + 42.10526315789474 * Convert.ToDouble(ScreenScale.HeightRatio), 0, 0)
                    Else
                        GoodImageMenu.Margin = New Thickness(ImagePositionX + 49.78792822185971 * Convert.ToDouble(ScreenScale.WidthRatio), ImagePositionY + 52.10526315789474 * Convert.ToDouble(ScreenScale.HeightRatio), 0, 0)
                    End If
                    canGoodCategory.Children.Add(GoodImageMenu)
                End If

                Dim GoodText As New TextBox
                If Config.Language = Languages.En Then
                    GoodText.Style = TryCast(FindResource("Kiosk_Disable"), Style)
                    GoodText.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                Else
                    GoodText.Style = TryCast(FindResource("Kiosk_Disable"), Style)
                    GoodText.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                End If
                GoodText.Foreground = Brushes.Black
                ' The label shows the nested item's name with the group's own name removed from
                ' it.
                GoodText.Text = AllTheNested_CAN(NestedCategoryIndex)(NestedGroupIndex).cFarsiName.Replace(CanGroup.cFarsiName, "")
                GoodText.FontSize = Convert.ToDouble(20 * ScreenScale.WidthRatio)
                ' With no shadow image, the label is as wide as the row image. When a shadow was
                ' added, GoodImageMenu now refers to it, and only a shadow 10 units wide or
                ' narrower switches the label to a fixed 150 units.
                If Not KioskConfig.Kaleed_Active OrElse GoodImageMenu Is Nothing OrElse GoodImageMenu.Width > 10 Then
                    GoodText.Width = ImageWidth
                Else
                    GoodText.Width = Convert.ToDouble(150 * ScreenScale.WidthRatio)
                End If

                GoodText.FlowDirection = FlowDirection.RightToLeft
                GoodText.TextAlignment = TextAlignment.Left
                GoodText.TextWrapping = TextWrapping.Wrap
                ' Shifting left by the extra width keeps the label's right edge at ImagePositionX
                ' + 150 × WidthRatio, which matches its right-to-left flow.
                GoodText.Margin = New Thickness(ImagePositionX - (GoodText.Width - Convert.ToDouble(150 * ScreenScale.WidthRatio)), Convert.ToDouble(ImagePositionY + 15 * ScreenScale.HeightRatio), 0, 0)
                GoodText.IsHitTestVisible = False
                canGoodCategory.Children.Add(GoodText)

                Dim GoodPrice As New TextBox
                If Config.Language = Languages.En Then
                    GoodPrice.Style = TryCast(FindResource("Kiosk_Disable"), Style)
                    GoodPrice.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                Else
                    GoodPrice.Style = TryCast(FindResource("Kiosk_Disable"), Style)
                    GoodPrice.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                End If
                GoodPrice.Foreground = Brushes.White
                ' For example, fPrice 120000 with fDisount 10 and a MoneyUnitDivider of 10 gives
                ' 120000 × 0.9 / 10 = 10800, shown as "10,800".
                GoodPrice.Text = ((CType(AllTheNested_CAN(NestedCategoryIndex)(NestedGroupIndex).fPrice, Double) * (1 - (AllTheNested_CAN(NestedCategoryIndex)(NestedGroupIndex).fDisount / 100.0R))) / MoneyUnitDivider).ToString("#,##0")
                GoodPrice.FontSize = Convert.ToDouble(20 * ScreenScale.WidthRatio)
                GoodPrice.Width = Convert.ToDouble(80 * ScreenScale.WidthRatio)
                GoodPrice.FlowDirection = FlowDirection.LeftToRight
                GoodPrice.TextAlignment = TextAlignment.Center
                GoodPrice.TextWrapping = TextWrapping.Wrap
                ' The price sits 50 units below the row top, except on the last row, where it sits
                ' at 40. The Counter = 0 test comes first, so a one-item group uses 50.
                If Counter = 0 Then
                    GoodPrice.Margin = New Thickness(Convert.ToDouble(ImagePositionX - (55 * ScreenScale.WidthRatio)), Convert.ToDouble(ImagePositionY + 50 * ScreenScale.HeightRatio), 0, 0)
                ElseIf Counter = CanGroup.Categories.Length - 1 Then
                    GoodPrice.Margin = New Thickness(Convert.ToDouble(ImagePositionX - (55 * ScreenScale.WidthRatio)), Convert.ToDouble(ImagePositionY + 40 * ScreenScale.HeightRatio), 0, 0)
                Else
                    GoodPrice.Margin = New Thickness(Convert.ToDouble(ImagePositionX - (55 * ScreenScale.WidthRatio)), Convert.ToDouble(ImagePositionY + 50 * ScreenScale.HeightRatio), 0, 0)
                End If
                GoodPrice.IsHitTestVisible = False
                canGoodCategory.Children.Add(GoodPrice)
            Next
        Catch ex As Exception
            ' Source is set so the log entry names this method.
            ex.Source = "CreateGoodMenu"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
