' Adds the good being configured in stCurrentGood to the kiosk basket. It closes the good's detail
' dialogs, then merges the good with a matching basket line or appends it as a new line. It
' enforces the line's maximum count and reports the line to the server. On the first item it
' builds the basket panel for the configured side. It then recalculates the total and re-lays out
' every unit canvas in scvCBasketGoodColl with animations. The panel is built only when
' theFoodCart is still empty, so that test must run before the good is added to the cart.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports KioskCore
Imports KioskCore.modPublic
Imports KioskCore.modDelegates

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Works only through shared state: it reads stCurrentGood and changes theFoodCart, the basket
    ''' canvases and the width fields. When the cart is not empty it relies on scvCBasketGoodColl
    ''' and the layout fields left by an earlier call that built the panel.
    ''' </summary>
    Private Sub AddCurrentGoodToBasket()
        ' Stays 0 unless this call builds the basket panel. It is passed to every unit's
        ' animation, so the first add is animated differently from later ones.
        Dim nFirstItem As Integer = 0
        Dim tGuid As Guid
        ' Holds the position of a matching line in theFoodCart, or -1 when there is none. The same
        ' value decides both the count merge and whether the line is replaced or appended.
        Dim nBasketIndex As Integer
        ' A countdown used in the layout loop. It starts at the cart count and drops by one for
        ' each unit canvas visited.
        Dim nIndexForScrollBasket As Integer

        Try
            ' The open flags are cleared together with removing the panels below, so the flags and
            ' the visual tree agree that no detail dialog is open.
            bGoodDetailOpen = False
            bGoodOptionOpen = False
            bGoodExtraOpen = False
            bGoodNoteOpen = False
            ' Removing an element that is not a child of a WPF UIElementCollection does nothing,
            ' so this runs safely even if some of these panels were never shown.
            MainCanvas.Children.Remove(scvGoodDetail)
            MainCanvas.Children.Remove(scvGoodDetailShadow)
            MainCanvas.Children.Remove(scvGoodOption)
            MainCanvas.Children.Remove(scvGoodExtra)
            MainCanvas.Children.Remove(scvGoodCount)
            imgDarkScreen.Visibility = Visibility.Hidden
            ' Sorting here gives the options a fixed order before the lookup and before the unit
            ' Tag is built from String.Join. A later add of the same options picked in another
            ' order then produces the same key as the existing unit.
            stCurrentGood.lstOptions.Sort(AddressOf CompareGoodOption)
            ' FindIndex returns -1 when IsSameBasketGood matches no line.
            nBasketIndex = theFoodCart.FindIndex(AddressOf IsSameBasketGood)

            If Not (nBasketIndex = -1) Then
                ' The merge happens before the limit test, so the limit applies to the combined
                ' quantity. For example, 2 already in the basket plus 3 more gives 5. If the limit
                ' then rejects the add, stCurrentGood keeps the summed count.
                stCurrentGood.dcCount = theFoodCart(nBasketIndex).dcCount + stCurrentGood.dcCount
            End If

            ' An nMaxCount of zero or less means there is no limit. On rejection the sub exits
            ' before the server call and before theFoodCart changes. The detail dialogs closed above
            ' stay closed.
            If stCurrentGood.nMaxCount > 0 AndAlso stCurrentGood.dcCount > stCurrentGood.nMaxCount Then
                ' The message depends on Config.Language. The Ar branch and the default branch
                ' show the same text and differ only in the title. Every branch uses the same
                ' right-aligned, right-to-left message box flags.
                If Config.Language = Languages.Ar Then
                    MsgShow("لطفا کالای مورد نظر خود را اول از سفارشات خود حذف کنید", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                ElseIf Config.Language = Languages.En Then
                    MsgShow("Please delete the desired products from your orders.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Warning")
                Else
                    MsgShow("لطفا کالای مورد نظر خود را اول از سفارشات خود حذف کنید", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End If
                Exit Sub
            End If

            ' Sends the line to the server using the basket id from clsSetting and the combined
            ' count. The first argument is derived from the good id; for example, good 42 gives
            ' 421. The result table is examined below.
            Dim tDT As DataTable = c_T0421_BasketLineItem.T0421_BasketLineItem_s(stCurrentGood.nGoodId * 10 + 1, clsSetting.nBasketId, stCurrentGood.dcCount, tGuid, tGuid, 0, 0, False, stMenuOfBasketFood_Errors, Nothing)

            ' The reply is checked only when the server is marked up and exactly one row came
            ' back. A null table, no rows, several rows or a down server all let the add continue
            ' locally with no message.
            If clbFacility.bServerStatus = True AndAlso tDT IsNot Nothing AndAlso tDT.Rows.Count = 1 Then

                ' A non-null id other than -1 counts as success and needs nothing more. A null or
                ' -1 id with a null xError also falls through, so the good is still added locally.
                If tDT.Rows(0).Item("nNewBasketLineItemId") IsNot DBNull.Value AndAlso tDT.Rows(0).Item("nNewBasketLineItemId") <> -1 Then

                ElseIf (tDT.Rows(0).Item("xError") IsNot DBNull.Value) Then
                    'Error In Server

                    stMenuOfBasketFood_Errors = CStr(tDT.Rows(0).Item("xError"))
                    ' Exiting here leaves theFoodCart and the basket UI unchanged. The error text
                    ' also stays in stMenuOfBasketFood_Errors.
                    MsgShow(stMenuOfBasketFood_Errors, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    Exit Sub
                End If
            End If

            ' An empty cart at this point means this good is the first one. Background-priority
            ' BeginInvoke queues the panel refreshes behind the current dispatcher work, so they
            ' run after this method has built and laid out the basket.
            If theFoodCart.Count = 0 Then
                MyDispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Background, New OneArgDelegate(AddressOf RefreshGoodPanel), enGoodPanelState.Closed)
                MyDispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Background, New OneArgDelegate(AddressOf RefreshBasketPanel), enBasketPanelState.Opened)
            End If

            Dim tMoodyImage As New Image
            Dim tBMI As New BitmapImage

            ' First-item branch: builds the basket container scvCBasketGoodShow at full screen
            ' size. The chrome images, label and clipped unit canvas it holds depend on
            ' clsSetting.BasketSide.
            If theFoodCart.Count = 0 Then
                nFirstItem = 1
                scvCBasketGoodShow = New Canvas
                scvCBasketGoodShow.Width = ScreenWidth
                scvCBasketGoodShow.Height = ScreenHeight
                scvCBasketGoodShow.Name = "scvCBasketGoodShow"
                scvCBasketGoodShow.HorizontalAlignment = HorizontalAlignment.Left
                ' Bottom basket sizes scale with WidthRatio. With a ratio of 1.5 the unit width is
                ' 555, the gap between units is 330 and the total width is 990.
                If clsSetting.BasketSide = enBasketSide.Bottom Then
                    dcBasketGoodWidth = 370 * ScreenScale.WidthRatio
                    dcFoodNameGapWith = 220 * ScreenScale.WidthRatio
                    Panel.SetZIndex(scvCBasketGoodShow, 4)
                    scvBasketAllWidth = 660 * ScreenScale.WidthRatio
                    MainCanvas.Children.Add(scvCBasketGoodShow)

                    tMoodyImage = New Image
                    tBMI = New BitmapImage
                    ' The slide-in image path depends on bFlatImageFolder: the file is loaded
                    ' either from the working folder or from its BasketSlideIn subfolder.
                    If clbFacility.bFlatImageFolder Then
                        tBMI = LoadImage(".\BasketSlideInEn.fw", Rotation.Rotate0)
                    Else
                        tBMI = LoadImage(".\BasketSlideIn\BasketSlideInEn.fw", Rotation.Rotate0)
                    End If
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight
                    tMoodyImage.Stretch = Stretch.Fill
                    tMoodyImage.Source = tBMI
                    tMoodyImage.Margin = New Thickness(0, 0, 0, 0)
                    scvCBasketGoodShow.Children.Add(tMoodyImage)
                    ' Puts the container's top where the slide-in image reaches the bottom of the
                    ' screen. For example, a 1080-high screen and a 300-pixel image give a top of
                    ' 780.
                    scvCBasketGoodShow.Margin = New Thickness(0, ScreenHeight - tMoodyImage.Height, 0, 0)

                    tMoodyImage = New Image
                    tMoodyImage.Name = "imgBasketEnLine"
                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketEnLine.fw", Rotation.Rotate0)
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight
                    tMoodyImage.Stretch = Stretch.Fill
                    tMoodyImage.Source = tBMI
                    tMoodyImage.Margin = New Thickness(Convert.ToDouble(710 * ScreenScale.WidthRatio), Convert.ToDouble(20 * ScreenScale.HeightRatio), 0, 0)

                    Dim nEnLineIndex As Integer = scvCBasketGoodShow.Children.Add(tMoodyImage)

                    ' Each interactive image gets either a TouchDown or a MouseDown handler,
                    ' chosen by IsTouchScreen, never both.
                    If IsTouchScreen Then
                        AddHandler tMoodyImage.TouchDown, AddressOf EnLine_TouchDown
                    Else
                        AddHandler tMoodyImage.MouseDown, AddressOf EnLine_MouseDown
                    End If

                    ' The handle image and its handlers exist only when ShowBasketHandle is set.
                    If clsSetting.ShowBasketHandle Then
                        tMoodyImage = New Image
                        tMoodyImage.Name = "mimgHand"
                        tBMI = New BitmapImage
                        tBMI = LoadImage(".\BasketHandleEn.fw", Rotation.Rotate0)
                        tMoodyImage.Width = tBMI.PixelWidth
                        tMoodyImage.Height = tBMI.PixelHeight
                        tMoodyImage.Stretch = Stretch.Fill
                        tMoodyImage.Source = tBMI
                        tMoodyImage.Margin = New Thickness(Convert.ToDouble(10 * ScreenScale.WidthRatio), Convert.ToDouble(20 * ScreenScale.HeightRatio), 0, 0)

                        scvCBasketGoodShow.Children.Add(tMoodyImage)
                        If IsTouchScreen Then
                            AddHandler tMoodyImage.TouchDown, AddressOf mimgHand_TouchDown
                        Else
                            AddHandler tMoodyImage.MouseDown, AddressOf mimgHand_MouseDown
                        End If
                    End If

                    tMoodyImage = New Image
                    tMoodyImage.Name = "mimgGround"
                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketGroundEn.fw", Rotation.Rotate0)
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight
                    tMoodyImage.Source = tBMI

                    tMoodyImage.Margin = New Thickness(0, Convert.ToDouble(4 * ScreenScale.HeightRatio), 0, 0)

                    Panel.SetZIndex(tMoodyImage, 4)
                    scvCBasketGoodShow.Children.Add(tMoodyImage)
                    ' The ground image is kept in mimgGround, and the cross image in mimgCross
                    ' below, so other members can reach them after this method returns.
                    mimgGround = tMoodyImage
                    If IsTouchScreen Then
                        AddHandler tMoodyImage.TouchDown, AddressOf mimgGround_TouchDown
                    Else
                        AddHandler tMoodyImage.MouseDown, AddressOf mimgGround_MouseDown
                    End If

                    tMoodyImage = New Image
                    tMoodyImage.Name = "mimgCross"
                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketCrossEn.fw", Rotation.Rotate0)
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight
                    tMoodyImage.Source = tBMI

                    tMoodyImage.Margin = New Thickness(Convert.ToDouble(575 * ScreenScale.WidthRatio), Convert.ToDouble(4 * ScreenScale.HeightRatio), 0, 0)

                    Panel.SetZIndex(tMoodyImage, 4)
                    Dim nCrossIndex As Integer = scvCBasketGoodShow.Children.Add(tMoodyImage)
                    mimgCross = tMoodyImage

                    If IsTouchScreen Then
                        AddHandler tMoodyImage.TouchDown, AddressOf mimgCross_TouchDown
                    Else
                        AddHandler tMoodyImage.MouseDown, AddressOf mimgCross_MouseDown
                    End If

                    ' The basket label takes style Aa for English and Ab for other languages, with
                    ' Config.FontName either way. It is stored in dcBasketGoodWidthTextBlock for
                    ' later updates.
                    Dim tbInBasket As New TextBlock
                    tbInBasket.Name = "tbInBasket"

                    If Config.Language = Languages.En Then
                        tbInBasket.Style = TryCast(FindResource("Aa"), Style)
                        tbInBasket.FontFamily = New FontFamily(Config.FontName)
                    Else
                        tbInBasket.Style = TryCast(FindResource("Ab"), Style)
                        tbInBasket.FontFamily = New FontFamily(Config.FontName)
                    End If

                    tbInBasket.Foreground = Brushes.Black
                    tbInBasket.Width = Convert.ToDouble(200 * ScreenScale.WidthRatio)
                    tbInBasket.TextAlignment = TextAlignment.Center

                    If Config.Language = Languages.En Then
                        tbInBasket.Margin = New Thickness(Convert.ToDouble(690 * ScreenScale.WidthRatio), Convert.ToDouble(220 * ScreenScale.HeightRatio), 0, 0)
                    Else
                        tbInBasket.Margin = New Thickness(Convert.ToDouble(690 * ScreenScale.WidthRatio), Convert.ToDouble(210 * ScreenScale.HeightRatio), 0, 0)

                    End If
                    ' With hit testing off, taps on the label reach the images beneath it.
                    tbInBasket.IsHitTestVisible = False
                    scvCBasketGoodShow.Children.Add(tbInBasket)
                    dcBasketGoodWidthTextBlock = tbInBasket


                    ' The transparent Border holds scvCBasketGoodColl, the canvas that receives
                    ' every unit. ClipToBounds hides units placed outside it. In the bottom layout
                    ' with ratio 1, the seventh-newest unit gets left 660 - Ceiling(7/2)*220 =
                    ' -220, which is outside the canvas, so older units scroll out of view.
                    mimgSecondGroundBorder = New Border
                    mimgSecondGroundBorder.Margin = New Thickness(0, 0, 0, 0)
                    mimgSecondGroundBorder.Width = Convert.ToDouble(scvBasketAllWidth)
                    mimgSecondGroundBorder.Height = Convert.ToDouble(300 * ScreenScale.HeightRatio)
                    mimgSecondGroundBorder.BorderBrush = Brushes.Transparent
                    mimgSecondGroundBorder.BorderThickness = New Thickness(1)

                    scvCBasketGoodShow.Children.Add(mimgSecondGroundBorder)
                    scvCBasketGoodColl = New Canvas
                    scvCBasketGoodColl.Margin = New Thickness(0, 0, 0, 0)
                    scvCBasketGoodColl.Width = Convert.ToDouble(scvBasketAllWidth)
                    scvCBasketGoodColl.Height = Convert.ToDouble(300 * ScreenScale.HeightRatio)
                    scvCBasketGoodColl.ClipToBounds = True
                    mimgSecondGroundBorder.Child = scvCBasketGoodColl
                    ' The bottom container is animated on Canvas.TopProperty, so it slides
                    ' vertically. The side containers use LeftProperty further down.
                    CustomAnimation(scvCBasketGoodShow, CInt(scvCBasketGoodShow.Margin.Left), CInt(scvCBasketGoodShow.Margin.Top), 1, dcBasketGoodWidth, 0, 1, Canvas.TopProperty, False, Nothing, 0D, -1, -1, True)
                Else
                    ' Right side: left edge at ScreenWidth - 230*ratio, z-index 4, length
                    ' 630*ratio. Any other side: left edge at 1053*ratio, top nBasketTop, z-index
                    ' 2, length 475 or 500 depending on stFoodNumberEachLine. This branch does not
                    ' set dcBasketGoodWidth or dcFoodNameGapWith, so the layout uses whatever
                    ' values those fields already hold.
                    If clsSetting.BasketSide = enBasketSide.Right Then
                        scvCBasketGoodShow.Margin = New Thickness(Convert.ToDouble(ScreenWidth - 230 * ScreenScale.WidthRatio), Convert.ToDouble(30 * ScreenScale.HeightRatio), 0, 0)
                        Panel.SetZIndex(scvCBasketGoodShow, 4)
                        scvBasketAllWidth = 630 * ScreenScale.WidthRatio
                    Else
                        scvCBasketGoodShow.Margin = New Thickness(Convert.ToDouble(1053 * ScreenScale.WidthRatio), nBasketTop, 0, 0)
                        Panel.SetZIndex(scvCBasketGoodShow, 2)

                        If stFoodNumberEachLine > 8 Then
                            scvBasketAllWidth = 475 * ScreenScale.WidthRatio
                        Else
                            scvBasketAllWidth = 500 * ScreenScale.WidthRatio
                        End If
                    End If

                    MainCanvas.Children.Add(scvCBasketGoodShow)

                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketSlideIn.fw", Rotation.Rotate0)

                    imgBasketShow.Width = tBMI.PixelWidth
                    imgBasketShow.Height = tBMI.PixelHeight


                    ' The right-side image is made 124*ratio taller when at most eight foods fit
                    ' on a line.
                    If clsSetting.BasketSide = enBasketSide.Right And stFoodNumberEachLine <= 8 Then
                        imgBasketShow.Height = Convert.ToDouble(tBMI.PixelHeight + 124 * ScreenScale.HeightRatio) ' on Maximum 8 food On a line 
                    End If
                    imgBasketShow.Source = tBMI

                    ' Aligns imgBasketShow to the right edge of the screen: left = ScreenWidth -
                    ' its width.
                    imgBasketShow.Margin = New Thickness(ScreenWidth - imgBasketShow.Width, nBasketTop, 0, 0)
                    imgEnLine.Margin = New Thickness(scvCBasketGoodShow.Margin.Left - Convert.ToDouble(80 * ScreenScale.WidthRatio), imgEnLine.Margin.Top, 0, 0)
                    ImageMoveBasket(True)


                    tMoodyImage = New Image
                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketPartGround.fw", Rotation.Rotate0)
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Stretch = Stretch.Fill
                    ' In the vertical basket the long axis runs downward, so scvBasketAllWidth
                    ' becomes this image's height.
                    tMoodyImage.Height = Convert.ToDouble(scvBasketAllWidth)
                    tMoodyImage.Source = tBMI
                    tMoodyImage.Margin = New Thickness(0, 0, 0, 0)
                    scvCBasketGoodShow.Children.Add(tMoodyImage)
                    Dim nMinTop As Integer
                    ' nMinTop is the bottom edge of the part-ground image. The handle, end-line,
                    ' cross and label below are placed relative to it; for example, the cross sits
                    ' 48*ratio above it.
                    nMinTop = CInt(tMoodyImage.Margin.Top + tMoodyImage.Height)
                    tMoodyImage = New Image
                    tBMI = New BitmapImage
                    If clbFacility.bFlatImageFolder Then
                        tBMI = LoadImage(".\BasketShowHandelAr.fw", Rotation.Rotate0)
                    Else
                        tBMI = LoadImage(".\BasketSlideIn\BasketShowHandelAr.fw", Rotation.Rotate0)
                    End If
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight

                    tMoodyImage.Source = tBMI

                    tMoodyImage.Margin = New Thickness(0, nMinTop, 0, 0)


                    scvCBasketGoodShow.Children.Add(tMoodyImage)
                    tMoodyImage = New Image
                    tMoodyImage.Name = "imgBasketEnLine"
                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketEnLine.fw", Rotation.Rotate0)
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight

                    tMoodyImage.Source = tBMI
                    tMoodyImage.Margin = New Thickness(Convert.ToDouble(40 * ScreenScale.WidthRatio), Convert.ToDouble(nMinTop + 75 * ScreenScale.HeightRatio), 0, 0)
                    Dim nEnLineIndex As Integer = scvCBasketGoodShow.Children.Add(tMoodyImage)

                    If IsTouchScreen Then
                        AddHandler tMoodyImage.TouchDown, AddressOf EnLineRight_TouchDown
                    Else
                        AddHandler tMoodyImage.MouseDown, AddressOf EnLineRight_MouseDown
                    End If

                    tMoodyImage = New Image
                    tMoodyImage.Name = "mimgGround"
                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketEnLine.fw", Rotation.Rotate0)
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight


                    tMoodyImage.Source = tBMI
                    tMoodyImage.Margin = New Thickness(Convert.ToDouble(14 * ScreenScale.WidthRatio), 0, 0, 0)
                    Panel.SetZIndex(tMoodyImage, 4)
                    scvCBasketGoodShow.Children.Add(tMoodyImage)
                    mimgGround = tMoodyImage

                    If IsTouchScreen Then
                        AddHandler tMoodyImage.TouchDown, AddressOf mimgGroundRight_TouchDown
                    Else
                        AddHandler tMoodyImage.MouseDown, AddressOf mimgGroundRight_MouseDown
                    End If

                    tMoodyImage = New Image
                    tMoodyImage.Name = "mimgCross"
                    tBMI = New BitmapImage
                    tBMI = LoadImage(".\BasketCrossEn.fw", Rotation.Rotate0)
                    tMoodyImage.Width = tBMI.PixelWidth
                    tMoodyImage.Height = tBMI.PixelHeight

                    tMoodyImage.Source = tBMI
                    tMoodyImage.Margin = New Thickness(Convert.ToDouble(14 * ScreenScale.WidthRatio), Convert.ToDouble(nMinTop - 48 * ScreenScale.HeightRatio), 0, 0)
                    Panel.SetZIndex(tMoodyImage, 4)
                    Dim nCrossIndex As Integer = scvCBasketGoodShow.Children.Add(tMoodyImage)
                    mimgCross = tMoodyImage
                    If IsTouchScreen Then
                        AddHandler tMoodyImage.TouchDown, AddressOf mimgCrossRight_TouchDown
                    Else
                        AddHandler tMoodyImage.MouseDown, AddressOf mimgCrossRight_MouseDown
                    End If


                    Dim tbInBasket = New TextBlock
                    tbInBasket.Name = "tbInBasket"
                    If Config.Language = Languages.En Then
                        tbInBasket.Style = TryCast(FindResource("Aa"), Style)
                        tbInBasket.FontFamily = New FontFamily(Config.FontName)
                    Else
                        tbInBasket.Style = TryCast(FindResource("Ab"), Style)
                        tbInBasket.FontFamily = New FontFamily(Config.FontName)
                    End If

                    tbInBasket.Foreground = Brushes.Black
                    tbInBasket.Width = Convert.ToDouble(230 * ScreenScale.WidthRatio)
                    tbInBasket.TextAlignment = TextAlignment.Center
                    If Config.Language = Languages.En Then
                        tbInBasket.Margin = New Thickness(0, Convert.ToDouble(nMinTop + (38 * ScreenScale.HeightRatio)), 0, 0)
                    Else
                        tbInBasket.Margin = New Thickness(0, Convert.ToDouble(nMinTop + (30 * ScreenScale.HeightRatio)), 0, 0)
                    End If
                    tbInBasket.IsHitTestVisible = False
                    scvCBasketGoodShow.Children.Add(tbInBasket)
                    dcBasketGoodWidthTextBlock = tbInBasket

                    ' The side clip area is 230*ratio wide and scvBasketAllWidth tall, matching
                    ' the single vertical column of units.
                    mimgSecondGroundBorder = New Border
                    mimgSecondGroundBorder.Margin = New Thickness(0, 0, 0, 0)
                    mimgSecondGroundBorder.Width = Convert.ToDouble(230 * ScreenScale.WidthRatio)
                    mimgSecondGroundBorder.Height = Convert.ToDouble(scvBasketAllWidth)
                    mimgSecondGroundBorder.BorderBrush = Brushes.Transparent
                    mimgSecondGroundBorder.BorderThickness = New Thickness(1)

                    scvCBasketGoodShow.Children.Add(mimgSecondGroundBorder)
                    scvCBasketGoodColl = New Canvas
                    scvCBasketGoodColl.Margin = New Thickness(0, 0, 0, 0)
                    scvCBasketGoodColl.Width = Convert.ToDouble(230 * ScreenScale.WidthRatio)
                    scvCBasketGoodColl.Height = Convert.ToDouble(scvBasketAllWidth)
                    scvCBasketGoodColl.ClipToBounds = True
                    mimgSecondGroundBorder.Child = scvCBasketGoodColl

                    ' The good count comes from whichever first-segment image is visible, using
                    ' its Tag as the index into Data.Good.
                    Dim nGroupGoodsCount As Integer
                    If mimgFirstSegment.Visibility = Visibility.Visible Then
                        nGroupGoodsCount = Data.Good(CInt(mimgFirstSegment.Tag)).Count
                    Else
                        nGroupGoodsCount = Data.Good(CInt(mimgFirstSegmentBoard.Tag)).Count
                    End If

                    ' More than twice FirstProductCount goods in the group triggers ArrowKey_Down.
                    ' For example, with FirstProductCount 6, a group of 13 goods triggers it and
                    ' 12 does not.
                    If nGroupGoodsCount > FirstProductCount * 2 Then
                        ArrowKey_Down(imgBasketShow, Nothing)
                    End If

                    CustomAnimation(scvCBasketGoodShow, CInt(scvCBasketGoodShow.Margin.Left), CInt(scvCBasketGoodShow.Margin.Top), 1, dcBasketGoodWidth, 0, 1, Canvas.LeftProperty, False, Nothing, 0D, -1, -1, True)

                    ' Only the right-side basket shifts these four menu elements left by half the
                    ' basket width as it opens. A width of 370 gives a shift of 185.
                    If clsSetting.BasketSide = enBasketSide.Right Then
                        CustomAnimation(mimgSecondGroup2, CInt(mimgSecondGroup2.Margin.Left - dcBasketGoodWidth / 2), CInt(mimgSecondGroup2.Margin.Top), 1, CInt(dcBasketGoodWidth / 2), 0, 1, Canvas.LeftProperty, False, Nothing, 0D, -1, -1, True)
                        CustomAnimation(mimgSegment, CInt(mimgSegment.Margin.Left - dcBasketGoodWidth / 2), CInt(mimgSegment.Margin.Top), 1, CInt(dcBasketGoodWidth / 2), 0, 1, Canvas.LeftProperty, False, Nothing, 0D, -1, -1, True)
                        CustomAnimation(mimgFirstSegmentBoard, CInt(mimgFirstSegmentBoard.Margin.Left - dcBasketGoodWidth / 2), CInt(mimgFirstSegmentBoard.Margin.Top), 1, CInt(dcBasketGoodWidth / 2), 0, 1, Canvas.LeftProperty, False, Nothing, 0D, -1, -1, True)
                        CustomAnimation(mimgFirstSegment, CInt(mimgFirstSegment.Margin.Left - dcBasketGoodWidth / 2), CInt(mimgFirstSegment.Margin.Top), 1, CInt(dcBasketGoodWidth / 2), 0, 1, Canvas.LeftProperty, False, Nothing, 0D, -1, -1, True)
                    End If
                End If
            End If

            ' A merged line is replaced at its existing position in theFoodCart, so the order of the
            ' basket lines does not change.
            If nBasketIndex = -1 Then
                theFoodCart.Add(stCurrentGood)
            Else
                ' Replaces the cart entry with the merged good, then finds the old unit by its Tag
                ' key of good id and joined options and removes the first match. Good 42 with
                ' options "3" and "7" has the key "42;37". The new unit is appended below, so on
                ' screen the merged line takes the newest slot.
                theFoodCart(nBasketIndex) = stCurrentGood

                For Each tCystal As Canvas In scvCBasketGoodColl.Children.OfType(Of Canvas)()
                    If tCystal.Name = "scvCBasketShowGoodUnit" And tCystal.Tag.ToString.Split(";"c)(0) = stCurrentGood.nGoodId And tCystal.Tag.ToString.Split(";"c)(1) = String.Join("", stCurrentGood.lstOptions) Then
                        scvCBasketGoodColl.Children.Remove(tCystal)
                        Exit For
                    End If
                Next
            End If

            Dim nSubTotal As ULong = 0
            Dim nDiscount As ULong = 0
            Dim nTax As ULong = 0
            Dim nItemCount As Integer = 0
            Dim nLineCount As Integer = 0
            Dim nTotalPoint As Long = 0
            ' The returned total is converted to ULong. A negative total makes CULng throw, which
            ' the handler below logs after the cart has already changed.
            Current_Price = CULng(KioskModule.BasketTotal(theFoodCart.ToArray, theSecuritySettings.TaxPercent, nSubTotal, nDiscount, nTax, nItemCount, nLineCount, 0, nTotalPoint))
            ShowTotalPrice(Current_Price)

            ' Both fields are reset before the loop. The loop then lowers stBasketSlideInWidth to
            ' the smallest unit offset and raises stTempFoodWidth to the largest.
            stTempFoodWidth = Convert.ToInt32(dcBasketStartWidth)
            stBasketSlideInWidth = Convert.ToInt32(scvBasketAllWidth)

            Dim scvNewBasket As Canvas
            scvNewBasket = New Canvas
            ' LoadBasketGood supplies the unit canvas. Its Name and Tag are what the merge lookup
            ' searches on the next add of the same good and options.
            scvNewBasket = LoadBasketGood(stCurrentGood.Good)
            scvNewBasket.Name = "scvCBasketShowGoodUnit"
            scvNewBasket.Tag = stCurrentGood.nGoodId & ";" & String.Join("", stCurrentGood.lstOptions)
            If clsSetting.BasketSide = enBasketSide.Bottom Then
                ' Bottom: the new unit starts one gap in from the right; with width 660 and gap
                ' 220 that is left 440, top 50*ratio. The side basket uses the same value as its
                ' top.
                scvNewBasket.Margin = New Thickness(Convert.ToDouble(scvBasketAllWidth - dcFoodNameGapWith), Convert.ToDouble(50 * ScreenScale.HeightRatio), 0, 0)
            Else
                scvNewBasket.Margin = New Thickness(0, Convert.ToDouble(scvBasketAllWidth - dcFoodNameGapWith), 0, 0)
            End If
            ' Added last, the new unit is visited last in the loop and gets n=1, the newest slot.
            scvCBasketGoodColl.Children.Add(scvNewBasket)


            ' The layout assumes one unit canvas per cart line, so n counts down from the cart
            ' count to 1.
            nIndexForScrollBasket = theFoodCart.Count

            For Each tCystal As Canvas In scvCBasketGoodColl.Children.OfType(Of Canvas)()
                If clsSetting.BasketSide = enBasketSide.Bottom Then
                    ' The bottom basket lays units out in two rows, filled from the right. The
                    ' counter n runs from theFoodCart.Count down to 1 in child order, so the oldest
                    ' unit gets the highest n. The column is Ceiling(n/2) and the row is n Mod 2.
                    ' For example, with a ratio of 1 (width 660, gap 220) and three items: n=3
                    ' gives left 220, top 150; n=2 gives left 440, top 50; n=1 gives left 440, top
                    ' 150.
                    tCystal.Margin = New Thickness(scvBasketAllWidth - Math.Ceiling(nIndexForScrollBasket / 2) * dcFoodNameGapWith, Convert.ToDouble(50 * ScreenScale.HeightRatio + 100 * (nIndexForScrollBasket Mod 2) * ScreenScale.HeightRatio), 0, 0)
                    ' In the earlier three-item example the smallest offset is 220, which ends up
                    ' in stBasketSlideInWidth.
                    If (scvBasketAllWidth - Math.Ceiling(nIndexForScrollBasket / 2) * dcFoodNameGapWith) < stBasketSlideInWidth Then
                        stBasketSlideInWidth = CInt(scvBasketAllWidth - Math.Ceiling(nIndexForScrollBasket / 2) * dcFoodNameGapWith)
                    End If

                    If (scvBasketAllWidth - Math.Ceiling(nIndexForScrollBasket / 2) * dcFoodNameGapWith) > stTempFoodWidth Then
                        stTempFoodWidth = CInt(scvBasketAllWidth - Math.Ceiling(nIndexForScrollBasket / 2) * dcFoodNameGapWith)
                    End If
                    ' Each unit moves on Canvas.LeftProperty, with one gap as the distance
                    ' argument and nFirstItem marking the first add.
                    CustomAnimation(tCystal, CInt(tCystal.Margin.Left), CInt(tCystal.Margin.Top), 1, CInt(dcFoodNameGapWith), 0, 1, Canvas.LeftProperty, False, Nothing, nFirstItem, -1, 0, True)
                Else
                    ' The side basket uses one column: top = total length - n*gap. With 630 and a
                    ' gap of 200, three items give tops -30, 230 and 430, and the oldest is
                    ' clipped above.
                    tCystal.Margin = New Thickness(0, Convert.ToDouble(scvBasketAllWidth - (nIndexForScrollBasket * dcFoodNameGapWith)), 0, 0)
                    If (scvBasketAllWidth - (nIndexForScrollBasket * dcFoodNameGapWith)) < stBasketSlideInWidth Then
                        stBasketSlideInWidth = CInt(scvBasketAllWidth - (nIndexForScrollBasket * dcFoodNameGapWith))
                    End If

                    If (scvBasketAllWidth - (nIndexForScrollBasket * dcFoodNameGapWith)) > stTempFoodWidth Then
                        stTempFoodWidth = CInt(scvBasketAllWidth - (nIndexForScrollBasket * dcFoodNameGapWith))
                    End If

                    CustomAnimation(tCystal, CInt(tCystal.Margin.Left), CInt(tCystal.Margin.Top), 1, CInt(dcFoodNameGapWith), 0, 1, Canvas.TopProperty, False, Nothing, nFirstItem, -1, 0, True)
                End If


                nIndexForScrollBasket -= 1
            Next

            ' After the loop stTempFoodWidth holds the newest unit's offset, total minus one gap;
            ' for example, 660 - 220 = 440.
            stTempFoodWidth = Convert.ToInt32(scvBasketAllWidth - dcFoodNameGapWith)

            nBasketGoodTotalHeight()

            ' With AutoOpenBasket, a new Image named like the end-line images built above is
            ' passed to ShopEnd_Down as the sender. It is never added to the visual tree.
            If clsSetting.AutoOpenBasket Then
                tMoodyImage = New Image
                tMoodyImage.Name = "imgBasketEnLine"
                ShopEnd_Down(tMoodyImage, Nothing)
            End If
        Catch ex As Exception
            ' Exceptions are logged and not rethrown. Steps that ran before the failure, such as
            ' the server call or changes to theFoodCart, are not undone.
            ex.Source = "MainWindow.AddCurrentGoodToBasket"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
