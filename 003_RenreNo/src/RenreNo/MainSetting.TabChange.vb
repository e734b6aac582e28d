' Fills the controls of whichever tab is now selected on the main settings form, taking values
' from the current store object, the shared print and feature settings, and database queries. When
' the tab name differs from the previous one it first calls OpenTab, then raises OpenTabLoading
' while it loads and clears it again at the end, together with Reload. PrePage records the tab
' just loaded so the next event can tell whether the tab really changed. Most lookup lists get one
' extra row that shows localized text 456 with an ID of 0 or DBNull, so a stored empty or zero
' reference still has an entry to select.
Imports CalraRel
Imports System.Data.SqlClient
Imports TaxCollectData.Library
Imports Newtonsoft.Json
Imports System.Drawing.Text
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports System.Windows
Imports LanviRa.Valtetec

Namespace RenreNo
Partial Public Class MainSetting
    Inherits Form

#Region "Menu Select"

    ''' <summary>
    ''' The handler runs for both SelectedIndexChanged and TabIndexChanged, so one tab switch can
    ''' run it more than once. Each run rebuilds the tab's data sources from the database, so a
    ''' second run repeats the queries but does not duplicate tree nodes or placeholder rows.
    ''' </summary>
    Private Sub TabControl_Main_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl_Main.SelectedIndexChanged, TabControl_Main.TabIndexChanged
        ' PrePage is written only at the end of this method, so OpenTab runs only when the
        ' selected tab's name differs from the tab loaded last time.
        If PrePage <> TabControl_Main.SelectedTab.Name Then
            OpenTab()
        End If
        ' OpenTabLoading stays True while every control below is filled, so handlers that check it
        ' can tell programmatic changes from user edits. This matters because setting Checked,
        ' Value and SelectedValue raises the controls' change events.
        OpenTabLoading = True

        ' The store management tab, the message tab and a tab with an empty name all share this
        ' branch, so each of them shows the same store fields.
        If TabControl_Main.SelectedTab.Name = TabStoreManagement.Name Or TabControl_Main.SelectedTab.Name = "" Or TabControl_Main.SelectedTab.Name = Tab_Msg.Name Then

            ' The background is white when the store has no logo and silver when it has one.
            ' Assigning Nothing to Image then clears any picture left from an earlier load.
            If ThisStore.Logo Is Nothing Then
                LogoPic.BackColor = Color.White
            Else
                LogoPic.BackColor = Color.Silver
            End If
            LogoPic.Image = ThisStore.Logo

            If ThisStore.Logo2 Is Nothing Then
                PB_SecondLogo.BackColor = Color.White
            Else
                PB_SecondLogo.BackColor = Color.Silver
            End If
            PB_SecondLogo.Image = ThisStore.Logo2

            StoreNameTxt.Text = ThisStore.StoreName
            StoreName_EnTxt.Text = ThisStore.Name_En
            CBWaitingTime.Checked = General.PrintSetting.ActiveWaitingTime
            Txt_FishMessage.Text = ThisStore.FishMessage
            Txt_CourierFishMessage.Text = ThisStore.CourierFishMessage
            Txt_KioskFishMessage.Text = ThisStore.KioskFishMessage
            Txt_KioskDisplayMessage.Text = ThisStore.DisplayMessage
            Txt_FishMessage_En.Text = ThisStore.FishMessage_En
            Txt_KioskFishMessage_En.Text = ThisStore.KioskFishMessage_En

            ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored number falls
            ' outside the control's Minimum and Maximum. The same holds for the tax and discount
            ' fields below.
            AddedTimeVal.Value = ThisStore.Added_Time

            NUDTax.Value = ThisStore.TaxPercent

            DisPerTotal.Value = ThisStore.AutoDiscount
            DisPerKiosk.Value = ThisStore.AutoDiscountKiosk

            ' These selections apply to whatever data source the combos already have. When Tablet
            ' access is granted, they are set again after the combos are rebound further down.
            CBAccount.SelectedValue = ThisStore.GarantyAccount
            CBTax_P.SelectedValue = ThisStore.TaxAccount

            CBCourier.Checked = General.TaxCollect.Active_Courier
            CBDiscount.Checked = General.TaxCollect.ActiveDiscount
            CBPager.Checked = General.TaxCollect.Active_Pager
            CBBespokenActive.Checked = General.TaxCollect.Active_Bespoken
            CBCashPrint.Checked = General.TaxCollect.Active_CashPrint
            CBCashPrintNetOrder.Checked = General.TaxCollect.ActiveCashPrintNetOrder
            CBColorGoodType.Checked = General.TaxCollect.ActiveGoodTypeColor
            CBGoodIDShow.Checked = General.TaxCollect.ActiveGoodNumber
            CBSeperationKioskPrint.Checked = General.TaxCollect.Active_SeperationKioskPrint
            CBOficialPrint.Checked = General.TaxCollect.Active_OficialPrint
            CBRePrint.Checked = General.TaxCollect.Active_RePrint
            CBZero.Checked = General.TaxCollect.Active_Zero
            CBRest.Checked = General.TaxCollect.Active_Rest
            CBInstancePrintForCourier.Checked = General.TaxCollect.ActiveInstancePrintForCourier
            CBInstancePrintForTablet.Checked = General.TaxCollect.ActiveInstancePrintForTablet
            CBInstancePrintForKiosk.Checked = General.TaxCollect.ActiveInstancePrintForKiosk
            CBInstancePrintForKioskCash.Checked = General.TaxCollect.ActiveInstancePrintForKioskCash

            CBAddedValue.Checked = General.TaxCollect.ActiveAdded_Value
            CBDiscount.Checked = General.TaxCollect.ActiveDiscount
            CBRefreshOrders.Checked = General.TaxCollect.ActiveRefreshOrders
            CBNetActive.Checked = General.TaxCollect.ActiveNet
            CBAccountingOrder.Checked = General.TaxCollect.ActiveAccountingOrder
            CBAccountingFacture.Checked = General.TaxCollect.ActiveAccountingFacture
            CBSendCourierSMSAutomatically.Checked = General.TaxCollect.ActiveSendCourierSMSAutomatically
            CBSendBuySMSAutomatically.Checked = General.TaxCollect.ActiveSendBuySMSAutomatically
            CBPreparationPrintForCourier.Checked = General.TaxCollect.ActivePreparationPrintForCourier

            CBPrintForCourier.Checked = General.TaxCollect.ActivePrintForCourier
            CB_PrintForEditedOrder.Checked = General.TaxCollect.ActivePrintForEditedOrder
            CB_PrintForCancelOrder.Checked = General.TaxCollect.ActivePrintForCancelOrder

            CBUpdateDelivery.Checked = General.TaxCollect.ActiveUpdateDeliverytoNetCash

            CBFontFit.Checked = General.TaxCollect.ActiveFontFit
            CBShowPrintVal.Checked = General.TaxCollect.ActiveShowPrintVal
            CBShowReady.Checked = General.TaxCollect.ActiveShowReady
            CBShowGuestNumber.Checked = General.TaxCollect.ActiveShowGuestNumber
            CBShowDeliveryVal.Checked = General.TaxCollect.ActiveShowDeliveryVal
            CBShowNotification.Checked = General.TaxCollect.ActiveShowNotification
            CBBarcodeforReadyDelivery.Checked = General.TaxCollect.ActiveBarcodeForDeliveryOrder

            CBNotifyTabletOrder.Checked = General.TaxCollect.ActiveNotifyTabletOrder
            CBNotifyKioskOrder.Checked = General.TaxCollect.ActiveNotifyKioskOrder
            CBNotifyNetOrder.Checked = General.TaxCollect.ActiveNotifyNetOrder

            CBPrintAfterConfirmDastiOrder.Checked = General.TaxCollect.ActivePrintAfterConfirmDastiOrder

            CB_Cal_Butt.Checked = General.TaxCollect.ActiveCalcDisputedPrice
            CB_Key_Butt.Checked = General.TaxCollect.ActiveKey

            CB_OrderInfo.Checked = General.TaxCollect.Active_OrderInfo
            CB_AboutValtetec.Checked = General.TaxCollect.Active_AboutValtetecSUP

            ' The saved Mode_Api flag picks the radio button: True selects the detached mode and
            ' False selects the total mode.
            If General.TaxCollect.Mode_Api Then
                RBDetachMode.Checked = True
            Else
                RBTotalMode.Checked = True
            End If
            ' Visibility follows the saved ActiveAdded_Value setting, not the checkbox just
            ' filled, so the tax mode and percentage appear only once that setting is on.
            RBDetachMode.Visible = General.TaxCollect.ActiveAdded_Value
            RBTotalMode.Visible = General.TaxCollect.ActiveAdded_Value
            NUDTax.Visible = General.TaxCollect.ActiveAdded_Value
            Label29.Visible = General.TaxCollect.ActiveAdded_Value

            ' The discount labels and the two discount inputs appear only when the saved
            ' ActiveDiscount setting is on.
            Label30.Visible = General.TaxCollect.ActiveDiscount
            Label31.Visible = General.TaxCollect.ActiveDiscount
            Label28.Visible = General.TaxCollect.ActiveDiscount
            Label32.Visible = General.TaxCollect.ActiveDiscount
            DisPerTotal.Visible = General.TaxCollect.ActiveDiscount
            DisPerKiosk.Visible = General.TaxCollect.ActiveDiscount


            Dim DTGadget As DataTable
            ' SQLQuery returns Nothing when it fails and leaves text in ErrorMessage. A message
            ' box appears only when both are true.
            DTGadget = SQLQuery("Select * From Gadget", True, True, True, 30, False, True)
            If DTGadget Is Nothing And ErrorMessage <> "" Then
                MsgBox(ErrorMessage, Tools.MsgType, Tools.MessageTitle)
            End If
            ' Only the first Gadget row is read, and only its third column, which holds the
            ' starting order number. A DBNull there, or an empty table, leaves the control's
            ' current value as it was.
            If Not DTGadget Is Nothing AndAlso DTGadget.Rows.Count <> 0 Then
                If DTGadget.Rows(0)(2) IsNot DBNull.Value Then StartOrderNumberVal.Value = DTGadget.Rows(0)(2)
            End If


            ' Account selection is offered only with Tablet access. Without it, the account labels
            ' and combos are hidden instead of filled.
            If AccessInfo("Tablet") Then
                Dim DTAccount As DataTable
                DTAccount = SQLQuery("Select * From vAccount_P", True, True, True, 30, False, True)
                Dim DRowAccount As DataRow
                If DTAccount Is Nothing Then
                    MsgBox(ErrorMessage)
                Else
                    ' The appended row has ID 0, so a store whose guaranty account is 0 selects
                    ' this localized placeholder instead of leaving the combo with no match.
                    DRowAccount = DTAccount.NewRow
                    DRowAccount("LName") = CtrlText_LSet.Item(456)
                    DRowAccount("ID") = 0
                    DTAccount.Rows.Add(DRowAccount)
                    CBAccount.DataSource = DTAccount
                    CBAccount.DisplayMember = "LName"
                    CBAccount.ValueMember = "ID"
                    CBAccount.SelectedValue = ThisStore.GarantyAccount


                    ' Each account combo gets its own freshly queried table, so selecting in one
                    ' combo never moves another.
                    DTAccount = SQLQuery("Select * From vAccount_C", True, True, True, 30, False, True)
                    DRowAccount = DTAccount.NewRow
                    DRowAccount("LName") = CtrlText_LSet.Item(456)
                    DRowAccount("ID") = 0
                    DTAccount.Rows.Add(DRowAccount)
                    CBCash.DataSource = DTAccount
                    CBCash.DisplayMember = "LName"
                    CBCash.ValueMember = "ID"
                    CBCash.SelectedValue = ThisStore.CashAccount

                    DTAccount = SQLQuery("Select * From vAccount_Tax_P", True, True, True, 30, False, True)
                    DRowAccount = DTAccount.NewRow
                    DRowAccount("LName") = CtrlText_LSet.Item(456)
                    DRowAccount("ID") = 0
                    DTAccount.Rows.Add(DRowAccount)
                    CBTax_P.DataSource = DTAccount
                    CBTax_P.DisplayMember = "LName"
                    CBTax_P.ValueMember = "ID"
                    CBTax_P.SelectedValue = ThisStore.TaxAccount

                    ' CBLedgerTax binds to the same table as CBTax_P. Its own BindingContext gives
                    ' it a separate currency manager, so choosing a ledger does not change the tax
                    ' account selection and the reverse.
                    CBLedgerTax.BindingContext = New BindingContext
                    CBLedgerTax.DataSource = DTAccount
                    CBLedgerTax.DisplayMember = "LName"
                    CBLedgerTax.ValueMember = "ID"
                    CBLedgerTax.SelectedValue = ThisStore.TaxLedger

                End If
            Else
                Label46.Visible = False
                Label47.Visible = False
                Label52.Visible = False
                CBAccount.Visible = False
                CBCash.Visible = False
                CBTax_P.Visible = False
            End If

            Dim DTStore As DataTable
            ' The store list also gets a placeholder row with ID 0. A PackageStoreID of 0
            ' therefore shows the placeholder text.
            DTStore = SQLQuery("Select * From vStore", True, True, True, 30, False, True)
            Dim DRowStore As DataRow

            DRowStore = DTStore.NewRow
            DRowStore("LName") = CtrlText_LSet.Item(456)
            DRowStore("ID") = 0
            DTStore.Rows.Add(DRowStore)
            CBStore.DataSource = DTStore
            CBStore.DisplayMember = "LName"
            CBStore.ValueMember = "ID"
            CBStore.SelectedValue = ThisStore.PackageStoreID



        ElseIf TabControl_Main.SelectedTab.Name = TabSMSPanel.Name Then
            ' Masking is set before the password is written, so the stored SMS password is never
            ' shown as plain text in the box.
            SMSPass.PasswordChar = "*"
            NUDLineType.Text = ThisStore.SMSConfig.SMSLineNumber
            SMSCode.Text = ThisStore.SMSConfig.SMSCode
            SMSUser.Text = ThisStore.SMSConfig.SMSUserName
            SMSPass.Text = ThisStore.SMSConfig.SMSPassword
            SMSSellTxt.Text = ThisStore.SMSConfig.SMSSellMessage
            SMSSellWebsiteTxt.Text = ThisStore.SMSConfig.SMSSellWebsiteMessage
            SMSReadyTxt.Text = ThisStore.SMSConfig.SMSReadyMessage
            SMSCourierTxt.Text = ThisStore.SMSConfig.SMSCourierMessage
            SMSTableEmptyTxt.Text = ThisStore.SMSConfig.SMSTableIsEmpty
            ' SelectedIndex throws ArgumentOutOfRangeException if the stored panel index is below
            ' -1 or not less than the number of panel items.
            CBSMSPanel.SelectedIndex = ThisStore.SMSConfig.SMSPanelIndex

        ElseIf TabControl_Main.SelectedTab.Name = TabUserMeneger.Name Then
            ' The role table is kept in DTRole and TabBlesAccess. The same table feeds both the
            ' grid's role column and the CBRoll combo.
            DTRole = SQLQuery("Select * From Role", True, True, True, 30, False, True)
            TabBlesAccess = DTRole
            RollIDCol.DataSource = DTRole
            RollIDCol.DisplayMember = "LName"
            RollIDCol.ValueMember = "ID"

            CBRoll.DataSource = DTRole
            CBRoll.DisplayMember = "LName"
            CBRoll.ValueMember = "ID"
            ' Clearing SelectedItem leaves the role combo with no role chosen after binding,
            ' instead of the first row that binding would pick.
            CBRoll.SelectedItem = Nothing

            ' The raw access grid and the permission tree stay hidden after loading; the tree is
            ' only rebuilt here.
            DGVAccess.Visible = False
            TriStateTreeView1.Visible = False
            Dim DTRoleAccess As DataTable
            DTRoleAccess = SQLQuery("Select * From RoleAccess order by ID", True, True, True, 30, False, True)
            DGVAccess.DataSource = DTRoleAccess

            ' Child nodes of each top-level group are removed first, so visiting this tab again
            ' does not stack duplicate permission nodes.
            For i As Integer = 0 To TriStateTreeView1.Nodes.Count - 1
                TriStateTreeView1.Nodes(i).Nodes.Clear()
            Next
            ' Each access row, in ID order, is matched against the top-level nodes by comparing
            ' its third column with the node's Tag. It becomes a child of the first matching group
            ' only, and Exit For stops the search. A row whose group value matches no top-level
            ' Tag gets no node.
            For i As Integer = 0 To DTRoleAccess.Rows.Count - 1
                For j As Integer = 0 To TriStateTreeView1.Nodes.Count - 1
                    If TriStateTreeView1.Nodes(j).Tag = DTRoleAccess.Rows(i)(2) Then
                        ' For the Manager program type, a row whose LName equals this exact
                        ' literal gets localized text 463 instead. The change is written into the
                        ' DataTable, so DGVAccess, which is bound to that table, shows the new
                        ' text too.
                        If ThisStore.ProgramType = ProgramType.Manager AndAlso DTRoleAccess.Rows(i)("LName") = "تعمیر ساعت" Then
                            DTRoleAccess.Rows(i)("LName") = CtrlText_LSet.Item(463)
                        End If
                        Dim Node As TreeNode
                        Node = New TreeNode(DTRoleAccess.Rows(i)("LName"))
                        ' Each child node keeps the access row's ID in Tag and has its Name set to
                        ' "3".
                        Node.Tag = DTRoleAccess.Rows(i)("ID")
                        Node.Name = "3"
                        TriStateTreeView1.Nodes(j).Nodes.Add(Node)
                        Exit For
                    End If
                Next
            Next

            ' The same variable now holds the user list, and the access table stays bound to
            ' DGVAccess.
            DTRoleAccess = SQLQuery("Select * From vUser", True, True, True, 30, False, True)
            DGVUserManager.DataSource = DTRoleAccess

        ElseIf TabControl_Main.SelectedTab.Name = TabPrinterManager.Name Then
            ' PrinterNameList starts as a new empty list on every visit to this tab.
            PrinterNameList = New List(Of Integer)
            ' INSTALLED PRINTERS.
            PrinterNameCol.Items.Clear()
            ' The printer name column offers only the printers installed on this machine.
            For Each StrPrinter As Object In Printing.PrinterSettings.InstalledPrinters
                PrinterNameCol.Items.Add(StrPrinter)
            Next
            Dim DTPrinterType As DataTable
            DTPrinterType = SQLQuery("Select * From PrinterType", True, True, True, 30, False, True)
            PrinterTypeIDCol.DataSource = DTPrinterType
            PrinterTypeIDCol.DisplayMember = "LName"
            PrinterTypeIDCol.ValueMember = "ID"

            '--------------------------------------------------
            Dim DTGoodType As DataTable
            DTGoodType = SQLQuery("Select * From GoodType", True, True, True, 30, False, True)
            Dim DrowGoodType As DataRow
            DrowGoodType = DTGoodType.NewRow
            ' The good type placeholder uses DBNull as its ID, so printer rows with no good type
            ' show the localized placeholder instead of a blank cell.
            DrowGoodType("ID") = DBNull.Value
            DrowGoodType("LName") = CtrlText_LSet.Item(456)
            DTGoodType.Rows.Add(DrowGoodType)
            GoodTypeIDCol.DataSource = DTGoodType
            GoodTypeIDCol.DisplayMember = "LName"
            GoodTypeIDCol.ValueMember = "ID"

            '-------------------------------------------------
            Dim DTPrinter As DataTable
            DTPrinter = SQLQuery("Select * From Printer", True, True, True, 30, False, True)
            DGVPrinter.DataSource = DTPrinter

            CBQR.Checked = General.PrintSetting.ActiveQR
            CBBarcode.Checked = General.PrintSetting.ActiveBarcode
            CBBespoken.Checked = General.PrintSetting.ActiveBespoken
            CBLandscape.Checked = General.PrintSetting.ActiveLandscape
            CBTableHeader.Checked = General.PrintSetting.ActiveReadyHedaer
            CBElseGoodTypeShow.Checked = General.PrintSetting.ActiveElseGoodTypeShow
            CBWaitingTime.Checked = General.PrintSetting.ActiveWaitingTime
            CBCashierNameShow.Checked = General.PrintSetting.ActiveCashierNameShow
            CBPayBillShow.Checked = General.PrintSetting.ActivePayBillShow
            CBShowPrinterName.Checked = General.PrintSetting.ActiveShowPrinterName
            CBKioskOrderShow.Checked = General.PrintSetting.ActiveKioskOrderShow
            CBChildSubtitleShow.Checked = General.PrintSetting.ActiveChildSubtitleShow
            CBPlaceShow.Checked = General.PrintSetting.ActivePlaceShow
            CBItemsNumber.Checked = General.PrintSetting.ActiveItemsNumber
            CBTotalNumber.Checked = General.PrintSetting.ActiveTotalNumber
            CBFillRect_BorderRect.Checked = General.PrintSetting.ActiveFillRect_BorderRect
            CBMergePrint.Checked = General.PrintSetting.ActiveMergePrint
            CBWaitingOnes.Checked = General.PrintSetting.ActiveWaitingOnes
            CBGuestNo.Checked = General.PrintSetting.ActiveGuestNo
            CBBarcodeforReadyPlace.Checked = General.PrintSetting.ActiveBarcodeForPlaceOrder
            CBReadyforDelivery.Checked = General.PrintSetting.ActiveReadyForDelivery
            CBNotShowReadyforDeliveryOrderNo.Checked = General.PrintSetting.ActiveNotShowReadyforDeliveryOrderNo
            CBDiffDelivery.Checked = General.PrintSetting.ActiveDiffDelivery
            CBNotPrintDateTime.Checked = General.PrintSetting.ActiveNotPrintDateTime

        ElseIf TabControl_Main.SelectedTab.Name = TabAwardSetting.Name Then
            ' ReadySettingRBs runs first because the gift tables below load only when SaveGift
            ' ends up visible.
            ReadySettingRBs(RBAward, Nothing)
            If SaveGift.Visible = True Then
                Dim DTTemp As DataTable
                DTTemp = SQLQuery("Select * From Rank", True, True, True, 30, False, True)
                ' RankIDColGift is bound to the Rank table before the placeholder row is added.
                ' Because it is the same table, the placeholder also appears in that column.
                RankIDColGift.DataSource = DTTemp
                RankIDColGift.DisplayMember = "LName"
                RankIDColGift.ValueMember = "ID"

                Dim dRowrank As DataRow
                dRowrank = DTTemp.NewRow
                dRowrank("LName") = CtrlText_LSet.Item(456)
                dRowrank("ID") = DBNull.Value
                DTTemp.Rows.Add(dRowrank)
                RankIDColGiftPlan.DataSource = DTTemp
                RankIDColGiftPlan.DisplayMember = "LName"
                RankIDColGiftPlan.ValueMember = "ID"

                ' DTTemp now points to a new table. RankIDColGiftPlan keeps the Rank table bound
                ' above.
                DTTemp = SQLQuery("Select * From GiftTbl", True, True, True, 30, False, True)
                DGVGifts.DataSource = DTTemp

                Dim dRowGift As DataRow
                Dim DTGift As DataTable

                ' GiftTbl is queried a second time so the plan column gets its own copy with a
                ' placeholder. The gift grid therefore never shows that extra row.
                DTGift = SQLQuery("Select * From GiftTbl", True, True, True, 30, False, True)
                dRowGift = DTGift.NewRow
                dRowGift("LName") = CtrlText_LSet.Item(456)
                dRowGift("ID") = DBNull.Value
                DTGift.Rows.Add(dRowGift)
                GiftIDColGiftPlan.DataSource = DTGift
                GiftIDColGiftPlan.DisplayMember = "LName"
                ' The gift plan column shows LName but stores GiftID, not the ID column.
                GiftIDColGiftPlan.ValueMember = "GiftID"

                DTTemp = SQLQuery("Select * From GiftPlanView", True, True, True, 30, False, True)
                DGVGiftPlan.DataSource = DTTemp

            End If

        ElseIf TabControl_Main.SelectedTab.Name = TabLottery.Name Then

            Dim DTRank As DataTable
            DTRank = SQLQuery("Select * From Rank", True, True, True, 30, False, True)
            Dim DRowRank As DataRow
            DRowRank = DTRank.NewRow
            DRowRank("LName") = CtrlText_LSet.Item(456)
            DRowRank("ID") = DBNull.Value
            DTRank.Rows.Add(DRowRank)
            CBRank.DataSource = DTRank
            CBRank.DisplayMember = "LName"
            CBRank.ValueMember = "ID"
            ' Selecting DBNull picks the placeholder row, so no rank filter is chosen when the tab
            ' opens.
            CBRank.SelectedValue = DBNull.Value

            Dim DTGift As DataTable
            DTGift = SQLQuery("Select * From GiftTbl", True, True, True, 30, False, True)
            Dim DRowGift As DataRow
            DRowGift = DTGift.NewRow
            DRowGift("LName") = CtrlText_LSet.Item(456)
            DRowGift("GiftID") = DBNull.Value
            DTGift.Rows.Add(DRowGift)
            CBGift.DataSource = DTGift
            CBGift.DisplayMember = "LName"
            CBGift.ValueMember = "GiftID"
            CBGift.SelectedValue = DBNull.Value

            ' The lottery grid's gift column shares DTGift with CBGift, placeholder row included.
            GiftIDColLottery.DataSource = DTGift
            GiftIDColLottery.DisplayMember = "LName"
            GiftIDColLottery.ValueMember = "GiftID"

            Dim DTCustomers As DataTable
            DTCustomers = SQLQuery("Select * From Users", True, True, True, 30, False, True)
            Dim DRowCustomers As DataRow
            DRowCustomers = DTCustomers.NewRow
            ' In the customer list the placeholder text goes into the ID column and Phone is
            ' DBNull. The column displays ID but stores the phone number.
            DRowCustomers("ID") = CtrlText_LSet.Item(456)
            DRowCustomers("Phone") = DBNull.Value
            DTCustomers.Rows.Add(DRowCustomers)
            CustomerCodeCol.DataSource = DTCustomers
            CustomerCodeCol.DisplayMember = "ID"
            CustomerCodeCol.ValueMember = "Phone"

            ' The day box takes LotteryRunDate as it is. Month and year come from LotteryDate,
            ' read as an eight-digit number in year, month, day order.
            CBIDay.Text = LotteryRunDate
            ' Mod ranks above + in VB, so this is 100 plus the month digits, with the leading 1
            ' removed to pad to two digits. For 12345678, Int(123456.78) is 123456, Mod 100 gives
            ' 56, plus 100 gives 156, and Substring(1) leaves "56". A month of 5 becomes "05".
            CBIMonth.Text = (100 + Int(LotteryDate / 100) Mod 100).ToString.Substring(1)
            ' Int truncates the division, so 12345678 gives 1234.
            CBIYear.Text = Int(LotteryDate / 10000)

            ' The last two digits are padded the same way. For 12345678, Mod 100 gives 78, plus
            ' 100 gives 178, and Substring(1) leaves "78".
            CBDDay.Text = (100 + LotteryDate Mod 100).ToString.Substring(1)
            CBDMonth.Text = (100 + Int(LotteryDate / 100) Mod 100).ToString.Substring(1)
            CBDYear.Text = Int(LotteryDate / 10000)

            ' The amount header and both labels put the currency name in parentheses on a second
            ' line under their localized text.
            DGVLotteryReport.Columns.Item(AmountCol.Name).HeaderText = CtrlText_LSet.Item(7) & vbNewLine & "(" & Tools.Currency & ")"
            Label43.Text = CtrlText_LSet.Item(457) & vbNewLine & "(" & Tools.Currency & ")"
            Label44.Text = CtrlText_LSet.Item(458) & vbNewLine & "(" & Tools.Currency & ")"

        ElseIf TabControl_Main.SelectedTab.Name = TabSaloon.Name Then
            ' The saloon tab is filled entirely by SaloonSetting.
            SaloonSetting()


        ElseIf TabControl_Main.SelectedTab.Name = TabQuoted.Name Then

            ' The quote topic list is built in memory from three localized texts, not queried.
            ' Display and value are the same column, so a quote stores the topic text itself.
            Dim dt As New DataTable
            Dim col As DataColumn = dt.Columns.Add("LName")
            Dim row As DataRow
            row = dt.NewRow
            row("LName") = CtrlText_LSet.Item(459)
            dt.Rows.Add(row)
            row = dt.NewRow
            row("LName") = CtrlText_LSet.Item(460)
            dt.Rows.Add(row)
            row = dt.NewRow
            row("LName") = CtrlText_LSet.Item(461)
            dt.Rows.Add(row)

            HadisTopicCol.DisplayMember = "LName"
            HadisTopicCol.ValueMember = "LName"
            HadisTopicCol.DataSource = dt

            Dim DTQlist As DataTable
            DTQlist = SQLQuery("Select * From Quote", True, True, True, 30, False, True)
            DGVQuote.DataSource = DTQlist

        ElseIf TabControl_Main.SelectedTab.Name = TabKiosk.Name Then

            ' Two extra mode rows with IDs 10 and 11 follow the rows from the Mode table. They are
            ' still counted by position in the bit loops below.
            Dim DTMode As DataTable
            DTMode = SQLQuery("Select * From Mode", True, True, True, 30, False, True)
            Dim DRowMode As DataRow
            DRowMode = DTMode.NewRow
            DRowMode("LName") = CtrlText_LSet.Item(462)
            DRowMode("ID") = 10
            DTMode.Rows.Add(DRowMode)
            DRowMode = DTMode.NewRow
            DRowMode("LName") = CtrlText_LSet.Item(463)
            DRowMode("ID") = 11
            DTMode.Rows.Add(DRowMode)
            CLHolidayMode.DataSource = DTMode
            CLHolidayMode.DisplayMember = "LName"
            CLHolidayMode.ValueMember = "ID"

            ' Both checked lists share DTMode. The new BindingContext keeps their current
            ' positions separate.
            CLNormalMode.BindingContext = New BindingContext
            CLNormalMode.DataSource = DTMode
            CLNormalMode.DisplayMember = "LName"
            CLNormalMode.ValueMember = "ID"
            ' The mode is a bit mask indexed by list position, not by ID. Item i is checked when
            ' bit i is set, and -(bit) turns 1 into -1, which converts to True. For NormalMode = 5
            ' (binary 101), items 0 and 2 are checked and item 1 is not.
            For i = 0 To CLNormalMode.Items.Count - 1
                CLNormalMode.SetItemChecked(i, -((ThisStore.NormalMode >> i) And 1))
            Next
            For i = 0 To CLHolidayMode.Items.Count - 1
                CLHolidayMode.SetItemChecked(i, -((ThisStore.HolidayMode >> i) And 1))
            Next
            ' With Tablet access, the kiosk grid's account column gets the account list plus a
            ' DBNull placeholder, so rows without an account show the placeholder.
            If AccessInfo("Tablet") Then
                Dim DTAccount As DataTable
                DTAccount = SQLQuery("Select * From vAccount_P", True, True, True, 30, False, True)
                If DTAccount Is Nothing Then
                    MsgBox(ErrorMessage)
                Else
                    Dim DRowAccount As DataRow
                    DRowAccount = DTAccount.NewRow
                    DRowAccount("LName") = CtrlText_LSet.Item(456)
                    DRowAccount("ID") = DBNull.Value
                    DTAccount.Rows.Add(DRowAccount)
                    AccountCol.DataSource = DTAccount
                    AccountCol.DisplayMember = "LName"
                    AccountCol.ValueMember = "ID"

                End If
            End If

            ' Only stores flagged TabletOnline=1 are offered in the store column, plus a DBNull
            ' placeholder row.
            If AccessInfo("TabletOnline") Then
                Dim DTStore As DataTable
                Dim DRowStore As DataRow
                DTStore = SQLQuery("Select * From vStore Where TabletOnline=1", True, True, True, 30, False, True)
                DRowStore = DTStore.NewRow
                DRowStore("LName") = CtrlText_LSet.Item(456)
                DRowStore("ID") = DBNull.Value
                DTStore.Rows.Add(DRowStore)
                StoreIDCol.DataSource = DTStore
                StoreIDCol.DisplayMember = "LName"
                StoreIDCol.ValueMember = "ID"
            End If
        End If
        ' The flags are cleared only after every control is filled. PrePage then records this tab,
        ' so a repeated event for the same tab skips OpenTab.
        OpenTabLoading = False
        Reload = False
        PrePage = TabControl_Main.SelectedTab.Name
    End Sub

#End Region

End Class
End Namespace
