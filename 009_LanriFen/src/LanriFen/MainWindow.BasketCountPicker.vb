' Handles a tap on one of two rows of digit images in the basket. The horizontal position of the
' tap picks a count from 1 to 9, which is checked against the selected item's cap and then written
' into the matching theFoodCart entry. When the cart changes, the handler rewrites the price and
' quantity text on that item's Total_Bg canvas, moves every canvas in Cn_Menu_Total based on
' EndOfTotal and SpaceBetweenPreview, and recomputes the basket total. EndOfTotal,
' EndOfCanvas_total and SpaceBetweenPreview are only read here, while CanvasTotalTopPointer and
' Total_Price are rebuilt on each tap.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Smallest layout offset given to any basket canvas in the last relayout, starting from
    ''' EndOfTotal.
    ''' </summary>
    Private CanvasTotalTopPointer As Integer
    ''' <summary>
    ''' Largest layout offset in the last relayout, starting from EndOfCanvas_total. Despite its
    ''' name, it holds a position and not a price.
    ''' </summary>
    Private Total_Price As Integer
    Private EndOfTotal As Decimal
    Private EndOfCanvas_total As Decimal
    ''' <summary>
    ''' Step between neighbouring basket canvases. It is multiplied by the canvas counter in the
    ''' relayout.
    ''' </summary>
    Private SpaceBetweenPreview As Decimal

    ''' <summary>
    ''' sender.Tag must equal the ItemId of a cart entry and the Tag of its Total_Bg canvas. If it
    ''' does not, only the digit animation and Select_Item.Numbered change.
    ''' </summary>
    Private Sub NumberBasket_Down(ByVal sender As Image, ByVal e As System.EventArgs)
        Try
            ' The tap's X position inside Cn_Menu_Numbers decides which digit was pressed. Design
            ' coordinates are multiplied by ScreenScale.WidthRatio so the bands follow the scaled layout.
            Dim Pos As Double = Mouse.GetPosition(Cn_Menu_Numbers).X
            Dim i As Integer
            Dim TopPos As Integer
            Dim itemid As Integer

            ' Bands are tested from the right, so the first threshold the tap exceeds wins. For
            ' example, with WidthRatio 1, a tap at X 200 fails 333 and 253, passes 172, and gives
            ' count 3.
            If sender.Name = "Number_Back" Then
                TopPos = 9 * ScreenScale.HeightRatio
                If Pos > 333 * ScreenScale.WidthRatio Then
                    itemid = 1
                    i = 333 * ScreenScale.WidthRatio
                ElseIf Pos > 253 * ScreenScale.WidthRatio Then
                    itemid = 2
                    i = 253 * ScreenScale.WidthRatio
                ElseIf Pos > 172 * ScreenScale.WidthRatio Then
                    itemid = 3
                    i = 172 * ScreenScale.WidthRatio
                ElseIf Pos > 92 * ScreenScale.WidthRatio Then
                    itemid = 4
                    i = 92 * ScreenScale.WidthRatio
                ElseIf Img_Cn_Num3.Visibility = Windows.Visibility.Hidden Then
                    Img_Cn_Num3.Visibility = Windows.Visibility.Visible
                    CustomAnimation(Img_Cn_Num3, CInt(Img_Cn_Num3.Margin.Left), CInt(Img_Cn_Num3.Margin.Top), 1, -70 * ScreenScale.HeightRatio, 0, 0.2, Canvas.TopProperty, False, Nothing, 0D, -1, -1, True)
                    CustomAnimation(Img_Cn_Num4, CInt(Img_Cn_Num4.Margin.Left), CInt(Img_Cn_Num4.Margin.Top), 1, -70 * ScreenScale.HeightRatio, 0, 0.2, Canvas.TopProperty, False, Nothing, 0D, -1, -1, True)
                    Exit Sub
                Else
                    Exit Sub
                End If
            ElseIf sender.Name = "Number_Back2" Then
                TopPos = 79 * ScreenScale.HeightRatio
                If Pos > 333 * ScreenScale.WidthRatio Then
                    itemid = 5
                    i = 333 * ScreenScale.WidthRatio
                ElseIf Pos > 253 * ScreenScale.WidthRatio Then
                    itemid = 6
                    i = 253 * ScreenScale.WidthRatio
                ElseIf Pos > 172 * ScreenScale.WidthRatio Then
                    itemid = 7
                    i = 172 * ScreenScale.WidthRatio
                ElseIf Pos > 92 * ScreenScale.WidthRatio Then
                    itemid = 8
                    i = 92 * ScreenScale.WidthRatio
                Else
                    itemid = 9
                    i = 9 * ScreenScale.WidthRatio
                End If
            End If
            Number.Name = "NumberOnItem"
            ' FindIndex returns -1 when no cart entry matches, which skips all cart, text and
            ' total updates below.
            Dim ItemIndex_NUM As Integer = theFoodCart.FindIndex(Function(tempClass) tempClass.ItemId = sender.Tag)

            ' A positive BasketItemCounter caps the count, while zero means no cap. The check
            ' exits before theFoodCart is changed.
            If Select_Item.BasketItemCounter > 0 AndAlso itemid > Select_Item.BasketItemCounter Then
                If Config.Language = Languages.Ar Then
                    MsgShow("åäÇÑIÇíã ÇÍÏì ÇÑå ÇÔÊíÔÑÐ ÛíÑ ÓÑ äÎÇåíÞ", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "ÎØÇ")
                ElseIf Config.Language = Languages.En Then
                    MsgShow("Selected Item Number Is Not Proper", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
                Else
                    MsgShow("There Is No Column Using to Show This Product", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
                End If
                Exit Sub
            End If
            ' The animation starts from the chosen band's left edge and the row's top.
            CustomAnimation(Number, i, TopPos, 1, CInt(-i + Number.Margin.Left), 0, 0.5, Canvas.LeftProperty, False, Nothing, 0D, -1, -1, True)
            If ItemIndex_NUM <> -1 Then
                ' The entry is read, changed and then stored back into the list, so theFoodCart holds the
                ' new count whether Flags is a value or a reference type.
                Dim tempClass As New Flags
                tempClass = theFoodCart(ItemIndex_NUM)
                tempClass.Numbered = New Decimal(itemid)
                theFoodCart(ItemIndex_NUM) = tempClass
                For Each item As Canvas In Cn_Menu_Total.Children.OfType(Of Canvas)
                    If item.Name = "Total_Bg" And item.Tag = sender.Tag Then
                        For Each Evt As TextBlock In item.Children.OfType(Of TextBlock)
                            If Evt.Name = "NamepriceItem" Then
                                Evt.Inlines.Clear()

                                'New Code 14/11/1392

                                Dim OptPrice As New Run
                                ' Option prices are summed only when Mods has entries. They are
                                ' added after the discount, so the percentage never reduces them.
                                Dim ModPrice As Integer = If(tempClass.Mods IsNot Nothing AndAlso tempClass.Mods.Count <> 0, KioskModule.SumOptionPrices(tempClass.Mods.ToArray), 0)
                                ' For example, 3 pieces at Price 20000, Discount 10, ModPrice 5000
                                ' and MoneyUnitDivider 10 give 3 * (18000 + 5000) / 10 = 6900. N0
                                ' formats it with group separators and no decimals.
                                OptPrice.Text = (tempClass.Numbered * ((tempClass.Price * (1 - (tempClass.Discount / 100))) + ModPrice) / MoneyUnitDivider).ToString("N0")
                                Dim t As New Run
                                If Config.Language = Languages.En Then
                                    t.Text = MoneyUnitShortName
                                    t.FontSize = 22 * ScreenScale.WidthRatio
                                    OptPrice.FontSize = 22 * ScreenScale.WidthRatio
                                Else
                                    t.Text = MoneyUnitName
                                    t.FontSize = 14.11 * ScreenScale.WidthRatio
                                    OptPrice.FontSize = 17.64 * ScreenScale.WidthRatio
                                End If
                                'New Code 14/11/1392
                                Evt.Inlines.Add(OptPrice)
                                Evt.Inlines.Add(t)

                            ElseIf Evt.Name = "NumberSmallItem" Then
                                Evt.Inlines.Clear()
                                Dim t As New Run
                                Dim d As New Run

                                d.Text = tempClass.Numbered
                                If Config.Language = Languages.En Then
                                    t.Text = "Pcs. "
                                    t.FontSize = 17 * ScreenScale.WidthRatio
                                    d.FontSize = 28 * ScreenScale.WidthRatio
                                    Evt.Inlines.Add(t)
                                    Evt.Inlines.Add(d)
                                Else
                                    t.Text = " ÊÚÏÇÏ : "
                                    t.FontSize = 17 * ScreenScale.WidthRatio
                                    d.FontSize = 28 * ScreenScale.WidthRatio
                                    Evt.Inlines.Add(d)
                                    Evt.Inlines.Add(t)
                                End If

                            End If

                        Next
                    Else
                    End If
                Next


                ' Both trackers are reset before the loop so the extremes reflect only this
                ' relayout.
                Total_Price = CInt(EndOfCanvas_total)
                CanvasTotalTopPointer = CInt(EndOfTotal)
                ' The counter starts at theFoodCart.Count and drops by one for each canvas, so the first
                ' canvas is placed farthest from EndOfTotal.
                Dim counter = theFoodCart.Count
                ' Every Canvas child is placed, not just Total_Bg ones, and the counter follows
                ' child order.
                For Each item As Canvas In Cn_Menu_Total.Children.OfType(Of Canvas)

                    ' Vertical mode lays canvases in two rows, with each pair sharing one column.
                    ' With EndOfTotal 600, step 120 and a counter of 3, 2, 1: lefts are 360, 480,
                    ' 480 and tops are 150, 50, 150 at HeightRatio 1.
                    If ShopData.BasketScroll = ScrollType.Vertical Then
                        item.Margin = New Thickness(EndOfTotal - Math.Ceiling(counter / 2) * SpaceBetweenPreview, 50 * ScreenScale.HeightRatio + 100 * (counter Mod 2) * ScreenScale.HeightRatio, 0, 0)
                        If EndOfTotal - Math.Ceiling(counter / 2) * SpaceBetweenPreview < CanvasTotalTopPointer Then
                            CanvasTotalTopPointer = CInt(EndOfTotal - Math.Ceiling(counter / 2) * SpaceBetweenPreview)
                        End If


                        If EndOfTotal - Math.Ceiling(counter / 2) * SpaceBetweenPreview > Total_Price Then
                            Total_Price = CInt(EndOfTotal - Math.Ceiling(counter / 2) * SpaceBetweenPreview)
                        End If
                    Else
                        ' In the other mode, each canvas sits one full step nearer EndOfTotal than
                        ' the one before.
                        item.Margin = New Thickness(0, EndOfTotal - (counter * SpaceBetweenPreview), 0, 0)
                        If (EndOfTotal - (counter * SpaceBetweenPreview)) < CanvasTotalTopPointer Then
                            CanvasTotalTopPointer = CInt(EndOfTotal - (counter * SpaceBetweenPreview))
                        End If

                        If (EndOfTotal - (counter * SpaceBetweenPreview)) > Total_Price Then
                            Total_Price = CInt(EndOfTotal - (counter * SpaceBetweenPreview))
                        End If

                    End If
                    counter -= 1
                Next

                ' A count change hides an open confirmation page and brings back its button.
                If ConfirmPage.Visibility = Windows.Visibility.Visible Then
                    ConfirmPage.Visibility = Windows.Visibility.Hidden
                    BtnConfirmPage.Visibility = Windows.Visibility.Visible

                End If
                Dim xTemp() = theFoodCart.ToArray()
                Dim p = theSecuritySettings.TaxPercent
                ' The total is rebuilt from a snapshot of the whole cart with the tax percent. The
                ' remaining arguments are passed as zeros.
                Current_Price = KioskModule.BasketTotal(xTemp, p, 0UL, 0UL, 0UL, 0, 0, 0, 0L)
                ShowTotalPrice(Current_Price)
            End If
            ' This runs even when the item was not found in theFoodCart, so the selection keeps
            ' the picked count.
            Select_Item.Numbered = itemid


        Catch ex As Exception
            ' The exception is tagged and logged, then swallowed. Updates done before the failure
            ' stay on screen.
            ex.Source = "I355 Error"
            KioskModule.LogError(ex, False)


        End Try
    End Sub

End Class
End Namespace
