' Switches the touch form to a compact layout. It first loads a goods table through GetData into
' DTGood, then hides tabs and order-detail controls, then places and restyles buttons, labels and
' text boxes. Almost every position is measured from the fields WidthSlct and HeightSlct, so they
' must hold their offsets before HidingTabs runs. Flat buttons get background images read from the
' application base directory and take the Search button's back colour. Optional parts follow
' configuration and CashInstancee flags: a caller-ID panel, two price boxes built at run time, and
' discount radio buttons. A last sweep hides every control placed below Y 600.
#Region "Imports"
Imports RenreNo.Printing
Imports System.ServiceModel
Imports My
Imports NorberiaUtils.EasyCryptoString
Imports CalraRel
Imports System.Data.SqlClient
Imports ExceptionDialog
#End Region

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Horizontal and vertical origin of the compact layout; most coordinates in HidingTabs are
    ''' this value plus a fixed pixel offset.
    ''' </summary>
    Dim HeightSlct As Integer
    Dim WidthSlct As Integer


    ''' <summary>
    ''' Performs the whole relayout in one pass. Several controls are moved relative to their
    ''' current position, so a second call shifts them again.
    ''' </summary>
    Private Sub HidingTabs()
        Dim constr As String = ""

        ' In debug mode constr stays empty, so the query is just the configured start and end
        ' joined. Otherwise the data source and catalog are the hexadecimal form of the cash
        ' number: for example, 26 gives "Data Source=1A;Initial Catalog=1A;".
        If Not DebugMode Then constr = "Data Source=" & Hex(CashInstancee.CashNumber) & ";Initial Catalog=" & Hex(CashInstancee.CashNumber) & ";"
        DTGood = GetData(Config.objconfig.DT505SQLQUery & constr & Config.objconfig.DT505SQLQUeryEnd, True, True, True, 30, False, True)
        ' The message box appears only when no table came back and an error text is set. A Nothing
        ' result with an empty ErrorMessage passes silently and the layout still proceeds.
        If DTGood Is Nothing And Not ErrorMessage = "" Then
            MsgBox(ErrorMessage)
        End If
        HideTabs(30)
        DGVCanceledOrders.Visible = False
        CanceledOrderTxt.Visible = False
        PictureBox4.Visible = False
        PictureBox3.Visible = False
        PictureBox1.Visible = False

        ' Subtracted from the Y of the top-row controls to lift them 25 pixels. For example,
        ' HeightSlct 500 puts VirtualKeyboardButt at 500 + 13 - 25 = 488.
        Dim constValue = 25

        LbDiscount.Visible = False
        LbDiscountUnit.Visible = False
        DiscountTxt.Visible = False
        OrderTimeTxt.Visible = False
        OrderInfo.Visible = False

        ReporPriceButt.Visible = False
        ReportNumberButt.Visible = False
        ReportReciepcButt.Visible = False

        ' These three moves are relative to the controls' current spots rather than absolute. The
        ' order number box is also pinned to Y 0.
        OrderNumberTxt.Location = New Point(OrderNumberTxt.Location.X - 164 + WidthSlct, 0)
        PictureBox3.Location = New Point(PictureBox3.Location.X - 20 + WidthSlct, PictureBox3.Location.Y)
        DGVSelectedGoods.Location = New Point(DGVSelectedGoods.Location.X - 25 + WidthSlct, DGVSelectedGoods.Location.Y - 20)

        'ButtonsLocation
        PayBillButt.Location = New Point(WidthSlct + 392, HeightSlct + 35)
        ' PayBillButt spans WidthSlct+392 to +552, and Courier starts at +472, so the two overlap.
        ' The AC branch below shrinks the pay button to 80 wide and brings Courier to the front.
        PayBillButt.Size = New Size(160, 60)
        PayBillButt.Text = ""
        PayBillButt.Image = Nothing
        PayBillButt.BackgroundImageLayout = ImageLayout.Stretch
        ' Image.FromFile throws if the file is absent from the base directory. That aborts the
        ' rest of this method and leaves the form half laid out.
        PayBillButt.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\cc.png")
        PayBillButt.FlatStyle = FlatStyle.Flat
        PayBillButt.FlatAppearance.BorderSize = 0
        ' Using one colour for normal, pressed and hover states keeps the flat button from
        ' changing shade under the finger.
        PayBillButt.BackColor = Search.BackColor
        PayBillButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        PayBillButt.FlatAppearance.MouseOverBackColor = Search.BackColor

        Courier.Location = New Point(WidthSlct + 392 + 80, HeightSlct + 35)
        Courier.Size = New Size(80, 60)
        Courier.Text = ""
        Courier.Image = Nothing
        Courier.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\Courier.png")
        Courier.BackgroundImageLayout = ImageLayout.Stretch
        Courier.BackColor = Search.BackColor
        Courier.FlatAppearance.MouseDownBackColor = Search.BackColor
        Courier.FlatAppearance.MouseOverBackColor = Search.BackColor

        ' The small buttons step leftward in 45-pixel slots on row HeightSlct+35: Reset at +345,
        ' CancelButt at +300, BespokenButt at +255. PrintButt, DeliveryButt and the others fill
        ' the row at +65.
        Reset.Location = New Point(WidthSlct + 345, HeightSlct + 35)
        Reset.Size = New Size(45, 30)
        Reset.Text = ""
        Reset.Image = Nothing
        Reset.BackgroundImageLayout = ImageLayout.Stretch
        Reset.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\Refresh.png")
        Reset.FlatAppearance.BorderSize = 0
        Reset.FlatStyle = FlatStyle.Flat
        Reset.BackColor = Search.BackColor
        Reset.FlatAppearance.MouseDownBackColor = Search.BackColor
        Reset.FlatAppearance.MouseOverBackColor = Search.BackColor
        Reset.ImageAlign = ContentAlignment.MiddleCenter

        CancelButt.Location = New Point(WidthSlct + 345 - 45, HeightSlct + 35)
        CancelButt.Size = New Size(45, 30)
        CancelButt.Text = ""
        CancelButt.Image = Nothing
        CancelButt.BackgroundImageLayout = ImageLayout.Stretch
        CancelButt.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\cancel.png")
        CancelButt.FlatAppearance.BorderSize = 0
        CancelButt.FlatStyle = FlatStyle.Flat
        CancelButt.BackColor = Search.BackColor
        CancelButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        CancelButt.FlatAppearance.MouseOverBackColor = Search.BackColor

        BespokenButt.Location = New Point(WidthSlct + 345 - 90, HeightSlct + 35)
        BespokenButt.Size = New Size(45, 30)
        BespokenButt.BackgroundImageLayout = ImageLayout.Stretch
        BespokenButt.BackColor = Search.BackColor
        BespokenButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        BespokenButt.FlatAppearance.MouseOverBackColor = Search.BackColor

        PrintButt.BackColor = Search.BackColor
        PrintButt.BackgroundImageLayout = ImageLayout.Stretch
        PrintButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        PrintButt.FlatAppearance.MouseOverBackColor = Search.BackColor
        PrintButt.Location = New Point(WidthSlct + 300, HeightSlct + 65)
        PrintButt.Size = New Size(45, 30)

        OfficialPrintButt.BackgroundImageLayout = ImageLayout.Stretch
        OfficialPrintButt.BackColor = Search.BackColor
        OfficialPrintButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        OfficialPrintButt.FlatAppearance.MouseOverBackColor = Search.BackColor

        ' ReadyButt.Location is read here before ReadyButt is moved further down, so
        ' OfficialPrintButt takes ReadyButt's position from before this call. With both buttons
        ' visible it goes to +210, left of DeliveryButt. With DeliveryButt hidden it takes
        ' DeliveryButt's slot at +255.
        If DeliveryButt.Visible And Not ReadyButt.Visible Then
            OfficialPrintButt.Location = ReadyButt.Location
        ElseIf DeliveryButt.Visible Then
            OfficialPrintButt.Location = New Point(WidthSlct + 210, HeightSlct + 65)
        Else
            OfficialPrintButt.Location = New Point(WidthSlct + 255, HeightSlct + 65)
        End If

        OfficialPrintButt.Size = New Size(45, 30)

        ReadyButt.BackColor = Search.BackColor
        ReadyButt.BackgroundImageLayout = ImageLayout.Stretch
        ReadyButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        ReadyButt.FlatAppearance.MouseOverBackColor = Search.BackColor
        ReadyButt.Location = New Point(WidthSlct + 345, HeightSlct + 65)
        ReadyButt.Size = New Size(45, 30)

        DeliveryButt.BackgroundImageLayout = ImageLayout.Stretch
        DeliveryButt.BackColor = Search.BackColor
        DeliveryButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        DeliveryButt.FlatAppearance.MouseOverBackColor = Search.BackColor
        DeliveryButt.Location = New Point(WidthSlct + 255, HeightSlct + 65)
        DeliveryButt.Size = New Size(45, 30)

        ' Same coordinates as ReadyButt, so the two overlap whenever both are visible.
        AboutUsButt.Location = New Point(WidthSlct + 345, HeightSlct + 65)
        AboutUsButt.Size = New Size(45, 30)
        AboutUsButt.BackgroundImageLayout = ImageLayout.Stretch
        AboutUsButt.BackColor = Search.BackColor
        AboutUsButt.FlatAppearance.MouseDownBackColor = Search.BackColor
        AboutUsButt.FlatAppearance.MouseOverBackColor = Search.BackColor

        BespokenTxt.Size = New Size(160, 50)
        BespokenTxt.Location = New Point(WidthSlct + 230, HeightSlct - 15)
        VirtualKeyboardButt.Size = New Size(35, 30)
        VirtualKeyboardButt.Location = New Point(WidthSlct + 10 + 40, HeightSlct + 13 - constValue)

        CalButt.Size = New Size(38, 30)
        CalButt.Location = New Point(WidthSlct + 10, HeightSlct + 13 - constValue)
        ' The date controls shift by a fixed 100 pixels left from where they are, independent of
        ' WidthSlct.
        CBNowDate.Location = New Point(CBNowDate.Location.X - 100, CBNowDate.Location.Y - 21)
        DAYCOMBOS.Location = New Point(DAYCOMBOS.Location.X - 100, DAYCOMBOS.Location.Y - 15)

        MONTHCOMBOS.Location = New Point(MONTHCOMBOS.Location.X - 100, MONTHCOMBOS.Location.Y - 15)

        YEARCOMBOS.Location = New Point(YEARCOMBOS.Location.X - 100, YEARCOMBOS.Location.Y - 15)

        Label11.Location = New Point(Label11.Location.X - 100, Label11.Location.Y - 15)

        Label14.Location = New Point(Label14.Location.X - 100, Label14.Location.Y - 15)

        PictureBox5.Location = New Point(WidthSlct + 7, HeightSlct - 15)
        PictureBox5.Size = New Size(547, 115)
        ' The grey backdrop is drawn once into a bitmap. The brush and Graphics are released after
        ' filling, but the bitmap is kept as PictureBox5's image.
        Dim InnerRectangle = New Bitmap(PictureBox5.Width, PictureBox5.Height)
        Dim PictureBox5G = Graphics.FromImage(InnerRectangle)
        Dim PictureBox5Gb = New SolidBrush(Color.FromArgb(255, 232, 232, 232))
        PictureBox5G.FillRectangle(PictureBox5Gb, New RectangleF(0, 0, InnerRectangle.Width, InnerRectangle.Height))
        PictureBox5Gb.Dispose()
        PictureBox5G.Dispose()
        PictureBox5.Image = InnerRectangle

        ' Label texts come from the language table by index, so the displayed wording follows the
        ' active language.
        LbOrderNo.Text = LanguageAPI.AllStringForLanguage(8)
        LbOrderNo.Font = LbTotalPrice.Font
        LbOrderNo.Location = New Point(WidthSlct + 185, HeightSlct + 12 - constValue)

        SearchNumber.Location = New Point(WidthSlct + 92 + 25, HeightSlct + 10 - constValue)
        SearchNumber.Width = 70
        Search.Location = New Point(WidthSlct + 50 + 30, HeightSlct + 10 - constValue)
        Search.Size = New Size(38, 35)
        Search.Text = ""
        Search.Image = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\Search.png")
        Search.FlatStyle = FlatStyle.Flat
        Search.FlatAppearance.BorderSize = 0
        LbTotalPrice.Text = LanguageAPI.AllStringForLanguage(28)
        LbTotalPrice.Location = New Point(WidthSlct + 183, HeightSlct + 50 - constValue)
        LbTotalPriceUnit.Location = New Point(WidthSlct + 10, HeightSlct + 50 - constValue)
        TotalPriceTxt.Location = New Point(WidthSlct + 51, HeightSlct + 45 - constValue)
        TotalPriceTxt.BorderStyle = BorderStyle.Fixed3D
        ' Narrowing by 15 while moving right by 15 keeps the right edge fixed. For example, X 51
        ' with width 120 becomes X 66 with width 105, ending at 171 either way.
        If (ControlWidth > 100) Then
            TotalPriceTxt.Width -= 15
            TotalPriceTxt.Location = New Point(TotalPriceTxt.Location.X + 15, TotalPriceTxt.Location.Y)
        End If

        ' Set before the AC block so that block's BringToFront applies to the already configured
        ' button.
        Courier.Visible = Config.Register.DeliveryButt
        If CashInstancee.AC Then
            CustomerInfoText.Width = 230
            CustomerInfoText.Height = 140
            ' These positions are absolute, not offset by WidthSlct. The bottom of the customer
            ' box sits 85 pixels above CustomerNameTop, at top = CustomerNameTop - 140 - 85. The
            ' caller-ID panel's right edge sits 5 pixels left of CustomerNameRight.
            CustomerInfoText.Location = New Point(255, Config.CustomerNameTop - CustomerInfoText.Height - 85)
            PanelCallerID.Location = New Point(Config.CustomerNameRight - PanelCallerID.Width - 5, Config.CustomerNameTop - PanelCallerID.Height - 85)
            PanelCallerID.Visible = True
            PayBillButt.Size = New Size(80, 60)
            PayBillButt.BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\ccCA.png")
            Courier.BringToFront()
        End If

        LbDiscount.Text = LanguageAPI.AllStringForLanguage(5)
        LbDiscount.Location = New Point(WidthSlct + 183, HeightSlct + 90 - constValue)
        LbDiscountUnit.Location = New Point(WidthSlct + 10, HeightSlct + 90 - constValue)
        DiscountTxt.Location = New Point(WidthSlct + 51, HeightSlct + 85 - constValue)
        DiscountTxt.BorderStyle = BorderStyle.Fixed3D
        ' Each call creates and adds two new text boxes. Price1 is editable and has fixed text;
        ' Price2 is disabled. Both are 100 wide, at +115 and +15, so they sit side by side without
        ' overlapping.
        If Config.Register.SellingPerPriceInCount Then
            Price1 = New TextBox
            Controls.Add(Price1)
            Price1.Text = "אחד"
            Price1.TextAlign = HorizontalAlignment.Center
            Price1.BackColor = Color.FromArgb(255, 232, 232, 232)
            Price1.ForeColor = Color.Black
            Price1.RightToLeft = RightToLeft.No
            Price1.Height = 25
            Price1.Width = 100
            Price1.Enabled = True
            Price1.Font = New Drawing.Font(CultureInfo.LanguageSetting, 11, FontStyle.Bold)
            Price1.Location = New Point(WidthSlct + 115, HeightSlct + 80 - constValue)
            Price1.Multiline = True
            Price1.BringToFront()

            Price2 = New TextBox
            Controls.Add(Price2)
            Price2.TextAlign = HorizontalAlignment.Center
            Price2.BackColor = Color.FromArgb(255, 232, 232, 232)
            Price2.RightToLeft = RightToLeft.No
            Price2.Height = 24
            Price2.Width = 100
            Price2.Enabled = False
            Price2.Font = New Drawing.Font(CultureInfo.LanguageSetting, 11, FontStyle.Bold)
            Price2.Location = New Point(WidthSlct + 15, HeightSlct + 80 - constValue)
            Price2.BringToFront()
            Price2.Multiline = True
            Price2.Visible = True
        End If

        ' StatusTxt takes the row at +85-25, which was freed when the discount controls were
        ' hidden at the start.
        StatusTxt.Width = 250
        StatusTxt.Enabled = False
        StatusTxt.Font = New Drawing.Font(CultureInfo.LanguageSetting, 10, FontStyle.Bold)
        StatusTxt.Location = New Point(WidthSlct + 15, HeightSlct + 85 - constValue)


        GoodsButt.Text = LanguageAPI.AllStringForLanguage(18)
        StoreSettingButt.Text = LanguageAPI.AllStringForLanguage(22)
        ReportButt.Text = LanguageAPI.AllStringForLanguage(168)
        StoreButt.Size = New Size(110, 37)
        ReportButt.Size = New Size(110, 37)
        GoodsButt.Size = New Size(140, 37)
        StoreSettingButt.Size = New Size(140, 37)
        CustomersButt.Size = New Size(140, 35)
        AccountingButt.Size = New Size(110, 35)

        ' Order matters here because each button is chained from an already moved one. ReportButt
        ' moves 110 left and 50 down, and StoreButt reads ReportButt's new location. For example,
        ' ReportButt at (700,100) goes to (590,150), putting StoreButt at (590,185). GoodsButt is
        ' moved 160 left, and its new X feeds StoreSettingButt and CustomersButt.
        Dim span As Integer = -160
        ReportButt.Location = New Point(ReportButt.Location.X + span + 50, ReportButt.Location.Y + 50)
        StoreButt.Location = New Point(ReportButt.Location.X, ReportButt.Location.Y + 35)
        GoodsButt.Location = New Point(GoodsButt.Location.X + span, ReportButt.Location.Y)
        StoreSettingButt.Location = New Point(GoodsButt.Location.X, StoreButt.Location.Y)
        CustomersButt.Location = New Point(GoodsButt.Location.X, StoreButt.Location.Y + 35)
        AccountingButt.Location = New Point(StoreButt.Location.X, CustomersButt.Location.Y)
        StoreButt.Image = Nothing
        GoodsButt.Image = Nothing
        ReportButt.Image = Nothing
        StoreSettingButt.Image = Nothing
        CustomersButt.Image = Nothing
        AccountingButt.Image = Nothing

        StoreButt.FlatStyle = FlatStyle.Standard
        GoodsButt.FlatStyle = FlatStyle.Standard
        ReportButt.FlatStyle = FlatStyle.Standard
        StoreSettingButt.FlatStyle = FlatStyle.Standard
        CustomersButt.FlatStyle = FlatStyle.Standard
        AccountingButt.FlatStyle = FlatStyle.Standard

        StoreButt.Visible = True
        PictureBox2.Visible = False
        ' Each radio button is shown if FindLastIndex finds any element matching its predicate,
        ' meaning an index above -1. When OrderPayPercent is Nothing, the radios keep their
        ' previous visibility and position.
        If CashInstancee.DiscountPercent Then
            If OrderPayPercent IsNot Nothing Then
                Dim RadioIndex As Integer = OrderPayPercent.ToList.FindLastIndex(AddressOf CanRadioPakatVisable)
                If RadioIndex > -1 Then
                    RadioPakat.Visible = True
                Else
                    RadioPakat.Visible = False
                End If

                RadioIndex = OrderPayPercent.ToList.FindLastIndex(AddressOf CanRadioMoshVisable)
                If RadioIndex > -1 Then
                    RadioMosh.Visible = True
                Else
                    RadioMosh.Visible = False
                End If

                RadioPakat.Location = New Point(480, HeightSlct + 10 - constValue)
                RadioMosh.Location = New Point(565, HeightSlct + 10 - constValue)
            End If
        End If

        ' The final sweep covers only the form's direct child controls, including any just placed
        ' low by a large HeightSlct. For example, HeightSlct 570 puts PayBillButt at Y 605, so it
        ' is hidden.
        For Each ctrl As Control In Controls
            If ctrl.Location.Y > 600 Then
                ctrl.Visible = False
            End If
        Next
    End Sub

End Class
End Namespace
