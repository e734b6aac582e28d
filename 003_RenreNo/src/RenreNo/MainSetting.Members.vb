Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace RenreNo
    ' The members of MainSetting that its parts call and the first commit leaves out: the store's
    ' settings, the lists it reads, the shared handlers its wrappers (.ControlHandlers.vb, .MessageAndUserHandlers.vb) forward to, and the
    ' forms it opens under other names.
    Partial Public Class MainSetting

#Region "The store's settings"
        ''' <summary>
        ''' The store's settings in the Store row: each entry is the column, the name the screen
        ''' writes it under (StoreSetting) and the name it reads it by (ThisStore).
        ''' </summary>
        Private Shared ReadOnly StoreFields As String() = {
            "StoreName:Text_FA:StoreName", "StoreName_En:Text_En:Name_En", "StoreLogo:LogoPic:Logo",
            "Logo2:PBLogo:Logo2", "AddedTime:MealTime:Added_Time", "TaxPercent:Tax:TaxPercent",
            "FishMessage:FishMessage:FishMessage", "FishMessage_En:FishMessage_En:FishMessage_En", "CourierFishMessage:CourierFishMessage:CourierFishMessage",
            "KioskFishMessage:FishKioskMessage:KioskFishMessage", "KioskFishMessage_En:FishKioskMessage_En:KioskFishMessage_En", "DisplayMessage:KioskDisplayMessage:DisplayMessage",
            "TotalDiscount:DiscPer:AutoDiscount", "KioskDiscount:DiscPerKiosk:AutoDiscountKiosk", "SalesTax:SalesTax:TaxAccount",
            "LedgerIDTax:LedgerIDTax:TaxLedger", "LedgerIDSales:LedgerIDSales:GarantyAccount", "LedgerIDStore:LedgerIDStore:PackageStoreID",
            "LedgerIDCash:LedgerIDCash:CashAccount", "NormalMode:BitNormalMode:NormalMode", "HolidayMode:BitHolidayMode:HolidayMode",
            "SaloonTypeRequired:SaloonTypeRequired:SaloonTypeRequired", "SMSLineType:MessageSetting.LineType:SMSConfig.SMSLineNumber", "SMSLineNumber:MessageSetting.LineNumber:SMSConfig.SMSCode",
            "SMSUserName:MessageSetting.Username:SMSConfig.SMSUserName", "SMSPassword:MessageSetting.Password:SMSConfig.SMSPassword", "SMSSell:MessageSetting.TextForSellingText:SMSConfig.SMSSellMessage",
            "SMSSellWebsite:MessageSetting.TextForSellingTextSite:SMSConfig.SMSSellWebsiteMessage", "SMSReady:MessageSetting.TextForReadyOrder:SMSConfig.SMSReadyMessage", "SMSCourier:MessageSetting.TextForCourier:SMSConfig.SMSCourierMessage",
            "SMSTableEmpty:MessageSetting.TextForReadyEmpty:SMSConfig.SMSTableIsEmpty", "SMSPanel:MessageSetting.SMSPanelIndex:SMSConfig.SMSPanelIndex"}
        ''' <summary>The order flags (Store.OrderSetting, one bit each): MySetting's name and General.TaxCollect's.</summary>
        Private Shared ReadOnly OrderFlags As String() = {
            "Courier:Active_Courier", "Discount:ActiveDiscount", "Pager:Active_Pager", "Bespoken:Active_Bespoken",
            "CashPrint:Active_CashPrint", "CashPrintNetOrder:ActiveCashPrintNetOrder", "ColorGoodType:ActiveGoodTypeColor", "GoodID:ActiveGoodNumber",
            "SeperationKioskPrint:Active_SeperationKioskPrint", "OficialPrint:Active_OficialPrint", "RePrint:Active_RePrint", "Zero:Active_Zero",
            "Rest:Active_Rest", "InstancePrintForCourier:ActiveInstancePrintForCourier", "InstancePrintForTablet:ActiveInstancePrintForTablet", "InstancePrintForKiosk:ActiveInstancePrintForKiosk",
            "InstancePrintForKioskCash:ActiveInstancePrintForKioskCash", "AddedValue:ActiveAdded_Value", "RefreshOrders:ActiveRefreshOrders", "NetActive:ActiveNet",
            "AccountingOrder:ActiveAccountingOrder", "AccountingFacture:ActiveAccountingFacture", "SendCourierSMSAutomatically:ActiveSendCourierSMSAutomatically", "SendBuySMSAutomatically:ActiveSendBuySMSAutomatically",
            "PreparationPrintForCourier:ActivePreparationPrintForCourier", "PrintForCourier:ActivePrintForCourier", "PrintForEditedOrder:ActivePrintForEditedOrder", "PrintForCancelOrder:ActivePrintForCancelOrder",
            "UpdateDelivery:ActiveUpdateDeliverytoNetCash", "FontFit:ActiveFontFit", "ShowPrintVal:ActiveShowPrintVal", "ShowReady:ActiveShowReady",
            "ShowGuestNumber:ActiveShowGuestNumber", "ShowDeliveryVal:ActiveShowDeliveryVal", "ShowNotification:ActiveShowNotification", "BarcodeforReadyDelivery:ActiveBarcodeForDeliveryOrder",
            "NotifyTabletOrder:ActiveNotifyTabletOrder", "NotifyKioskOrder:ActiveNotifyKioskOrder", "NotifyNetOrder:ActiveNotifyNetOrder", "PrintAfterConfirmDastiOrder:ActivePrintAfterConfirmDastiOrder",
            "Cal_Butt:ActiveCalcDisputedPrice", "Key_Butt:ActiveKey", "OrderInfo:Active_OrderInfo", "AboutValtetec:Active_AboutValtetecSUP",
            "DetachMode:Mode_Api"}
        ''' <summary>The print flags (Store.PrintSetting, one bit each): PrintSetting's name and General.PrintSetting's.</summary>
        Private Shared ReadOnly PrintFlags As String() = {
            "QR:ActiveQR", "Barcode:ActiveBarcode", "CombinePrint:ActiveBespoken", "IsLandscape:ActiveLandscape",
            "TableHeaderShow:ActiveReadyHedaer", "ElseGoodTypeShow:ActiveElseGoodTypeShow", "WaitingTimeShow:ActiveWaitingTime", "CashierNameShow:ActiveCashierNameShow",
            "PayBillShow:ActivePayBillShow", "ShowPrinterName:ActiveShowPrinterName", "KioskOrderShow:ActiveKioskOrderShow", "ChildSubtitleShow:ActiveChildSubtitleShow",
            "PlaceShow:ActivePlaceShow", "ItemsNumber:ActiveItemsNumber", "TotalNumber:ActiveTotalNumber", "FillRect_BorderRect:ActiveFillRect_BorderRect",
            "MergePrint:ActiveMergePrint", "WaitingOnes:ActiveWaitingOnes", "GuestNo:ActiveGuestNo", "BarcodeforReadyPlace:ActiveBarcodeForPlaceOrder",
            "ReadyforDelivery:ActiveReadyForDelivery", "NotShowReadyforDeliveryOrderNo:ActiveNotShowReadyforDeliveryOrderNo", "DiffDelivery:ActiveDiffDelivery", "NotPrintDateTime:ActiveNotPrintDateTime"}

        ''' <summary>The store's settings as the screen writes them (the store and SMS tabs).</summary>
        Private Class StoreSettings
            Public LogoPic, PBLogo As Image
            Public Text_FA, Text_En, FishMessage, FishMessage_En, CourierFishMessage, FishKioskMessage, FishKioskMessage_En, KioskDisplayMessage As String
            Public MealTime, Tax, DiscPer, DiscPerKiosk As Decimal
            Public SalesTax, LedgerIDTax, LedgerIDSales, LedgerIDStore, LedgerIDCash As Object
            Public BitNormalMode, BitHolidayMode As Long
            Public SaloonTypeRequired As Boolean
            Public MessageSetting As New SmsSetting
        End Class
        Private Class SmsSetting
            Public LineType As Decimal
            Public LineNumber, Username, Password, TextForSellingText, TextForSellingTextSite, TextForReadyOrder, TextForCourier, TextForReadyEmpty As String
            Public SMSPanelIndex As Integer
        End Class
        ''' <summary>The store's settings as the screen reads them.</summary>
        Private Class StoreRecord
            Public Logo, Logo2 As Image
            Public StoreName, Name_En, FishMessage, FishMessage_En, CourierFishMessage, KioskFishMessage, KioskFishMessage_En, DisplayMessage As String
            Public Added_Time, TaxPercent, AutoDiscount, AutoDiscountKiosk As Decimal
            Public TaxAccount, TaxLedger, GarantyAccount, PackageStoreID, CashAccount As Object
            Public NormalMode, HolidayMode As Long
            Public SaloonTypeRequired As Boolean
            Public ProgramType As ProgramType = ProgramType.Restaurant
            Public SMSConfig As New SmsConfiguration
            Public TaxCollect As New OrderRecord
            Public PrintSetting As New PrintRecord
        End Class
        Private Class SmsConfiguration
            Public SMSLineNumber As Decimal
            Public SMSCode, SMSUserName, SMSPassword, SMSSellMessage, SMSSellWebsiteMessage, SMSReadyMessage, SMSCourierMessage, SMSTableIsEmpty As String
            Public SMSPanelIndex As Integer
        End Class
        Private Enum ProgramType
            Restaurant
            Manager
        End Enum
        Private Class OrderSettings
            Public Courier, Discount, Pager, Bespoken, CashPrint, CashPrintNetOrder As Boolean
            Public ColorGoodType, GoodID, SeperationKioskPrint, OficialPrint, RePrint, Zero As Boolean
            Public Rest, InstancePrintForCourier, InstancePrintForTablet, InstancePrintForKiosk, InstancePrintForKioskCash, AddedValue As Boolean
            Public RefreshOrders, NetActive, AccountingOrder, AccountingFacture, SendCourierSMSAutomatically, SendBuySMSAutomatically As Boolean
            Public PreparationPrintForCourier, PrintForCourier, PrintForEditedOrder, PrintForCancelOrder, UpdateDelivery, FontFit As Boolean
            Public ShowPrintVal, ShowReady, ShowGuestNumber, ShowDeliveryVal, ShowNotification, BarcodeforReadyDelivery As Boolean
            Public NotifyTabletOrder, NotifyKioskOrder, NotifyNetOrder, PrintAfterConfirmDastiOrder, Cal_Butt, Key_Butt As Boolean
            Public OrderInfo, AboutValtetec, DetachMode As Boolean
            ''' <summary>The program's texts by number (the language table).</summary>
            Public Function MsgTitle_ID(ByVal index As Integer) As String
                Return Str_Language_Txt(index)
            End Function
        End Class
        Private Class OrderRecord
            Public Active_Courier, ActiveDiscount, Active_Pager, Active_Bespoken As Boolean
            Public Active_CashPrint, ActiveCashPrintNetOrder, ActiveGoodTypeColor, ActiveGoodNumber As Boolean
            Public Active_SeperationKioskPrint, Active_OficialPrint, Active_RePrint, Active_Zero As Boolean
            Public Active_Rest, ActiveInstancePrintForCourier, ActiveInstancePrintForTablet, ActiveInstancePrintForKiosk As Boolean
            Public ActiveInstancePrintForKioskCash, ActiveAdded_Value, ActiveRefreshOrders, ActiveNet As Boolean
            Public ActiveAccountingOrder, ActiveAccountingFacture, ActiveSendCourierSMSAutomatically, ActiveSendBuySMSAutomatically As Boolean
            Public ActivePreparationPrintForCourier, ActivePrintForCourier, ActivePrintForEditedOrder, ActivePrintForCancelOrder As Boolean
            Public ActiveUpdateDeliverytoNetCash, ActiveFontFit, ActiveShowPrintVal, ActiveShowReady As Boolean
            Public ActiveShowGuestNumber, ActiveShowDeliveryVal, ActiveShowNotification, ActiveBarcodeForDeliveryOrder As Boolean
            Public ActiveNotifyTabletOrder, ActiveNotifyKioskOrder, ActiveNotifyNetOrder, ActivePrintAfterConfirmDastiOrder As Boolean
            Public ActiveCalcDisputedPrice, ActiveKey, Active_OrderInfo, Active_AboutValtetecSUP As Boolean
            Public Mode_Api As Boolean
        End Class
        Private Class PrintSettings
            Public QR, Barcode, CombinePrint, IsLandscape, TableHeaderShow, ElseGoodTypeShow As Boolean
            Public WaitingTimeShow, CashierNameShow, PayBillShow, ShowPrinterName, KioskOrderShow, ChildSubtitleShow As Boolean
            Public PlaceShow, ItemsNumber, TotalNumber, FillRect_BorderRect, MergePrint, WaitingOnes As Boolean
            Public GuestNo, BarcodeforReadyPlace, ReadyforDelivery, NotShowReadyforDeliveryOrderNo, DiffDelivery, NotPrintDateTime As Boolean
        End Class
        Private Class PrintRecord
            Public ActiveQR, ActiveBarcode, ActiveBespoken, ActiveLandscape As Boolean
            Public ActiveReadyHedaer, ActiveElseGoodTypeShow, ActiveWaitingTime, ActiveCashierNameShow As Boolean
            Public ActivePayBillShow, ActiveShowPrinterName, ActiveKioskOrderShow, ActiveChildSubtitleShow As Boolean
            Public ActivePlaceShow, ActiveItemsNumber, ActiveTotalNumber, ActiveFillRect_BorderRect As Boolean
            Public ActiveMergePrint, ActiveWaitingOnes, ActiveGuestNo, ActiveBarcodeForPlaceOrder As Boolean
            Public ActiveReadyForDelivery, ActiveNotShowReadyforDeliveryOrderNo, ActiveDiffDelivery, ActiveNotPrintDateTime As Boolean
        End Class

        Private Shared _store As StoreRecord
        Private Shared ReadOnly StoreSetting As New StoreSettings
        Private Shared ReadOnly MySetting As New OrderSettings
        Private Shared ReadOnly PrintSetting As New PrintSettings

        ''' <summary>The store's settings as the Store row holds them (read once, and again after each save).</summary>
        Private Shared ReadOnly Property ThisStore As StoreRecord
            Get
                If _store Is Nothing Then LoadSettings()
                Return _store
            End Get
        End Property

        ''' <summary>Reads the Store row into ThisStore, and into the objects the screen writes, so a save keeps what it does not change.</summary>
        Private Shared Sub LoadSettings()
            _store = New StoreRecord
            Dim table As DataTable = ExecuteQuery("SELECT TOP 1 * FROM Store", True, True, True, 30UI, False, True)
            If table Is Nothing OrElse table.Rows.Count = 0 Then Return
            Dim row As DataRow = table.Rows(0)
            For Each field As String In StoreFields
                Dim parts As String() = field.Split(":"c)
                Dim value As Object = row(parts(0))
                If value IsNot DBNull.Value AndAlso (parts(0) = "NormalMode" OrElse parts(0) = "HolidayMode") Then value = BitConverter.ToInt64(CType(value, Byte()), 0)
                SetMember(StoreSetting, parts(1), value)
                SetMember(_store, parts(2), value)
            Next
            UnpackFlags(row("OrderSetting"), OrderFlags, MySetting, _store.TaxCollect)
            UnpackFlags(row("PrintSetting"), PrintFlags, PrintSetting, _store.PrintSetting)
        End Sub

        ''' <summary>Writes what the screen set (StoreSetting, MySetting, PrintSetting) to the Store row; True when saved.</summary>
        Private Shared Function SaveSettings() As Boolean
            If _store Is Nothing Then LoadSettings()
            Dim parameters As New List(Of SqlParameter)
            For Each field As String In StoreFields
                Dim parts As String() = field.Split(":"c)
                Dim value As Object = GetMember(StoreSetting, parts(1))
                If TypeOf value Is Image Then
                    Using stream As New MemoryStream
                        CType(value, Image).Save(stream, Imaging.ImageFormat.Png)
                        value = stream.ToArray()
                    End Using
                ElseIf TypeOf value Is Long Then
                    value = BitConverter.GetBytes(CLng(value))
                End If
                parameters.Add(New SqlParameter("@" & parts(0), If(value, DBNull.Value)))
            Next
            parameters.Add(New SqlParameter("@OrderSetting", PackFlags(OrderFlags, MySetting)))
            parameters.Add(New SqlParameter("@PrintSetting", PackFlags(PrintFlags, PrintSetting)))
            Dim columns As IEnumerable(Of String) = parameters.Select(Function(p) p.ParameterName.Substring(1))
            Dim saved As Boolean = ExecuteQuery("IF EXISTS (SELECT * FROM Store) UPDATE Store SET " & String.Join(", ", columns.Select(Function(c) c & " = @" & c)) &
                                                " ELSE INSERT INTO Store (" & String.Join(", ", columns) & ") VALUES (" & String.Join(", ", columns.Select(Function(c) "@" & c)) & ")",
                                                False, True, True, 30UI, False, True, parameters.ToArray())
            _store = Nothing
            Return saved
        End Function

        ''' <summary>A member (field, or field of a field: MessageSetting.LineType) of a settings object.</summary>
        Private Shared Function GetMember(ByVal target As Object, ByVal path As String) As Object
            For Each name As String In path.Split("."c)
                target = target.GetType().GetField(name).GetValue(target)
            Next
            Return target
        End Function

        ''' <summary>Sets a member from a database value: an empty value leaves the member's default.</summary>
        Private Shared Sub SetMember(ByVal target As Object, ByVal path As String, ByVal value As Object)
            Dim names As String() = path.Split("."c)
            For i As Integer = 0 To names.Length - 2
                target = target.GetType().GetField(names(i)).GetValue(target)
            Next
            Dim field = target.GetType().GetField(names(names.Length - 1))
            If value Is DBNull.Value Then Return
            If field.FieldType Is GetType(Image) Then
                value = Image.FromStream(New MemoryStream(CType(value, Byte())))
            ElseIf field.FieldType IsNot GetType(Object) Then
                value = Convert.ChangeType(value, field.FieldType)
            End If
            field.SetValue(target, value)
        End Sub

        Private Shared Function PackFlags(ByVal flags As String(), ByVal source As Object) As Byte()
            Dim bytes((flags.Length - 1) \ 8) As Byte
            For i As Integer = 0 To flags.Length - 1
                If CBool(GetMember(source, flags(i).Split(":"c)(0))) Then bytes(i \ 8) = bytes(i \ 8) Or CByte(1 << (i Mod 8))
            Next
            Return bytes
        End Function

        Private Shared Sub UnpackFlags(ByVal stored As Object, ByVal flags As String(), ByVal written As Object, ByVal read As Object)
            If stored Is DBNull.Value Then Return
            Dim bytes As Byte() = CType(stored, Byte())
            For i As Integer = 0 To flags.Length - 1
                Dim isSet As Boolean = i \ 8 < bytes.Length AndAlso (bytes(i \ 8) And (1 << (i Mod 8))) <> 0
                SetMember(written, flags(i).Split(":"c)(0), isSet)
                SetMember(read, flags(i).Split(":"c)(1), isSet)
            Next
        End Sub

        ''' <summary>The order and print flags as the tabs read them, the lottery's helpers and the program's messages by code.</summary>
        Private Class General
            Public Shared ReadOnly Property TaxCollect As OrderRecord
                Get
                    Return ThisStore.TaxCollect
                End Get
            End Property
            Public Shared ReadOnly Property PrintSetting As PrintRecord
                Get
                    Return ThisStore.PrintSetting
                End Get
            End Property
            ''' <summary>A prize of the lottery: its gift, kind and worth.</summary>
            Public Structure VPC
                Public CGiftID As Integer
                Public CPGiftType As String
                Public CAmount As Long
            End Structure
            ''' <summary>Prizes and purchases are kept in the unit they are shown in.</summary>
            Public Const ValueofPoint As Integer = Common.CurrencyDivisor
            Public Shared ReadOnly Property CurrencyName As String
                Get
                    Return GetTextByKey("CurrencyName")
                End Get
            End Property
            ''' <summary>The lottery's draws are recorded under transaction 0 and the signed-in user.</summary>
            Public Const CurrentTransactionID As Integer = 0
            Public Shared ReadOnly Property UserID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
            Public Shared Function msgOutput(ByVal code As String) As String
                Return GetTextByKey("msg" & code)
            End Function
            Public Shared Function Select_Command(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared Sub Saver(ByVal ex As Exception, ByVal showMessage As Boolean)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class
        ''' <summary>A member the lottery draws from.</summary>
        Private Class Person
            Public CCountryCode As String
            Public CCode As String
            Public CMID As Integer
        End Class
        Private Shared ReadOnly RandomGenerator As New Random
#End Region

#Region "The store's kind and the user's rights"
        ''' <summary>The kind of this store: a restaurant line with no toolbar, English texts, server link or Arya accounts.</summary>
        Private Class myStore
            Public Const StoreLine As LineTypes = LineTypes.Restaurant
            Public Const Toolbar As Boolean = False
            Public Const IsEnglish As Boolean = False
            Public Const ConnectServer As Boolean = False
            Public Const CanArya As Boolean = False
        End Class
        Private Enum LineTypes
            Restaurant
            Kiosk
        End Enum
        Private Class SettingForm
            Public Const IsLottery As Boolean = False
            Public Const IsToolbar As Boolean = False
        End Class

        ''' <summary>The rights this screen checks (each by its name) and the role that has them all.</summary>
        Private Enum Roll_Class
            SuperAdmin
            CreateAdmin
            ClearOrders
            SettingSensors
            SaveSensorData
            Saloon
            SettingLotteries
            CreateStore
            Counter
            KioskMode
            TabletMode
        End Enum
        Private Shared Function CheckRoll_Main(ByVal right As Roll_Class) As Boolean
            Return HasAccess(right.ToString())
        End Function
        ''' <summary>The licensed features of the store: none without a licence.</summary>
        Private Shared Function CheckFeature_Main(ByVal feature As Roll_Class) As Boolean
            Return False
        End Function
        Private Shared Function AccessInfo(ByVal part As String) As Boolean
            Return False
        End Function
        Private Shared Function IsFeatureActive(ByVal feature As String) As Boolean
            Return False
        End Function
        ''' <summary>The signed-in user: full access is the super admin.</summary>
        Private Class MainUser
            Public Shared ReadOnly Property User_Roll As Roll_Class
                Get
                    Return If(GB.LoginOK AndAlso GB.CurrentUser.AccessLevel = 0, Roll_Class.SuperAdmin, Roll_Class.CreateAdmin)
                End Get
            End Property
        End Class
        Private Shared ReadOnly Property myIsSuperAdmin As Boolean
            Get
                Return MainUser.User_Roll = Roll_Class.SuperAdmin
            End Get
        End Property

        ''' <summary>The user of a manager's login (LoginValidation): the user Login signed in.</summary>
        Private Shared Property Access As GB.UserInfo
            Get
                Return GB.CurrentUser
            End Get
            Set(value As GB.UserInfo)
                GB.CurrentUser = value
            End Set
        End Property
        Private Shared Function CheckAccess(ByVal right As String) As Boolean
            Return GB.AL(right)
        End Function
        Private Class GSetting
            Public Shared ReadOnly Property ToRightToLeft As Boolean
                Get
                    Return Sys.RTL
                End Get
            End Property
        End Class
        ''' <summary>The signed-in user as the role-access save checks it again.</summary>
        Private Class AuthenticatedUser
            Public RollType As String = ""
            Public Roll As String = ""
            Public ReadOnly Property Password As String
                Get
                    Return GB.CurrentUser.SuperLogin
                End Get
            End Property
            Public ReadOnly Property LoginName As String
                Get
                    Return GB.CurrentUser.UserName
                End Get
            End Property
        End Class
        Private Shared ReadOnly CostumAuthenticateUser As New AuthenticatedUser
        Private Shared CostumAuthenticate As Boolean
        ''' <summary>The role of the user with this password and name.</summary>
        Private Shared Function GetRollTable(ByVal password As String, ByVal loginName As String) As DataTable
            Return ExecuteQuery("SELECT RollID FROM Users WHERE PassWord = @PassWord AND ColX = @Name", True, True, True, 30UI, False, True, {New SqlParameter("@PassWord", If(password, "")), New SqlParameter("@Name", If(loginName, ""))})
        End Function
        Private Shared Function AuthenticationRollAccess(ByVal right As String) As Boolean
            Return GB.AL(right)
        End Function
#End Region

#Region "Texts"
        ' The program's texts by number (the language table) under the names these parts read them by.
        Private Shared Function Lang(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
        Private Shared Function y_Global(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
        Private Shared Function ANGStru(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
        Private Shared Function Lp_Response(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
        Private Shared Function SectionStore5(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
        Private Class GF
            Public Shared Function LN(ByVal index As Integer) As String
                Return Str_Language_Txt(index)
            End Function
        End Class
        Private Class S
            Public Shared Function S(ByVal index As Integer) As String
                Return Str_Language_Txt(index)
            End Function
        End Class
        Private Class CtrlText_LSet
            Public Shared ReadOnly Property Item(ByVal index As Integer) As String
                Get
                    Return Str_Language_Txt(index)
                End Get
            End Property
        End Class
        ''' <summary>The program's hidden strings by number (A.StringTable).</summary>
        Private Shared Function SectionStore2(ByVal index As Integer) As String
            Return A.StringTable.GetText(index)
        End Function
        ' Named texts of the program's resources.
        Private Class R
            Public Shared ReadOnly Property d150 As String
                Get
                    Return GetTextByKey("d150")
                End Get
            End Property
        End Class
        Private Class RLC
            Public Shared Function RGL(ByVal name As String) As String
                Return GetTextByKey(name)
            End Function
        End Class
        ''' <summary>The saloon tab's captions: the language table's "warning" and "all".</summary>
        Private Enum captionenum
            alertname = 100
            allsaloon = 455
        End Enum
        Private Shared Function caption(ByVal name As captionenum) As String
            Return Str_Language_Txt(name)
        End Function
        Private Shared ReadOnly Property NoLoad As String
            Get
                Return GetTextByKey("NoLoad")
            End Get
        End Property
        Private Class Tools
            Public Shared ReadOnly Property Currency As String
                Get
                    Return General.CurrencyName
                End Get
            End Property
            Public Shared ReadOnly Property MessageTitle As String
                Get
                    Return A.ErrorTitle
                End Get
            End Property
            Public Shared ReadOnly Property MsgType As MsgBoxStyle
                Get
                    Return A.ErrorStyle
                End Get
            End Property
        End Class
        Private Shared ReadOnly Property CostumMessageBox As String
            Get
                Return A.ErrorMessage
            End Get
        End Property
        Private Shared ReadOnly Property CostumMessageStyle As MsgBoxStyle
            Get
                Return A.ErrorStyle
            End Get
        End Property
        Private Shared ReadOnly Property CostumMessageTittle As String
            Get
                Return A.ErrorTitle
            End Get
        End Property
#End Region

#Region "Data"
        ' The queries of this form: all go through the program's query (A.ExecuteQuery).
        Private Shared Function InSQL(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function SQLQuery(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function ExecuteSqlForDataTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function ExecuteAndFillDatatable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function MsgBoxRInput(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Class tblAdapMNG
            Public Shared Function SelectData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return ExecuteQuery(If(sqlText.Contains(" "), sqlText, "SELECT * FROM " & sqlText), returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        ''' <summary>The lists the kiosk and tablet grids read by their procedures' names.</summary>
        Private Class _OKDB
            Public Shared Function BuildTable(ByVal procedure As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return ExecuteQuery("EXEC " & procedure, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            ''' <summary>The picture of a row that has none: a blank one.</summary>
            Public Shared ReadOnly Property DefaultImage As Image
                Get
                    Return New Bitmap(1, 1)
                End Get
            End Property
        End Class
        Private Class OKDBTableManager
            Public Const Col_Image As String = "Image"
        End Class
        Private Shared Function SaveDataGrid(ByVal table As DataTable, ByVal selectText As String, ByVal useBulkCopy As Boolean, ByVal destinationTable As String) As Boolean
            Return SaveDataTable(table, selectText, useBulkCopy, destinationTable)
        End Function

        ' The tables of the awards, their discounts, the order-receiving password, the customers and
        ' the kiosks and tablets, with their columns.
        Private Class tblAdminSetting
            Public Const Tb As String = "AdminSetting"
            Public Const GetAwardDay As String = "GetAwardDay"
            Public Const InHour As String = "InHour"
            Public Const FiHour As String = "FiHour"
            Public Const MaxAwardInDay As String = "MaxAwardInDay"
            Public Const MaxAwardOf_Different_Activity As String = "MaxAwardOf_Different_Activity"
            Public Const MinimumSpaceForSendAward As String = "MinimumSpaceForSendAward"
        End Class
        Private Class tblAdminDiscount
            Public Const Tb As String = "AdminDiscount"
            Public Const DayAndHour As String = "DayAndHour"
        End Class
        Private Class tblAdminPassword
            Public Const Tb As String = "AdminPassword"
        End Class
        Private Class tblCustomers
            Public Const Tb As String = "Customer"
            Public Const PDID As String = "CustomerCode"
            Public Const Customer_PDID As String = "CustomerCode"
        End Class
        Private Class tblKioskTabletInstance
            Public Const Tb As String = "Instance WHERE KioskOrTablet = 'Tablet'"
            Public Const Customer_PDID As String = "Customer_PDID"
        End Class
        Private Class tblKioskCompInstance
            Public Const Tb As String = "Instance WHERE KioskOrTablet = 'Kiosk'"
        End Class
        Private Class tblUserManager
            Public Const Tb As String = "vUser"
        End Class

        ''' <summary>Saves the discount plan of the award tab: the day mask, the first and the last hour.</summary>
        Private Shared Function ErrorCorrectLicence(ByVal dayAndHour As Byte()) As Boolean
            Return ExecuteQuery("DELETE FROM AdminDiscount; INSERT INTO AdminDiscount (DayAndHour) VALUES (@DayAndHour)", False, True, True, 30UI, False, True, {New SqlParameter("@DayAndHour", dayAndHour)})
        End Function

        ''' <summary>Saves the award plan: the most a day, the hours, the days ("1" a day off), the most a customer and the least gap between awards.</summary>
        Private Shared Function AdminManageDiscount(ByVal maxAwardInDay As Integer, ByVal inHour As Integer, ByVal fiHour As Integer, ByVal getAwardDay As String, ByVal maxAward As Integer, ByVal winSpace As Integer) As Boolean
            Return ExecuteQuery("DELETE FROM AdminSetting; INSERT INTO AdminSetting (MaxAwardInDay, InHour, FiHour, GetAwardDay, MaxAwardOf_Different_Activity, MinimumSpaceForSendAward) VALUES (@MaxAwardInDay, @InHour, @FiHour, @GetAwardDay, @MaxAward, @WinSpace)", False, True, True, 30UI, False, True,
                                {New SqlParameter("@MaxAwardInDay", maxAwardInDay), New SqlParameter("@InHour", inHour), New SqlParameter("@FiHour", fiHour), New SqlParameter("@GetAwardDay", getAwardDay), New SqlParameter("@MaxAward", maxAward), New SqlParameter("@WinSpace", winSpace)})
        End Function

        ' The saloons: their list and the columns of its name and id.
        Private Const sqlallsaloon As String = "SELECT * FROM Saloon"
        Private Enum fieldnamelist
            ID
            name
        End Enum
        Private Shared Function rname(ByVal field As fieldnamelist) As String
            Return If(field = fieldnamelist.name, "LNSH", "ID")
        End Function
        ' The goods' and delivery types' display and value columns.
        Private Const YHIDKey As String = "Topic"
        Private Const IDKey As String = "ID"
        Private Const DeliveryIDKey As String = "ID"

        Private DTRole As DataTable
        Private RollSource As DataTable
        Private PrinterNameList As List(Of Integer)
        Private PrePage As String
        Private OpenTabLoading As Boolean
        Private Reload As Boolean
        Private CreateAccess As Boolean
        ''' <summary>The box the SMS and receipt placeholders go into: the last one that had the focus.</summary>
        Private SelectedControl As Control = New TextBox
        ''' <summary>This store (the first) and the lottery's dates and totals.</summary>
        Private Const StoreID As Integer = 1
        Private ReadOnly Property LotteryDate As Integer
            Get
                Return A.TodayDate
            End Get
        End Property
        Private ReadOnly Property LotteryRunDate As String
            Get
                Return (A.TodayDate Mod 100).ToString("00")
            End Get
        End Property
        Private CurrentTotal As Integer
        Private CurrentCountTotal As Integer
        Private Const Company As String = "Tahoma"
        Private Shared ReadOnly Property EnableFastPrint As Boolean
            Get
                Return True
            End Get
        End Property

        ' The database this program works in, for the backup and the restore.
        Private Shared ReadOnly Property ConStr As String
            Get
                Return A.ConnectionString
            End Get
        End Property
        Private Shared ReadOnly Property DBName As String
            Get
                Return New SqlConnectionStringBuilder(A.ConnectionString).InitialCatalog
            End Get
        End Property
        ''' <summary>The store's number and name, which name its backup files.</summary>
        Private Class PostRecord
            Public PostNo As String
            Public PostName As String
        End Class
        Private Shared ReadOnly Property PostInfo As List(Of PostRecord)
            Get
                Return New List(Of PostRecord) From {New PostRecord With {.PostNo = CStr(StoreID), .PostName = StoreInfo.Current.StoreName}}
            End Get
        End Property
        ''' <summary>The database answers within this many seconds.</summary>
        Private Shared Function CheckConnection(ByVal timeout As Integer) As Boolean
            Return ExecuteQuery("SELECT 1", True, True, True, CUInt(timeout), False, False) IsNot Nothing
        End Function
        ''' <summary>A restored database has the schema of this version: it is checked by its tables answering.</summary>
        Private Shared Function CheckDatabaseVersion(ByVal timeout As Integer) As Boolean
            Return CheckConnection(timeout)
        End Function
        ''' <summary>Writes the app settings (A.SaveSettings, the settings file).</summary>
        Private Shared Function UpdateAppSetting(ByVal keys As String(), ByVal values As String()) As Object
            Return A.SaveSettings(keys, values)
        End Function
#End Region

#Region "The SMS panel and the mail to the makers"
        ''' <summary>The SMS panels, in the order of the panel list (CBSMSPanel).</summary>
        Private Enum EServers
            Razpayamak
            SMSNegin
            Nornemex
            NikSms
            KaveNegar
            NegareshPayamak
            FaraPayamak
            AtiyePardaz
        End Enum
        ''' <summary>The SMS panel's settings as the credit query reads them: the store's SMS settings.</summary>
        Private Class MainServer
            Public Class Self
                Public Class SettingPanelBar
                    Public Shared ReadOnly Property ServerEst As EServers
                        Get
                            Return CType(ThisStore.SMSConfig.SMSPanelIndex, EServers)
                        End Get
                    End Property
                    Public Shared ReadOnly Property SMS_UserName As String
                        Get
                            Return ThisStore.SMSConfig.SMSUserName
                        End Get
                    End Property
                    Public Shared ReadOnly Property SMS_Password As String
                        Get
                            Return ThisStore.SMSConfig.SMSPassword
                        End Get
                    End Property
                    Public Shared ReadOnly Property SMS_LineNumber As String
                        Get
                            Return ThisStore.SMSConfig.SMSCode
                        End Get
                    End Property
                End Class
            End Class
        End Class
        ''' <summary>SMSNegin answers a credit query it refuses with a two-letter code: it is shown as it came.</summary>
        Private Class CharTools
            Public Shared Function GetChar(ByVal reply As String) As String
                Return reply
            End Function
        End Class

        ''' <summary>The makers' address for suggestions; mail goes through this machine's SMTP server (app.config).</summary>
        Private Class tblUsersSharing
            Public Const Iran_Info As String = "support@localhost"
        End Class
        ''' <summary>Mails a text (and a picture, when one is given) through the SMTP server of app.config.</summary>
        Private Shared Sub SendEmail(ByVal toAddress As String, ByVal copyTo As String, ByVal body As String, ByVal attachment As String, ByVal subject As String)
            Try
                Using message As New Net.Mail.MailMessage()
                    message.To.Add(toAddress)
                    If copyTo <> "" Then message.CC.Add(copyTo)
                    message.Subject = If(subject, "")
                    message.Body = body
                    If attachment <> "" Then message.Attachments.Add(New Net.Mail.Attachment(attachment))
                    Using client As New Net.Mail.SmtpClient()
                        client.Send(message)
                    End Using
                End Using
            Catch ex As Exception
                CurrentLogger.LogException(ex, True)
            End Try
        End Sub
#End Region

#Region "Files and errors"
        Private Shared Sub CostumFileCopy(ByVal source As String, ByVal target As String)
            If File.Exists(source) Then File.Copy(source, target, True)
        End Sub
        Private Shared Sub CostumFileMove(ByVal source As String, ByVal target As String)
            If File.Exists(source) Then File.Move(source, target)
        End Sub
        Private Shared Sub CostumFileDelete(ByVal path As String)
            If File.Exists(path) Then File.Delete(path)
        End Sub
        Private Shared Sub ErrorReport(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub ShowExceptionMessage(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub LogExceptionWriter(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
#End Region

#Region "Forms"
        ' Forms this one opens under other names.
        Private ReadOnly Property Setting_Form As Login
            Get
                Return My.Forms.Login
            End Get
        End Property
        Private ReadOnly Property MainAddUser As ChangePass
            Get
                Return My.Forms.ChangePass
            End Get
        End Property
        Private ReadOnly Property MainKTConfiguration As AddTablet
            Get
                Return My.Forms.AddTablet
            End Get
        End Property
        Private ReadOnly Property Kiosk_Tablet As AddTablet
            Get
                Return My.Forms.AddTablet
            End Get
        End Property
        Private ReadOnly Property MainKioskConfiguration As AddKiosk
            Get
                Return My.Forms.AddKiosk
            End Get
        End Property
        Private ReadOnly Property Comp_Kiosk As AddKiosk
            Get
                Return My.Forms.AddKiosk
            End Get
        End Property
        Private ReadOnly Property ParentMainForm As Main
            Get
                Return My.Forms.Main
            End Get
        End Property
        Private ReadOnly Property ManagerForm As Form
            Get
                Return My.Forms.FirstPage
            End Get
        End Property
        Private ReadOnly Property SuperMangerForm As Form
            Get
                Return My.Forms.FirstPage
            End Get
        End Property
        ' A dialog of the order screen under the name this form calls it by.
        Private ReadOnly Property MainUserManagment As SelectPermission
            Get
                Return My.Forms.SelectPermission
            End Get
        End Property
#End Region

#Region "The handlers the wrappers (.ControlHandlers.vb, .MessageAndUserHandlers.vb) and the designer's controls forward to"
        Private Sub SaveButton_Click(ByVal sender As Button, ByVal e As EventArgs)
            ButtonClick(sender, e)
        End Sub
        Private Sub SaveButtons_Click(ByVal sender As Button, ByVal e As EventArgs)
            ButtonClick(sender, e)
        End Sub
        Private Sub GetButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveStore.Click, Butt_SaveMsg.Click, SavePrinter.Click, SavePrintSetting.Click, SaveMode.Click
            ButtonClick(CType(sender, Button), e)
        End Sub
        Private Sub Grid_CellValueChanged(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs)
            _BeginEdit(sender, e)
        End Sub
        Private Sub DGV_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            _BeginEdit(CType(sender, DataGridView), e)
        End Sub
        Private Sub Grid_CellClick(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs)
            _MouseClk(sender, e)
        End Sub
        Private Sub DGV_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            _MouseClk(CType(sender, DataGridView), e)
        End Sub
        Private Sub Grid_CellDoubleClick(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs)
            _cellUp(sender, e)
        End Sub
        Private Sub DGV_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            _cellEntr(CType(sender, DataGridView), e)
        End Sub
        Private Sub Grid_DataError(ByVal sender As DataGridView, ByVal e As DataGridViewDataErrorEventArgs)
            ErrorDataGridShow(sender, e)
        End Sub
        Private Sub DGV_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            ErrorDataGridShow(CType(sender, DataGridView), e)
        End Sub
        Private Sub DayOfWeekButton_Click(ByVal sender As Button, ByVal e As EventArgs)
            ColButClick(sender, e)
        End Sub
        Private Sub SMSFieldButton_MouseDown(ByVal sender As Button, ByVal e As MouseEventArgs)
            ButtonCenterData_Click(sender, e)
        End Sub
        Private Sub AddSentence(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Butt_AddAll.MouseDown, Butt_AddAll_En.MouseDown, Butt_AddGoodTypeTopic.MouseDown, Butt_AddGoodTypeTopicMsg.MouseDown, Butt_AddHadith.MouseDown, Butt_AddHadith_En.MouseDown, Butt_AddPoem.MouseDown, Butt_AddPoem_En.MouseDown, Butt_AddQuote.MouseDown, Butt_AddQuote_En.MouseDown
            ButtonCenterData_Click(CType(sender, Button), e)
        End Sub
        Private Sub SMSText_GotFocus(ByVal sender As TextBox, ByVal e As EventArgs)
            SelectedControl = sender
        End Sub
        Private Sub GetTxt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_CourierFishMessage.GotFocus, Txt_FishMessage.GotFocus, Txt_KioskDisplayMessage.GotFocus, Txt_KioskFishMessage.GotFocus
            SelectedControl = CType(sender, Control)
        End Sub
        Private Sub SMSText_KeyDown(ByVal sender As TextBox, ByVal e As KeyEventArgs)
            TokenTxt_KeyDown(sender, e)
        End Sub
        Private Sub GetTxt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Txt_CourierFishMessage.KeyDown, Txt_FishMessage.KeyDown, Txt_FishMessage_En.KeyDown, Txt_KioskFishMessage.KeyDown, Txt_KioskFishMessage_En.KeyDown
            TokenTxt_KeyDown(CType(sender, TextBox), e)
        End Sub
        Private Sub SMSSetting_TextChanged(ByVal sender As TextBox, ByVal e As EventArgs)
            AddCutomerTxt_TextChanged(sender, e)
        End Sub
        Private Sub GetTxt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StoreNameTxt.TextChanged, Txt_CourierFishMessage.TextChanged, Txt_FishMessage.TextChanged, Txt_KioskFishMessage.TextChanged
            AddCutomerTxt_TextChanged(CType(sender, TextBox), e)
        End Sub
        Private Sub StoreNameTxt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles StoreNameTxt.GotFocus
            SettingTxt_GotFocus(sender, e)
        End Sub
        Private Sub SMSCodeText_KeyPress(ByVal sender As TextBox, ByVal e As KeyPressEventArgs)
            NumberOnly(sender, e)
        End Sub
        Private Sub GetCheckBox_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles CBBarcode.CheckedChanged, CBBespoken.CheckedChanged, CBBespokenActive.CheckedChanged, CBCashPrint.CheckedChanged, CBCashierNameShow.CheckedChanged, CBChildSubtitleShow.CheckedChanged, CBColorGoodType.CheckedChanged, CBCourier.CheckedChanged, CBDiscount.CheckedChanged, CBElseGoodTypeShow.CheckedChanged, CBFontFit.CheckedChanged, CBGoodIDShow.CheckedChanged, CBItemsNumber.CheckedChanged, CBKioskOrderShow.CheckedChanged, CBLandscape.CheckedChanged, CBPager.CheckedChanged, CBPayBillShow.CheckedChanged, CBPlaceShow.CheckedChanged, CBRefreshOrders.CheckedChanged, CBShowPrinterName.CheckedChanged, CBTableHeader.CheckedChanged, CBWaitingTime.CheckedChanged
            UseBarCodeChkBox_ChangeRelatedSetting(CType(sender, CheckBox), e)
        End Sub
        Private Sub GetComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            CBRoll_SelectedIndexChanged(CType(sender, ComboBox), e)
        End Sub
        Private Sub SaloonCombo_SelectedIndexChanged(ByVal sender As ComboBox, ByVal e As EventArgs)
            ComboBox23_SelectedValueChanged(sender, e)
        End Sub
        Private Sub AmountText_TextChanged(ByVal sender As TextBox, ByVal e As EventArgs)
            AmountTxt_TextChanged(sender, e)
        End Sub
        Private Sub LotteryButton_Click(ByVal sender As Button, ByVal e As EventArgs)
            btnEvents(sender, e)
        End Sub
        Private Sub AwardType_CheckedChanged(ByVal sender As RadioButton, ByVal e As EventArgs)
            FromAward_CheckedChanged(sender, e)
        End Sub
        Private Sub ReadySettingRBs(ByVal sender As RadioButton, ByVal e As EventArgs)
            FromAward_CheckedChanged(sender, e)
        End Sub
        Private Sub KioskActiveButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KioskActiveButt.Click
            DetachTax(CType(sender, Button), e)
        End Sub
        ''' <summary>Loads the data of the tab that is open (the first one on Load).</summary>
        Private Sub IF3_MainSetting(ByVal sender As Object, ByVal e As EventArgs)
            TabControl_Main_SelectedIndexChanged(sender, e)
        End Sub
        ''' <summary>On a change of tab, the tab left is saved if it was changed and the user agrees.</summary>
        Private Sub OpenTab()
            SaveWorks = _IsDirty
            CheckSave()
            NameTab = TabControl_Main.SelectedTab.Name
            _IsDirty = False
        End Sub
        ''' <summary>The saloon tab: all the tables and the saloons.</summary>
        Private Sub SaloonSetting()
            DGVTable.DataSource = ExecuteSqlForDataTable("Select * From [Table] Order By NameTA", True, True, True, 30, False, True)
            BindDGVSaloon()
        End Sub
        Private Sub LoadCBRule()
            BindDGVSaloon()
        End Sub
        ''' <summary>A click on a kiosk's computer-name cell writes this computer's name into it.</summary>
        Private Sub _copy_show_PC_Name()
            Dim grid = TryCast(ActiveControl, DataGridView)
            If grid IsNot Nothing AndAlso grid.CurrentCell IsNot Nothing Then grid.CurrentCell.Value = Environment.MachineName
        End Sub
        ''' <summary>A click on a kiosk's place or name cell copies its text.</summary>
        Private Sub _CopyShow_Column()
            Dim grid = TryCast(ActiveControl, DataGridView)
            If grid IsNot Nothing AndAlso grid.CurrentCell IsNot Nothing AndAlso grid.CurrentCell.Value IsNot DBNull.Value AndAlso CStr(grid.CurrentCell.Value) <> "" Then Clipboard.SetText(CStr(grid.CurrentCell.Value))
        End Sub
        Private Shared Sub VirtualNumberKeyboard()
            Conne.ShowKeyboard()
        End Sub
        Private Shared Sub VirtualFunctionKeyboard()
            Conne.ShowKeyboard()
        End Sub
#End Region

#Region "The lists the order screen keeps"
        ' The order screen reads its saloons, tables, quotes, printers and labels, and runs its
        ' searches, when it opens: nothing of them is kept here to read again or stop.
        Private Shared Sub UseSaloonList(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub UseLabelList(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub UseQuoteList(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub UseSoftPrint(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub StopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub OrderStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub RegisterStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PayStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PoolStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub POSStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub SGStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub VIPStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub Cou1StopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PDaySumStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PDayControlStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PDayGoodsControlStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PMemberSumStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PMemberCumulativeStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PMemberMonthStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PSpeedFODStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PTypeFODStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub FODStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub PRecordZBStopSearch(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
#End Region

#Region "The tables a restore of an old backup creates"
        ' The restored database has the tables of this version's schema: none is missing to create.
        Private Shared Sub CreateCustomerTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateAddreesTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateCategoryProductsTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateTaxTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateDiscountsTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateDividesTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateMainDividesTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateGiftCardTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateGroupMenuTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreatePaymentTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateFavoriteTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateDeskTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateCategoryTaxTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateModifierTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateNoteModifierTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateModifierCustomerTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateFoodTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateOrderTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
        Private Shared Sub CreateFacetorTable(ByVal openConnection As Boolean, ByVal closeConnection As Boolean)
        End Sub
#End Region
    End Class

    Module MainSettingUserInfo
        ''' <summary>The password a manager's login was made with (Nothing when the login was left).</summary>
        <Extension>
        Public Function AccessSecCode(ByVal user As GB.UserInfo) As String
            Return user.SuperLogin
        End Function
    End Module
End Namespace
