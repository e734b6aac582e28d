' Turns a press on one of two rows of weight buttons into a quantity step, then applies it to the
' matching item in the food cart. The press's horizontal position inside GridNumberBasket picks a
' band, and each band gives an entry of WeightSteps and a left offset for the NumberBasket_10b
' marker. If the cart holds an item whose Name equals the sender's Tag, its Quantity is replaced
' and the price and quantity text in its basket canvas is rebuilt. The basket canvases are then
' laid out again, the total is recomputed, and the step is stored on Select_Item.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Running extremes of the basket canvas offsets; they are reset from the Space values and
    ''' updated during each relayout.
    ''' </summary>
    Dim GridGoodsInBasket_Current_y, GridGoodsInBasket_Current_x As Integer
    Dim GridGoodsInBasket_Space_y, GridGoodsInBasket_Space_x, GridGoodsInBasket_Width_Space As Decimal

    ''' <summary>
    ''' Runs when one of the two weight-picker images is pressed; the image's Name selects the row,
    ''' and its Tag identifies the cart item to change.
    ''' </summary>
    Private Sub NumberBasket_kg_Down(sender As Image, e As EventArgs)
        Try
            ' X is measured from GridNumberBasket, not from the image, so the band thresholds
            ' below are in that grid's coordinates.
            Dim X As Double = Mouse.GetPosition(GridNumberBasket).X

            ' This is the vertical position for the marker on the kg row; the other row replaces
            ' it further down.
            Dim Y As Integer = Convert.ToInt32(9 * ScreenScale.HeightRatio)
            Dim W As Integer
            Dim Qstep As Decimal
            If sender.Name = "NumberBasket_kg" Then
                ' Cases are tested from the highest threshold down, and the first true one wins,
                ' so each X lands in exactly one band. For example, X between 253*ScreenScale.WidthRatio and 333*ScreenScale.WidthRatio
                ' picks step index 1.
                Select Case True
                    Case X > Convert.ToDouble(333 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(0)
                        W = Convert.ToInt32(333 * ScreenScale.WidthRatio)
                    Case X > Convert.ToDouble(253 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(1)
                        W = Convert.ToInt32(253 * ScreenScale.WidthRatio)
                    Case X > Convert.ToDouble(172 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(2)
                        W = Convert.ToInt32(172 * ScreenScale.WidthRatio)
                    Case X > Convert.ToDouble(92 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(3)
                        W = Convert.ToInt32(92 * ScreenScale.WidthRatio)
                    ' The leftmost band of the kg row sets no quantity. It shows the card and
                    ' credit elements with a slide animation only while the card is hidden, and it
                    ' leaves the handler in either case, so nothing after the Select Case runs.
                    Case Else
                        If NumberBasket_card.Visibility = Visibility.Hidden Then
                            NumberBasket_card.Visibility = Visibility.Visible
                            CustomAnimation(NumberBasket_card, NumberBasket_card.Margin.Left, NumberBasket_card.Margin.Top, 1, Convert.ToInt32(-70 * ScreenScale.HeightRatio), 0, 0.2, Canvas.TopProperty, False, Nothing, 0D, -1, -1.0, True)
                            CustomAnimation(NumberBasket_credit, NumberBasket_credit.Margin.Left, NumberBasket_credit.Margin.Top, 1, Convert.ToInt32(-70 * ScreenScale.HeightRatio), 0, 0.2, Canvas.TopProperty, False, Nothing, 0D, -1, -1.0, True)

                        Else
                            Exit Sub
                        End If
                        Exit Sub
                End Select

            Else
                ' This row uses step indices 4 to 8 and Y = 79*ScreenScale.HeightRatio, while the kg row uses indices 0
                ' to 3 and Y = 9*ScreenScale.HeightRatio.
                Y = Convert.ToInt32(79 * ScreenScale.HeightRatio)
                Select Case True
                    Case X > Convert.ToDouble(333 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(4)
                        W = Convert.ToInt32(333 * ScreenScale.WidthRatio)
                    Case X > Convert.ToDouble(253 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(5)
                        W = Convert.ToInt32(253 * ScreenScale.WidthRatio)
                    Case X > Convert.ToDouble(172 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(6)
                        W = Convert.ToInt32(172 * ScreenScale.WidthRatio)
                    Case X > Convert.ToDouble(92 * ScreenScale.WidthRatio)
                        Qstep = WeightSteps(7)
                        W = Convert.ToInt32(92 * ScreenScale.WidthRatio)
                    Case Else
                        Qstep = WeightSteps(8)
                        W = Convert.ToInt32(9 * ScreenScale.WidthRatio)
                End Select
            End If
            NumberBasket_10b.Name = "NumberBasket_10b"

            ' FindIndex returns -1 when no cart item has a Name equal to the Tag; the cart update
            ' below is then skipped, but the marker still moves and Select_Item.Numbered is still
            ' set.
            Dim idxBasketItemSelected As Integer = theFoodCart.FindIndex(Function(itm) itm.Name = sender.Tag)

            ' The limit applies only when BasketItemCounter is positive. For example, a counter of
            ' 2 with a step of 3 shows the message and exits before the marker animation.
            If Select_Item.BasketItemCounter > 0 AndAlso Qstep > Select_Item.BasketItemCounter Then
                If Config.Language = Languages.Ar Then
                    MsgShow("", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "")
                ElseIf Config.Language = Languages.En Then
                    MsgShow("", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "")
                Else
                    MsgShow("", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "")
                End If
                Exit Sub
            End If
            ' The marker slides to W on the row's Y, starting from its current left margin, over
            ' 0.5 seconds.
            CustomAnimation(NumberBasket_10b, W, Y, 1, -W + NumberBasket_10b.Margin.Left, 0, 0.5, Canvas.LeftProperty, False, Nothing, 0D, -1, -1.0, True)
            If idxBasketItemSelected > -1 Then
                Dim BasketItemSelected = theFoodCart(idxBasketItemSelected)
                BasketItemSelected.Quantity = Qstep
                ' The item is assigned back into the list at the same index; if the element type
                ' is a structure, this assignment is what makes the new Quantity reach the list.
                theFoodCart(idxBasketItemSelected) = BasketItemSelected
                For Each gridin In GridTotalBasketAnimate.Children.OfType(Of Canvas)()
                    ' Only the canvas whose Tag matches the pressed image's Tag is rewritten, so
                    ' other items' text is left as it was.
                    If gridin.Name = "GridGoodsInBasket" And gridin.Tag = sender.Tag Then
                        For Each txtb In gridin.Children.OfType(Of TextBlock)()
                            If txtb.Name = "txbPriceGoodsInBasket" Then
                                txtb.Inlines.Clear()
                                Dim run11 = New Run
                                Dim intTempPriceAfterScaleFood_number As Integer
                                ' Option prices are summed only when the item has a non-empty
                                ' option list; otherwise they add nothing.
                                If theFoodCart(idxBasketItemSelected).listImage_Trash IsNot Nothing AndAlso theFoodCart(idxBasketItemSelected).listImage_Trash.Count <> 0 Then
                                    intTempPriceAfterScaleFood_number = KioskModule.SumOptionPrices(theFoodCart(idxBasketItemSelected).listImage_Trash.ToArray)
                                Else
                                    intTempPriceAfterScaleFood_number = 0
                                End If
                                ' The option sum is added per unit, after the discount is applied
                                ' to the purchase price. For example, Quantity 2, PricePurchase
                                ' 1000, PercentDiscount 10, options 50 and MoneyUnitDivider 100
                                ' give 2 * (900 + 50) / 100 = 19, shown with the "N" format as
                                ' 19.00 in the current culture.
                                run11.Text = (Convert.ToDouble(theFoodCart(idxBasketItemSelected).Quantity) * (theFoodCart(idxBasketItemSelected).PricePurchase * (1 - (theFoodCart(idxBasketItemSelected).PercentDiscount / 100)) + intTempPriceAfterScaleFood_number) / MoneyUnitDivider).ToString("N")
                                Dim run12 As Run = New Run
                                ' English uses the short unit name and equal font sizes; the other
                                ' languages use the full name with a smaller unit run.
                                If Config.Language = Languages.En Then
                                    run12.Text = MoneyUnitShortName
                                    run12.FontSize = Convert.ToDouble(22 * ScreenScale.WidthRatio)
                                    run11.FontSize = Convert.ToDouble(22 * ScreenScale.WidthRatio)
                                Else
                                    run12.Text = MoneyUnitName
                                    run12.FontSize = 14.11 * Convert.ToDouble(ScreenScale.WidthRatio)
                                    run11.FontSize = 17.64 * Convert.ToDouble(ScreenScale.WidthRatio)
                                End If
                                txtb.Inlines.Add(run11)
                                txtb.Inlines.Add(run12)
                            ElseIf txtb.Name = "txbNumberGoodsInBasket" Then
                                txtb.Inlines.Clear()

                                Dim run22 = New Run
                                ' The quantity is shown as it is stored, followed by a unit run
                                ' whose text and sizes depend on the language.
                                run22.Text = theFoodCart(idxBasketItemSelected).Quantity
                                Dim run21 = New Run
                                If Config.Language = Languages.En Then
                                    run21.Text = " Kg"
                                    run21.FontSize = Convert.ToDouble(14 * ScreenScale.WidthRatio)
                                    run22.FontSize = Convert.ToDouble(28 * ScreenScale.WidthRatio)
                                    txtb.Inlines.Add(run22)
                                    txtb.Inlines.Add(run21)

                                Else
                                    run21.Text = "KG"
                                    run21.FontSize = Convert.ToDouble(12 * ScreenScale.WidthRatio)
                                    run22.FontSize = Convert.ToDouble(24 * ScreenScale.WidthRatio)
                                    txtb.Inlines.Add(run22)
                                    txtb.Inlines.Add(run21)

                                End If
                            End If
                        Next
                    End If
                Next
                ' The extremes are reset before every relayout, so they reflect only the current
                ' cart size.
                GridGoodsInBasket_Current_x = Convert.ToInt32(GridGoodsInBasket_Space_x)
                GridGoodsInBasket_Current_y = Convert.ToInt32(GridGoodsInBasket_Space_y)
                ' count starts at the cart size and drops by one for each canvas child. The first
                ' canvas is therefore placed using the full count, the next using count - 1, and
                ' so on.
                Dim count As Integer = theFoodCart.Count
                For Each gridin As Canvas In GridTotalBasketAnimate.Children.OfType(Of Canvas)
                    If ShopData.BasketScroll = ScrollType.Vertical Then
                        ' Vertically, the offset is Space_y - ceil(count/2) * Width_Space, and the
                        ' top alternates between 150*ScreenScale.HeightRatio for odd count and 50*ScreenScale.HeightRatio for even. For
                        ' example, count 3 gives Space_y - 2*Width_Space at 150*ScreenScale.HeightRatio.
                        gridin.Margin = New Thickness(Convert.ToDouble(GridGoodsInBasket_Space_y) - (Math.Ceiling(count / 2) * Convert.ToDouble(GridGoodsInBasket_Width_Space)), Convert.ToDouble((50 * ScreenScale.HeightRatio) + (100 * (count Mod 2) * ScreenScale.HeightRatio)), 0, 0)
                        If Convert.ToDouble(GridGoodsInBasket_Space_y) - (Math.Ceiling(count / 2) * Convert.ToDouble(GridGoodsInBasket_Width_Space)) < GridGoodsInBasket_Current_y Then
                            GridGoodsInBasket_Current_y = Convert.ToDouble(GridGoodsInBasket_Space_y) - (Math.Ceiling(count / 2) * Convert.ToDouble(GridGoodsInBasket_Width_Space))
                        End If
                        If Convert.ToDouble(GridGoodsInBasket_Space_y) - (Math.Ceiling(count / 2) * Convert.ToDouble(GridGoodsInBasket_Width_Space)) > GridGoodsInBasket_Current_x Then
                            GridGoodsInBasket_Current_x = Convert.ToDouble(GridGoodsInBasket_Space_y) - (Math.Ceiling(count / 2) * Convert.ToDouble(GridGoodsInBasket_Width_Space))
                        End If
                    Else
                        ' Horizontal layout stacks canvases by their top margin, Space_y - count *
                        ' Width_Space. For example, Space_y 500, Width_Space 100 and three
                        ' canvases give tops of 200, 300 and 400.
                        gridin.Margin = New Thickness(0, Convert.ToDouble(GridGoodsInBasket_Space_y - (count * GridGoodsInBasket_Width_Space)), 0, 0)
                        ' Current_y keeps the smallest offset that is used, and Current_x keeps
                        ' the largest.
                        If GridGoodsInBasket_Space_y - (count * GridGoodsInBasket_Width_Space) < GridGoodsInBasket_Current_y Then
                            GridGoodsInBasket_Current_y = Convert.ToInt32(GridGoodsInBasket_Space_y - (count * GridGoodsInBasket_Width_Space))
                        End If
                        If GridGoodsInBasket_Space_y - (count * GridGoodsInBasket_Width_Space) > GridGoodsInBasket_Current_x Then
                            GridGoodsInBasket_Current_x = Convert.ToInt32(GridGoodsInBasket_Space_y - (count * GridGoodsInBasket_Width_Space))
                        End If
                    End If
                    count -= 1
                Next
                Dim tempTotalCalcin() = theFoodCart.ToArray()
                ' The total is recomputed over the whole cart with the configured tax percent.
                ' CULng rounds the result, and a negative or too-large value throws, which the
                ' Catch below logs.
                Current_Price = CULng(KioskModule.BasketTotal(tempTotalCalcin, theSecuritySettings.TaxPercent, 0, 0, 0, 0, 0, 0, 0))
                ShowTotalPrice(Current_Price)
            End If
            ' This runs whether or not a cart item matched, so the last chosen step is kept on
            ' Select_Item.
            Select_Item.Numbered = Qstep
        Catch ex As Exception
            ' Source is overwritten with a fixed label before logging, so the log shows that label
            ' instead of the real origin of the exception.
            ex.Source = "MainWindow.xaml.vb | Function: DetectClickBasketNumberPage "
            KioskModule.LogError(ex, False)
        End Try

    End Sub
End Class
End Namespace
