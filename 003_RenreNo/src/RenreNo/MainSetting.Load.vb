' Sets up a settings form and handles leaving it. On load, while FirstOpenPending is set, it hides
' controls by store line, language and user rights, removes tab pages the user may not use, and
' binds grid combo columns to the Goods and DeliveryType tables. Tab titles are drawn by hand;
' while the same flag is set, a draw also resizes the tab control and moves SaveQuote. On exit,
' CheckSave uses NameTab and SaveWorks to decide whether to offer a save and which save buttons to
' fire, and then another form is opened.
Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, Load does its setup and CheckSave shows no prompt.
    ''' </summary>
    Dim FirstOpenPending As Boolean
    ''' <summary>
    ''' Compared with tab page names in CheckSave to choose which save buttons to fire.
    ''' </summary>
    Dim NameTab As String
    ''' <summary>
    ''' When False, CheckSave returns without asking.
    ''' </summary>
    Dim SaveWorks As Boolean

    Private Sub MainSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setup runs only when FirstOpenPending is set, and FirstOpenPending is cleared at the end, so it runs once each
        ' time the flag is set.
        If FirstOpenPending Then

            ' Kiosk stores lose the table-number button; every other line loses both good-type
            ' topic buttons.
            If myStore.StoreLine = LineTypes.Kiosk Then
                Butt_AddTableNumber.Visible = False
            Else
                Butt_AddGoodTypeTopic.Visible = False

                Butt_AddGoodTypeTopicMsg.Visible = False
            End If

            ' Fits the tab control to the parent form, leaving 85 pixels at the bottom. For
            ' example, a parent height of 800 with the tab control at Y 40 gives 675.
            TabControl_Main.Height = ParentMainForm.Height - 85 - TabControl_Main.Location.Y
            ' Toolbar is False inside this block, so these lines uncheck and disable the courier
            ' option and its message box.
            If Not myStore.Toolbar Then

                CBCourier.Checked = myStore.Toolbar
                CBCourier.Enabled = myStore.Toolbar
                Txt_CourierFishMessage.Enabled = myStore.Toolbar
            End If
            If Not myStore.IsEnglish Then
                StoreName_EnTxt.Visible = False
                Txt_FishMessage_En.Visible = False
                Txt_KioskFishMessage_En.Visible = False
                Butt_AddHadith_En.Visible = False
                Butt_AddPoem_En.Visible = False
                Butt_AddQuote_En.Visible = False
                Butt_AddAll_En.Visible = False
                Label26.Visible = False
                Label25.Visible = False
                Label27.Visible = False
            End If
            IF3_MainSetting(Nothing, Nothing)

            If Not CheckRoll_Main(Roll_Class.CreateAdmin) Then
                TabControl_Main.TabPages.Remove(TabUserMeneger)

            End If
            If Not CheckRoll_Main(Roll_Class.ClearOrders) Then
                ResetOrderButt.Visible = False

            End If

            ' Checks the role directly rather than through CheckRoll_Main, so only SuperAdmin
            ' users keep the reset button.
            If MainUser.User_Roll <> Roll_Class.SuperAdmin Then
                ResetButt.Visible = False
            End If

            If Not CheckRoll_Main(Roll_Class.SettingSensors) Then
                TabControl_Main.TabPages.Remove(TabSMSPanel)
            End If

            If Not CheckRoll_Main(Roll_Class.SaveSensorData) Then
                TabControl_Main.TabPages.Remove(TabPrinterManager)
            End If

            If Not CheckRoll_Main(Roll_Class.Saloon) Then
                TabControl_Main.TabPages.Remove(TabSaloon)
            End If

            ' Without lottery rights the lottery tab is always removed. The award tab stays only
            ' when SettingForm.IsLottery is set, and then its gift grids are hidden and discount
            ' is forced.
            If Not CheckRoll_Main(Roll_Class.SettingLotteries) Then

                If Not SettingForm.IsLottery Then
                    TabControl_Main.TabPages.Remove(TabAwardSetting)
                Else
                    Label17.Visible = False
                    DGVGiftPlan.Visible = False
                    DGVGifts.Visible = False

                    SaveGift.Visible = False
                    SaveGiftPlan.Visible = False
                    RBDiscount.Checked = True
                    RBAward.Visible = False
                End If

                TabControl_Main.TabPages.Remove(TabLottery)
            End If
            If Not CheckRoll_Main(Roll_Class.CreateStore) Then
                TabControl_Main.TabPages.Remove(TabStoreManagement)
            End If

            If Not CheckRoll_Main(Roll_Class.CreateAdmin) Then
                TabControl_Main.TabPages.Remove(TabUserMeneger)
            End If

            ' With the Counter feature, the saloon tab is relabelled for counters and the image
            ' column is hidden.
            If CheckFeature_Main(Roll_Class.Counter) Then
                TabSaloon.Text = "Counters Setting"
                TextBox4.Text = " Counter Name (English) "
                DGVSaloon.Columns(ImaColSaloon.Name).Visible = False
            End If


            ' With neither mode granted, the kiosk tab and every kiosk message control are hidden.
            If Not CheckRoll_Main(Roll_Class.KioskMode) And Not CheckRoll_Main(Roll_Class.TabletMode) Then


                TabControl_Main.TabPages.Remove(TabKiosk)
                Txt_KioskFishMessage.Visible = False
                Label20.Visible = False
                Txt_KioskFishMessage_En.Visible = False
                Label25.Visible = False
                Txt_KioskDisplayMessage.Visible = False
                Label45.Visible = False
            Else

                RBKiosk.Visible = CheckRoll_Main(Roll_Class.KioskMode)
                RBTablet.Visible = CheckRoll_Main(Roll_Class.TabletMode)
                RBKiosk.Checked = CheckRoll_Main(Roll_Class.KioskMode)
                ' When both modes are granted, Kiosk starts checked and Tablet starts unchecked.
                RBTablet.Checked = CheckRoll_Main(Roll_Class.TabletMode) And Not CheckRoll_Main(Roll_Class.KioskMode)

                ' With only one mode granted there is nothing to choose, so both radio buttons are
                ' hidden. The tab and caption then take that mode's texts, for example entries 450
                ' and 451 for Kiosk only.
                If Not (CheckRoll_Main(Roll_Class.KioskMode) And CheckRoll_Main(Roll_Class.TabletMode)) Then
                    RBKiosk.Visible = False
                    RBTablet.Visible = False

                    If CheckRoll_Main(Roll_Class.KioskMode) Then
                        TabKiosk.Text = y_Global(450)
                        TextBox8.Text = y_Global(451)
                    ElseIf CheckRoll_Main(Roll_Class.TabletMode) Then
                        TabKiosk.Text = y_Global(452)
                        TextBox8.Text = y_Global(453)
                    End If
                End If

            End If

            ' The goods combo column shows YHIDKey and stores IDKey.
            Dim GoodsID As DataTable = ExecuteAndFillDatatable("select * from Goods", True, True, True, 30UI, False, True)

            Col_goodID.DataSource = GoodsID
            Col_goodID.DisplayMember = YHIDKey
            Col_goodID.ValueMember = IDKey


            Dim ty As DataTable = ExecuteAndFillDatatable("select * from DeliveryType", True, True, True, 30UI, False, True)

            ' Adds a row with a null delivery ID, labelled with text 455, so the combo column
            ' offers a choice with no delivery type.
            Dim dr As DataRow = ty.NewRow()

            dr(YHIDKey) = y_Global(455)

            dr(DeliveryIDKey) = DBNull.Value


            ty.Rows.Add(dr)

            DeliveryTypeIDCol.DataSource = ty
            DeliveryTypeIDCol.DisplayMember = YHIDKey
            DeliveryTypeIDCol.ValueMember = DeliveryIDKey

            ' The grid gets a separate copy of the delivery types with ID above zero, so grid
            ' edits do not change the combo column's list. When no row matches, an empty table
            ' with the same columns is used.
            Dim deliveryRows As DataRow() = ty.Select("ID > 0")
            DGV_DeliveryTypes.DataSource = If(deliveryRows.Length > 0, deliveryRows.CopyToDataTable, ty.Clone())


            ' CBAccount and its label are only ever shown here, never hidden.
            GetDataAryaButt.Visible = myStore.ConnectServer
            If myStore.CanArya Then
                CBAccount.Visible = True
                Label46.Visible = True
            End If


            Txt_CourierFishMessage.Visible = SettingForm.IsToolbar
            Lb_CourierMsg.Visible = SettingForm.IsToolbar
        End If
        ' Cleared whether or not setup ran.
        FirstOpenPending = False
    End Sub

    Private Sub TabControl_Main_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControl_Main.DrawItem
        Dim g As Graphics
        Dim strTitle As String
        Dim _x As Integer
        Dim _y As Integer
        Dim stringSize As SizeF
        Dim tc As TabControl = CType(sender, TabControl)

        g = e.Graphics
        'Get the item from the collection.
        strTitle = tc.TabPages(e.Index).Text

        stringSize = g.MeasureString(strTitle, tc.Font)
        ' Draws the title 6 pixels from the tab's left edge and centres it vertically. For
        ' example, a bounds height of 24 and a text height of 14 give a top offset of 5.
        _x = e.Bounds.Left + 6
        _y = e.Bounds.Top + (e.Bounds.Height - stringSize.Height) / 2
        g.DrawString(strTitle, tc.Font, Brushes.Black, _x, _y)

        If FirstOpenPending Then
            ' Stretches the tab control to the bottom of this form.
            TabControl_Main.Height = Me.Height - TabControl_Main.Location.Y
            ' Moves SaveQuote below the quote grid. This runs only while FirstOpenPending is set, and FirstOpenPending is
            ' cleared next, so later redraws do not push the button down again.
            SaveQuote.Location = New Point(SaveQuote.Location.X, SaveQuote.Location.Y + DGVQuote.Height + 10)
            FirstOpenPending = False
        End If
    End Sub

    Private Sub Exit_But_Click(sender As Object, e As EventArgs) Handles Exit_But.Click
        ' Runs before the form is switched, so a save the user accepts happens while this form's
        ' controls still hold the edits.
        CheckSave()
        If myIsSuperAdmin Then
            ParentMainForm.OpenForm(SuperMangerForm)
        Else
            ParentMainForm.OpenForm(ManagerForm)
        End If
    End Sub

    Private Sub CheckSave()
        ' No prompt while FirstOpenPending is set or when SaveWorks is False. On No, nothing is saved.
        If FirstOpenPending Or Not SaveWorks Then Exit Sub

        ' Yes/No question box, right-aligned with right-to-left reading.
        Dim UserAnswer = MsgBox(y_Global(454), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, y_Global(99))
        If UserAnswer = MsgBoxResult.Yes Then
            ' NameTab picks the save handlers. Some tabs fire two of them, in the order shown, and
            ' a tab not listed here saves nothing. Each save button is passed as the sender with
            ' no event args.
            If NameTab = TabStoreManagement.Name Then
                SaveButtons_Click(SaveStore, Nothing)
            ElseIf NameTab = TabSMSPanel.Name Then
                SaveButtons_Click(SaveSMS, Nothing)
            ElseIf NameTab = TabUserMeneger.Name Then
                SaveButtons_Click(SaveUserManager, Nothing)
                SaveButtons_Click(SaveRollAccess, Nothing)
            ElseIf NameTab = TabPrinterManager.Name Then
                SaveButtons_Click(SavePrinter, Nothing)
                SaveButtons_Click(SavePrintSetting, Nothing)

            ElseIf NameTab = TabAwardSetting.Name Then
                SaveButtons_Click(SaveAwardSetting, Nothing)
            ElseIf NameTab = TabSaloon.Name Then
                SaveButtons_Click(SaveSaloon, Nothing)
                SaveButtons_Click(SaveTable, Nothing)
            ElseIf NameTab = TabQuoted.Name Then
                SaveButtons_Click(SaveQuote, Nothing)
            ElseIf NameTab = TabKiosk.Name Then
                SaveButtons_Click(SaveKiosk, Nothing)

            End If
        End If
    End Sub

End Class
End Namespace
