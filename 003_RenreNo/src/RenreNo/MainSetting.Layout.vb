Namespace RenreNo
    ' The layout of MainSetting: its controls, the tabs and panels that hold them, the columns of its
    ' grids with the fields they show, and the lists of its boxes. No positions: each tab's controls
    ' flow in a panel.
    Partial Public Class MainSetting
        Friend WithEvents AccessOfRoll As DataGridViewCheckBoxColumn

        Public Sub New()
            InitializeComponent()
            ' The first open loads the store's settings and lays the tabs out (Load, DrawItem).
            FirstOpenPending = True
        End Sub

        Private Sub InitializeComponent()
            Me.TabControl_Main = New TabControl With {.Name = "TabControl_Main"}
            Me.Exit_But = New Button With {.Name = "Exit_But", .Text = "Exit_But", .AutoSize = True}
            Me.TabStoreManagement = New TabPage With {.Name = "TabStoreManagement", .Text = "TabStoreManagement"}
            Me.LogoPic = New PictureBox With {.Name = "LogoPic"}
            Me.Atach1 = New Button With {.Name = "Atach1", .Text = "Atach1", .AutoSize = True}
            Me.DelLogo = New Button With {.Name = "DelLogo", .Text = "DelLogo", .AutoSize = True}
            Me.PB_SecondLogo = New PictureBox With {.Name = "PB_SecondLogo"}
            Me.Butt_AttachSecondLogo = New Button With {.Name = "Butt_AttachSecondLogo", .Text = "Butt_AttachSecondLogo", .AutoSize = True}
            Me.Butt_DelSecondLogo = New Button With {.Name = "Butt_DelSecondLogo", .Text = "Butt_DelSecondLogo", .AutoSize = True}
            Me.StoreNameTxt = New TextBox With {.Name = "StoreNameTxt", .Width = 150}
            Me.Label26 = New Label With {.Name = "Label26", .Text = "Label26", .AutoSize = True}
            Me.StoreName_EnTxt = New TextBox With {.Name = "StoreName_EnTxt", .Width = 150}
            Me.VirtualKeyboardButt = New Button With {.Name = "VirtualKeyboardButt", .Text = "VirtualKeyboardButt", .AutoSize = True}
            Me.Label1 = New Label With {.Name = "Label1", .Text = "Label1", .AutoSize = True}
            Me.AddedTimeVal = New NumericUpDown With {.Name = "AddedTimeVal", .Minimum = 0, .Maximum = 1440}
            Me.Label29 = New Label With {.Name = "Label29", .Text = "Label29", .AutoSize = True}
            Me.NUDTax = New NumericUpDown With {.Name = "NUDTax", .Minimum = 0, .Maximum = 100}
            Me.RBDetachMode = New RadioButton With {.Name = "RBDetachMode", .Text = "RBDetachMode", .AutoSize = True}
            Me.RBTotalMode = New RadioButton With {.Name = "RBTotalMode", .Text = "RBTotalMode", .AutoSize = True}
            Me.TaxtoAllGoodsButt = New Button With {.Name = "TaxtoAllGoodsButt", .Text = "TaxtoAllGoodsButt", .AutoSize = True}
            Me.Label28 = New Label With {.Name = "Label28", .Text = "Label28", .AutoSize = True}
            Me.Label30 = New Label With {.Name = "Label30", .Text = "Label30", .AutoSize = True}
            Me.DisPerTotal = New NumericUpDown With {.Name = "DisPerTotal", .Minimum = 0, .Maximum = 100}
            Me.Label31 = New Label With {.Name = "Label31", .Text = "Label31", .AutoSize = True}
            Me.Label32 = New Label With {.Name = "Label32", .Text = "Label32", .AutoSize = True}
            Me.DisPerKiosk = New NumericUpDown With {.Name = "DisPerKiosk", .Minimum = 0, .Maximum = 100}
            Me.Label46 = New Label With {.Name = "Label46", .Text = "Label46", .AutoSize = True}
            Me.CBAccount = New ComboBox With {.Name = "CBAccount", .Width = 150}
            Me.Label47 = New Label With {.Name = "Label47", .Text = "Label47", .AutoSize = True}
            Me.CBCash = New ComboBox With {.Name = "CBCash", .Width = 150}
            Me.Label52 = New Label With {.Name = "Label52", .Text = "Label52", .AutoSize = True}
            Me.CBTax_P = New ComboBox With {.Name = "CBTax_P", .Width = 150}
            Me.CBLedgerTax = New ComboBox With {.Name = "CBLedgerTax", .Width = 150}
            Me.CBStore = New ComboBox With {.Name = "CBStore", .Width = 150}
            Me.Label2 = New Label With {.Name = "Label2", .Text = "Label2", .AutoSize = True}
            Me.StartOrderNumberVal = New NumericUpDown With {.Name = "StartOrderNumberVal", .Minimum = 0, .Maximum = 1000000}
            Me.CBCourier = New CheckBox With {.Name = "CBCourier", .Text = "CBCourier", .AutoSize = True}
            Me.CBDiscount = New CheckBox With {.Name = "CBDiscount", .Text = "CBDiscount", .AutoSize = True}
            Me.CBPager = New CheckBox With {.Name = "CBPager", .Text = "CBPager", .AutoSize = True}
            Me.CBBespokenActive = New CheckBox With {.Name = "CBBespokenActive", .Text = "CBBespokenActive", .AutoSize = True}
            Me.CBCashPrint = New CheckBox With {.Name = "CBCashPrint", .Text = "CBCashPrint", .AutoSize = True}
            Me.CBCashPrintNetOrder = New CheckBox With {.Name = "CBCashPrintNetOrder", .Text = "CBCashPrintNetOrder", .AutoSize = True}
            Me.CBColorGoodType = New CheckBox With {.Name = "CBColorGoodType", .Text = "CBColorGoodType", .AutoSize = True}
            Me.CBGoodIDShow = New CheckBox With {.Name = "CBGoodIDShow", .Text = "CBGoodIDShow", .AutoSize = True}
            Me.CBSeperationKioskPrint = New CheckBox With {.Name = "CBSeperationKioskPrint", .Text = "CBSeperationKioskPrint", .AutoSize = True}
            Me.CBOficialPrint = New CheckBox With {.Name = "CBOficialPrint", .Text = "CBOficialPrint", .AutoSize = True}
            Me.CBRePrint = New CheckBox With {.Name = "CBRePrint", .Text = "CBRePrint", .AutoSize = True}
            Me.CBZero = New CheckBox With {.Name = "CBZero", .Text = "CBZero", .AutoSize = True}
            Me.CBRest = New CheckBox With {.Name = "CBRest", .Text = "CBRest", .AutoSize = True}
            Me.CBInstancePrintForCourier = New CheckBox With {.Name = "CBInstancePrintForCourier", .Text = "CBInstancePrintForCourier", .AutoSize = True}
            Me.CBInstancePrintForTablet = New CheckBox With {.Name = "CBInstancePrintForTablet", .Text = "CBInstancePrintForTablet", .AutoSize = True}
            Me.CBInstancePrintForKiosk = New CheckBox With {.Name = "CBInstancePrintForKiosk", .Text = "CBInstancePrintForKiosk", .AutoSize = True}
            Me.CBInstancePrintForKioskCash = New CheckBox With {.Name = "CBInstancePrintForKioskCash", .Text = "CBInstancePrintForKioskCash", .AutoSize = True}
            Me.CBAddedValue = New CheckBox With {.Name = "CBAddedValue", .Text = "CBAddedValue", .AutoSize = True}
            Me.CBRefreshOrders = New CheckBox With {.Name = "CBRefreshOrders", .Text = "CBRefreshOrders", .AutoSize = True}
            Me.CBNetActive = New CheckBox With {.Name = "CBNetActive", .Text = "CBNetActive", .AutoSize = True}
            Me.CBAccountingOrder = New CheckBox With {.Name = "CBAccountingOrder", .Text = "CBAccountingOrder", .AutoSize = True}
            Me.CBAccountingFacture = New CheckBox With {.Name = "CBAccountingFacture", .Text = "CBAccountingFacture", .AutoSize = True}
            Me.CBSendCourierSMSAutomatically = New CheckBox With {.Name = "CBSendCourierSMSAutomatically", .Text = "CBSendCourierSMSAutomatically", .AutoSize = True}
            Me.CBSendBuySMSAutomatically = New CheckBox With {.Name = "CBSendBuySMSAutomatically", .Text = "CBSendBuySMSAutomatically", .AutoSize = True}
            Me.CBPreparationPrintForCourier = New CheckBox With {.Name = "CBPreparationPrintForCourier", .Text = "CBPreparationPrintForCourier", .AutoSize = True}
            Me.CBPrintForCourier = New CheckBox With {.Name = "CBPrintForCourier", .Text = "CBPrintForCourier", .AutoSize = True}
            Me.CB_PrintForEditedOrder = New CheckBox With {.Name = "CB_PrintForEditedOrder", .Text = "CB_PrintForEditedOrder", .AutoSize = True}
            Me.CB_PrintForCancelOrder = New CheckBox With {.Name = "CB_PrintForCancelOrder", .Text = "CB_PrintForCancelOrder", .AutoSize = True}
            Me.CBUpdateDelivery = New CheckBox With {.Name = "CBUpdateDelivery", .Text = "CBUpdateDelivery", .AutoSize = True}
            Me.CBFontFit = New CheckBox With {.Name = "CBFontFit", .Text = "CBFontFit", .AutoSize = True}
            Me.CBShowPrintVal = New CheckBox With {.Name = "CBShowPrintVal", .Text = "CBShowPrintVal", .AutoSize = True}
            Me.CBShowReady = New CheckBox With {.Name = "CBShowReady", .Text = "CBShowReady", .AutoSize = True}
            Me.CBShowGuestNumber = New CheckBox With {.Name = "CBShowGuestNumber", .Text = "CBShowGuestNumber", .AutoSize = True}
            Me.CBShowDeliveryVal = New CheckBox With {.Name = "CBShowDeliveryVal", .Text = "CBShowDeliveryVal", .AutoSize = True}
            Me.CBShowNotification = New CheckBox With {.Name = "CBShowNotification", .Text = "CBShowNotification", .AutoSize = True}
            Me.CBBarcodeforReadyDelivery = New CheckBox With {.Name = "CBBarcodeforReadyDelivery", .Text = "CBBarcodeforReadyDelivery", .AutoSize = True}
            Me.CBNotifyTabletOrder = New CheckBox With {.Name = "CBNotifyTabletOrder", .Text = "CBNotifyTabletOrder", .AutoSize = True}
            Me.CBNotifyKioskOrder = New CheckBox With {.Name = "CBNotifyKioskOrder", .Text = "CBNotifyKioskOrder", .AutoSize = True}
            Me.CBNotifyNetOrder = New CheckBox With {.Name = "CBNotifyNetOrder", .Text = "CBNotifyNetOrder", .AutoSize = True}
            Me.CBPrintAfterConfirmDastiOrder = New CheckBox With {.Name = "CBPrintAfterConfirmDastiOrder", .Text = "CBPrintAfterConfirmDastiOrder", .AutoSize = True}
            Me.CB_Cal_Butt = New CheckBox With {.Name = "CB_Cal_Butt", .Text = "CB_Cal_Butt", .AutoSize = True}
            Me.CB_Key_Butt = New CheckBox With {.Name = "CB_Key_Butt", .Text = "CB_Key_Butt", .AutoSize = True}
            Me.CB_OrderInfo = New CheckBox With {.Name = "CB_OrderInfo", .Text = "CB_OrderInfo", .AutoSize = True}
            Me.CB_AboutValtetec = New CheckBox With {.Name = "CB_AboutValtetec", .Text = "CB_AboutValtetec", .AutoSize = True}
            Me.SaveStore = New Button With {.Name = "SaveStore", .Text = "SaveStore", .AutoSize = True}
            Me.ResetOrderButt = New Button With {.Name = "ResetOrderButt", .Text = "ResetOrderButt", .AutoSize = True}
            Me.ResetButt = New Button With {.Name = "ResetButt", .Text = "ResetButt", .AutoSize = True}
            Me.KioskActiveButt = New Button With {.Name = "KioskActiveButt", .Text = "KioskActiveButt", .AutoSize = True}
            Me.GetDataAryaButt = New Button With {.Name = "GetDataAryaButt", .Text = "GetDataAryaButt", .AutoSize = True}
            Me.BackupBut = New Button With {.Name = "BackupBut", .Text = "BackupBut", .AutoSize = True}
            Me.BackupBut_1 = New Button With {.Name = "BackupBut_1", .Text = "BackupBut_1", .AutoSize = True}
            Me.RestoreBut = New Button With {.Name = "RestoreBut", .Text = "RestoreBut", .AutoSize = True}
            Me.RestoreBut_1 = New Button With {.Name = "RestoreBut_1", .Text = "RestoreBut_1", .AutoSize = True}
            Me.But_SendComment = New Button With {.Name = "But_SendComment", .Text = "But_SendComment", .AutoSize = True}
            Me.Butt_ReceiveOrders = New Button With {.Name = "Butt_ReceiveOrders", .Text = "Butt_ReceiveOrders", .AutoSize = True}
            Me.DGV_DeliveryTypes = New DataGridView With {.Name = "DGV_DeliveryTypes", .Size = New Size(900, 300)}
            Me.Tab_Msg = New TabPage With {.Name = "Tab_Msg", .Text = "Tab_Msg"}
            Me.Txt_FishMessage = New TextBox With {.Name = "Txt_FishMessage", .Width = 150}
            Me.Txt_FishMessage_En = New TextBox With {.Name = "Txt_FishMessage_En", .Width = 150}
            Me.Label25 = New Label With {.Name = "Label25", .Text = "Label25", .AutoSize = True}
            Me.Lb_CourierMsg = New Label With {.Name = "Lb_CourierMsg", .Text = "Lb_CourierMsg", .AutoSize = True}
            Me.Txt_CourierFishMessage = New TextBox With {.Name = "Txt_CourierFishMessage", .Width = 150}
            Me.Label20 = New Label With {.Name = "Label20", .Text = "Label20", .AutoSize = True}
            Me.Txt_KioskFishMessage = New TextBox With {.Name = "Txt_KioskFishMessage", .Width = 150}
            Me.Txt_KioskFishMessage_En = New TextBox With {.Name = "Txt_KioskFishMessage_En", .Width = 150}
            Me.Label27 = New Label With {.Name = "Label27", .Text = "Label27", .AutoSize = True}
            Me.Label45 = New Label With {.Name = "Label45", .Text = "Label45", .AutoSize = True}
            Me.Txt_KioskDisplayMessage = New TextBox With {.Name = "Txt_KioskDisplayMessage", .Width = 150}
            Me.Butt_AddGoodTypeTopicMsg = New Button With {.Name = "Butt_AddGoodTypeTopicMsg", .Text = "Butt_AddGoodTypeTopicMsg", .AutoSize = True}
            Me.Butt_AddCenterNameMsg = New Button With {.Name = "Butt_AddCenterNameMsg", .Text = "Butt_AddCenterNameMsg", .AutoSize = True}
            Me.Butt_AddFullNameMsg = New Button With {.Name = "Butt_AddFullNameMsg", .Text = "Butt_AddFullNameMsg", .AutoSize = True}
            Me.Butt_AddAmountMsg = New Button With {.Name = "Butt_AddAmountMsg", .Text = "Butt_AddAmountMsg", .AutoSize = True}
            Me.Butt_AddOrderNumberMsg = New Button With {.Name = "Butt_AddOrderNumberMsg", .Text = "Butt_AddOrderNumberMsg", .AutoSize = True}
            Me.Butt_AddHadith = New Button With {.Name = "Butt_AddHadith", .Text = "Butt_AddHadith", .AutoSize = True}
            Me.Butt_AddPoem = New Button With {.Name = "Butt_AddPoem", .Text = "Butt_AddPoem", .AutoSize = True}
            Me.Butt_AddQuote = New Button With {.Name = "Butt_AddQuote", .Text = "Butt_AddQuote", .AutoSize = True}
            Me.Butt_AddAll = New Button With {.Name = "Butt_AddAll", .Text = "Butt_AddAll", .AutoSize = True}
            Me.Butt_AddHadith_En = New Button With {.Name = "Butt_AddHadith_En", .Text = "Butt_AddHadith_En", .AutoSize = True}
            Me.Butt_AddPoem_En = New Button With {.Name = "Butt_AddPoem_En", .Text = "Butt_AddPoem_En", .AutoSize = True}
            Me.Butt_AddQuote_En = New Button With {.Name = "Butt_AddQuote_En", .Text = "Butt_AddQuote_En", .AutoSize = True}
            Me.Butt_AddAll_En = New Button With {.Name = "Butt_AddAll_En", .Text = "Butt_AddAll_En", .AutoSize = True}
            Me.Butt_SaveMsg = New Button With {.Name = "Butt_SaveMsg", .Text = "Butt_SaveMsg", .AutoSize = True}
            Me.TabSMSPanel = New TabPage With {.Name = "TabSMSPanel", .Text = "TabSMSPanel"}
            Me.CBSMSPanel = New ComboBox With {.Name = "CBSMSPanel", .Width = 150}
            Me.NUDLineType = New NumericUpDown With {.Name = "NUDLineType", .Minimum = 0, .Maximum = 10}
            Me.SMSCode = New TextBox With {.Name = "SMSCode", .Width = 150}
            Me.SMSUser = New TextBox With {.Name = "SMSUser", .Width = 150}
            Me.SMSPass = New TextBox With {.Name = "SMSPass", .Width = 150}
            Me.SMSSellTxt = New TextBox With {.Name = "SMSSellTxt", .Width = 150}
            Me.SMSSellWebsiteTxt = New TextBox With {.Name = "SMSSellWebsiteTxt", .Width = 150}
            Me.SMSReadyTxt = New TextBox With {.Name = "SMSReadyTxt", .Width = 150}
            Me.SMSCourierTxt = New TextBox With {.Name = "SMSCourierTxt", .Width = 150}
            Me.SMSTableEmptyTxt = New TextBox With {.Name = "SMSTableEmptyTxt", .Width = 150}
            Me.Butt_AddGoodTypeTopic = New Button With {.Name = "Butt_AddGoodTypeTopic", .Text = "Butt_AddGoodTypeTopic", .AutoSize = True}
            Me.Butt_AddCenterName = New Button With {.Name = "Butt_AddCenterName", .Text = "Butt_AddCenterName", .AutoSize = True}
            Me.Butt_AddTableNumber = New Button With {.Name = "Butt_AddTableNumber", .Text = "Butt_AddTableNumber", .AutoSize = True}
            Me.FullNamTxtAdd = New Button With {.Name = "FullNamTxtAdd", .Text = "FullNamTxtAdd", .AutoSize = True}
            Me.Butt_AddCustomerCode = New Button With {.Name = "Butt_AddCustomerCode", .Text = "Butt_AddCustomerCode", .AutoSize = True}
            Me.Butt_AddAmount = New Button With {.Name = "Butt_AddAmount", .Text = "Butt_AddAmount", .AutoSize = True}
            Me.OrderingNumTxtAdd = New Button With {.Name = "OrderingNumTxtAdd", .Text = "OrderingNumTxtAdd", .AutoSize = True}
            Me.SaveSMS = New Button With {.Name = "SaveSMS", .Text = "SaveSMS", .AutoSize = True}
            Me.CreditButt = New Button With {.Name = "CreditButt", .Text = "CreditButt", .AutoSize = True}
            Me.CreditTxt = New TextBox With {.Name = "CreditTxt", .Width = 150}
            Me.SMSTrackingButt = New Button With {.Name = "SMSTrackingButt", .Text = "SMSTrackingButt", .AutoSize = True}
            Me.TabUserMeneger = New TabPage With {.Name = "TabUserMeneger", .Text = "TabUserMeneger"}
            Me.SaveUserManager = New Button With {.Name = "SaveUserManager", .Text = "SaveUserManager", .AutoSize = True}
            Me.DGVUserManager = New DataGridView With {.Name = "DGVUserManager", .Size = New Size(900, 300)}
            Me.CBRoll = New ComboBox With {.Name = "CBRoll", .Width = 150}
            Me.SaveRollAccess = New Button With {.Name = "SaveRollAccess", .Text = "SaveRollAccess", .AutoSize = True}
            Me.TriStateTreeView1 = New TriStateTreeView With {.Name = "TriStateTreeView1"}
            Me.DGVAccess = New DataGridView With {.Name = "DGVAccess", .Size = New Size(900, 300)}
            Me.TabPrinterManager = New TabPage With {.Name = "TabPrinterManager", .Text = "TabPrinterManager"}
            Me.CBQR = New CheckBox With {.Name = "CBQR", .Text = "CBQR", .AutoSize = True}
            Me.CBBarcode = New CheckBox With {.Name = "CBBarcode", .Text = "CBBarcode", .AutoSize = True}
            Me.CBBespoken = New CheckBox With {.Name = "CBBespoken", .Text = "CBBespoken", .AutoSize = True}
            Me.CBLandscape = New CheckBox With {.Name = "CBLandscape", .Text = "CBLandscape", .AutoSize = True}
            Me.CBTableHeader = New CheckBox With {.Name = "CBTableHeader", .Text = "CBTableHeader", .AutoSize = True}
            Me.CBElseGoodTypeShow = New CheckBox With {.Name = "CBElseGoodTypeShow", .Text = "CBElseGoodTypeShow", .AutoSize = True}
            Me.CBWaitingTime = New CheckBox With {.Name = "CBWaitingTime", .Text = "CBWaitingTime", .AutoSize = True}
            Me.CBCashierNameShow = New CheckBox With {.Name = "CBCashierNameShow", .Text = "CBCashierNameShow", .AutoSize = True}
            Me.CBPayBillShow = New CheckBox With {.Name = "CBPayBillShow", .Text = "CBPayBillShow", .AutoSize = True}
            Me.CBShowPrinterName = New CheckBox With {.Name = "CBShowPrinterName", .Text = "CBShowPrinterName", .AutoSize = True}
            Me.CBKioskOrderShow = New CheckBox With {.Name = "CBKioskOrderShow", .Text = "CBKioskOrderShow", .AutoSize = True}
            Me.CBChildSubtitleShow = New CheckBox With {.Name = "CBChildSubtitleShow", .Text = "CBChildSubtitleShow", .AutoSize = True}
            Me.CBPlaceShow = New CheckBox With {.Name = "CBPlaceShow", .Text = "CBPlaceShow", .AutoSize = True}
            Me.CBItemsNumber = New CheckBox With {.Name = "CBItemsNumber", .Text = "CBItemsNumber", .AutoSize = True}
            Me.CBTotalNumber = New CheckBox With {.Name = "CBTotalNumber", .Text = "CBTotalNumber", .AutoSize = True}
            Me.CBFillRect_BorderRect = New CheckBox With {.Name = "CBFillRect_BorderRect", .Text = "CBFillRect_BorderRect", .AutoSize = True}
            Me.CBMergePrint = New CheckBox With {.Name = "CBMergePrint", .Text = "CBMergePrint", .AutoSize = True}
            Me.CBWaitingOnes = New CheckBox With {.Name = "CBWaitingOnes", .Text = "CBWaitingOnes", .AutoSize = True}
            Me.CBGuestNo = New CheckBox With {.Name = "CBGuestNo", .Text = "CBGuestNo", .AutoSize = True}
            Me.CBBarcodeforReadyPlace = New CheckBox With {.Name = "CBBarcodeforReadyPlace", .Text = "CBBarcodeforReadyPlace", .AutoSize = True}
            Me.CBReadyforDelivery = New CheckBox With {.Name = "CBReadyforDelivery", .Text = "CBReadyforDelivery", .AutoSize = True}
            Me.CBNotShowReadyforDeliveryOrderNo = New CheckBox With {.Name = "CBNotShowReadyforDeliveryOrderNo", .Text = "CBNotShowReadyforDeliveryOrderNo", .AutoSize = True}
            Me.CBDiffDelivery = New CheckBox With {.Name = "CBDiffDelivery", .Text = "CBDiffDelivery", .AutoSize = True}
            Me.CBNotPrintDateTime = New CheckBox With {.Name = "CBNotPrintDateTime", .Text = "CBNotPrintDateTime", .AutoSize = True}
            Me.SavePrintSetting = New Button With {.Name = "SavePrintSetting", .Text = "SavePrintSetting", .AutoSize = True}
            Me.SavePrinter = New Button With {.Name = "SavePrinter", .Text = "SavePrinter", .AutoSize = True}
            Me.DGVPrinter = New DataGridView With {.Name = "DGVPrinter", .Size = New Size(900, 300)}
            Me.TabSaloon = New TabPage With {.Name = "TabSaloon", .Text = "TabSaloon"}
            Me.TextBox4 = New TextBox With {.Name = "TextBox4", .Width = 150}
            Me.SaveSaloon = New Button With {.Name = "SaveSaloon", .Text = "SaveSaloon", .AutoSize = True}
            Me.DGVSaloon = New DataGridView With {.Name = "DGVSaloon", .Size = New Size(900, 300)}
            Me.CBSaloon = New ComboBox With {.Name = "CBSaloon", .Width = 150}
            Me.SaveTable = New Button With {.Name = "SaveTable", .Text = "SaveTable", .AutoSize = True}
            Me.DGVTable = New DataGridView With {.Name = "DGVTable", .Size = New Size(900, 300)}
            Me.TabKiosk = New TabPage With {.Name = "TabKiosk", .Text = "TabKiosk"}
            Me.TextBox8 = New TextBox With {.Name = "TextBox8", .Width = 150}
            Me.RBKiosk = New RadioButton With {.Name = "RBKiosk", .Text = "RBKiosk", .AutoSize = True}
            Me.RBTablet = New RadioButton With {.Name = "RBTablet", .Text = "RBTablet", .AutoSize = True}
            Me.AddKioskButt = New Button With {.Name = "AddKioskButt", .Text = "AddKioskButt", .AutoSize = True}
            Me.AddButtCustomer = New Button With {.Name = "AddButtCustomer", .Text = "AddButtCustomer", .AutoSize = True}
            Me.SaveKiosk = New Button With {.Name = "SaveKiosk", .Text = "SaveKiosk", .AutoSize = True}
            Me.DGVKiosk = New DataGridView With {.Name = "DGVKiosk", .Size = New Size(900, 300)}
            Me.CLNormalMode = New CheckedListBox With {.Name = "CLNormalMode"}
            Me.CLHolidayMode = New CheckedListBox With {.Name = "CLHolidayMode"}
            Me.SaveMode = New Button With {.Name = "SaveMode", .Text = "SaveMode", .AutoSize = True}
            Me.TabAwardSetting = New TabPage With {.Name = "TabAwardSetting", .Text = "TabAwardSetting"}
            Me.RBAward = New RadioButton With {.Name = "RBAward", .Text = "RBAward", .AutoSize = True}
            Me.RBDiscount = New RadioButton With {.Name = "RBDiscount", .Text = "RBDiscount", .AutoSize = True}
            Me.DayofWeek1 = New Button With {.Name = "DayofWeek1", .Text = "DayofWeek1", .AutoSize = True}
            Me.DayofWeek2 = New Button With {.Name = "DayofWeek2", .Text = "DayofWeek2", .AutoSize = True}
            Me.DayofWeek3 = New Button With {.Name = "DayofWeek3", .Text = "DayofWeek3", .AutoSize = True}
            Me.DayofWeek4 = New Button With {.Name = "DayofWeek4", .Text = "DayofWeek4", .AutoSize = True}
            Me.DayofWeek5 = New Button With {.Name = "DayofWeek5", .Text = "DayofWeek5", .AutoSize = True}
            Me.DayofWeek6 = New Button With {.Name = "DayofWeek6", .Text = "DayofWeek6", .AutoSize = True}
            Me.DayofWeek7 = New Button With {.Name = "DayofWeek7", .Text = "DayofWeek7", .AutoSize = True}
            Me.InHourVal = New NumericUpDown With {.Name = "InHourVal", .Minimum = 0, .Maximum = 23}
            Me.FiHourVal = New NumericUpDown With {.Name = "FiHourVal", .Minimum = 0, .Maximum = 23}
            Me.Label4 = New Label With {.Name = "Label4", .Text = "Label4", .AutoSize = True}
            Me.MaxAwardInDayVal = New NumericUpDown With {.Name = "MaxAwardInDayVal", .Minimum = 0, .Maximum = 1000000}
            Me.Label9 = New Label With {.Name = "Label9", .Text = "Label9", .AutoSize = True}
            Me.MaxAwardVal = New NumericUpDown With {.Name = "MaxAwardVal", .Minimum = 0, .Maximum = 1000000}
            Me.Label12 = New Label With {.Name = "Label12", .Text = "Label12", .AutoSize = True}
            Me.WinSpaceVal = New NumericUpDown With {.Name = "WinSpaceVal", .Minimum = 0, .Maximum = 1000}
            Me.Label16 = New Label With {.Name = "Label16", .Text = "Label16", .AutoSize = True}
            Me.SaveAwardSetting = New Button With {.Name = "SaveAwardSetting", .Text = "SaveAwardSetting", .AutoSize = True}
            Me.Butt_ClearDiscountPlan = New Button With {.Name = "Butt_ClearDiscountPlan", .Text = "Butt_ClearDiscountPlan", .AutoSize = True}
            Me.Label17 = New Label With {.Name = "Label17", .Text = "Label17", .AutoSize = True}
            Me.SaveGift = New Button With {.Name = "SaveGift", .Text = "SaveGift", .AutoSize = True}
            Me.DGVGifts = New DataGridView With {.Name = "DGVGifts", .Size = New Size(900, 300)}
            Me.SaveGiftPlan = New Button With {.Name = "SaveGiftPlan", .Text = "SaveGiftPlan", .AutoSize = True}
            Me.DGVGiftPlan = New DataGridView With {.Name = "DGVGiftPlan", .Size = New Size(900, 300)}
            Me.TabQuoted = New TabPage With {.Name = "TabQuoted", .Text = "TabQuoted"}
            Me.SaveQuote = New Button With {.Name = "SaveQuote", .Text = "SaveQuote", .AutoSize = True}
            Me.DGVQuote = New DataGridView With {.Name = "DGVQuote", .Size = New Size(900, 300)}
            Me.TabLottery = New TabPage With {.Name = "TabLottery", .Text = "TabLottery"}
            Me.RBLottery = New RadioButton With {.Name = "RBLottery", .Text = "RBLottery", .AutoSize = True}
            Me.RBLotteryReport = New RadioButton With {.Name = "RBLotteryReport", .Text = "RBLotteryReport", .AutoSize = True}
            Me.CBRank = New ComboBox With {.Name = "CBRank", .Width = 150}
            Me.CBGift = New ComboBox With {.Name = "CBGift", .Width = 150}
            Me.CBIYear = New ComboBox With {.Name = "CBIYear", .Width = 150}
            Me.CBIMonth = New ComboBox With {.Name = "CBIMonth", .Width = 150}
            Me.CBIDay = New ComboBox With {.Name = "CBIDay", .Width = 150}
            Me.CBDYear = New ComboBox With {.Name = "CBDYear", .Width = 150}
            Me.CBDMonth = New ComboBox With {.Name = "CBDMonth", .Width = 150}
            Me.CBDDay = New ComboBox With {.Name = "CBDDay", .Width = 150}
            Me.Label42 = New Label With {.Name = "Label42", .Text = "Label42", .AutoSize = True}
            Me.GrantTxt = New TextBox With {.Name = "GrantTxt", .Width = 150}
            Me.Label43 = New Label With {.Name = "Label43", .Text = "Label43", .AutoSize = True}
            Me.AmountTxt = New TextBox With {.Name = "AmountTxt", .Width = 150}
            Me.Label44 = New Label With {.Name = "Label44", .Text = "Label44", .AutoSize = True}
            Me.NUDPersonNum = New NumericUpDown With {.Name = "NUDPersonNum", .Minimum = 0, .Maximum = 1000}
            Me.LotteryStart = New Button With {.Name = "LotteryStart", .Text = "LotteryStart", .AutoSize = True}
            Me.SearchLottery = New Button With {.Name = "SearchLottery", .Text = "SearchLottery", .AutoSize = True}
            Me.PrintButt = New Button With {.Name = "PrintButt", .Text = "PrintButt", .AutoSize = True}
            Me.DGVLotteryReport = New DataGridView With {.Name = "DGVLotteryReport", .Size = New Size(900, 300)}
            Me.PersonalIDCol = New DataGridViewTextBoxColumn With {.Name = "PersonalIDCol", .DataPropertyName = "PersonalID", .HeaderText = "PersonalID"}
            Me.RollIDCol = New DataGridViewComboBoxColumn With {.Name = "RollIDCol", .DataPropertyName = "RollID", .HeaderText = "RollID"}
            Me.PassWordCol = New DataGridViewTextBoxColumn With {.Name = "PassWordCol", .DataPropertyName = "PassWord", .HeaderText = "PassWord"}
            Me.Col_Pages = New DataGridViewButtonColumn With {.Name = "Col_Pages", .DataPropertyName = "PageIDs", .HeaderText = "PageIDs"}
            Me.EditCol = New DataGridViewButtonColumn With {.Name = "EditCol", .HeaderText = "EditCol"}
            Me.DelCol = New DataGridViewButtonColumn With {.Name = "DelCol", .HeaderText = "DelCol"}
            Me.AccessOfRoll = New DataGridViewCheckBoxColumn With {.Name = "AccessOfRoll", .HeaderText = "AccessOfRoll"}
            Me.PrinterNameCol = New DataGridViewComboBoxColumn With {.Name = "PrinterNameCol", .DataPropertyName = "PrinterName", .HeaderText = "PrinterName"}
            Me.PrinterTypeIDCol = New DataGridViewComboBoxColumn With {.Name = "PrinterTypeIDCol", .DataPropertyName = "PrinterTypeID", .HeaderText = "PrinterTypeID"}
            Me.GoodTypeIDCol = New DataGridViewComboBoxColumn With {.Name = "GoodTypeIDCol", .DataPropertyName = "GoodTypeID", .HeaderText = "GoodTypeID"}
            Me.PrinterIPCol = New DataGridViewTextBoxColumn With {.Name = "PrinterIPCol", .DataPropertyName = "IP", .HeaderText = "IP"}
            Me.ImaColSaloon = New DataGridViewImageColumn With {.Name = "ImaColSaloon", .DataPropertyName = "Image", .HeaderText = "Image"}
            Me.DelColSaloon = New DataGridViewButtonColumn With {.Name = "DelColSaloon", .HeaderText = "DelColSaloon"}
            Me.SaloonIDColTable = New DataGridViewComboBoxColumn With {.Name = "SaloonIDColTable", .DataPropertyName = "SaloonID", .HeaderText = "SaloonID"}
            Me.DelColTable = New DataGridViewButtonColumn With {.Name = "DelColTable", .HeaderText = "DelColTable"}
            Me.InstanceNameKioskTabletCol = New DataGridViewTextBoxColumn With {.Name = "InstanceNameKioskTabletCol", .DataPropertyName = "InstanceName", .HeaderText = "InstanceName"}
            Me.PC_NameCol = New DataGridViewTextBoxColumn With {.Name = "PC_NameCol", .DataPropertyName = "PC_Name", .HeaderText = "PC_Name"}
            Me.Tablet_NameCol = New DataGridViewTextBoxColumn With {.Name = "Tablet_NameCol", .DataPropertyName = "Tablet_Name", .HeaderText = "Tablet_Name"}
            Me.KioskIDCol = New DataGridViewTextBoxColumn With {.Name = "KioskIDCol", .DataPropertyName = "KioskID", .HeaderText = "KioskID"}
            Me.TabletIDCol = New DataGridViewTextBoxColumn With {.Name = "TabletIDCol", .DataPropertyName = "TabletID", .HeaderText = "TabletID"}
            Me.IPCol = New DataGridViewTextBoxColumn With {.Name = "IPCol", .DataPropertyName = "IP", .HeaderText = "IP"}
            Me.PlaceCOl = New DataGridViewTextBoxColumn With {.Name = "PlaceCOl", .DataPropertyName = "Place", .HeaderText = "Place"}
            Me.AccountCol = New DataGridViewComboBoxColumn With {.Name = "AccountCol", .DataPropertyName = "AccountID", .HeaderText = "AccountID"}
            Me.StoreIDCol = New DataGridViewComboBoxColumn With {.Name = "StoreIDCol", .DataPropertyName = "StoreID", .HeaderText = "StoreID"}
            Me.EditColKiosk = New DataGridViewButtonColumn With {.Name = "EditColKiosk", .HeaderText = "EditColKiosk"}
            Me.DelPrinterCol = New DataGridViewButtonColumn With {.Name = "DelPrinterCol", .HeaderText = "DelPrinterCol"}
            Me.TopicColGift = New DataGridViewTextBoxColumn With {.Name = "TopicColGift", .DataPropertyName = "LName", .HeaderText = "LName"}
            Me.RankIDColGift = New DataGridViewComboBoxColumn With {.Name = "RankIDColGift", .DataPropertyName = "RankID", .HeaderText = "RankID"}
            Me.TopicColGiftPlan = New DataGridViewTextBoxColumn With {.Name = "TopicColGiftPlan", .DataPropertyName = "LName", .HeaderText = "LName"}
            Me.RankIDColGiftPlan = New DataGridViewComboBoxColumn With {.Name = "RankIDColGiftPlan", .DataPropertyName = "RankID", .HeaderText = "RankID"}
            Me.GiftIDColGiftPlan = New DataGridViewComboBoxColumn With {.Name = "GiftIDColGiftPlan", .DataPropertyName = "GiftID", .HeaderText = "GiftID"}
            Me.HadisTopicCol = New DataGridViewComboBoxColumn With {.Name = "HadisTopicCol", .DataPropertyName = "Quote", .HeaderText = "Quote"}
            Me.CustomerCodeCol = New DataGridViewComboBoxColumn With {.Name = "CustomerCodeCol", .DataPropertyName = "CMID", .HeaderText = "CMID"}
            Me.AmountCol = New DataGridViewTextBoxColumn With {.Name = "AmountCol", .DataPropertyName = "Amount", .HeaderText = "Amount"}
            Me.GiftIDColLottery = New DataGridViewComboBoxColumn With {.Name = "GiftIDColLottery", .DataPropertyName = "CGiftID", .HeaderText = "CGiftID"}
            Me.DeliveryTypeIDCol = New DataGridViewComboBoxColumn With {.Name = "DeliveryTypeIDCol", .DataPropertyName = "ID", .HeaderText = "ID"}
            Me.Col_goodID = New DataGridViewComboBoxColumn With {.Name = "Col_goodID", .DataPropertyName = "GoodID", .HeaderText = "GoodID"}
            Me.CBSMSPanel.Items.AddRange(New Object() {"Razpayamak", "SMSNegin", "Nornemex", "NikSms", "KaveNegar", "NegareshPayamak", "FaraPayamak", "AtiyePardaz"})
            Me.CBIYear.Items.AddRange(New Object() {"1400", "1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410"})
            Me.CBDYear.Items.AddRange(New Object() {"1400", "1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410"})
            Me.CBIMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
            Me.CBDMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
            Me.CBIDay.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
            Me.CBDDay.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
            Me.DGVUserManager.Columns.AddRange(New DataGridViewColumn() {Me.PersonalIDCol, Me.RollIDCol, Me.PassWordCol, Me.Col_Pages, Me.EditCol, Me.DelCol})
            Me.DGVAccess.Columns.AddRange(New DataGridViewColumn() {Me.AccessOfRoll, New DataGridViewCheckBoxColumn With {.Name = "IsActive", .HeaderText = "IsActive"}, New DataGridViewTextBoxColumn With {.Name = "AccessID", .DataPropertyName = "ID", .HeaderText = "ID"}})
            Me.DGVPrinter.Columns.AddRange(New DataGridViewColumn() {Me.PrinterNameCol, Me.PrinterTypeIDCol, Me.GoodTypeIDCol, Me.PrinterIPCol})
            Me.DGVSaloon.Columns.AddRange(New DataGridViewColumn() {Me.ImaColSaloon, Me.DelColSaloon})
            Me.DGVTable.Columns.AddRange(New DataGridViewColumn() {Me.SaloonIDColTable, Me.DelColTable})
            Me.DGVKiosk.Columns.AddRange(New DataGridViewColumn() {Me.InstanceNameKioskTabletCol, Me.PC_NameCol, Me.Tablet_NameCol, Me.KioskIDCol, Me.TabletIDCol, Me.IPCol, Me.PlaceCOl, Me.AccountCol, Me.StoreIDCol, Me.EditColKiosk, Me.DelPrinterCol})
            Me.DGVGifts.Columns.AddRange(New DataGridViewColumn() {Me.TopicColGift, Me.RankIDColGift})
            Me.DGVGiftPlan.Columns.AddRange(New DataGridViewColumn() {Me.TopicColGiftPlan, Me.RankIDColGiftPlan, Me.GiftIDColGiftPlan})
            Me.DGVQuote.Columns.AddRange(New DataGridViewColumn() {Me.HadisTopicCol})
            Me.DGVLotteryReport.Columns.AddRange(New DataGridViewColumn() {Me.CustomerCodeCol, Me.AmountCol, Me.GiftIDColLottery})
            Me.DGV_DeliveryTypes.Columns.AddRange(New DataGridViewColumn() {Me.DeliveryTypeIDCol, Me.Col_goodID})
            Me.TabStoreManagement.Controls.Add(Flow(Me.LogoPic, Me.Atach1, Me.DelLogo, Me.PB_SecondLogo, Me.Butt_AttachSecondLogo, Me.Butt_DelSecondLogo, Me.StoreNameTxt, Me.Label26, Me.StoreName_EnTxt, Me.VirtualKeyboardButt, Me.Label1, Me.AddedTimeVal, Me.Label29, Me.NUDTax, Me.RBDetachMode, Me.RBTotalMode, Me.TaxtoAllGoodsButt, Me.Label28, Me.Label30, Me.DisPerTotal, Me.Label31, Me.Label32, Me.DisPerKiosk, Me.Label46, Me.CBAccount, Me.Label47, Me.CBCash, Me.Label52, Me.CBTax_P, Me.CBLedgerTax, Me.CBStore, Me.Label2, Me.StartOrderNumberVal, Me.CBCourier, Me.CBDiscount, Me.CBPager, Me.CBBespokenActive, Me.CBCashPrint, Me.CBCashPrintNetOrder, Me.CBColorGoodType, Me.CBGoodIDShow, Me.CBSeperationKioskPrint, Me.CBOficialPrint, Me.CBRePrint, Me.CBZero, Me.CBRest, Me.CBInstancePrintForCourier, Me.CBInstancePrintForTablet, Me.CBInstancePrintForKiosk, Me.CBInstancePrintForKioskCash, Me.CBAddedValue, Me.CBRefreshOrders, Me.CBNetActive, Me.CBAccountingOrder, Me.CBAccountingFacture, Me.CBSendCourierSMSAutomatically, Me.CBSendBuySMSAutomatically, Me.CBPreparationPrintForCourier, Me.CBPrintForCourier, Me.CB_PrintForEditedOrder, Me.CB_PrintForCancelOrder, Me.CBUpdateDelivery, Me.CBFontFit, Me.CBShowPrintVal, Me.CBShowReady, Me.CBShowGuestNumber, Me.CBShowDeliveryVal, Me.CBShowNotification, Me.CBBarcodeforReadyDelivery, Me.CBNotifyTabletOrder, Me.CBNotifyKioskOrder, Me.CBNotifyNetOrder, Me.CBPrintAfterConfirmDastiOrder, Me.CB_Cal_Butt, Me.CB_Key_Butt, Me.CB_OrderInfo, Me.CB_AboutValtetec, Me.SaveStore, Me.ResetOrderButt, Me.ResetButt, Me.KioskActiveButt, Me.GetDataAryaButt, Me.BackupBut, Me.BackupBut_1, Me.RestoreBut, Me.RestoreBut_1, Me.But_SendComment, Me.Butt_ReceiveOrders, Me.DGV_DeliveryTypes))
            Me.Tab_Msg.Controls.Add(Flow(Me.Txt_FishMessage, Me.Txt_FishMessage_En, Me.Label25, Me.Lb_CourierMsg, Me.Txt_CourierFishMessage, Me.Label20, Me.Txt_KioskFishMessage, Me.Txt_KioskFishMessage_En, Me.Label27, Me.Label45, Me.Txt_KioskDisplayMessage, Me.Butt_AddGoodTypeTopicMsg, Me.Butt_AddCenterNameMsg, Me.Butt_AddFullNameMsg, Me.Butt_AddAmountMsg, Me.Butt_AddOrderNumberMsg, Me.Butt_AddHadith, Me.Butt_AddPoem, Me.Butt_AddQuote, Me.Butt_AddAll, Me.Butt_AddHadith_En, Me.Butt_AddPoem_En, Me.Butt_AddQuote_En, Me.Butt_AddAll_En, Me.Butt_SaveMsg))
            Me.TabSMSPanel.Controls.Add(Flow(Me.CBSMSPanel, Me.NUDLineType, Me.SMSCode, Me.SMSUser, Me.SMSPass, Me.SMSSellTxt, Me.SMSSellWebsiteTxt, Me.SMSReadyTxt, Me.SMSCourierTxt, Me.SMSTableEmptyTxt, Me.Butt_AddGoodTypeTopic, Me.Butt_AddCenterName, Me.Butt_AddTableNumber, Me.FullNamTxtAdd, Me.Butt_AddCustomerCode, Me.Butt_AddAmount, Me.OrderingNumTxtAdd, Me.SaveSMS, Me.CreditButt, Me.CreditTxt, Me.SMSTrackingButt))
            Me.TabUserMeneger.Controls.Add(Flow(Me.SaveUserManager, Me.DGVUserManager, Me.CBRoll, Me.SaveRollAccess, Me.TriStateTreeView1, Me.DGVAccess))
            Me.TabPrinterManager.Controls.Add(Flow(Me.CBQR, Me.CBBarcode, Me.CBBespoken, Me.CBLandscape, Me.CBTableHeader, Me.CBElseGoodTypeShow, Me.CBWaitingTime, Me.CBCashierNameShow, Me.CBPayBillShow, Me.CBShowPrinterName, Me.CBKioskOrderShow, Me.CBChildSubtitleShow, Me.CBPlaceShow, Me.CBItemsNumber, Me.CBTotalNumber, Me.CBFillRect_BorderRect, Me.CBMergePrint, Me.CBWaitingOnes, Me.CBGuestNo, Me.CBBarcodeforReadyPlace, Me.CBReadyforDelivery, Me.CBNotShowReadyforDeliveryOrderNo, Me.CBDiffDelivery, Me.CBNotPrintDateTime, Me.SavePrintSetting, Me.SavePrinter, Me.DGVPrinter))
            Me.TabSaloon.Controls.Add(Flow(Me.TextBox4, Me.SaveSaloon, Me.DGVSaloon, Me.CBSaloon, Me.SaveTable, Me.DGVTable))
            Me.TabKiosk.Controls.Add(Flow(Me.TextBox8, Me.RBKiosk, Me.RBTablet, Me.AddKioskButt, Me.AddButtCustomer, Me.SaveKiosk, Me.DGVKiosk, Me.CLNormalMode, Me.CLHolidayMode, Me.SaveMode))
            Me.TabAwardSetting.Controls.Add(Flow(Me.RBAward, Me.RBDiscount, Me.DayofWeek1, Me.DayofWeek2, Me.DayofWeek3, Me.DayofWeek4, Me.DayofWeek5, Me.DayofWeek6, Me.DayofWeek7, Me.InHourVal, Me.FiHourVal, Me.Label4, Me.MaxAwardInDayVal, Me.Label9, Me.MaxAwardVal, Me.Label12, Me.WinSpaceVal, Me.Label16, Me.SaveAwardSetting, Me.Butt_ClearDiscountPlan, Me.Label17, Me.SaveGift, Me.DGVGifts, Me.SaveGiftPlan, Me.DGVGiftPlan))
            Me.TabQuoted.Controls.Add(Flow(Me.SaveQuote, Me.DGVQuote))
            Me.TabLottery.Controls.Add(Flow(Me.RBLottery, Me.RBLotteryReport, Me.CBRank, Me.CBGift, Me.CBIYear, Me.CBIMonth, Me.CBIDay, Me.CBDYear, Me.CBDMonth, Me.CBDDay, Me.Label42, Me.GrantTxt, Me.Label43, Me.AmountTxt, Me.Label44, Me.NUDPersonNum, Me.LotteryStart, Me.SearchLottery, Me.PrintButt, Me.DGVLotteryReport))
            Me.TabControl_Main.Dock = DockStyle.Fill
            Me.TabControl_Main.TabPages.AddRange(New TabPage() {Me.TabStoreManagement, Me.Tab_Msg, Me.TabSMSPanel, Me.TabUserMeneger, Me.TabPrinterManager, Me.TabSaloon, Me.TabKiosk, Me.TabAwardSetting, Me.TabQuoted, Me.TabLottery})
            Me.Exit_But.Dock = DockStyle.Top
            Me.Controls.AddRange(New Control() {Me.TabControl_Main, Me.Exit_But})
            Me.Name = "MainSetting"
            Me.Text = "MainSetting"
            Me.ClientSize = New Size(1000, 700)
            ' The tree of rights: one branch a part of the program (its Tag the parts RoleAccess rows name).
            Me.TriStateTreeView1.Nodes.AddRange(Enumerable.Range(1, 6).Select(Function(i) New TreeNode(Str_Language_Txt(17 + i)) With {.Tag = i}).ToArray())
        End Sub

        ''' <summary>A panel in which these controls flow, each grid on a line of its own.</summary>
        Private Shared Function Flow(ByVal ParamArray controls As Control()) As FlowLayoutPanel
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
            panel.Controls.AddRange(controls)
            For Each control As Control In controls
                If TypeOf control Is DataGridView OrElse TypeOf control Is Panel OrElse TypeOf control Is TreeView Then panel.SetFlowBreak(control, True)
            Next
            Return panel
        End Function
    End Class
End Namespace
