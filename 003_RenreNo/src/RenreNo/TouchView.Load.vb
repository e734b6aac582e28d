' Builds the touch order screen when the form loads: it skins buttons and picture boxes from
' configured image files, sets control visibility and placement by start-up mode and app options,
' and creates one category button per row of a category query. It then sets up the order grids,
' the eleven numbered option buttons along the bottom and the date combo boxes before resetting
' the order state and starting the timer. The layout depends on the start-up mode in
' Common.DefaultSetting: Cellar mode uses small, paged category buttons and loads the goods grid
' at once, while other modes stack large buttons in columns from the right edge. Everything runs
' inside one Try, so the first exception skips all remaining setup and is passed to
' ExceptionHandler.
Imports System.IO

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the form's Load event. Steps run in a fixed order: images, mode-dependent layout,
    ''' category buttons, grids, number buttons, dates, and finally the reset and timer start, which
    ''' expect the earlier controls to exist.
    ''' </summary>
    Private Sub TouchView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' For the first five buttons (pay bill, courier, table, reset, cancel), a missing
            ' image clears the caption so the button stays blank. The later buttons keep their
            ' designer text when no image is found.
            Dim ImgPayBill As Image
            ImgPayBill = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.PayBillButt))
            If ImgPayBill IsNot Nothing Then
                PayBillButt.Image = ImgPayBill
            Else
                PayBillButt.Text = ""
            End If
            Dim ImgCourier As Image
            ImgCourier = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.CourierKey))
            If ImgCourier IsNot Nothing Then
                Courier.Image = ImgCourier
            Else
                Courier.Text = ""
            End If
            Dim ImgBtn1 As Image
            ImgBtn1 = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.TableButt))
            If ImgBtn1 IsNot Nothing Then
                SaloonButt.Image = ImgBtn1
            Else
                SaloonButt.Text = ""
            End If
            Dim ImgReset As Image
            ImgReset = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.ResetButt))
            If ImgReset IsNot Nothing Then
                Reset.Image = ImgReset
            Else
                Reset.Text = ""
            End If
            Dim ImgCancel As Image
            ImgCancel = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.CancelButt))
            If ImgCancel IsNot Nothing Then
                CancelButt.Image = ImgCancel
            Else
                CancelButt.Text = ""
            End If
            Dim ImgBtn2 As Image
            ImgBtn2 = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.GoodsButt))
            If ImgBtn2 IsNot Nothing Then
                GoodsButt.Image = ImgBtn2
            End If
            Dim ImgBtn3 As Image
            ImgBtn3 = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.ReportButt))
            If ImgBtn3 IsNot Nothing Then
                ReportButt.Image = ImgBtn3
            End If
            Dim ImGCustomerButt As Image
            ImGCustomerButt = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.CustomerButt))
            If ImGCustomerButt IsNot Nothing Then
                CustomersButt.Image = ImGCustomerButt
            End If
            Dim ImgStorel As Image
            ImgStorel = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.StoreButt))
            If ImgStorel IsNot Nothing Then
                StoreButt.Image = ImgStorel
            End If
            Dim ImgStoreSettingl As Image
            ImgStoreSettingl = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.StoreSetting))
            If ImgStoreSettingl IsNot Nothing Then
                StoreSettingButt.Image = ImgStoreSettingl
            End If
            Dim ImgAccounting As Image
            ImgAccounting = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.AccountingButt))
            If ImgAccounting IsNot Nothing Then
                AccountingButt.Image = ImgAccounting
            End If
            Dim ImgSearch As Image
            ImgSearch = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.SearchButt))
            If ImgSearch IsNot Nothing Then
                Search.Image = ImgSearch
            End If
            ' The form background is only replaced and stretched when an image file exists;
            ' otherwise the designer background stays.
            Dim ImgBackground As Image
            ImgBackground = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.Background))
            If ImgBackground IsNot Nothing Then
                BackgroundImage = ImgBackground
                BackgroundImageLayout = ImageLayout.Stretch
            End If
            Dim ImgPictureBox1 As Image
            ImgPictureBox1 = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.PictureBox1))
            If ImgPictureBox1 IsNot Nothing Then
                PictureBox1.Image = ImgPictureBox1
            End If
            Dim ImgPictureBox3 As Image
            ImgPictureBox3 = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.PictureBox3))
            If ImgPictureBox3 IsNot Nothing Then
                PictureBox3.Image = ImgPictureBox3
            End If
            Dim ImgPictureBox5 As Image
            ImgPictureBox5 = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.PictureBox5))
            If ImgPictureBox5 IsNot Nothing Then
                PictureBox5.Image = ImgPictureBox5
            End If

            ' The PictureBox2 image key is applied to OrderInfo, not to a control named
            ' PictureBox2.
            Dim ImgPictureBox2 As Image
            ImgPictureBox2 = ReadImageFromFile(Common.GetAppImageKey(frm.AppImageKeyEnum.PictureBox2))
            If ImgPictureBox2 IsNot Nothing Then
                OrderInfo.Image = ImgPictureBox2
            End If
            ' IsKeyLocked reports the current NumLock state. Sending the key only when it is off
            ' turns it on without toggling it off when it is already on.
            If IsKeyLocked(Keys.NumLock) = False Then
                KeyboardHelper.SendKeys("{NUMLOCK}")
            End If
            ' Creates a new DeviceInfo marked as a touch device and resets the main form's RefTim
            ' counter to zero on every load.
            DeviceID = New DeviceInfo
            DeviceID.DeviceOption = DevicesOption.Touch
            My.Forms.MainForm.RefTim = 0
            KeyPreview = True
            ' Any top-level control whose X is beyond 420 is shifted 420 pixels left; for example
            ' a control at X = 600 moves to X = 180, while one at X = 300 is untouched. This runs
            ' before the category buttons are created, so they are not shifted.
            For Each ctl As Control In Controls
                If (ctl.Location.X > 420) Then
                    ctl.Location = New Point(ctl.Location.X - 420, ctl.Location.Y)
                End If
            Next

            Butt_NetOrder.Visible = MyAppOptions.EnableNetOrder
            Courier.Visible = MyAppOptions.ActivateCourierKey


            ' The caller-ID panel follows the setting in every mode. Cellar mode hides the goods
            ' search box and its label, fills the cellar grid and pins Panel1 to the left edge.
            PanelCallerID.Visible = Common.DefaultSetting.EnableCallerId
            If Common.DefaultSetting.StartUpMode = Common.StartUpModeEnum.Cellar Then
                Txt_GoodTopic.Visible = False
                Lb_Search.Visible = False

                loadCellarGrid()
                Panel1.Location = New Point(0, Panel1.Location.Y)
            Else

                ' Non-cellar modes size the form to the main form width minus 6 and choose how
                ' many user buttons fit per line. For example, a main form 1500 wide gives
                ' UserBtnXLine = 3, and 1600 gives 4.
                Me.PanelTable.Visible = Common.DefaultSetting.EnableLayout
                SaloonButt.Visible = Common.DefaultSetting.EnableLayout

                Me.Width = My.Forms.MainForm.Width - 6

                If My.Forms.MainForm.Width > 1590 Then
                    UserBtnXLine = 4
                ElseIf My.Forms.MainForm.Width > 1440 Then
                    UserBtnXLine = 3
                Else
                    UserBtnXLine = 2
                End If
                ' Panel1 is docked as a 30-pixel strip at the right edge; its width is set to 30
                ' further down.
                Panel1.Location = New Point(Me.Width - 30, Panel1.Location.Y)

                ' Pos mode hides the whole order-building area: order number, selected-goods grid,
                ' totals, discount, search and order time.
                If Common.DefaultSetting.StartUpMode = Common.StartUpModeEnum.Pos Then
                    PictureBox3.Visible = False
                    OrderNumberTxt.Visible = False
                    DGVSelectedGoods.Visible = False

                    PayBillButt.Visible = False
                    Reset.Visible = False
                    StatusTxt.Visible = False
                    TotalPriceTxt.Visible = False
                    LbTotalPrice.Visible = False
                    LbTotalPriceUnit.Visible = False
                    DiscountTxt.Visible = False
                    LbDiscount.Visible = False
                    LbDiscountUnit.Visible = False
                    PictureBox5.Visible = False
                    Search.Visible = False
                    SearchNumber.Visible = False
                    LbOrderNo.Visible = False
                    OrderTimeTxt.Visible = False
                End If

            End If


            ' Passes True in every mode except Cellar.
            ControlAvoidFocus(Common.DefaultSetting.StartUpMode <> Common.StartUpModeEnum.Cellar)


            Panel1.Width = 30
            Panel1.AutoScroll = False
            Dim a As Integer = 0
            Dim cntList As New List(Of Button)
            ' Old category buttons are collected first and removed in a second loop, because
            ' removing controls while enumerating Controls would change the collection under the
            ' For Each. This lets the load run again without leaving duplicate buttons behind.
            For Each New_c As Control In Controls

                If New_c.Name.Contains("GoodsBtn") = True Then
                    cntList.Add(New_c)
                End If
            Next

            For a = 0 To cntList.Count - 1
                Controls.Remove(cntList(a))
            Next

            Dim table As DataTable

            ' Both queries read nodes of kind 2. Outside Cellar mode the row whose parent is -1 is
            ' filtered out of the query, so it can only come back through the appended "All" row
            ' below.
            If Common.DefaultSetting.StartUpMode = Common.StartUpModeEnum.Cellar Then
                table = GetPLCategoryTable("SELECT cnNodeParent as [ردیف], RTRIM(cnNodeName) as [عنوان],'A' as ItemType FROM ClsNode WHERE (cnNodeKind = 2)")
            Else
                'Hide "All" category in pos and cash modes
                table = GetPLCategoryTable("SELECT cnNodeParent as [ردیف], RTRIM(cnNodeName) as [عنوان],'A' as ItemType FROM ClsNode WHERE (cnNodeKind = 2) AND cnNodeParent <> -1")
            End If
            ' When the query returns Nothing and an access error text is set, the error is shown
            ' and an empty table with the four expected columns replaces it. The button loop then
            ' has no query rows to draw.
            If table Is Nothing And AccessErrorEx <> "" Then
                MsgBox(AccessErrorEx, MsgStyleCritical, Caption)
                table = New DataTable
                table.Columns.Add(fd_cnNodeParent, GetType(Integer))
                table.Columns.Add(fd_cnNodeName)
                table.Columns.Add(fdFCnNodeID, GetType(Integer))
                table.Columns.Add(fd_cnNodeIDAppOption, GetType(Byte()))
            End If
            ' The "All" category is offered only when some loaded app option has PLID = -1. With
            ' no options loaded it stays off.
            Dim CategoryAllCheck As Boolean
            If AllPLGoodAppOption IsNot Nothing Then
                Dim ce = AllPLGoodAppOption.ToList()
                CategoryAllCheck = ce.FindAll(Function(opt) opt.PLID = -1).Count > 0
            Else
                CategoryAllCheck = False
            End If

            ' The appended row uses parent -1, the value the button loops test for "All". Only
            ' non-cellar mode fills the ID and image columns, giving ID -1 and no image.
            If CategoryAllCheck Then
                Dim PLRow As DataRow = table.NewRow
                PLRow(fd_cnNodeParent) = -1
                PLRow(fd_cnNodeName) = "همه"

                If Common.DefaultSetting.StartUpMode <> Common.StartUpModeEnum.Cellar Then
                    PLRow(fdFCnNodeID) = -1
                    PLRow(fd_cnNodeIDAppOption) = DBNull.Value

                End If

                table.Rows.Add(PLRow)
            End If
            a = 0
            Dim j As Integer = 16
            Dim GoBtn As Button = Nothing
            Dim GoBtnCount As Integer = 0
            ' The counter a numbers the visible buttons and drives their placement. j = 16 is the
            ' number of buttons stacked in one column outside Cellar mode.
            For Each DtR1 As DataRow In table.Rows
                Dim GoBtn1 As Button = New Button()
                If Common.DefaultSetting.StartUpMode = Common.StartUpModeEnum.Cellar Then
                    GoBtn1.Size = New System.Drawing.Size(50, 40)
                    GoBtn1.Font = New System.Drawing.Font("B Nazanin", 11, System.Drawing.FontStyle.Bold)

                    GoBtn1.Name = "GoodsBtn" & a + 1
                    GoBtn1.Visible = False
                    ' Cellar buttons act as pages. Button a is shown only if DTGood has more rows
                    ' than a × (80 − CelQtyShow × 9), or if it is the "All" row. For example, with
                    ' CelQtyShow = 2 a page holds 62 rows, so the third button (a = 2) needs more
                    ' than 124 goods. Skipped rows never reach the a increment or Controls.Add, so
                    ' the next row is tested against the same a.
                    If DTGood.Rows.Count > a * (80 - CelQtyShow * 9) Or DtR1(fd_cnNodeParent) = -1 Then
                        GoBtn = GoBtn1
                        GoBtn1.Visible = True
                        GoBtnCount += 1
                    Else
                        Continue For
                    End If
                    ' Cellar buttons run leftwards from FirstBtnLocX + 550 in steps of their
                    ' 50-pixel width, all on row 387. For example, a = 0 lands at FirstBtnLocX +
                    ' 500 and a = 1 at FirstBtnLocX + 450.
                    GoBtn1.Location = New Point(FirstBtnLocX + 550 - GoBtn1.Width * (a + 1), 387)
                    ' The caption is a transparent label placed over the button, 20 pixels wider
                    ' than it and shifted 10 pixels left. It carries the same Tag and gets its own
                    ' MouseDown handler, so clicks on the text still select the category.
                    Dim lbl As New Label
                    lbl.BackColor = Color.Transparent
                    lbl.Text = DtR1(fd_cnNodeName)

                    lbl.TextAlign = ContentAlignment.MiddleCenter
                    lbl.Size = New System.Drawing.Size(GoBtn1.Width + 20, 35)
                    lbl.Location = New Point(-10, 0)
                    GoBtn1.Controls.Add(lbl)

                    lbl.BringToFront()
                    lbl.Tag = DtR1(fd_cnNodeParent)
                    GoBtn1.Tag = DtR1(fd_cnNodeParent)
                    AddHandler lbl.MouseDown, AddressOf lbl_MouseDown
                    AddHandler GoBtn1.MouseDown, AddressOf GoodsBtn_MouseDown

                Else
                    ' Non-cellar buttons fill columns of 16 from the top right, each 47 pixels
                    ' below the last. For example, a = 17 is in column 1 and row 1, so X = Width −
                    ' 120 − 20 − 120 = Width − 260 and Y = 11 + 47 = 58.
                    GoBtn1.Size = New System.Drawing.Size(120, 46)
                    GoBtn1.Location = New Point(Me.Width - GoBtn1.Width - 20 - ((GoBtn1.Width * (Math.Floor(a / j)))), 11 + (47 * (a Mod j)))
                    GoBtn1.Font = New System.Drawing.Font("B Nazanin", 12, System.Drawing.FontStyle.Bold)

                    ' Here the name is built from the parent value, while the Tag holds the node
                    ' ID that the click handler receives.
                    GoBtn1.Name = "GoodsBtn" & DtR1(fd_cnNodeParent)

                    GoBtn1.Text = DtR1(fd_cnNodeName)
                    GoBtn1.Tag = DtR1(fdFCnNodeID)
                    ' Stored image bytes are decoded and copied into a new 45×45 Bitmap. The copy
                    ' lets the source image and its stream be disposed at once while the button
                    ' keeps a standalone picture.
                    If DtR1(fd_cnNodeIDAppOption) IsNot DBNull.Value Then
                        Dim ImageBytes() As Byte = DirectCast(DtR1(fd_cnNodeIDAppOption), Byte())
                        Dim MyStream As MemoryStream = New MemoryStream(ImageBytes)
                        Dim FromStrim As Image = Image.FromStream(MyStream)
                        Dim ResizeImage As Bitmap = New Bitmap(FromStrim, New Size(45, 45))
                        FromStrim.Dispose()
                        MyStream.Dispose()
                        GoBtn1.Image = ResizeImage

                    End If

                    AddHandler GoBtn1.MouseDown, AddressOf GoodsBtn1_MouseDown

                End If


                ' Every created button loads the shared background image from the Images folder
                ' next to the executable. A missing file throws and ends the whole load through
                ' the Catch.
                GoBtn1.BackgroundImage = System.Drawing.Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "Images\GoodBtnPic.jpg")
                GoBtn1.BackgroundImageLayout = ImageLayout.Stretch

                ' Only integer parents 1 to 3 get a category colour, read from CategoryColor at
                ' parent − 1, so parent 2 uses CategoryColor(1). All other buttons, and every
                ' cellar button, stay transparent.
                If Common.DefaultSetting.StartUpMode <> Common.StartUpModeEnum.Cellar AndAlso DtR1(fd_cnNodeParent) IsNot DBNull.Value AndAlso TypeOf DtR1(fd_cnNodeParent) Is Integer AndAlso DtR1(fd_cnNodeParent) < 4 AndAlso DtR1(fd_cnNodeParent) > 0 Then
                    GoBtn1.BackColor = CategoryColor(DtR1(fd_cnNodeParent) - 1)
                Else
                    GoBtn1.BackColor = Color.Transparent
                End If
                GoBtn1.ForeColor = Color.Black

                GoBtn1.TextAlign = ContentAlignment.MiddleLeft

                GoBtn1.ImageAlign = ContentAlignment.MiddleRight
                GoBtn1.RightToLeft = Windows.Forms.RightToLeft.Yes
                GoBtn1.FlatStyle = FlatStyle.Flat
                GoBtn1.FlatAppearance.BorderSize = 0

                Me.Controls.Add(GoBtn1)
                GoBtn1.BringToFront()

                ' In Cellar mode the first visible button is passed straight to ImportGrid, so a
                ' goods page is shown without a click.
                If Common.DefaultSetting.StartUpMode = Common.StartUpModeEnum.Cellar And a = 0 Then
                    ImportGrid(GoBtn1, Nothing)
                End If
                a = a + 1
            Next

            ' GoBtn holds the last visible cellar button. If it is the only one, there is nothing
            ' to page between, so it is hidden too; outside Cellar mode the count stays 0 and this
            ' never fires.
            If GoBtnCount = 1 Then
                GoBtn.Visible = False
            End If

            ' PictureBox4 frames the button column. Its height covers at most 16 buttons, and it
            ' widens to 272 when a second column is needed. For example, 5 categories give a
            ' height of 5 × 47 + 25 = 260 and a width of 149.
            Dim Row As Integer = 133
            Dim ThisRowCategoryCount As Integer
            If table.Rows.Count > j Then
                ThisRowCategoryCount = j    '16
                PictureBox4.Width = 272
            Else
                ThisRowCategoryCount = table.Rows.Count
                PictureBox4.Width = 149
            End If
            PictureBox4.Location = New Point(Me.Width - PictureBox4.Width, PictureBox4.Location.Y)
            PictureBox4.Height = (ThisRowCategoryCount * 47) + 25
            StatusTxt.Font = New Font("B Nazanin", 10, FontStyle.Bold)
            ' The status shows the last queue value and today's order count divided by
            ' DivValQueue, rounded to a whole number by the "0" format. It is left blank when the
            ' queue value contains the ∞ sign.
            If Not QueueState.LastQue.ToString.Contains("∞") Then
                StatusTxt.Text = UiText.Labels(6) & ": " & QueueState.LastQue & QueueLineBreak & UiText.Labels(7) & ": " & (QueueState.TodayOrderCount / DivValQueue).ToString("0")
            Else
                StatusTxt.Text = ""
            End If

            OrderTimeTxt.Text = ""
            TotalPriceTxt.Text = CStr(0)
            DiscountTxt.Text = CStr(0)
            OrderNumberTxt.Text = UiText.Labels(8) & " "
            OrderNumberTxt.TextAlign = HorizontalAlignment.Center
            ' The pay-bill column set is cleared and rebuilt on every load, so the typed columns
            ' exist in this order before any rows are added.
            DgvPayBill.Columns.Clear()
            DgvPayBill.Columns.Add("Row", System.Type.GetType("System.Int32"))
            Dim PBGNameCol_t = DgvPayBill.Columns.Add("PBGName_t", System.Type.GetType("System.Int32"))
            DgvPayBill.Columns.Add(fd_cnNodeName)
            DgvPayBill.Columns.Add(fdFCnNodeID, System.Type.GetType("System.Int32"))
            Dim PBGPriceCol_t = DgvPayBill.Columns.Add("PBGPrice_t", System.Type.GetType("System.Decimal"))
            Dim PBGPriceWithDisCol_t = DgvPayBill.Columns.Add("PBGPriceWithDis_t", System.Type.GetType("System.Decimal"))
            Dim TotalPrice_t = DgvPayBill.Columns.Add("TotalPrice_t", System.Type.GetType("System.Decimal"))
            DgvPayBill.Columns.Add("PLGQty", System.Type.GetType("System.Int64"))
            Dim PBGNohCode_t = DgvPayBill.Columns.Add("PBGNohCode_t", System.Type.GetType("System.Int32"))
            Dim PLFGName_t = DgvPayBill.Columns.Add("PLFGName_t", System.Type.GetType("System.String"))
            Dim Description_t = DgvPayBill.Columns.Add("Description_t", System.Type.GetType("System.String"))
            Dim Guest_t = DgvPayBill.Columns.Add("Guest_t", System.Type.GetType("System.Int32"))
            Dim Internal_t = DgvPayBill.Columns.Add("Internal_t", System.Type.GetType("System.Int32"))
            Dim PLFGID = DgvPayBill.Columns.Add("PLFGID")
            Dim PLGID = DgvPayBill.Columns.Add("PLGID", System.Type.GetType("System.Int32"))
            Dim PBGDiscount_t = DgvPayBill.Columns.Add("PBGDiscount_t", System.Type.GetType("System.Int32"))

            DGVSelectedGoods.Columns(TotalPrice.Name).Width = 83

            DGVSelectedGoods.Columns(TotalPrice.Name).DefaultCellStyle.Format = "N0"
            DGVSelectedGoods.Columns(PBGName.Name).Visible = True
            ' These two columns show only when HidePrice is off, while the total price column
            ' shows only when it is on, so exactly one price view is visible at a time.
            DGVSelectedGoods.Columns(PBGNohCode.Name).Visible = CBool(1 And (Not Common.DefaultSetting.HidePrice))
            DGVSelectedGoods.Columns(ItemPrice.Name).Visible = CBool(1 And (Not Common.DefaultSetting.HidePrice))

            DGVSelectedGoods.Columns(TotalPrice.Name).Visible = Common.DefaultSetting.HidePrice
            ' Midloc offsets the number-button block inside Panel1. Cellar mode moves it 415
            ' pixels left and lower (Y 50 instead of 15).
            Dim Midloc As Point = New Point
            If Common.DefaultSetting.StartUpMode = Common.StartUpModeEnum.Cellar Then


                Midloc.Y = 50
                Midloc.X = -415


            Else
                Midloc.Y = 15

            End If

            ' Eleven numbered buttons are laid out in two rows: 1 to 6 on top and 7 to 11 one
            ' button height (20) lower. For example, f = 3 gets X = 6.5 × 30 + 3 × 30 = 285, and f
            ' = 7 gets X = 7 × 30 + 1 × 30 = 240, both plus Midloc.X. Their colours come from
            ' OneNumColorSetting at f − 1.
            For f As Integer = 1 To 11
                Dim one_btn As Button = New Button()
                one_btn.Name = "OneNumBtn" & f
                one_btn.BackColor = OneNumColorSetting(f - 1)
                one_btn.ImageAlign = ContentAlignment.MiddleCenter
                If f > 6 Then
                    one_btn.Size = New System.Drawing.Size(30, 20)
                    one_btn.Location = New Point(7 * one_btn.Size.Width + ((f - 6) * (one_btn.Size.Width - (0))) + Midloc.X, ScreenHeight - 200 + one_btn.Size.Height + Midloc.Y)

                Else
                    one_btn.Size = New System.Drawing.Size(30, 20)
                    one_btn.Location = New Point(6.5 * one_btn.Size.Width + ((f * one_btn.Size.Width)) + Midloc.X, ScreenHeight - 200 + Midloc.Y)

                End If
                one_btn.FlatStyle = FlatStyle.Flat
                one_btn.FlatAppearance.BorderSize = 0
                Panel1.Controls.Add(one_btn)
                AddHandler one_btn.MouseDown, AddressOf OneNumBtn_MouseDown
                ' The button matching the current OrderOption (OrderOption + 1 = f) is clicked in
                ' code, so the saved option is selected at start-up.
                If f = OrderOption + 1 Then
                    OneNumBtn_Click(one_btn, Nothing)
                End If
            Next

            ' The "now date" flag and checkbox are cleared before SetLoadJalali runs, so the date
            ' load starts from an unchosen state.
            CBNowDate.Checked = False
            NowDatePassed = False
            SetLoadJalali(True, True, Selected_Order_Type)


            Dim datehorizontal As Integer
            ' The date is converted to the Jalali calendar only when GoodSearchMinLength is below
            ' ShopTopic × 100; otherwise CurrentDate is used as is.
            If GoodSearchMinLength < Common.DefaultSetting.ShopTopic * 100 Then
                datehorizontal = ConvertToJalali(CurrentDate)
            Else
                datehorizontal = CurrentDate
            End If
            ' The date is read as a yyyymmdd integer. Adding 100 and dropping the first digit pads
            ' day and month to two digits. For example, 12345678 gives day "78", month "56" and
            ' year 1234.
            DAYCOMBOS.Text = ((100 + (datehorizontal Mod 100)).ToString.Substring(1))
            MONTHCOMBOS.Text = ((100 + (Math.Floor(datehorizontal / 100) Mod 100)).ToString.Substring(1))
            YEARCOMBOS.Text = (Math.Floor(datehorizontal / 10000))

            Panel1.BringToFront()
            LbTotalPriceUnit.Text = PrintUnit
            LbDiscountUnit.Text = PrintUnit


            ' The total column header combines a UI label with the print currency unit in
            ' brackets.
            DGVSelectedGoods.Columns(TotalPrice.Name).HeaderText = UiText.Labels(7) & " (" & PrintUnit & ")"

            Dim DgvHeaderCellStyle = New DataGridViewCellStyle()
            DgvHeaderCellStyle.Font = New Font(DGVSelectedGoods.ColumnHeadersDefaultCellStyle.Font.FontFamily, 6, FontStyle.Regular)
            DgvHeaderCellStyle.WrapMode = DataGridViewTriState.True

            ' Without the "write_3" right, the cancel button, canceled-orders grid and its search
            ' box are hidden, and the pay-bill orders grid is made as tall as DGVOrders.
            If Not RightP("write_3") Then
                CancelButt.Visible = False
                DGVCanceledOrders.Visible = False
                CanceledOrderTxt.Visible = False
                DGVPayBillOrders.Height = DGVOrders.Height

            End If

            ' Reset_Click clears the current order before the press status is set to Non. With
            ' HidePrice on, the left/right panel toggle is triggered once. The timer starts only
            ' after all controls are ready.
            Reset_Click()
            CurrentPressStatus = PressStatuse.Non
            If Common.DefaultSetting.HidePrice Then
                LeftandRight_MouseClick(LeftandRight, Nothing)
            End If
            Timer1.Enabled = True
            MyToolTip.UseFading = True
            MyToolTip.UseAnimation = True
            MyToolTip.IsBalloon = True
            MyToolTip.AutoPopDelay = 5000
            MyToolTip.InitialDelay = 100
            MyToolTip.ReshowDelay = 10

            ' These three report images are loaded without an existence check. If a file is
            ' missing the load stops here, and the column settings below are never applied.
            ReportReciepcButt.Image = System.Drawing.Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "Images\ReportBtn\ReportB.jpg")
            ReportNumberButt.Image = System.Drawing.Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "Images\ReportBtn\ReportN.jpg")
            ReporPriceButt.Image = System.Drawing.Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "Images\ReportBtn\ReportP.jpg")
            ' Each optional column is switched on or off together in the open, paid and canceled
            ' order grids, except the delivery column, which is always hidden in the canceled
            ' grid.
            DGVOrders.Columns(DeliveryValCol.Name).Visible = MyAppOptions.OpenGoodsPriceSell
            DGVPayBillOrders.Columns(DeliveryValCol1.Name).Visible = MyAppOptions.OpenGoodsPriceSell
            DGVCanceledOrders.Columns(DeliveryValCol2.Name).Visible = False

            DGVOrders.Columns(PrintValCol.Name).Visible = MyAppOptions.OrderPrintEnable
            DGVPayBillOrders.Columns(PrintValCol1.Name).Visible = MyAppOptions.OrderPrintEnable


            DGVCanceledOrders.Columns(PrintValCol2.Name).Visible = MyAppOptions.OrderPrintEnable


            DGVOrders.Columns(ReadyCol.Name).Visible = MyAppOptions.OpenFinishedPrice
            DGVPayBillOrders.Columns(ReadyCol1.Name).Visible = MyAppOptions.OpenFinishedPrice
            DGVCanceledOrders.Columns(ReadyCol2.Name).Visible = MyAppOptions.OpenFinishedPrice


            DGVOrders.Columns(GuestNumberCol.Name).Visible = MyAppOptions.EnableGuestNumber
            DGVPayBillOrders.Columns(GuestNumberCol1.Name).Visible = MyAppOptions.EnableGuestNumber
            DGVCanceledOrders.Columns(GuestNumberCol2.Name).Visible = MyAppOptions.EnableGuestNumber


            DGVOrders.Columns(NotificationValCol.Name).Visible = MyAppOptions.EnableOrderValue
            DGVPayBillOrders.Columns(NotificationValCol1.Name).Visible = MyAppOptions.EnableOrderValue
            DGVCanceledOrders.Columns(NotificationValCol2.Name).Visible = MyAppOptions.EnableOrderValue
            ' The canceled-order search box can be disabled by option, and it is always taken out
            ' of the tab order.
            CanceledOrderTxt.Enabled = Not MyAppOptions.DisableCancelOrderSearch
            CanceledOrderTxt.TabStop = False

        Catch ex As Exception
            ' Tags the exception with the load routine's name before handing it to the shared
            ' handler.
            ex.Source = "Form_Load"
            ExceptionHandler(ex)
        End Try

    End Sub

End Class
End Namespace
