' Builds one on-screen card per product in G_OfferData(at) and then starts a slide animation for
' each card. Each card is a Canvas on MainCanvas holding a frame image, optional product photo,
' discount and label badges, name, subtitle and price text. Most offsets and sizes depend on
' G_Setting.MoveFromBottom, the card type, the language and ScreenScale. Cards fill columns of
' FirstProductCount rows, starting at ScrollLeftPos and moving leftwards. Each card's Canvas,
' final left and top, and column stagger value are stored in four parallel lists, which feed
' CustomAnimation once all cards exist.
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace LanriFen
Partial Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Leaves MainCanvas holding one card per entry of G_OfferData(at), widens
    ''' MinGoodLeft/MaxGoodLeft to cover them, and always ends by setting goodsLoaded and raising
    ''' Good_Loaded. An exception in any step, including an out-of-range at, is logged and stops
    ''' further cards. Cards already added stay on MainCanvas, but none of them are animated.
    ''' </summary>
    Private Sub LoadProducts(ByVal at As Integer)
        Try
            ' On the first load only, BrandName is taken off MainCanvas when its margin puts it
            ' within 200 scaled pixels of the right or bottom screen edge. Both flags are then
            ' cleared, so later calls skip this check.
            If BrandName.IsLoaded = True And isBrandFirstLoad = True Then
                If BrandName.Margin.Left > ScreenWidth - 200 * ScreenScale.WidthRatio Or BrandName.Margin.Top > ScreenHeight - 200 * ScreenScale.HeightRatio Then
                    MainCanvas.Children.Remove(BrandName)
                    isBrandFirstLoad = False
                    isBrandLoaded = False
                End If
            End If

            SearchLoading = True 'اگر ظاهر شود ثابت دیده شود
            ' ScrollLeftPos is the left edge of the first (rightmost) column. For a single column
            ' it is centred: ScreenWidth 1920 and card width 300 give (1920 - 300) / 2 = 810.
            ' Non-English text in a layout other than Wide adds
            ' offsetGoodContainer_ArabicProducts.
            If G_OfferData(at).Count <= FirstProductCount Then
                ScrollLeftPos = (ScreenWidth - wGoodContienr.Width) / 2
                If (Config.Language <> Languages.En) = True And Not (G_Setting.Layout = ProductLayout.Wide) Then
                    ScrollLeftPos += offsetGoodContainer_ArabicProducts
                End If
            ElseIf G_OfferData(at).Count <= FirstProductCount * 2 Then
                ' For two columns, the first column starts just right of the screen centre, so the
                ' second column, placed one card width further left, ends up roughly centred with
                ' it.
                ScrollLeftPos = ScreenWidth / 2 + 10 * ScreenScale.WidthRatio
                If (Config.Language <> Languages.En) = True And Not (G_Setting.Layout = ProductLayout.Wide) Then
                    ScrollLeftPos += offsetGoodContainer_ArabicProducts
                End If
            Else
                ' Three or more columns start at the right screen edge minus one card width. Wide
                ' uses the smallest right gap (7 scaled), Narrow 40, and any other layout 50.
                If G_Setting.Layout = ProductLayout.Wide Then
                    ScrollLeftPos = ScreenWidth - wGoodContienr.Width - 7 * ScreenScale.WidthRatio
                ElseIf G_Setting.Layout = ProductLayout.Narrow Then
                    ScrollLeftPos = ScreenWidth - wGoodContienr.Width - 40 * ScreenScale.WidthRatio
                Else
                    ScrollLeftPos = ScreenWidth - wGoodContienr.Width - 50 * ScreenScale.WidthRatio
                End If

            End If

            ' These four sizes are reassigned for every card by all branches further down, so
            ' their starting values are never used for positioning. sellerLogoFromWidth is used as
            ' a vertical offset for the tag, price and strike-line elements. emptyOfferHeight and
            ' doubleNameHeight are used as text widths.
            Dim sellerLogoFromWidth As Integer = 175 * ScreenScale.HeightRatio
            Dim sellerLogoHeight As Integer = 49 * ScreenScale.HeightRatio
            Dim emptyOfferHeight As Integer = 293 * ScreenScale.WidthRatio
            Dim doubleNameHeight As Integer = 293 * ScreenScale.WidthRatio
            Dim ScrollTopPos As Integer
            Dim goodLeftPos As Integer
            Dim counter As Integer = 0
            Dim maxOffset As Double = 0.0
            Dim chkbx As New TextBox
            ' These four lists are parallel, with one entry per card in creation order. Index i
            ' holds the card, its final left, its final top and its column stagger value, and the
            ' final loop reads them by index.
            Dim floorGoodAnimation As New List(Of Canvas)
            Dim G_animationOrder As New List(Of Integer)
            Dim G_Position As New List(Of Integer)

            Dim G_maxOffset As New List(Of Double)

            Dim singleProductCan As New Canvas

            ' counter counts cards added so far. It supplies the row (counter Mod
            ' FirstProductCount) and the column (counter \ FirstProductCount) of each card.
            For Each b In G_OfferData(at)

                ' Each product gets a new Canvas. The variable is reused only as a reference;
                ' earlier cards stay in MainCanvas.Children and in floorGoodAnimation.
                singleProductCan = New Canvas

                singleProductCan.Name = "goodCanment"
                singleProductCan.VerticalAlignment = VerticalAlignment.Top
                singleProductCan.HorizontalAlignment = HorizontalAlignment.Left
                ' The card's Tag holds the product's goodCode, so the card can be matched back to
                ' its product.
                singleProductCan.Tag = b.goodCode
                singleProductCan.IsHitTestVisible = True

                ' The card is added to MainCanvas before it has a position. Its Margin is set near
                ' the end of this iteration.
                MainCanvas.Children.Add(singleProductCan)

                ' Only one of the two events is subscribed. This keeps GoodCan_Down from running
                ' twice on a touch screen, where WPF also promotes unhandled touch input to mouse
                ' events.
                If IsTouchScreen = True Then

                    AddHandler singleProductCan.TouchDown, AddressOf GoodCan_Down
                Else
                    AddHandler singleProductCan.MouseDown, AddressOf GoodCan_Down
                End If

                ' goodBackImage is a class field, not a local, so after the loop it refers to the
                ' last card's background image. It starts Hidden, so something else must show it.
                goodBackImage = New System.Windows.Controls.Image()

                goodBackImage.Name = "goodBackImage"
                Dim bitmapImageGoodBack As New BitmapImage
                bitmapImageGoodBack = LoadImage(BaseImageLocation + "/temp/goodBack.png", Rotation.Rotate0)
                goodBackImage.Width = bitmapImageGoodBack.PixelWidth

                goodBackImage.Stretch = Stretch.Fill
                goodBackImage.Visibility = Visibility.Hidden
                ' When cards do not move from the bottom, the background is drawn at half the
                ' bitmap's pixel height and pulled up less at the top.
                If G_Setting.MoveFromBottom = True Then
                    goodBackImage.Height = bitmapImageGoodBack.PixelHeight
                    goodBackImage.Margin = New System.Windows.Thickness(-29 * ScreenScale.WidthRatio, -19 * ScreenScale.HeightRatio, 0, 0)
                Else
                    goodBackImage.Height = bitmapImageGoodBack.PixelHeight / 2
                    goodBackImage.Margin = New System.Windows.Thickness(-29 * ScreenScale.WidthRatio, -10 * ScreenScale.WidthRatio, 0, 0)
                End If

                goodBackImage.Source = bitmapImageGoodBack

                goodBackImage.IsHitTestVisible = False

                goodBackImage.IsHitTestVisible = False

                singleProductCan.Children.Add(goodBackImage)
                ' Per-card layout values: a Large card under MoveFromBottom gets a small top
                ' offset (10) and narrower text widths (200 and 238). All other cards use 293 for
                ' both widths, with offsets chosen by MoveFromBottom.
                If G_Setting.MoveFromBottom = True AndAlso b.CardType = GoodCardType.Large Then
                    sellerLogoFromWidth = 10 * ScreenScale.HeightRatio
                    sellerLogoHeight = 43 * ScreenScale.HeightRatio
                    emptyOfferHeight = 200 * ScreenScale.WidthRatio
                    doubleNameHeight = 238 * ScreenScale.WidthRatio
                Else

                    If G_Setting.MoveFromBottom = True Then
                        sellerLogoFromWidth = 175 * ScreenScale.HeightRatio
                        sellerLogoHeight = 40 * ScreenScale.HeightRatio
                        emptyOfferHeight = 293 * ScreenScale.WidthRatio
                        doubleNameHeight = 293 * ScreenScale.WidthRatio
                    Else
                        sellerLogoFromWidth = 60 * ScreenScale.HeightRatio
                        sellerLogoHeight = 10 * ScreenScale.HeightRatio
                        emptyOfferHeight = 293 * ScreenScale.WidthRatio
                        doubleNameHeight = 293 * ScreenScale.WidthRatio
                    End If

                End If
                ' offer.png is the card frame, drawn at full or half pixel height to match the
                ' background image above.
                Dim goodSellerImage As New Image

                goodSellerImage.Name = "goodCanment"
                Dim bitmapImageFreeOfe2 As BitmapImage
                bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/offer.png", Rotation.Rotate0)
                goodSellerImage.Width = bitmapImageFreeOfe2.PixelWidth

                goodSellerImage.Stretch = Stretch.Fill
                If G_Setting.MoveFromBottom = True Then
                    goodSellerImage.Height = bitmapImageFreeOfe2.PixelHeight
                Else
                    goodSellerImage.Height = bitmapImageFreeOfe2.PixelHeight / 2
                End If

                goodSellerImage.Source = bitmapImageFreeOfe2


                ' This frame is the only child left hit-testable. A Canvas without a Background
                ' receives no hits in its empty areas, so presses on the frame are what bubble up
                ' to the card's GoodCan_Down handler.
                goodSellerImage.IsHitTestVisible = True

                singleProductCan.Children.Add(goodSellerImage)

                ' The product photo is shown only under MoveFromBottom. Its file is found by
                ' goodCode, and it is sized and placed in proportion to the offer.png frame, using
                ' 613 by 475 as the reference size.
                If G_Setting.MoveFromBottom = True Then
                    goodSellerImage = New Image
                    bitmapImageFreeOfe2 = LoadImage(ImageDefaultPath & b.goodCode & ".png", Rotation.Rotate0)
                    goodSellerImage.Source = bitmapImageFreeOfe2
                    Dim bitmapImageFreeOfeMosalas As BitmapImage = LoadImage(ResourceImageDefaultPath + "/offer.png", Rotation.Rotate0)
                    goodSellerImage.IsHitTestVisible = False
                    If b.CardType = GoodCardType.Large Then
                        ' A Large card puts the photo in the right strip: a 613 by 475 frame gives
                        ' a photo 200 wide, 475 high, starting 400 from the left.
                        goodSellerImage.Width = bitmapImageFreeOfeMosalas.PixelWidth * 200 / 613
                        goodSellerImage.Height = bitmapImageFreeOfeMosalas.PixelHeight * 475 / 475

                        goodSellerImage.Margin = New System.Windows.Thickness((bitmapImageFreeOfeMosalas.PixelWidth * 400) / 613, 0, 0, 0)
                    Else
                        ' Any other card puts the photo across the lower part of the frame: a 613
                        ' by 475 frame gives a photo 613 wide and 300 high, starting 175 from the
                        ' top.
                        goodSellerImage.Width = bitmapImageFreeOfeMosalas.PixelWidth * 613 / 613
                        goodSellerImage.Height = bitmapImageFreeOfeMosalas.PixelHeight * 300 / 475

                        goodSellerImage.Margin = New System.Windows.Thickness((bitmapImageFreeOfeMosalas.PixelWidth * 0) / 613, (bitmapImageFreeOfeMosalas.PixelHeight * 175) / 475, 0, 0)

                    End If

                    singleProductCan.Children.Add(goodSellerImage)
                End If


                'tagha
                If b.priceBuyDiscounted1 <> 0D Or b.SellerOfoghDiscount > 0 Then
                    ' The discount tag appears when there is a discounted price or a seller
                    ' discount. A Large card under MoveFromBottom uses FreDisDone.png at the
                    ' card's top-left. Every other card uses FreDisDone2.png, just above
                    ' sellerLogoFromWidth.
                    goodSellerImage = New System.Windows.Controls.Image()
                    If G_Setting.MoveFromBottom = True And b.CardType = GoodCardType.Large Then
                        bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/FreDisDone.png", Rotation.Rotate0)
                    Else
                        bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/FreDisDone2.png", Rotation.Rotate0)
                        goodSellerImage.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth - 5, 0, 0)
                    End If

                    goodSellerImage.Width = bitmapImageFreeOfe2.PixelWidth
                    goodSellerImage.Height = bitmapImageFreeOfe2.PixelHeight

                    goodSellerImage.Source = bitmapImageFreeOfe2
                    goodSellerImage.IsHitTestVisible = False
                    singleProductCan.Children.Add(goodSellerImage)
                End If

                ' The tolidbl image is added to every card. Its vertical place shifts depending on
                ' whether the discount tag above is present.
                goodSellerImage = New System.Windows.Controls.Image()
                If G_Setting.MoveFromBottom = True And b.CardType = GoodCardType.Large Then

                    bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/tolidbl.png", Rotation.Rotate0)
                    ' This no-discount test is the opposite of the tag condition above when
                    ' SellerOfoghDiscount is zero or positive. With no tag, the image sits higher
                    ' (0, or sellerLogoFromWidth - 15); with a tag, it moves to -4 or
                    ' sellerLogoFromWidth + 5.
                    If b.priceBuyDiscounted1 = 0D And b.SellerOfoghDiscount = 0 Then
                        goodSellerImage.Margin = New System.Windows.Thickness(0, 0, 0, 0)
                    Else
                        goodSellerImage.Margin = New System.Windows.Thickness(0, -4 * ScreenScale.HeightRatio, 0, 0)
                    End If
                Else
                    bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/tolidbl2.png", Rotation.Rotate0)
                    If b.priceBuyDiscounted1 = 0D And b.SellerOfoghDiscount = 0 Then
                        goodSellerImage.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth - 15 * ScreenScale.HeightRatio, 0, 0)
                    Else
                        goodSellerImage.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 5 * ScreenScale.HeightRatio, 0, 0)
                    End If
                End If

                goodSellerImage.Width = bitmapImageFreeOfe2.PixelWidth
                goodSellerImage.Height = bitmapImageFreeOfe2.PixelHeight

                goodSellerImage.Source = bitmapImageFreeOfe2
                goodSellerImage.IsHitTestVisible = False
                singleProductCan.Children.Add(goodSellerImage)

                ' A labelIndex of 0 means the product has no label. Any other value indexes
                ' G_LabelTexts, and the text is shown in parentheses.
                If b.labelIndex <> 0 Then
                    chkbx = New TextBox
                    If Config.Language = Languages.En Then
                        chkbx.Style = TryCast(Me.FindResource("EnTextBoxStyle"), Style)
                        chkbx.FontFamily = New FontFamily(Config.FontName)
                    Else
                        chkbx.Style = TryCast(Me.FindResource("FaTextBoxStyle"), Style)
                        chkbx.FontFamily = New FontFamily(Config.FontName)
                    End If
                    ' G_LabelTexts must contain b.labelIndex, otherwise the exception ends the
                    ' whole card build.
                    chkbx.Text = "(" & G_LabelTexts(b.labelIndex) & ")"
                    chkbx.FontSize = 27.34 * ScreenScale.WidthRatio
                    If Config.Language = Languages.En Then
                        chkbx.FontFamily = New FontFamily(Config.FontName)
                    Else
                        chkbx.FontFamily = New FontFamily(Config.FontName)
                    End If
                    If b.CardType = GoodCardType.Large Then
                        chkbx.Margin = New System.Windows.Thickness(170 * ScreenScale.WidthRatio, 10 * ScreenScale.HeightRatio, 0, 0)
                    Else
                        chkbx.Margin = New System.Windows.Thickness(15 * ScreenScale.WidthRatio, 16 * ScreenScale.HeightRatio, 0, 0)
                    End If
                    chkbx.IsHitTestVisible = False
                    singleProductCan.Children.Add(chkbx)
                End If

                ' The product name box. Its width comes from doubleNameHeight, so a Large card
                ' under MoveFromBottom gets 238 scaled pixels and every other card gets 293.
                chkbx = New TextBox
                chkbx.FontWeight = FontWeights.Bold
                chkbx.Text = b.goodName
                chkbx.Width = doubleNameHeight
                chkbx.TextAlignment = TextAlignment.Center
                If Config.Language = Languages.En Then
                    chkbx.Style = TryCast(Me.FindResource("EnTextBoxStyle"), Style)
                    chkbx.FontFamily = New FontFamily(Config.FontName)
                    chkbx.FontSize = 26 * ScreenScale.WidthRatio
                    chkbx.FontSize = 26 * ScreenScale.WidthRatio
                    ' A GDI+ bitmap 2200 pixels tall exists only to provide a Graphics object for
                    ' MeasureString. It is disposed after the fitting loop.
                    Dim nameBitmap As New System.Drawing.Bitmap(CInt(chkbx.Width), 2200)
                    Dim nameGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(nameBitmap)
                    ' Shrinks the font one step at a time. The name is measured in bold at the
                    ' rounded current size and wrapped to the box width, and the loop stops at the
                    ' first size whose measured height is below chkbx.Height. If no Height has
                    ' been set on the box (NaN), the comparison is false and the loop exits on its
                    ' first pass with the starting size. The same loop runs in the non-English
                    ' branch, starting from 28 instead of 26.
                    Do
                        Dim nameFont As New System.Drawing.Font(chkbx.FontFamily.ToString(), CInt(chkbx.FontSize), System.Drawing.FontStyle.Bold)
                        Dim nameSize As New System.Drawing.SizeF
                        nameSize = nameGraphics.MeasureString(chkbx.Text, nameFont, CInt(chkbx.Width))
                        nameFont.Dispose()
                        If Not nameSize.Height >= chkbx.Height Then
                            Exit Do
                        End If
                        chkbx.FontSize -= 1
                    Loop
                    nameGraphics.Dispose()
                    nameBitmap.Dispose()
                Else
                    chkbx.Style = TryCast(Me.FindResource("FaTextBoxStyle"), Style)
                    chkbx.FontFamily = New FontFamily(Config.FontName)
                    chkbx.FontSize = 28 * ScreenScale.WidthRatio
                    Dim nameBitmap As New System.Drawing.Bitmap(CInt(chkbx.Width), 2200)
                    Dim nameGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(nameBitmap)
                    Do
                        Dim nameFont As New System.Drawing.Font(chkbx.FontFamily.ToString(), CInt(chkbx.FontSize), System.Drawing.FontStyle.Bold)
                        Dim nameSize As New System.Drawing.SizeF
                        nameSize = nameGraphics.MeasureString(chkbx.Text, nameFont, CInt(chkbx.Width))
                        nameFont.Dispose()
                        If Not nameSize.Height >= chkbx.Height Then
                            Exit Do
                        End If
                        chkbx.FontSize -= 1
                    Loop
                    nameGraphics.Dispose()
                    nameBitmap.Dispose()
                End If
                ' Only MoveFromBottom cards let the name wrap onto several lines. Other cards keep
                ' it on a single line at the fitted size.
                If G_Setting.MoveFromBottom = True Then
                    chkbx.TextWrapping = TextWrapping.Wrap
                Else
                    chkbx.TextWrapping = TextWrapping.NoWrap
                End If
                ' The name is positioned with Canvas.Top set to sellerLogoHeight, while the other
                ' children are placed through their Margin.
                Canvas.SetTop(chkbx, sellerLogoHeight)
                chkbx.IsHitTestVisible = False
                singleProductCan.Children.Add(chkbx)

                ' A subtitle is shown only when it is non-null and contains something other than
                ' spaces. Whitespace other than spaces still counts as text.
                If b.subTitle IsNot Nothing AndAlso b.subTitle.Replace(" ", "") <> "" Then
                    chkbx = New TextBox
                    If Config.Language = Languages.En Then
                        chkbx.Style = TryCast(Me.FindResource("EnTextBoxStyle"), Style)
                        chkbx.FontFamily = New FontFamily(Config.FontName)
                    Else
                        chkbx.Style = TryCast(Me.FindResource("FaTextBoxStyle"), Style)
                        chkbx.FontFamily = New FontFamily(Config.FontName)
                    End If
                    chkbx.Foreground = Brushes.Black
                    ' A failure while formatting the subtitle is logged with its own Source and
                    ' does not stop the card. The box is still added, with whatever text it
                    ' already has.
                    Try
                        chkbx.Text = String.Format("{0}", b.subTitle)
                    Catch ex As Exception
                        ex.Source = "LoadProducts.SubTitle"
                        KioskModule.LogError(ex, False)
                    End Try
                    chkbx.TextAlignment = TextAlignment.Center
                    If b.CardType = GoodCardType.Large Then
                        chkbx.Margin = New System.Windows.Thickness(0, 120 * ScreenScale.HeightRatio, 0, 0)
                        chkbx.Width = 238 * ScreenScale.WidthRatio
                    Else
                        chkbx.Margin = New System.Windows.Thickness(0, 120 * ScreenScale.HeightRatio, 0, 0)
                        chkbx.Width = 290 * ScreenScale.WidthRatio
                    End If
                    chkbx.IsHitTestVisible = False
                    singleProductCan.Children.Add(chkbx)
                End If

                ' Current price line. A non-empty priceMessage replaces the whole price with
                ' "---".
                Dim priceBlock As New TextBlock
                If Config.Language = Languages.En Then
                    priceBlock.Style = TryCast(Me.FindResource("EnTextBlockStyle"), Style)
                    priceBlock.FontFamily = New FontFamily(Config.FontName)
                Else
                    priceBlock.Style = TryCast(Me.FindResource("FaTextBlockStyle"), Style)
                    priceBlock.FontFamily = New FontFamily(Config.FontName)
                End If
                If b.priceMessage IsNot Nothing AndAlso b.priceMessage.Length > 0 Then
                    Dim messageRun As New Run
                    messageRun.FontSize = 20 * ScreenScale.WidthRatio
                    messageRun.Text = "---"
                    priceBlock.Inlines.Add(messageRun)
                Else
                    Dim priceRun As New Run
                    ' The shown price applies SellerOfoghDiscount as a percentage and then divides
                    ' by MoneyUnitDivider, grouping thousands with no decimals. For example,
                    ' priceBuy 250000, discount 20 and divider 10 give 250000 × 0.8 / 10 = 20000,
                    ' shown as "20,000" under a culture that uses commas.
                    priceRun.Text = (b.priceBuy * (1 - b.SellerOfoghDiscount / 100) / MoneyUnitDivider).ToString("N0")
                    Dim currencyRun As New Run
                    If Config.Language = Languages.En Then
                        currencyRun.Text = MoneyUnitShortName
                        priceRun.FontSize = 24 * ScreenScale.WidthRatio
                        currencyRun.FontSize = 24 * ScreenScale.WidthRatio
                    Else
                        currencyRun.Text = MoneyUnitName
                        priceRun.FontSize = 21.43 * ScreenScale.WidthRatio
                        currencyRun.FontSize = 16.07 * ScreenScale.WidthRatio
                    End If
                    priceBlock.Inlines.Add(priceRun)
                    priceBlock.Inlines.Add(currencyRun)
                End If
                ' emptyOfferHeight is used as the price width, so the centred price lines up with
                ' the card's other text.
                priceBlock.Width = emptyOfferHeight
                priceBlock.TextAlignment = TextAlignment.Center
                ' With no discount, the price sits at sellerLogoFromWidth, 8 scaled pixels lower
                ' in English. With a discount, it moves down to leave room for the struck-through
                ' old price, except on Large MoveFromBottom cards, where it stays close to that
                ' offset.
                If b.priceBuyDiscounted1 = 0D And b.SellerOfoghDiscount = 0 Then
                    If Config.Language = Languages.En Then
                        priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 8 * ScreenScale.HeightRatio, 0, 0)
                    Else
                        priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth, 0, 0)
                    End If
                Else
                    If G_Setting.MoveFromBottom = True And b.CardType = GoodCardType.Large Then
                        If Config.Language = Languages.En Then
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 4 * ScreenScale.WidthRatio, 0, 0)
                        Else
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth - 4 * ScreenScale.WidthRatio, 0, 0)
                        End If
                    Else
                        If Config.Language = Languages.En Then
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 28 * ScreenScale.WidthRatio, 0, 0)
                        Else
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 20 * ScreenScale.WidthRatio, 0, 0)
                        End If
                    End If
                End If
                priceBlock.IsHitTestVisible = False
                singleProductCan.Children.Add(priceBlock)

                ' The old price is drawn only when a real price is shown (no priceMessage) and
                ' some discount exists. A priceLine.png image is laid over it.
                If (b.priceMessage Is Nothing OrElse b.priceMessage.Length = 0) AndAlso (b.priceBuyDiscounted1 <> 0D Or b.SellerOfoghDiscount > 0) Then
                    priceBlock = New TextBlock
                    If Config.Language = Languages.En Then
                        priceBlock.Style = TryCast(Me.FindResource("EnTextBlockStyle"), Style)
                        priceBlock.FontFamily = New FontFamily(Config.FontName)
                    Else
                        priceBlock.Style = TryCast(Me.FindResource("FaTextBlockStyle"), Style)
                        priceBlock.FontFamily = New FontFamily(Config.FontName)
                    End If
                    Dim oldPriceRun As New Run
                    ' With a seller discount, the old price is the undiscounted priceBuy. Without
                    ' one, it is priceBuyDiscounted1, while the main price above shows priceBuy.
                    If b.SellerOfoghDiscount > 0 Then
                        oldPriceRun.Text = (b.priceBuy / MoneyUnitDivider).ToString("N0")
                    Else
                        oldPriceRun.Text = (b.priceBuyDiscounted1 / MoneyUnitDivider).ToString("N0")
                    End If
                    Dim oldCurrencyRun As New Run
                    If Config.Language = Languages.En Then
                        oldCurrencyRun.Text = MoneyUnitShortName
                        oldPriceRun.FontSize = 20 * ScreenScale.WidthRatio
                        oldCurrencyRun.FontSize = 20 * ScreenScale.WidthRatio
                    Else
                        oldCurrencyRun.Text = MoneyUnitName
                        oldPriceRun.FontSize = 18 * ScreenScale.WidthRatio
                        oldCurrencyRun.FontSize = 12 * ScreenScale.WidthRatio
                    End If
                    priceBlock.Inlines.Add(oldPriceRun)
                    priceBlock.Inlines.Add(oldCurrencyRun)
                    priceBlock.Width = emptyOfferHeight
                    priceBlock.TextAlignment = TextAlignment.Center
                    priceBlock.IsHitTestVisible = False
                    singleProductCan.Children.Add(priceBlock)
                    ' The old price block is already in the card, but its Margin is set below. WPF
                    ' applies the margin at the next layout pass, so adding it first makes no
                    ' difference.
                    goodSellerImage = New System.Windows.Controls.Image()
                    If G_Setting.MoveFromBottom = True And b.CardType = GoodCardType.Large Then
                        If Config.Language = Languages.En Then
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 33 * ScreenScale.WidthRatio, 0, 0)
                        Else
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 26 * ScreenScale.WidthRatio, 0, 0)
                        End If
                        bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/priceLine.png", Rotation.Rotate0)
                        goodSellerImage.Margin = New System.Windows.Thickness(-50 * ScreenScale.WidthRatio, 30 * ScreenScale.HeightRatio, 0, 0)
                    Else
                        If Config.Language = Languages.En Then
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth + 7 * ScreenScale.HeightRatio, 0, 0)
                        Else
                            priceBlock.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth - 1, 0, 0)
                        End If
                        bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/priceLine.png", Rotation.Rotate0)
                        goodSellerImage.Margin = New System.Windows.Thickness(0, sellerLogoFromWidth - 8 * ScreenScale.WidthRatio, 0, 0)
                    End If
                    goodSellerImage.Width = bitmapImageFreeOfe2.PixelWidth
                    goodSellerImage.Height = bitmapImageFreeOfe2.PixelHeight
                    goodSellerImage.Source = bitmapImageFreeOfe2
                    goodSellerImage.IsHitTestVisible = False
                    singleProductCan.Children.Add(goodSellerImage)
                End If

                ' The "new" badge sits at x 170 on Large cards and at x 0 on the others. It is 40
                ' pixels higher than the "special" badge below, so both can appear together
                ' without overlapping.
                If b.isNew Then
                    goodSellerImage = New System.Windows.Controls.Image()
                    bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/newBadge.png", Rotation.Rotate0)
                    If b.CardType = GoodCardType.Large Then
                        goodSellerImage.Margin = New System.Windows.Thickness(170 * ScreenScale.WidthRatio, 100 * ScreenScale.HeightRatio, 0, 0)
                    Else
                        goodSellerImage.Margin = New System.Windows.Thickness(0, 40 * ScreenScale.HeightRatio, 0, 0)
                    End If
                    goodSellerImage.Width = bitmapImageFreeOfe2.PixelWidth
                    goodSellerImage.Height = bitmapImageFreeOfe2.PixelHeight
                    goodSellerImage.Source = bitmapImageFreeOfe2
                    goodSellerImage.IsHitTestVisible = False
                    singleProductCan.Children.Add(goodSellerImage)
                End If

                ' The "special" badge uses the same x positions as the "new" badge, 40 scaled
                ' pixels further down (140 against 100, 80 against 40).
                If b.isSpecial Then
                    goodSellerImage = New System.Windows.Controls.Image()
                    bitmapImageFreeOfe2 = LoadImage(ResourceImageDefaultPath + "/specialBadge.png", Rotation.Rotate0)
                    If b.CardType = GoodCardType.Large Then
                        goodSellerImage.Margin = New System.Windows.Thickness(170 * ScreenScale.WidthRatio, 140 * ScreenScale.HeightRatio, 0, 0)
                    Else
                        goodSellerImage.Margin = New System.Windows.Thickness(0, 80 * ScreenScale.HeightRatio, 0, 0)
                    End If
                    goodSellerImage.Width = bitmapImageFreeOfe2.PixelWidth
                    goodSellerImage.Height = bitmapImageFreeOfe2.PixelHeight
                    goodSellerImage.Source = bitmapImageFreeOfe2
                    goodSellerImage.IsHitTestVisible = False
                    singleProductCan.Children.Add(goodSellerImage)
                End If

                ' Rows fill top to bottom inside a column. For example, with FirstProductCount 3
                ' and counter 4, the card lands in row 1 of column 1, so its top is
                ' GoodContainerTop + 1 × card height + 20.
                ScrollTopPos = GoodContainerTop + (counter Mod FirstProductCount) * wGoodContienr.Height + 20 * ScreenScale.HeightRatio
                If (Config.Language <> Languages.En) = True And Not (G_Setting.Layout = ProductLayout.Wide) Then
                    ' Each further column moves left by one card width plus a gap (5 here, 7
                    ' otherwise). In the one- and two-column cases, subtracting
                    ' offsetGoodContainer_ArabicProducts cancels the amount added to ScrollLeftPos
                    ' earlier. With more columns, where none was added, it shifts every card left
                    ' by that amount.
                    goodLeftPos = ScrollLeftPos - Math.Floor(counter \ FirstProductCount) * (wGoodContienr.Width + 5 * ScreenScale.WidthRatio) - offsetGoodContainer_ArabicProducts
                Else
                    goodLeftPos = ScrollLeftPos - Math.Floor(counter \ FirstProductCount) * (wGoodContienr.Width + 7 * ScreenScale.WidthRatio)
                End If
                singleProductCan.Margin = New System.Windows.Thickness(goodLeftPos, ScrollTopPos, 0, 0)
                ' The stagger value grows by 0.3 at the first card of each column. All cards in
                ' one column share it (0.3, 0.6, 0.9 and so on), and it is passed to
                ' CustomAnimation per card.
                If counter Mod FirstProductCount = 0 Then
                    maxOffset += 0.3
                End If
                ' MinGoodLeft and MaxGoodLeft are fields that are only ever widened here and are
                ' not reset by this method, so they cover the cards of every earlier call as well.
                If goodLeftPos < MinGoodLeft Then
                    MinGoodLeft = goodLeftPos
                End If
                If goodLeftPos > MaxGoodLeft Then
                    MaxGoodLeft = goodLeftPos
                End If
                ' All four list entries are added together so that index i refers to the same card
                ' in each list.
                floorGoodAnimation.Add(singleProductCan)
                G_animationOrder.Add(goodLeftPos)
                G_Position.Add(ScrollTopPos)
                G_maxOffset.Add(maxOffset)
                counter += 1

            Next

            If counter Mod 4 + 1 = 0 Then
                Application.Current.Dispatcher.Invoke(DispatcherPriority.Background, New ThreadStart(AddressOf DoEvents))
            End If

            ' Animations start only after every card has been built and placed. Each call gets the
            ' card, its final left and top, -left - 300, 0.5, Canvas.LeftProperty and the card's
            ' column stagger value as a Decimal.
            For i As Integer = 0 To floorGoodAnimation.Count - 1
                CustomAnimation(floorGoodAnimation(i), G_animationOrder(i), G_Position(i), 1, -G_animationOrder(i) - 300, 0, 0.5, Canvas.LeftProperty, False, Nothing, CDec(G_maxOffset(i)), -1, 0, True)
            Next

        Catch ex As Exception
            ' The source is tagged with the method name so that any failure while building cards
            ' can be told apart from the subtitle failure logged above.
            ex.Source = NameOf(LoadProducts)
            KioskModule.LogError(ex, False)
        End Try
        ' These two lines run after the Try block, so listeners are notified even when loading
        ' failed part-way and only some cards exist, or when the product list was empty.
        goodsLoaded = True
        RaiseEvent Good_Loaded()

    End Sub

End Class
End Namespace
