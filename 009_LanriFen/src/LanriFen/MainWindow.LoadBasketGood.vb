' Builds the WPF canvas that shows one basket entry on the order page, reading every value from
' the shared stCurrentGood, which must already hold that entry before LoadBasketGood is called.
' Images go in first: the selection frame, the unit-select button, the add and trash icons, an
' optional gift card and a gift icon. The name, total price and count text are then layered on
' top. Everything is placed by Margin offsets multiplied by the ScreenScale ratios. Only the frame
' and the unit-select image get input handlers here. Any exception, or a gift card that matches no
' gift list entry, yields Nothing instead of a canvas.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Media.Animation
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.DataContractSerializer
Imports Microsoft.Expression.Encoder.Devices


Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window
#Region "Loading"

    ''' <summary>
    ''' _UnitID only picks the unit label shown beside the count: 1 gives the "(1)" label, and any
    ''' other value, including 0 or a negative number, gives "(2)". Callers must be ready for
    ''' Nothing, which comes back on errors and on unmatched gift cards.
    ''' </summary>
    Public Function LoadBasketGood(ByVal _UnitID As Integer) As Canvas
        Try

            Dim _BasketGoodCanvas As New Canvas

            Dim _BorderImage As New Image
            Dim _BorderImageBitmap As New BitmapImage


            Dim _Text As New Run
            Dim _Text2 As New Run

            Dim _GoodTextBox As TextBox
            Dim _GoodTextBlock As TextBlock

            _BorderImage = New Image

            ' The history items are concatenated with no separator after the set ID and a
            ' backslash. For example, SetID 12 with history items 3 and 7 gives the tag "12\37".
            _BorderImage.Tag = stCurrentGood.SetID & "\" & String.Join("", stCurrentGood.GiftHistory)
            _BorderImage.Name = "BorderImage"
            _BorderImageBitmap = New BitmapImage
            _BorderImageBitmap = LoadImage("\OrderPage\Border.png", Rotation.Rotate0)
            ' The frame keeps the bitmap's natural pixel size, so unlike the 76 by 43 select
            ' button it does not follow ScreenScale; only its offset is scaled.
            _BorderImage.Width = _BorderImageBitmap.PixelWidth
            _BorderImage.Height = _BorderImageBitmap.PixelHeight
            _BorderImage.Source = _BorderImageBitmap
            ' In a Canvas with no Left or Top set, each child sits at the origin, so the Margin's
            ' left and top values act as its position.
            _BorderImage.Margin = New Thickness(13 * ScreenScale.WidthRatio, 1, 0, 0)
            _BasketGoodCanvas.Children.Add(_BorderImage)

            ' Only one event type is wired, chosen by IsTouchScreen. On a touch build, mouse presses on
            ' the frame are not handled here.
            If IsTouchScreen Then
                AddHandler _BorderImage.TouchDown, AddressOf BasketSelectUnit
            Else
                AddHandler _BorderImage.MouseDown, AddressOf BasketSelectUnit
            End If

            ' Reassigning the variable only drops the local reference; the previous image stays in
            ' the canvas's Children.
            _BorderImage = New Image

            _BorderImage.VerticalAlignment = Windows.VerticalAlignment.Top
            _BorderImage.HorizontalAlignment = Windows.HorizontalAlignment.Left
            _BorderImage.Name = "UnitSelectImage"
            ' Carries the same Tag as the frame, so both clickable images hold the same
            ' identifying string.
            _BorderImage.Tag = stCurrentGood.SetID & "\" & String.Join("", stCurrentGood.GiftHistory)
            _BorderImageBitmap = New BitmapImage
            _BorderImageBitmap = LoadImage("\OrderPage\UnitSelect.png", Rotation.Rotate0)
            ' Fixed design size scaled per axis. For example, ratios 1.5 and 1.2 give 114 by 51.6.
            _BorderImage.Width = 76 * ScreenScale.WidthRatio
            _BorderImage.Height = 43 * ScreenScale.HeightRatio
            _BorderImage.Source = _BorderImageBitmap
            _BorderImage.Margin = New Thickness(13 * ScreenScale.WidthRatio, 63 * ScreenScale.HeightRatio, 0, 0)
            _BasketGoodCanvas.Children.Add(_BorderImage)

            If IsTouchScreen Then
                AddHandler _BorderImage.TouchDown, AddressOf ReduceSelectedUnitCount
            Else
                AddHandler _BorderImage.MouseDown, AddressOf ReduceSelectedUnitCount
            End If


            ' Add icon, drawn at its natural size; no handler is attached to it in this method.
            _BorderImage = New Image

            _BorderImageBitmap = New BitmapImage
            _BorderImageBitmap = LoadImage("\OrderPage\UnitSelectAdd.png", Rotation.Rotate0)
            _BorderImage.Width = _BorderImageBitmap.PixelWidth
            _BorderImage.Height = _BorderImageBitmap.PixelHeight
            _BorderImage.Source = _BorderImageBitmap
            _BorderImage.Margin = New Thickness(60 * ScreenScale.WidthRatio, 0, 0, 0)
            _BasketGoodCanvas.Children.Add(_BorderImage)

            _BorderImage = New Image

            _BorderImageBitmap = New BitmapImage
            ' Trash icon, also given no handler in this method.
            _BorderImageBitmap = LoadImage("\OrderPage\LocationTrash.png", Rotation.Rotate0)
            _BorderImage.Width = _BorderImageBitmap.PixelWidth
            _BorderImage.Height = _BorderImageBitmap.PixelHeight
            _BorderImage.Source = _BorderImageBitmap
            _BorderImage.Margin = New Thickness(74 * ScreenScale.WidthRatio, 31 * ScreenScale.HeightRatio, 0, 0)

            _BasketGoodCanvas.Children.Add(_BorderImage)


            If KioskConfig.GiftCardEnabled Then

                _BorderImage = New Image()
                _BorderImageBitmap = New BitmapImage()

                Dim t_index As Integer
                Dim t_size As Integer
                t_index = -1

                ' t_size is an index into currentGiftUnitList, but it is then used to index
                ' currentGiftList, so the two collections must line up position by position.
                t_size = currentGiftUnitList.ToList().FindIndex(AddressOf P01_Find_GiftList_PosID_Byt_UnitType)

                If t_size > -1 Then

                    ' The gift search within the unit's list runs only when the unit lookup
                    ' succeeded; otherwise t_index stays -1 and the fallback below is used.
                    t_index = currentGiftList(t_size).ToList().FindIndex(AddressOf Find_GiftList_PosID_By_GiftType)
                End If
                Dim _GiftList As GiftListPosItem

                If t_index = -1 Then
                    ' When the current lists give no match, LastGiftList is searched instead.
                    t_index = LastGiftList.FindIndex(AddressOf Find_LastGiftList_PosID_By_GiftType)
                    If t_index = -1 Then
                        ' Returning here throws away the partly built canvas, so the caller gets
                        ' no canvas at all for this entry, just as on an exception.
                        Return Nothing
                    Else
                        _GiftList = LastGiftList(t_index)
                        ' A gift of type Fix shows the same GiftCard.png turned 90 degrees; any
                        ' other type shows it upright.
                        If _GiftList.GiftType = GateGiftType.Fix Then
                            _BorderImageBitmap = LoadImage("\Images\" & stCurrentGood.SetID & "\OrderPage\GiftCard.png", Rotation.Rotate90)
                        Else
                            _BorderImageBitmap = LoadImage("\Images\" & stCurrentGood.SetID & "\OrderPage\GiftCard.png", Rotation.Rotate0)
                        End If

                    End If

                Else
                    _GiftList = currentGiftList(t_size)(t_index)
                    If _GiftList.GiftType = GateGiftType.Fix Then
                        _BorderImageBitmap = LoadImage("\Images\" & stCurrentGood.SetID & "\OrderPage\GiftCard.png", Rotation.Rotate90)
                    Else
                        _BorderImageBitmap = LoadImage("\Images\" & stCurrentGood.SetID & "\OrderPage\GiftCard.png", Rotation.Rotate0)
                    End If

                End If

                ' The card is given a fixed scaled box of 162 by 50, whichever rotation was
                ' loaded.
                _BorderImage.Width = 162 * ScreenScale.WidthRatio
                _BorderImage.Height = 50 * ScreenScale.HeightRatio
                _BorderImage.Source = _BorderImageBitmap
                _BorderImage.VerticalAlignment = Windows.VerticalAlignment.Bottom
                _BorderImage.Margin = New Thickness(62 * ScreenScale.WidthRatio, 50 * ScreenScale.HeightRatio, 0, 0)
                _BasketGoodCanvas.Children.Add(_BorderImage)
            End If


            _GoodTextBox = New TextBox
            If Config.Language = Languages.En Then
                ' FindResource throws when the key is missing, which lands in the Catch and
                ' returns Nothing. TryCast gives a Nothing style if the resource is not a Style.
                _GoodTextBox.Style = TryCast(Me.FindResource("BasketNameStyleEn"), Style)
                _GoodTextBox.FontFamily = New FontFamily(Config.FontName)
                _GoodTextBox.Width = 150 * ScreenScale.WidthRatio
                ' In English the name sits 5 scaled units lower than in the other language.
                _GoodTextBox.Margin = New Thickness(68 * ScreenScale.WidthRatio, 5 * ScreenScale.HeightRatio, 0, 0)
            Else
                _GoodTextBox.Style = TryCast(Me.FindResource("BasketNameStyle"), Style)
                _GoodTextBox.FontFamily = New FontFamily(Config.FontName)
                _GoodTextBox.Width = 150 * ScreenScale.WidthRatio
                _GoodTextBox.Margin = New Thickness(68 * ScreenScale.WidthRatio, 0, 0, 0)
            End If

            _GoodTextBox.FontSize = 16 * ScreenScale.WidthRatio
            _GoodTextBox.Foreground = Brushes.Black
            _GoodTextBox.TextWrapping = TextWrapping.NoWrap
            _GoodTextBox.TextAlignment = TextAlignment.Center
            _GoodTextBox.VerticalContentAlignment = Windows.VerticalAlignment.Center
            _GoodTextBox.Text = stCurrentGood.SetName
            ' With hit testing off, the name box takes no input, and presses pass through to the
            ' elements beneath it.
            _GoodTextBox.IsHitTestVisible = False
            _BasketGoodCanvas.Children.Add(_GoodTextBox)

            ' Holds the entry's total price followed by the currency-unit label.
            _GoodTextBlock = New TextBlock
            _GoodTextBlock.Name = "GoodCountTextBlock"

            If Config.Language = Languages.En Then
                _GoodTextBlock.Style = TryCast(Me.FindResource("BasketUnitStyleEn"), Style)
                _GoodTextBlock.FontFamily = New FontFamily(Config.FontName)

            Else
                _GoodTextBlock.Style = TryCast(Me.FindResource("BasketUnitStyleFa"), Style)
                _GoodTextBlock.FontFamily = New FontFamily(Config.FontName)

            End If

            _GoodTextBlock.Width = 162 * ScreenScale.WidthRatio
            _GoodTextBlock.TextAlignment = TextAlignment.Center
            _GoodTextBlock.IsHitTestVisible = False

            _GoodTextBlock.Inlines.Clear()
            _Text = New Run

            Dim _cc As Integer

            ' OrElse short-circuits, so Count is never read when GiftHistory is Nothing. Both a
            ' missing and an empty history give a gift sum of 0.
            _cc = If((stCurrentGood.GiftHistory Is Nothing OrElse stCurrentGood.GiftHistory.Count = 0), 0, KioskModule.SumOptionPrices(stCurrentGood.GiftHistory.ToArray()))
            ' VB's / divides as floating point, so an integer SetDiscount is not truncated. The
            ' gift sum _cc is added per unit, so it is multiplied by SetCount too. For example,
            ' count 2, price 50000, discount 10, _cc 0 and MoneyUnitDivider 10 give 2 * 45000 / 10 =
            ' 9000, shown as "9,000" because N0 rounds to no decimals.
            _Text.Text = ((CDbl(stCurrentGood.SetCount) * (stCurrentGood.SetPrice * (1 - stCurrentGood.SetDiscount / 100) + _cc)) / MoneyUnitDivider).ToString("N0")

            _Text2 = New Run

            ' The language picks the block's vertical offset, the unit text and the font sizes of
            ' the two runs.
            If Config.Language = Languages.En Then
                _GoodTextBlock.Margin = New Thickness(50 * ScreenScale.WidthRatio, 30 * ScreenScale.HeightRatio, 0, 0)

                _Text2.Text = BasketUnitTextEn
                _Text2.FontSize = 18 * ScreenScale.WidthRatio
                _Text.FontSize = 18 * ScreenScale.WidthRatio
            Else
                _GoodTextBlock.Margin = New Thickness(50 * ScreenScale.WidthRatio, 25 * ScreenScale.HeightRatio, 0, 0)
                _Text2.Text = BasketUnitTextFa
                _Text2.FontSize = 14.11 * ScreenScale.WidthRatio
                _Text.FontSize = 17.64 * ScreenScale.WidthRatio


            End If


            ' The amount run comes first and the unit label after it.
            _GoodTextBlock.Inlines.Add(_Text)
            _GoodTextBlock.Inlines.Add(_Text2)

            _BasketGoodCanvas.Children.Add(_GoodTextBlock)

            _GoodTextBlock = New TextBlock
            ' Holds the item count together with the unit label chosen from _UnitID.
            _GoodTextBlock.Name = "GoodCodeTextBlock"

            If Config.Language = Languages.En Then
                _GoodTextBlock.Style = TryCast(Me.FindResource("BasketUnitStyleEn"), Style)
                _GoodTextBlock.FontWeight = FontWeights.Bold
                _GoodTextBlock.FontFamily = New FontFamily(Config.FontName)

            Else
                _GoodTextBlock.Style = TryCast(Me.FindResource("BasketUnitStyleFa"), Style)
                _GoodTextBlock.FontFamily = New FontFamily(Config.FontName)

            End If

            _GoodTextBlock.Width = 68 * ScreenScale.WidthRatio
            _GoodTextBlock.TextAlignment = TextAlignment.Center
            _GoodTextBlock.Margin = New Thickness(0, 12 * ScreenScale.HeightRatio, 0, 0)
            _GoodTextBlock.IsHitTestVisible = False

            _GoodTextBlock.Inlines.Clear()
            _Text = New Run
            ' SetCount is an Integer converted implicitly to text.
            _Text.Text = stCurrentGood.SetCount

            _Text2 = New Run

            ' Only English with unit 1 puts the label before the count; every other combination
            ' puts it after.
            If _UnitID = 1 Then
                If Config.Language = Languages.En Then
                    _Text2.Text = "(1) "
                    _Text.FontSize = 24 * ScreenScale.WidthRatio
                    _Text2.FontSize = 17 * ScreenScale.WidthRatio
                    _GoodTextBlock.Inlines.Add(_Text2)
                    _GoodTextBlock.Inlines.Add(_Text)

                Else
                    _Text2.Text = " )1( "
                    _Text.FontSize = 28 * ScreenScale.WidthRatio
                    _Text2.FontSize = 12 * ScreenScale.WidthRatio

                    _GoodTextBlock.Inlines.Add(_Text)
                    _GoodTextBlock.Inlines.Add(_Text2)

                End If

            Else
                If Config.Language = Languages.En Then
                    _Text2.Text = "(2) "
                    _Text.FontSize = 24 * ScreenScale.WidthRatio
                    _Text2.FontSize = 14 * ScreenScale.WidthRatio
                    _GoodTextBlock.Inlines.Add(_Text)
                    _GoodTextBlock.Inlines.Add(_Text2)

                Else
                    _Text2.Text = " )2( "
                    _Text.FontSize = 24 * ScreenScale.WidthRatio
                    _Text2.FontSize = 12 * ScreenScale.WidthRatio
                    _GoodTextBlock.Inlines.Add(_Text)
                    _GoodTextBlock.Inlines.Add(_Text2)

                End If

            End If

            _BasketGoodCanvas.Children.Add(_GoodTextBlock)

            ' The gift icon appears under the same non-empty history test that made _cc
            ' nonzero-capable above.
            If stCurrentGood.GiftHistory IsNot Nothing AndAlso stCurrentGood.GiftHistory.Count > 0 Then

                _BorderImage = New Image()
                _BorderImageBitmap = New BitmapImage()
                _BorderImageBitmap = LoadImage("\OrderPage\Gift.png", Rotation.Rotate0)
                _BorderImage.Width = 50 * ScreenScale.WidthRatio
                _BorderImage.Height = 40 * ScreenScale.HeightRatio
                _BorderImage.Source = _BorderImageBitmap
                _BorderImage.Stretch = Stretch.Fill
                _BorderImage.Margin = New Thickness(65 * ScreenScale.WidthRatio, 0, 0, 0)
                _BasketGoodCanvas.Children.Add(_BorderImage)

            End If

            Return _BasketGoodCanvas


        Catch ex As Exception
            ' Source is overwritten before logging, so the logged exception shows "FileMng" rather
            ' than where it was thrown.
            ex.Source = "FileMng"
            KioskModule.LogError(ex, False)
            Return Nothing

        End Try

    End Function


#End Region

End Class

End Namespace
