' Handles a press on one of the basket's arrow images and branches on the image's Name. "arrow_up"
' enlarges the arrow on the first press and removes that cart group on the second. "arrow_down"
' opens a product-button canvas for the group. "arrow_right" and "arrow_left" slide the row of
' product canvases by one ProductMiddle step. The branches share theFoodCart, matched by Groupname
' against the image's Tag, and the bounds Made_Left_Brush and Made_Right_Brush, which hold the
' lowest and highest item position and gate the next scroll. ManageType.Type picks the axis:
' LeftRight uses Margin.Left and Canvas.LeftProperty, other types use Margin.Top and
' Canvas.TopProperty.
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Security.Cryptography
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports IxmeVan
Imports Newtonsoft.Json


Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Sender must be the pressed Image; its Name chooses the branch and its Tag names the cart
    ''' group. E is never read.
    ''' </summary>
    Private Sub BasketArrow_Delete_ChangeNumber_Down(Sender As Image, E As EventArgs)
        Try
            If Sender.Name = "arrow_up" Then
                MyDispatcher.Invoke(DispatcherPriority.Background, New DispatchHelper.LoadDelegate(AddressOf Loading_Cart_Amount_Load), DispatchHelper.LoadPart.Cart)
                MyDispatcher.Invoke(DispatcherPriority.Background, New DispatchHelper.LoadDelegate(AddressOf Loading_Arrow_Load), DispatchHelper.LoadMode.Arrow)
                ' The first press is recognised by the arrow still having its resting height of 43
                ' scaled pixels, compared after CInt rounding. Once the image is enlarged the
                ' heights differ, so the next press goes to the Else branch and deletes the group.
                If CInt(Sender.Height) = CInt(43 * ScreenScale.HeightRatio) Then
                    ' Moves the image up by twice its old height less 25 scaled pixels, so it
                    ' grows upward. With HeightRatio 1 and height 43, Top changes by -86 + 25 =
                    ' -61.
                    Sender.Margin = New Thickness(Sender.Margin.Left, Sender.Margin.Top - (Sender.Height * 2) + (25 * ScreenScale.HeightRatio), 0, 0)
                    Dim BimRank As New BitmapImage
                    BimRank = LoadImage("\design\Basket (arrow up).png", Rotation.Rotate0)
                    Sender.Width = BimRank.PixelWidth + 2
                    Sender.Height = BimRank.PixelHeight
                    Sender.Source = BimRank
                    Panel.SetZIndex(Sender, 3)

                    ' Width and height animate from the resting size (76 by 43, scaled) to the
                    ' bitmap's pixel size with 0.5. The third animation targets Window.TopProperty
                    ' with 0.2.
                    CustomAnimation(Sender, Sender.Margin.Left, Sender.Margin.Top, 1, 76 * ScreenScale.WidthRatio, BimRank.PixelWidth, 0.5, Image.WidthProperty, False, Nothing, 0, -1, -1, True)
                    CustomAnimation(Sender, Sender.Margin.Left, Sender.Margin.Top, 1, 43 * ScreenScale.HeightRatio, BimRank.PixelHeight, 0.5, Image.HeightProperty, False, Nothing, 0, -1, -1, True)
                    CustomAnimation(Sender, Sender.Margin.Left, Sender.Margin.Top, 1, 63 * ScreenScale.HeightRatio, 0, 0.2, Window.TopProperty, False, Nothing, 0, -1, -1, True)
                    ' Records the enlarged arrow; it is cleared again on the deleting press below.
                    Basket_Arrow_Selected = Sender
                Else
                    Basket_Arrow_Selected = Nothing

                    ' Only the first group whose Groupname equals the Tag is removed. If none
                    ' matches, i is -1, the re-layout is skipped, and the empty-cart check further
                    ' down still runs.
                    Dim i As Integer = theFoodCart.FindIndex(Function(x) x.Groupname = Sender.Tag)
                    If i <> -1 Then
                        theFoodCart.RemoveAt(i)
                        ' Starts as a fresh Canvas with zero margins. If no matching product
                        ' canvas is found, the position comparisons below are measured against the
                        ' origin.
                        Dim Canvas_Buffer As New Canvas
                        For Each item In Canvas_contain_Tip_Productbuttons.Children.OfType(Of Canvas)()
                            If item.Name = "Productbuttons_Canvas" And item.Tag = Sender.Tag Then
                                Canvas_Buffer = item
                                ' The loop exits as soon as the child is removed, because
                                ' enumerating Children after changing it would throw.
                                Canvas_contain_Tip_Productbuttons.Children.Remove(item)
                                Exit For
                            End If
                        Next

                        If theFoodCart.Count > 0 Then
                            ' Saves the right bound before it is reset below. That saved value
                            ' decides which neighbours slide in to close the gap.
                            Dim BottomOrTopOrientation As Integer = Made_Right_Brush
                            Dim LeftOrRightOrientation As Integer = Made_Other_Brush

                            ' Seed values for the bounds. The first item's position replaces them,
                            ' and with no items they stay as they are.
                            Made_Right_Brush = ProductStart
                            Made_Left_Brush = ProductCenter
                            Dim GroupCount As Integer = theFoodCart.Count
                            Dim Brush_New As Int32

                            For Each item In Canvas_contain_Tip_Productbuttons.Children.OfType(Of Canvas)()
                                ' When the saved right bound is at or before ProductCenter -
                                ' ProductMiddle, items before the removed one move forward by
                                ' ProductMiddle. Otherwise items after it move back by
                                ' ProductMiddle.
                                If BottomOrTopOrientation <= ProductCenter - ProductMiddle Then
                                    If ManageType.Type = ManagTyps.LeftRight Then
                                        ' In LeftRight only items in the same row (equal Top) as
                                        ' the removed canvas are moved.
                                        If item.Margin.Left < Canvas_Buffer.Margin.Left And item.Margin.Top = Canvas_Buffer.Margin.Top Then
                                            CustomAnimation(item, item.Margin.Left + ProductMiddle, item.Margin.Top, 1, -ProductMiddle, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, True)
                                        End If
                                    Else
                                        If item.Margin.Top < Canvas_Buffer.Margin.Top Then
                                            CustomAnimation(item, item.Margin.Left, item.Margin.Top + ProductMiddle, 1, -ProductMiddle, 0, 1, Canvas.TopProperty, False, Nothing, 0, -1, -1, True)
                                        End If
                                    End If
                                Else
                                    If ManageType.Type = ManagTyps.LeftRight Then
                                        If item.Margin.Left > Canvas_Buffer.Margin.Left And item.Margin.Top = Canvas_Buffer.Margin.Top Then
                                            CustomAnimation(item, item.Margin.Left - ProductMiddle, item.Margin.Top, 1, ProductMiddle, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, True)
                                        End If
                                    Else
                                        If item.Margin.Top > Canvas_Buffer.Margin.Top Then
                                            CustomAnimation(item, item.Margin.Left, item.Margin.Top - ProductMiddle, 1, ProductMiddle, 0, 1, Canvas.TopProperty, False, Nothing, 0, -1, -1, True)
                                        End If
                                    End If
                                End If

                                If ManageType.Type = ManagTyps.LeftRight Then
                                    Brush_New = item.Margin.Left
                                Else
                                    Brush_New = item.Margin.Top
                                End If
                                If Brush_New < Made_Left_Brush Then Made_Left_Brush = Brush_New
                                If Brush_New > Made_Right_Brush Then Made_Right_Brush = Brush_New

                                If ManageType.Type = ManagTyps.LeftRight Then
                                    ' Items are placed in two-row columns by the remaining count.
                                    ' With GroupCount 3, Left is ProductCenter - 2*ProductMiddle
                                    ' and Top is 150 scaled. With 2 it is ProductCenter -
                                    ' ProductMiddle at 50. With 1 it is ProductCenter -
                                    ' ProductMiddle at 150.
                                    item.Margin = New Thickness((ProductCenter) - (Math.Ceiling(CType(GroupCount, Double) / 2) * ProductMiddle), (50 * ScreenScale.HeightRatio) + (100 * (GroupCount Mod 2) * ScreenScale.HeightRatio), 0, 0)
                                    If (ProductCenter) - (Math.Ceiling(CType(GroupCount, Double) / 2) * ProductMiddle) < Made_Left_Brush Then Made_Left_Brush = CType((ProductCenter) - (Math.Ceiling(CType(GroupCount, Double) / 2) * ProductMiddle), Int32)
                                    If (ProductCenter) - (Math.Ceiling(CType(GroupCount, Double) / 2) * ProductMiddle) > Made_Right_Brush Then Made_Right_Brush = CType((ProductCenter) - (Math.Ceiling(CType(GroupCount, Double) / 2) * ProductMiddle), Int32)
                                End If
                                GroupCount -= 1
                            Next
                            ' Sets the right bound to exactly the threshold that arrow_right tests
                            ' in LeftRight mode, whatever the loop found.
                            If ManageType.Type = ManagTyps.LeftRight Then Made_Right_Brush = ProductCenter - ProductMiddle

                        End If
                    End If
                    ' This check runs even when no group matched the Tag.
                    If theFoodCart.Count = 0 Then
                        If ManageType.Type = ManagTyps.LeftRight Then
                            CustomAnimation(BasketArrow_Delete_Under_Basket, BasketArrow_Delete_Under_Basket.Margin.Left, BasketArrow_Delete_Under_Basket.Margin.Top + Basket_button_Y_Cor, 1, -Basket_button_Y_Cor, 0, 1, Canvas.TopProperty, False, Nothing, 0, -1, -1, True)
                        Else
                            Dim CountBasket As Integer
                            If Basket.Visibility = Visibility.Visible Then
                                ' Uses Basket's Tag while Basket is visible, otherwise
                                ' BasketArrow_Up's. A Tag that cannot convert to Integer throws
                                ' and ends in the Catch.
                                CountBasket = Data.Good(CType(Basket.Tag, Integer)).Count
                            Else
                                CountBasket = Data.Good(CType(BasketArrow_Up.Tag, Integer)).Count
                            End If
                            ' A basket holding more than twice FirstProductCount forms is
                            ' scrolled back by one left-arrow step.
                            If CountBasket > 2 * FirstProductCount Then ArrowKey_Down(Ibtn_Next, Nothing)
                            ' Inside the non-LeftRight branch, only TopBottom slides these four
                            ' elements by half of Basket_button_Y_Cor. Other types skip the slide.
                            If ManageType.Type = ManagTyps.TopBottom Then
                                ' The two canvases start one pixel further right than Basket and
                                ' BasketArrow_Up.
                                CustomAnimation(Basket_Canvas, Basket_Canvas.Margin.Left + Basket_button_Y_Cor / 2 + 1, Basket_Canvas.Margin.Top, 1, -Basket_button_Y_Cor / 2, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, False)
                                CustomAnimation(BasketArrow_Up_Under_Basket, BasketArrow_Up_Under_Basket.Margin.Left + Basket_button_Y_Cor / 2 + 1, BasketArrow_Up_Under_Basket.Margin.Top, 1, -Basket_button_Y_Cor / 2, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, False)
                                CustomAnimation(BasketArrow_Up, BasketArrow_Up.Margin.Left + Basket_button_Y_Cor / 2, BasketArrow_Up.Margin.Top, 1, -Basket_button_Y_Cor / 2, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, False)
                                CustomAnimation(Basket, Basket.Margin.Left + Basket_button_Y_Cor / 2, Basket.Margin.Top, 1, -Basket_button_Y_Cor / 2, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, False)
                            End If

                            Dim BimRank As New BitmapImage
                            BimRank = LoadImage("\design\Basket (arrow down selected).png", Rotation.Rotate0)
                            BasketArrow_Delete.Width = BimRank.PixelWidth
                            BasketArrow_Delete.Height = BimRank.PixelHeight
                            BasketArrow_Delete.Source = BimRank
                            ' Places the delete arrow so that its right edge sits at Start_X.
                            BasketArrow_Delete.Margin = New Thickness(Start_X - BasketArrow_Delete.Width, BasketArrow_Delete_Y, 0, 0)
                            Basket_button_Texture.Margin = New Thickness(Start_X - (80 * ScreenScale.WidthRatio), 582 * ScreenScale.HeightRatio, 0, 0)
                            CustomAnimation(BasketArrow_Delete_Under_Basket, BasketArrow_Delete_Under_Basket.Margin.Left + Basket_button_Y_Cor, BasketArrow_Delete_Under_Basket.Margin.Top, 1, -Basket_button_Y_Cor, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, True)
                            Load_Edit_Cart(False)
                        End If

                    Else
                        ' BasketTotal receives a snapshot array of the cart, the store code and
                        ' zeroed counters, and only its return value is used. A negative total
                        ' makes CULng throw, and the Catch logs it.
                        Dim lst = theFoodCart.ToArray
                        Dim SpName = ManageType.Store_Code
                        Dim mycount As UInt64 = 0
                        Dim mymax As UInt64 = 0
                        Dim sadsad As UInt64 = 0
                        Dim Bucket As Integer = 0
                        Dim InBucketCount As Integer = 0
                        Dim counter As Integer = 0
                        Dim l As Long = 0

                        Current_Price = CULng(KioskModule.BasketTotal(lst, SpName, mymax, mycount, sadsad, Bucket, InBucketCount, counter, l))
                        ShowTotalPrice(Current_Price)
                    End If
                    ' Refreshes quantities after both the empty and the non-empty outcome.
                    GoodItem_LoadAllQty(False)
                End If

            ElseIf Sender.Name = "arrow_down" Then
                ' If no group has this tag, i is -1 and theFoodCart(i) throws. The Catch below
                ' then reports it.
                Dim i As Integer = theFoodCart.FindIndex(Function(x) x.Groupname = Sender.Tag)
                ' Groups that are not enabled ignore the press.
                If theFoodCart(i).LGroupEnabled Then
                    LoadingHasharSHitService = False
                    ' Drops the previously opened canvas, so at most one is attached here at a
                    ' time.
                    BasketArrow_Delete_Under_Basket.Children.Remove(Productbuttons_Canvas)
                    Productbuttons_Canvas = New Canvas
                    Productbuttons_Canvas.Name = "Productbuttons_Canvas"
                    Productbuttons_Canvas.Tag = Sender.Tag
                    MyDispatcher.Invoke(DispatcherPriority.Background, New DispatchHelper.LoadDelegate(AddressOf Loading_Begin), DispatchHelper.LoadPart.Groups)
                    ' A group with a single item ends loading with LoadMode.One, otherwise with
                    ' Loading_End_Group and LoadMode.Many.
                    If theFoodCart(i).LGroupCount = 1 Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New DispatchHelper.LoadDelegate(AddressOf Loading_End), DispatchHelper.LoadMode.One)
                    Else
                        MyDispatcher.Invoke(DispatcherPriority.Background, New DispatchHelper.LoadDelegate(AddressOf Loading_End_Group), DispatchHelper.LoadMode.Many)
                    End If
                    If ManageType.Type = ManagTyps.LeftRight Then
                        If ManageType.Pool_Type = 2 Then
                            ' Pool_Type 2 hands placement to GP_Action with the pointer offset and
                            ' the group's LGroupPriceInventoty, without the count.
                            GP_Action(Mouse.GetPosition(BasketArrow_Delete_Under_Basket).X - (20 * ScreenScale.WidthRatio), Mouse.GetPosition(BasketArrow_Delete_Under_Basket).Y - (405 * ScreenScale.HeightRatio), CType(Sender.Tag, String), theFoodCart(i).LGroupPriceInventoty)
                        ElseIf Mouse.GetPosition(BasketArrow_Delete_Under_Basket).X > LeftArrowDegital.Margin.Left - (200 * ScreenScale.WidthRatio) Then
                            Productbuttons_Canvas_MouseDown1(Mouse.GetPosition(BasketArrow_Delete_Under_Basket).X - (320 * ScreenScale.WidthRatio), Mouse.GetPosition(BasketArrow_Delete_Under_Basket).Y - (50 * ScreenScale.HeightRatio), CType(Sender.Tag, String), theFoodCart(i).LGroupPriceInventoty, theFoodCart(i).LGroupCount)
                        ElseIf Mouse.GetPosition(BasketArrow_Delete_Under_Basket).X > LeftArrowDegital.Margin.Left - (500 * ScreenScale.WidthRatio) Then
                            Productbuttons_Canvas_MouseDown1(Mouse.GetPosition(BasketArrow_Delete_Under_Basket).X - (150 * ScreenScale.WidthRatio), Mouse.GetPosition(BasketArrow_Delete_Under_Basket).Y - (50 * ScreenScale.HeightRatio), CType(Sender.Tag, String), theFoodCart(i).LGroupPriceInventoty, theFoodCart(i).LGroupCount)
                        Else
                            Productbuttons_Canvas_MouseDown1(Mouse.GetPosition(BasketArrow_Delete_Under_Basket).X - (30 * ScreenScale.WidthRatio), Mouse.GetPosition(BasketArrow_Delete_Under_Basket).Y - (50 * ScreenScale.HeightRatio), CType(Sender.Tag, String), theFoodCart(i).LGroupPriceInventoty, theFoodCart(i).LGroupCount)
                        End If
                    Else
                        If ManageType.Pool_Type = 2 Then
                            ' Outside LeftRight the canvas always opens at a fixed X of -398
                            ' scaled pixels, and only Y follows the pointer.
                            GP_Action(-398 * ScreenScale.WidthRatio, Mouse.GetPosition(BasketArrow_Delete_Under_Basket).Y - (50 * ScreenScale.HeightRatio), CType(Sender.Tag, String), theFoodCart(i).LGroupPriceInventoty)
                        Else
                            Productbuttons_Canvas_MouseDown1(-398 * ScreenScale.WidthRatio, Mouse.GetPosition(BasketArrow_Delete_Under_Basket).Y - (50 * ScreenScale.HeightRatio), CType(Sender.Tag, String), theFoodCart(i).LGroupPriceInventoty, theFoodCart(i).LGroupCount)
                        End If
                    End If
                    LoadingHasharSHitService = True
                    BasketArrow_Delete_Under_Basket.Children.Add(Productbuttons_Canvas)
                    ' The arrows become visible only above a threshold: LGroupPriceInventoty over
                    ' 4 for single-item groups, otherwise over 0.4 for Pool_Type 1 or over 2 for
                    ' Pool_Type 0. They are never hidden here.
                    If theFoodCart(i).LGroupCount = 1 Then
                        If theFoodCart(i).LGroupPriceInventoty > 4 Then
                            arrow_up.Visibility = Visibility.Visible
                            arrow_down.Visibility = Visibility.Visible
                        End If
                    Else
                        If ManageType.Pool_Type = 1 AndAlso theFoodCart(i).LGroupPriceInventoty > 0.4 Then
                            arrow_up.Visibility = Visibility.Visible
                            arrow_down.Visibility = Visibility.Visible
                        ElseIf ManageType.Pool_Type = 0 AndAlso theFoodCart(i).LGroupPriceInventoty > 2 Then
                            arrow_up.Visibility = Visibility.Visible
                            arrow_down.Visibility = Visibility.Visible
                        End If
                    End If
                End If

            Else
                ' Any other Name leaves this at 0, so the loop only recomputes the bounds and
                ' animates with no offset.
                Dim Brush_Side As Integer
                If Sender.Name = "arrow_right" Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New DispatchHelper.LoadDelegate(AddressOf Scroll_Right_Load), DispatchHelper.LoadPart.Scroll)
                    If ManageType.Type = ManagTyps.LeftRight Then
                        ' LeftRight stops only below ProductCenter - ProductMiddle, while other
                        ' types also stop when the bound equals it. With Center 500 and Middle
                        ' 100, a right bound of 400 scrolls once more in LeftRight but not in
                        ' TopBottom.
                        If Made_Right_Brush < CInt(ProductCenter - ProductMiddle) Then
                            Exit Sub
                        End If
                    Else
                        If Made_Right_Brush <= CInt(ProductCenter - ProductMiddle) Then
                            Exit Sub
                        End If
                    End If
                    RightArrowDegital.Visibility = Visibility.Visible
                    ' Once the right bound is at or before ProductCenter, LeftArrowDegital is
                    ' hidden.
                    If Made_Right_Brush <= ProductCenter Then LeftArrowDegital.Visibility = Visibility.Hidden
                    Brush_Side = -ProductMiddle
                ElseIf Sender.Name = "arrow_left" Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New DispatchHelper.LoadDelegate(AddressOf Scroll_Left_Load), DispatchHelper.LoadPart.Scroll)
                    ' The left scroll stops once the lowest item position is no longer negative.
                    If Made_Left_Brush >= 0 Then
                        Exit Sub
                    End If
                    LeftArrowDegital.Visibility = Visibility.Visible
                    ' Hides RightArrowDegital once one more step would bring the left bound to
                    ' zero or beyond.
                    If Made_Left_Brush >= -ProductMiddle Then RightArrowDegital.Visibility = Visibility.Hidden
                    Brush_Side = ProductMiddle
                End If
                Made_Right_Brush = ProductStart
                Made_Left_Brush = ProductCenter
                For Each item In Canvas_contain_Tip_Productbuttons.Children.OfType(Of Canvas)()
                    If item.Name = "Productbuttons_Canvas" Then
                        Dim Item_Position As Integer
                        If ManageType.Type = ManagTyps.LeftRight Then
                            Item_Position = item.Margin.Left
                        Else
                            Item_Position = item.Margin.Top
                        End If
                        ' The bounds are taken from each item's target position (current position
                        ' plus Brush_Side), so the next press tests where the items will end up.
                        If Item_Position + Brush_Side < Made_Left_Brush Then Made_Left_Brush = Item_Position + Brush_Side
                        If Item_Position + Brush_Side > Made_Right_Brush Then Made_Right_Brush = Item_Position + Brush_Side
                        If ManageType.Type = ManagTyps.LeftRight Then
                            CustomAnimation(item, item.Margin.Left + Brush_Side, item.Margin.Top, 1, -Brush_Side, 0, 1, Canvas.LeftProperty, False, Nothing, 0, -1, -1, True)
                        Else
                            CustomAnimation(item, item.Margin.Left, item.Margin.Top + Brush_Side, 1, -Brush_Side, 0, 1, Canvas.TopProperty, False, Nothing, 0, -1, -1, True)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Tags the exception with this method's name before it is logged.
            ex.Source = "BasketArrow_Delete_ChangeNumber_Down"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
End Class
End Namespace
