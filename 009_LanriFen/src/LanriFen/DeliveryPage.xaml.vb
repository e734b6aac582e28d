' Builds a full-screen page of up to four delivery or payment tiles, chosen by settings, and
' reports the user's pick to the host through the App and DenyDown events. On load the enabled
' tiles are counted and placed side by side, and every tile and the back button are wired to one
' handler, Pay_Down, which tells them apart by Name. Some picks first open a second level: a list
' of saloon tiles named "Card", or a grid of DataLayer.GritOnline entries named "SaloonCard" built
' by have_salon. Clicks on these also come back to Pay_Down. The type and saloon picked at the
' first level are kept in public fields so the later click can raise App with them, and LastClick
' blocks a second App or DenyDown.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace LanriFen
Public Class DeliveryPage

    ''' <summary>
    ''' Raised once per page, guarded by LastClick. It carries the type (1 to 4), a saloon value (0,
    ''' a saloon id, or the combined value from a SaloonCard click), and a courier cost that is
    ''' non-zero only for types 3 and 4, where it comes from settings.
    ''' </summary>
    Public Event App(DeliveryType As Integer, SaloonID As Integer, CourierCost As Integer)
    ''' <summary>
    ''' These start as unnamed Images. A tile whose setting is off keeps its placeholder, which is
    ''' never added to MainGrid but still gets a handler and is still hidden by Pay_Down.
    ''' </summary>
    Private TextImage As New Image
    Private VisaCard As New Image
    Private BahmanCard As New Image
    Private AddCard As New Image
    Private AyandehCard As New Image
    Private BackButton As New Image
    Public Event DenyDown()
    ''' <summary>
    ''' Set when a first-level tile is clicked (1 AddCard, 2 VisaCard, 3 BahmanCard, 4 AyandehCard)
    ''' and reused when a second-level Card or SaloonCard is clicked.
    ''' </summary>
    Public theDeliveryType As Integer
    ''' <summary>
    ''' Zero after a VisaCard click. It is the clicked Card's Tag, or the only saloon's id,
    ''' otherwise. SaloonCard clicks fold it into the App value.
    ''' </summary>
    Public theSaloonID As Integer
    ''' <summary>
    ''' Set to True just before App or DenyDown is raised, and never cleared in this class, so later
    ''' clicks on the page raise nothing.
    ''' </summary>
    Public LastClick As Boolean

    ''' <summary>
    ''' Any exception is logged and swallowed, so a failure partway leaves only the elements added
    ''' before it.
    ''' </summary>
    Private Sub DeliveryPage_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            Width = ScreenWidth
            Height = ScreenHeight

            Dim bi3 As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory + "Images//FastFood1//bgIMG.jpg")))
            Background = bi3

            MainGrid.VerticalAlignment = Windows.VerticalAlignment.Top
            MainGrid.HorizontalAlignment = Windows.HorizontalAlignment.Center
            ' Centres a 1024-unit-tall layout scaled by WidthRatio. For example, a ScreenHeight of
            ' 1080 and a ratio of 1 give a top margin of 28.
            MainGrid.Margin = New Thickness(0, CDbl(((ScreenHeight - (1024 * ScreenScale.WidthRatio)) / 2)), 0, 0)

            TextImage = New Windows.Controls.Image
            TextImage.Name = "logo"
            TextImage.VerticalAlignment = Windows.VerticalAlignment.Top
            TextImage.HorizontalAlignment = Windows.HorizontalAlignment.Center
            Dim Gbi As New BitmapImage
            ' The logo's pixel width is reused later: the back button is offset by it, and
            ' have_salon derives its row length from it.
            If Config.Language = Languages.Fa Then
                Gbi = LoadImage("Images//logo.png", Rotation.Rotate0)
            Else
                Gbi = LoadImage("Images//Texlogo.png", Rotation.Rotate0)
            End If
            TextImage.Source = Gbi
            TextImage.Width = Gbi.PixelWidth
            TextImage.Height = Gbi.PixelHeight
            TextImage.Stretch = Stretch.Fill
            TextImage.Margin = New Thickness(0, CDbl((189 * ScreenScale.WidthRatio)), 0, 0)
            MainGrid.Children.Add(TextImage)

            Dim PicX As Decimal = 1
            Dim PicY As Decimal = 1
            ' Base slot size for a tile. At a ratio of 1, WidthW is 249 and HeightW is 387.
            Dim WidthW As Integer = CInt((249 * ScreenScale.WidthRatio))
            Dim HeightW As Integer = CInt((387 * ScreenScale.WidthRatio))

            ' In VB CShort(True) is -1, so the sum is minus the number of enabled options and
            ' Math.Abs turns it into the count. For example, with VisaCard and AyandehCard on, the
            ' sum is -2 and SB is 2. The AddCard term uses the same condition as its tile below,
            ' so the count matches the tiles added.
            Dim SB As Integer = Math.Abs(CShort(Globals.settings.AyandehCard) + CShort(Globals.settings.CardsToAcc AndAlso Globals.SaloonList IsNot Nothing AndAlso Globals.SaloonList.Length > 0) + CShort(Globals.settings.VisaCard) + CShort(Globals.settings.BahamanCard))

            Dim points As Point()
            ' Each case gives one left-margin offset per tile, all at top HeightW. For example,
            ' with 4 tiles at a ratio of 1 the offsets are -522.9, -174.3, 174.3 and 522.9 and
            ' each tile is 249 × 0.7 = 174.3 wide. With 3 tiles they are -498, 0 and 498. When SB
            ' is 0, points stays unset, but no tile below is added, so it is never indexed.
            Select Case SB
                Case 1
                    PicX = 1 : PicY = 1
                    points = New Point() {New Point(0, HeightW)}
                Case 2
                    ReDim points(1)
                    PicX = 1 : PicY = 1
                    points = New Point() {New Point(0 - WidthW, HeightW), New Point(WidthW, HeightW)}
                Case 3
                    PicX = 0.85 : PicY = 2
                    points = New Point() {New Point(-PicY * WidthW, HeightW), New Point(0, HeightW), New Point(PicY * WidthW, HeightW)}
                Case 4
                    PicX = 0.7 : PicY = 2.1
                    points = New Point() {New Point(-PicY * WidthW, HeightW), New Point(-PicY * WidthW / 3, HeightW), New Point(PicY * WidthW / 3, HeightW), New Point(PicY * WidthW, HeightW)}
            End Select

            ' n walks through points in the fixed tile order AddCard, VisaCard, BahmanCard,
            ' AyandehCard, so each enabled tile takes the next free slot.
            Dim n As Integer = 0
            If Globals.settings.CardsToAcc AndAlso Globals.SaloonList IsNot Nothing AndAlso Globals.SaloonList.Length > 0 Then
                AddCard = New Windows.Controls.Image
                AddCard.Name = "card1"
                AddCard.VerticalAlignment = Windows.VerticalAlignment.Top
                AddCard.HorizontalAlignment = Windows.HorizontalAlignment.Center
                Dim Masterbi As New BitmapImage
                Masterbi = LoadImage("Images//FastFood1//Banksell.png", Rotation.Rotate0)
                AddCard.Source = Masterbi
                AddCard.Width = WidthW * PicX
                AddCard.Height = CDbl(324 * PicX * ScreenScale.WidthRatio)
                AddCard.Margin = New Thickness(points(n).X, points(n).Y, 0, 0)
                Dim idx As Integer = MainGrid.Children.Add(AddCard)
                n += 1
            End If

            If Globals.settings.VisaCard Then
                VisaCard = New Windows.Controls.Image
                VisaCard.Name = "card2"
                VisaCard.VerticalAlignment = Windows.VerticalAlignment.Top
                VisaCard.HorizontalAlignment = Windows.HorizontalAlignment.Center
                Dim Visabi As New BitmapImage
                Visabi = LoadImage("Images//FastFood1//Sadadsell.png", Rotation.Rotate0)
                VisaCard.Source = Visabi
                VisaCard.Width = WidthW * PicX
                VisaCard.Height = CDbl(324 * PicX * ScreenScale.WidthRatio)
                VisaCard.Margin = New Thickness(points(n).X, points(n).Y, 0, 0)
                Dim idx As Integer = MainGrid.Children.Add(VisaCard)
                n += 1
            End If

            If Globals.settings.BahamanCard Then
                BahmanCard = New Windows.Controls.Image
                BahmanCard.Name = "card3"
                BahmanCard.VerticalAlignment = Windows.VerticalAlignment.Top
                BahmanCard.HorizontalAlignment = Windows.HorizontalAlignment.Center
                Dim Bahmanbi As New BitmapImage
                Bahmanbi = LoadImage("Images//FastFood1//Enercell.png", Rotation.Rotate0)
                BahmanCard.Source = Bahmanbi
                BahmanCard.Width = WidthW * PicX
                BahmanCard.Height = CDbl(324 * PicX * ScreenScale.WidthRatio)
                BahmanCard.Margin = New Thickness(points(n).X, points(n).Y, 0, 0)
                Dim idx As Integer = MainGrid.Children.Add(BahmanCard)
                n += 1
            End If

            If Globals.settings.AyandehCard Then
                AyandehCard = New Windows.Controls.Image
                AyandehCard.Name = "card4"
                AyandehCard.VerticalAlignment = Windows.VerticalAlignment.Top
                AyandehCard.HorizontalAlignment = Windows.HorizontalAlignment.Center
                Dim Ayandehbi As New BitmapImage
                Ayandehbi = LoadImage("Images//FastFood1//cash.png", Rotation.Rotate0)
                AyandehCard.Source = Ayandehbi
                AyandehCard.Width = WidthW * PicX
                AyandehCard.Height = CDbl(324 * PicX * ScreenScale.WidthRatio)
                AyandehCard.Margin = New Thickness(points(n).X, points(n).Y, 0, 0)
                Dim idx As Integer = MainGrid.Children.Add(AyandehCard)
                n += 1
            End If

            Dim bi As New BitmapImage
            BackButton.Name = "BackButton"
            bi = LoadImage("Images//BackButtonF.png", Rotation.Rotate0)
            BackButton.Width = bi.PixelWidth
            BackButton.Height = bi.PixelHeight
            BackButton.Source = bi
            ' The negative left margin equal to the logo width moves the back button left of
            ' centre, and it sits above the logo's top margin (107 against 189 scaled units).
            BackButton.Margin = New Thickness(-(TextImage.Width), CDbl((107 * ScreenScale.WidthRatio)), 0, 0)
            BackButton.VerticalAlignment = Windows.VerticalAlignment.Top
            BackButton.HorizontalAlignment = Windows.HorizontalAlignment.Center
            MainGrid.Children.Add(BackButton)
            ' Tiles react on press (TouchDown/MouseDown) while the back button reacts on release
            ' (TouchUp/MouseUp). All of them go to Pay_Down.
            If IsTouchScreen Then
                AddHandler AyandehCard.TouchDown, AddressOf Pay_Down
                AddHandler AddCard.TouchDown, AddressOf Pay_Down
                AddHandler BahmanCard.TouchDown, AddressOf Pay_Down
                AddHandler VisaCard.TouchDown, AddressOf Pay_Down
                AddHandler BackButton.TouchUp, AddressOf Pay_Down
            Else
                AddHandler AyandehCard.MouseDown, AddressOf Pay_Down
                AddHandler AddCard.MouseDown, AddressOf Pay_Down
                AddHandler BahmanCard.MouseDown, AddressOf Pay_Down
                AddHandler VisaCard.MouseDown, AddressOf Pay_Down
                AddHandler BackButton.MouseUp, AddressOf Pay_Down
            End If
        Catch ex As Exception
            ex.Source = "DeliveryPage.xaml.vb/DeliveryPage_Loaded : "
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Typing sender as Image and e as EventArgs lets one method serve both touch and mouse
    ''' handlers. Branches are matched on Name in order, and each branch either opens a second level
    ''' or raises App once.
    ''' </summary>
    Private Sub Pay_Down(sender As Image, e As EventArgs)
        Try
            ' Back goes to the host through DenyDown, under the same one-shot guard as App.
            If sender.Name = BackButton.Name Then
                If Not LastClick Then
                    LastClick = True
                    RaiseEvent DenyDown()
                End If
            ElseIf sender.Name = VisaCard.Name Then
                ' VisaCard loads GritOnline for saloon 0. If that returns entries, the tiles are
                ' hidden and the have_salon grid replaces any saloon list already on screen.
                theDeliveryType = 2
                theSaloonID = 0
                DataLayer.BindGritOnline(theSaloonID)
                If Not DataLayer.GritOnline Is Nothing AndAlso DataLayer.GritOnline.Length > 0 Then
                    AyandehCard.Visibility = Windows.Visibility.Hidden
                    BahmanCard.Visibility = Windows.Visibility.Hidden
                    VisaCard.Visibility = Windows.Visibility.Hidden
                    AddCard.Visibility = Windows.Visibility.Hidden
                    ' The canvases are copied to a list first, because removing children while
                    ' enumerating MainGrid.Children directly would throw.
                    Dim Listcanvas = (From canvas In MainGrid.Children.OfType(Of Canvas)() Select canvas).ToList()
                    For Each Canvas As Canvas In Listcanvas
                        MainGrid.Children.Remove(Canvas)
                    Next
                    have_salon()
                Else
                    ' With no saloons and StoreFr set, a message is shown and nothing is raised,
                    ' so the user can pick again. Otherwise App carries type 2 and saloon 0.
                    If (Globals.SaloonList Is Nothing OrElse Globals.SaloonList.Length = 0) AndAlso Globals.settings.StoreFr Then
                        MsgBox(SystemMessages.SaloonNull1, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading)
                    Else
                        If Not LastClick Then
                            LastClick = True
                            RaiseEvent App(theDeliveryType, 0, 0)
                        End If
                    End If
                End If
            ElseIf sender.Name = BahmanCard.Name Then
                theDeliveryType = 3
                If Not LastClick Then
                    LastClick = True
                    ' BahmanCard and AyandehCard finish at once and pass their cost from settings
                    ' (Bahman and Kiosk respectively).
                    RaiseEvent App(theDeliveryType, 0, Globals.settings.Bahman)
                End If
            ElseIf sender.Name = AyandehCard.Name Then
                theDeliveryType = 4
                If Not LastClick Then
                    LastClick = True
                    RaiseEvent App(theDeliveryType, 0, Globals.settings.Kiosk)
                End If
            ElseIf sender.Name = "SaloonCard" Then
                If Not LastClick Then
                    LastClick = True
                    ' Folds the first-level saloon and the clicked entry's id into one integer.
                    ' For example, theSaloonID 3 and Tag 7 give 7003. After a VisaCard pick
                    ' theSaloonID is 0, so the result is 7000.
                    RaiseEvent App(theDeliveryType, theSaloonID + 1000 * sender.Tag, 0)
                End If
            ElseIf sender.Name = "Card" Then
                AyandehCard.Visibility = Windows.Visibility.Hidden
                BahmanCard.Visibility = Windows.Visibility.Hidden
                VisaCard.Visibility = Windows.Visibility.Hidden
                AddCard.Visibility = Windows.Visibility.Hidden
                ' The Tag of a Card tile is the saloon id set when the list was built in the
                ' AddCard branch below.
                theSaloonID = sender.Tag
                DataLayer.BindGritOnline(theSaloonID)
                ' A non-empty GritOnline swaps the saloon list for the have_salon grid. When it is
                ' empty, StoreFr shows a message instead of finishing, and otherwise App returns
                ' the saloon directly.
                If Not DataLayer.GritOnline Is Nothing AndAlso DataLayer.GritOnline.Length > 0 Then
                    Dim Listcanvas = (From canvas In MainGrid.Children.OfType(Of Canvas)() Select canvas).ToList()
                    For Each Canvas As Canvas In Listcanvas
                        MainGrid.Children.Remove(Canvas)
                    Next
                    have_salon()
                Else
                    If Globals.settings.StoreFr Then
                        Dim n = MsgBox(SystemMessages.SaloonNull2, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading)
                    Else
                        If Not LastClick Then
                            LastClick = True
                            RaiseEvent App(theDeliveryType, theSaloonID, 0)
                        End If
                    End If
                End If
            ElseIf sender.Name = AddCard.Name Then
                theDeliveryType = 1
                ' With exactly one saloon the list step is skipped and that saloon is used
                ' directly, with the same outcome as clicking its Card.
                If Globals.SaloonList.Length = 1 Then
                    DataLayer.BindGritOnline(Globals.SaloonList(0).SaloonId)
                    If Not DataLayer.GritOnline Is Nothing AndAlso DataLayer.GritOnline.Length > 0 Then
                        theSaloonID = Globals.SaloonList(0).SaloonId
                        AyandehCard.Visibility = Windows.Visibility.Hidden
                        BahmanCard.Visibility = Windows.Visibility.Hidden
                        VisaCard.Visibility = Windows.Visibility.Hidden
                        AddCard.Visibility = Windows.Visibility.Hidden
                        have_salon()
                    Else
                        If Globals.settings.StoreFr Then
                            Dim n = MsgBox(SystemMessages.SaloonNull2, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading)
                        Else
                            If Not LastClick Then
                                LastClick = True
                                RaiseEvent App(theDeliveryType, Globals.SaloonList(0).SaloonId, 0)
                            End If
                        End If
                    End If
                Else
                    ' With several saloons, AddCard hides itself and builds one canvas per saloon.
                    ' Each holds a clickable "Card" image, a logo that does not take hits, and the
                    ' saloon's name.
                    sender.Visibility = Windows.Visibility.Hidden
                    Dim A1 As New Canvas
                    Dim AddCardImg As New Image
                    Dim tbImg As New Image
                    Dim Addbi As New BitmapImage
                    Dim tb = New TextBox

                    For i As Integer = 0 To Globals.SaloonList.Length - 1
                        A1 = New Canvas
                        A1.Name = "SaloonCanvas"
                        A1.VerticalAlignment = Windows.VerticalAlignment.Top
                        A1.HorizontalAlignment = Windows.HorizontalAlignment.Left
                        A1.Tag = Globals.SaloonList(i).SaloonId
                        A1.IsHitTestVisible = True
                        MainGrid.Children.Add(A1)

                        AddCardImg = New Windows.Controls.Image
                        AddCardImg.Name = "Card"
                        Addbi = New BitmapImage
                        Addbi = LoadImage("Images//FastFood1//SmallCard.png", Rotation.Rotate0)
                        AddCardImg.Stretch = Stretch.Fill
                        If Config.Language = Languages.Fa Then
                            AddCardImg.Width = Addbi.PixelWidth / 1.5
                        Else
                            AddCardImg.Width = Addbi.PixelWidth
                        End If
                        AddCardImg.Height = Addbi.PixelHeight
                        AddCardImg.Source = Addbi
                        AddCardImg.Margin = New Thickness(0, 0, 0, 0)
                        AddCardImg.IsHitTestVisible = True
                        ' Pay_Down reads this Tag back as theSaloonID when the card is clicked.
                        AddCardImg.Tag = Globals.SaloonList(i).SaloonId
                        A1.Children.Add(AddCardImg)
                        If IsTouchScreen Then
                            AddHandler AddCardImg.TouchDown, AddressOf Pay_Down
                        Else
                            AddHandler AddCardImg.MouseDown, AddressOf Pay_Down
                        End If

                        tbImg = New Windows.Controls.Image
                        tbImg.Name = "Logo"
                        Addbi = New BitmapImage
                        ' Each saloon's logo is loaded by its id from Images//Addresses.
                        Addbi = LoadImage("Images//Addresses//" + CStr(Globals.SaloonList(i).SaloonId) + ".PNG", Rotation.Rotate0)
                        tbImg.Width = AddCardImg.Width / 2
                        tbImg.Height = AddCardImg.Height - 10
                        tbImg.Source = Addbi
                        tbImg.Stretch = Stretch.Fill
                        tbImg.Margin = New Thickness(5, 2, 0, 0)
                        tbImg.IsHitTestVisible = False
                        A1.Children.Add(tbImg)

                        tb = New TextBox
                        tb.Style = TryCast(FindResource("DeliveryTbStyle"), Windows.Style)
                        tb.Text = Globals.SaloonList(i).SaloonName
                        tb.Foreground = Brushes.Black
                        tb.Width = AddCardImg.Width / 2
                        tb.TextAlignment = TextAlignment.Left
                        tb.FlowDirection = Windows.FlowDirection.RightToLeft
                        tb.Margin = New Thickness(AddCardImg.Width / 2 - 20, 10, 0, 0)
                        tb.IsHitTestVisible = False
                        A1.Children.Add(tb)

                        ' The list is stacked 100 units apart and centred vertically on AddCard's
                        ' top. For example, with 3 saloons the offsets are 0, 100 and 200. With 2
                        ' saloons they are 50 and 150.
                        A1.Margin = New Thickness(TextImage.Margin.Left + (TextImage.Width / 2) - AddCardImg.Width - 30, AddCard.Margin.Top + ((i + 1.5) * 100) - (100 * Globals.SaloonList.Length) / 2, 0, 0)
                    Next
                End If
            End If
        Catch ex As Exception
            ex.Source = "DeliveryPage.xaml.vb/Pay_Down : "
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a centred grid of the selected GritOnline entries below the logo, each a "SaloonCard"
    ''' tile whose Tag is its SaloonId. It needs TextImage and AddCard already laid out by the
    ''' Loaded handler, because both are used as anchors.
    ''' </summary>
    Private Sub have_salon()
        If Not DataLayer.GritOnline Is Nothing Then
            Dim A1 As New Canvas
            Dim tbImg As New Image
            Dim AddImg As New Image
            Dim Addbi As New BitmapImage
            Addbi = New BitmapImage
            Addbi = LoadImage("Images//FastFood1//SmallCard.png", Rotation.Rotate0)
            Dim tb = New TextBox
            Dim CardcolumnN As Integer = 2
            ' Tiles per row, with CardcolumnN as a 2-unit gap. For example, a logo 800 wide and a
            ' card 260 wide give 780 / 262 ≈ 2.98, which CInt rounds to 3.
            Dim rowsN As Integer = CInt(((TextImage.Width) - 20) / (Addbi.PixelWidth + CardcolumnN))
            Dim bmp As System.Drawing.Bitmap
            Dim gr As System.Drawing.Graphics
            Dim fnt As System.Drawing.Font
            Dim textSize As System.Drawing.SizeF
            Dim lastRowN As Integer
            For i As Integer = 0 To DataLayer.GritOnline.Length - 1
                ' Only selected entries get a tile, but position uses i over the whole array, so
                ' an unselected entry leaves its slot empty.
                If DataLayer.GritOnline(i).IsSelected = True Then
                    A1 = New Canvas
                    A1.Name = "SaloonCanvas"
                    A1.VerticalAlignment = Windows.VerticalAlignment.Top
                    A1.HorizontalAlignment = Windows.HorizontalAlignment.Center
                    A1.Tag = DataLayer.GritOnline(i).SaloonId
                    A1.IsHitTestVisible = True
                    MainGrid.Children.Add(A1)

                    AddImg = New Windows.Controls.Image
                    AddImg.Name = "SaloonCard"
                    AddImg.Stretch = Stretch.Fill
                    AddImg.Width = Addbi.PixelWidth
                    AddImg.Height = Addbi.PixelHeight
                    AddImg.Source = Addbi
                    AddImg.Margin = New Thickness(0, 0, 0, 0)
                    AddImg.IsHitTestVisible = True
                    AddImg.Tag = DataLayer.GritOnline(i).SaloonId
                    A1.Children.Add(AddImg)
                    If IsTouchScreen Then
                        AddHandler AddImg.TouchDown, AddressOf Pay_Down
                    Else
                        AddHandler AddImg.MouseDown, AddressOf Pay_Down
                    End If

                    tb = New TextBox
                    tb.Name = "tb" + CStr(i)
                    tb.Style = TryCast(FindResource("DeliveryTbStyle"), Windows.Style)
                    tb.Text = DataLayer.GritOnline(i).SaloonName
                    tb.Foreground = Brushes.Black
                    tb.Width = AddImg.Width / 1.5
                    tb.TextAlignment = TextAlignment.Center
                    tb.FlowDirection = Windows.FlowDirection.RightToLeft
                    tb.TextWrapping = TextWrapping.NoWrap
                    tb.IsHitTestVisible = False
                    bmp = New System.Drawing.Bitmap(2200, 100)
                    gr = System.Drawing.Graphics.FromImage(bmp)
                    ' The font size is lowered one point at a time, measuring with GDI+ on a
                    ' scratch bitmap, until the name is narrower than the text box, so long names
                    ' fit on one line.
                    Do
                        fnt = New System.Drawing.Font(tb.FontFamily.ToString(), CInt(tb.FontSize), System.Drawing.FontStyle.Regular)
                        textSize = New System.Drawing.SizeF
                        textSize = gr.MeasureString(tb.Text, fnt, 2200)
                        If Not textSize.Width >= tb.Width Then Exit Do
                        fnt.Dispose()
                        tb.FontSize -= 1
                    Loop
                    ' This measures again with a wide layout width only to get the text height
                    ' used for vertical centring. Each Font is disposed before the next is made,
                    ' and the Graphics and Bitmap are disposed after.
                    textSize = gr.MeasureString(tb.Text, fnt, CInt(tb.Width * 20))
                    fnt.Dispose()
                    gr.Dispose()
                    bmp.Dispose()
                    ' Centres the text box horizontally on the card and puts the text roughly at
                    ' its vertical middle.
                    tb.Margin = New Thickness(AddImg.Width / 2 - tb.Width / 2, AddImg.Height / 2 - textSize.Height / 2.6, 0, 0)
                    A1.Children.Add(tb)

                    ' In a full row, the doubled column index minus rowsN gives margins symmetric
                    ' about zero. For example, with rowsN 3 the multipliers are -3, -1 and 1. Rows
                    ' step down by card height plus 2, starting 60 scaled units above AddCard's
                    ' top.
                    If i < (DataLayer.GritOnline.Length \ rowsN) * rowsN Then
                        A1.Margin = New Thickness((AddImg.Width + CardcolumnN) * ((i Mod rowsN) * 2 - rowsN), AddCard.Margin.Top - CDbl(60 * ScreenScale.WidthRatio) + (i \ rowsN) * (AddImg.Height + CardcolumnN), 0, 0)
                    Else
                        ' The last, partial row is centred on its own length instead. For example,
                        ' with 7 entries and rowsN 3, index 6 is in row 2, lastRowN is 1 and the
                        ' multiplier is -1.
                        lastRowN = DataLayer.GritOnline.Length - (DataLayer.GritOnline.Length \ rowsN) * rowsN
                        A1.Margin = New Thickness((AddImg.Width + CardcolumnN) * ((i Mod rowsN) * 2 - lastRowN), AddCard.Margin.Top - CDbl(60 * ScreenScale.WidthRatio) + (i \ rowsN) * (AddImg.Height + CardcolumnN), 0, 0)
                    End If
                End If
            Next
        End If
    End Sub

End Class
End Namespace
