' The settings, lists and state of the selling screens (TouchView, SetPayBill, ComplexPayBill,
' SelectedOrder, ChangePayment, CustomerOrders, SMSOrder and Main's parts that drive them) under the
' names each of their files reads them by. No file of the project holds them: they are written
' from their callers with only the members they use, each at its default until a screen sets it.
' A name that one screen alone reads is that screen's member.
Namespace RenreNo
    Partial Public Class TouchView
        Private AllPLGoodAppOption As Object() = {}
        Private CelQtyShow As Object
        Private ClientBuyerList As Object() = {}
        Private ControlWidth As Object
        Private CurTime As Object
        Private CurrentUserID As Object
        Private CurrncyRate As Object
        Private CustomSaveDayNumber As Object
        Private CustomerPrinterName As Object
        Private DataGridViewCopiedGoodsList As Object() = {}
        Private DataGridViewGoodsList As Object() = {}
        Private DebugMode As Object
        Private FirstBtnLocX As Object
        Private GenericDiscountCol As Object
        Private GenericDiscountText2Col As Object
        Private GoodSearchMinLength As Object
        Private InfoWeightProductspack As Object() = {}
        Private InternalOrderNumber As Object
        Private ItemIncerments As Object() = {}
        Private ItemPrice As Object
        Private LTmpButton As Object
        Private LastOrderTimeStamp As Object
        Private ListOfValuePacket As Object() = {}
        Private LocalMode As Object
        Private MSG_Caption As Object
        Private MSG_Info As Object
        Private MSG_Style As Object
        Private MainServerIP As Object
        Private MessageList As Object() = {}
        Private NoCol As Object
        Private NowDateNumber As Object
        Private NowDatePassed As Object
        Private Now_Date As Object
        Private NumOfColumnDefault As Object
        Private NumOfPixcelWidth As Object
        Private OrderPayPercent As Object() = {}
        Private OrderTypes As Object() = {}
        Private OrderUnit As Object
        Private PBGName As Object
        Private PBGNohCode As Object
        Private PCDate As Object
        Private PCTime As Object
        Private PlusItems As Object() = {}
        Private PriceUnit As Object
        Private ProductNameCol As Object
        Private ProductsQuantityFactorN As Object
        Private ReportItems As Object() = {}
        Private SearchItem As Object
        Private SelectedColorIndex As Object
        Private StartOfTheFiscalYear As Object
        Private TVPCustomer As Object() = {}
        Private TodayDate As Object
        Private TodayDateNumber As Object
        Private TodayNumber As Object
        Private Today_Date As Object
        Private UserBtnXLine As Object
        Private VatRules As Object() = {}
        Private VoucherDataList As Object() = {}
        Private WorkDate As Object
        Private aManageCustomer As Object
        Private cEnviroment As Object
        Private cMiladiDate As Object
        Private colorNewest As Object() = {}
        Private gMessage As Object
        Private gStyle As Object
        Private gTitel As Object
        Private listofBespoken As Object = New List(Of Object)
        Private mArticle As Object() = {}
        Private sessionid As Object
        Partial Public Class AccurateTimeObj
            Public Shared CurrentTime As Object
        End Class
        Partial Public Class ActivPermission
            Public Shared _RestaurantBit As Object
            Public Shared _BespokenBit As Object
        End Class
        Partial Public Class BusinessInfoSrvc
            Public Shared Discount_Travel_SaloonInitialize As Object
            Public Shared Payments As Object() = {}
            Public Shared CustomerBarcode As Object
            Public Shared CustomerType As Object
        End Class
        Partial Public Class CLS_Data
            Public Shared UserLanguage As Object
            Public Shared StoreID As Object
            Public Shared StoreLanguage As Object
        End Class
        Partial Public Class C_DB
            ''' <summary>The query.</summary>
            Public Shared Function B_GetData(ParamArray args As Object()) As Object
                Return A.ExecuteQuery(CStr(args(0)), If(args.Length > 1, CBool(args(1)), True))
            End Function
            ''' <summary>Nothing is kept for this on this install.</summary>
            Public Shared Function Close_Connection(ParamArray args As Object()) As Object
                Return Nothing
            End Function
        End Class
        Partial Public Class C_Permission
            ''' <summary>Whether the signed-in user has this right.</summary>
            Public Shared Function ISAllowed(ParamArray args As Object()) As Object
                Return Rights.HasAccess(CStr(args(0)))
            End Function
            Public Shared ISSuperAdmin As Object
            Public Shared DefaultWidth As Object
        End Class
        Partial Public Class CashInstancee
            Public Shared CashNumber As Object
            Public Shared AC As Object
            Public Shared DiscountPercent As Object
        End Class
        Partial Public Class ClosePermissions
            Public Shared DeleteOrderEdit As Object
            Public Shared DeleteOrderEditPayments As Payment() = {}
            Public Shared SearchNumber As Object
            Public Shared UserCustomerInfo As Object
        End Class
        Partial Public Class ClosedEventClass
            ''' <summary>Nothing is kept for this on this install.</summary>
            Public Shared Function FormCloseSendProcess(ParamArray args As Object()) As Object
                Return Nothing
            End Function
        End Class
        Partial Public Class Config
            Public Shared IsRtl As Object
            Public Shared WarehouseID As Object
            Public Shared TaxPercent As Object
            Public Shared DefaultDiscountPercent As Object
            Public Shared AskCourierCode As Object
            Public Shared CourierCodeDisabled As Object
            Public Shared AppMode As Object
            Public Shared NotifyCustomer As Object
            Public Shared ReadOnly objconfig As New Config_objconfig
            Public Class Config_objconfig
                Public DT505SQLQUery As Object
                Public DT505SQLQUeryEnd As Object
            End Class
            Public Shared ReadOnly Register As New Config_Register
            Public Class Config_Register
                Public DeliveryButt As Object
                Public SellingPerPriceInCount As Object
            End Class
            Public Shared CustomerNameTop As Object
            Public Shared CustomerNameRight As Object
        End Class
        Partial Public Class ConfigDeclare
            Public Shared EditMode As Object
            Public Shared PrintSaleLabel As Object
            Public Shared TouchViewNoCustomerDisc As Object
        End Class
        Partial Public Class CurDate
            Public Shared YearStr As Object
            Public Shared MonthStr As Object
            Public Shared DayStr As Object
        End Class
        Partial Public Class CurrentReport
            Public Shared Payments As Object() = {}
            Public Shared ReportNeedSave As Object
        End Class
        Partial Public Class CustomerInfoModes
            Public Shared Allowed_N_Times As Object
        End Class
        Partial Public Class DBDeploys
            Public Shared CustomServer As Object
        End Class
        Partial Public Class DKP
            Public Shared Now_Date As Object
            Public Shared Now_Time As Object
            Public Shared ReadOnly Store_Setting As New DKP_Store_Setting
            Public Class DKP_Store_Setting
                Public Close_Start As Object
            End Class
        End Class
        Partial Public Class DataBase
            Public Shared Successful As Object
            Public Shared ReadOnly ACCEssentials As New DataBase_ACCEssentials
            Public Class DataBase_ACCEssentials
                Public CustomRemainderCode As Object
            End Class
            Public Shared ACCOwnerName As Object
            Public Shared Default_Database As Object
            Public Shared Date_Factor As Object
        End Class
        Partial Public Class DataSource
            Public Shared SerialMODE As Object
        End Class
        Partial Public Class Declarations
            Public Shared ReadOnly Printers As New Declarations_Printers
            Public Class Declarations_Printers
                Public ACCenableAutoPrint As Object
            End Class
        End Class
        Partial Public Class FooterBottoms
            Public Shared CheckFooterBottoms As Object
        End Class
        Partial Public Class FormSetting
            Public Shared DisplayMsg As Object
        End Class
        Partial Public Class GVars
            Public Shared ReadOnly Passport As New GVars_Passport
            Public Class GVars_Passport
                Public Touch As Object
                Public ResetGHBTime As Object
                Public Int16_Shab As Object
            End Class
            ''' <summary>Nothing is kept for this on this install.</summary>
            Public Shared Function ResetGhazaButtonLastTime(ParamArray args As Object()) As Object
                Return Nothing
            End Function
            Public Shared Time_Now As Object
            Public Shared PersianDate As Object
            ''' <summary>The error log.</summary>
            Public Shared Function SaveErorr(ParamArray args As Object()) As Object
                If args.Length > 0 AndAlso TypeOf args(0) Is Exception Then CurrentLogger.LogException(CType(args(0), Exception), args.Length > 1 AndAlso CBool(args(1)))
                Return Nothing
            End Function
        End Class
        Partial Public Class Gv
            Public Shared DoubleList_Table As Object() = {}
            Public Shared List_Table As Object() = {}
        End Class
        Partial Public Class KeyboardHelper
            ''' <summary>Keys typed into the window that has the focus.</summary>
            Public Shared Function SendKeys(ParamArray args As Object()) As Object
                Windows.Forms.SendKeys.Send(CStr(args(0)))
                Return Nothing
            End Function
        End Class
        Partial Public Class LanguageAPI
            ''' <summary>A text of the language table.</summary>
            Public Shared Function AllStringForLanguage(ParamArray args As Object()) As Object
                Return A.Str_Language_Txt(CInt(args(0)))
            End Function
        End Class
        Partial Public Class LastOrder
            Public Shared OrderID As Object
            Public Shared TotalPrice As Object
        End Class
        Partial Public Class LocalSetting
            Public Shared FinYear As Object
            Public Shared MustTakeControl As Object
        End Class
        Partial Public Class MainFormRef
            Public Shared GoodsSearchMode As Object
            Public Shared BooleanBarcode As Object
            Public Shared PanelMode As Object
        End Class
        Partial Public Class MainSystem
            Public Shared ReadOnly Config As New MainSystem_Config
            Public Class MainSystem_Config
                Public Layout As Object
                Public IsRightToLeft As Object
                Public PrintMode As Object
            End Class
            Public Shared ReadOnly LayoutKind As New MainSystem_LayoutKind
            Public Class MainSystem_LayoutKind
                Public Classic As Object
            End Class
            Public Shared CurrencyDivider As Object
            ''' <summary>The query.</summary>
            Public Shared Function GetData(ParamArray args As Object()) As Object
                Return A.ExecuteQuery(CStr(args(0)), If(args.Length > 1, CBool(args(1)), True))
            End Function
            Public Shared ReadOnly PrintModes As New MainSystem_PrintModes
            Public Class MainSystem_PrintModes
                Public Thermal As Object
            End Class
        End Class
        Partial Public Class MerchantParameter
            Public Shared Rule_EatGoRecognition As Object
        End Class
        Partial Public Class MyAppOptions
            Public Shared EnableNetOrder As Object
            Public Shared ActivateCourierKey As Object
            Public Shared OpenGoodsPriceSell As Object
            Public Shared OrderPrintEnable As Object
            Public Shared OpenFinishedPrice As Object
            Public Shared EnableGuestNumber As Object
            Public Shared EnableOrderValue As Object
            Public Shared DisableCancelOrderSearch As Object
        End Class
        Partial Public Class NewPrintData
            Public Shared PrintCounterDec As Object
            Public Shared newIDupdate As Object
            Public Shared Reset_OL As Object
        End Class
        Partial Public Class POS_Class
            Public Shared ReadOnly Settings As New POS_Class_Settings
            Public Class POS_Class_Settings
                Public TouchDevice As Object
                Public DayNumberClose As Object
                Public OfflineMode As Object
                Public ShowCustomerBarcodeInpostorder As Object
                Public DeviceMode As Object
            End Class
            Public Shared ReadOnly DeviceModes As New POS_Class_DeviceModes
            Public Class POS_Class_DeviceModes
                Public Touch As Object
            End Class
        End Class
        Partial Public Class PosTerminal
            Public Shared IsCashier As Object
        End Class
        Partial Public Class PrintModel
            ''' <summary>The tax line of a cheque: none is kept.</summary>
            Public Shared Function PrintCheckTax(ParamArray args As Object()) As Object
                Return ""
            End Function
        End Class
        Partial Public Class PublicSub
            ''' <summary>The error log.</summary>
            Public Shared Function Messagebox(ParamArray args As Object()) As Object
                If args.Length > 0 AndAlso TypeOf args(0) Is Exception Then CurrentLogger.LogException(CType(args(0), Exception), args.Length > 1 AndAlso CBool(args(1)))
                Return Nothing
            End Function
        End Class
        Partial Public Class PublicVars
            Public Shared ReadOnly DefaultCustomer As New PublicVars_DefaultCustomer
            Public Class PublicVars_DefaultCustomer
                Public TypeID As Object
                Public ID As Object
            End Class
            Public Shared SaloonButtons As Object = New List(Of Object)
        End Class
        Partial Public Class Publics
            Public Shared ReadOnly Setting As New Publics_Setting
            Public Class Publics_Setting
                Public IsRestaurant As Object
                Public SystemCode As Object
            End Class
            ''' <summary>The error log.</summary>
            Public Shared Function ShowError(ParamArray args As Object()) As Object
                If args.Length > 0 AndAlso TypeOf args(0) Is Exception Then CurrentLogger.LogException(CType(args(0), Exception), args.Length > 1 AndAlso CBool(args(1)))
                Return Nothing
            End Function
            Public Shared Goods As Object() = {}
            Public Shared Saloons As Object() = {}
        End Class
        Partial Public Class RetailModule
            Public Shared ScreenWidth As Object
            Public Shared ReadOnly Options As New RetailModule_Options
            Public Class RetailModule_Options
                Public CompactMode As Object
                Public ShowPrices As Object
                Public AllowReprint As Object
            End Class
            Public Shared ReadOnly CurrentBill As New RetailModule_CurrentBill
            Public Class RetailModule_CurrentBill
                Public Id As Object
                Public Total As Object
            End Class
            ''' <summary>Whether the signed-in user has this right.</summary>
            Public Shared Function HasPermission(ParamArray args As Object()) As Object
                Return Rights.HasAccess(CStr(args(0)))
            End Function
            Public Shared LastInvoice As Object
            Public Shared UseReceiptDesigner As Object
            ''' <summary>Prints an invoice's text on the default printer.</summary>
            Public Shared Function PrintInvoice(ParamArray args As Object()) As Object
                ReceiptText.Print(CStr(args(0)))
                Return Nothing
            End Function
            ''' <summary>Prints a bill's lines on the default printer.</summary>
            Public Shared Function PrintBill(ParamArray args As Object()) As Object
                ReceiptText.Print(String.Join(vbLf, args.Select(Function(a) CStr(a))))
                Return Nothing
            End Function
        End Class
        Partial Public Class Setting
            Public Shared Is_Branch_CNN As Object
            Public Shared DBO_Customer As Object
            Public Shared OrderNumberBase As Object
        End Class
        Partial Public Class Sg
            Public Shared TableButtons As Object = New List(Of Object)
        End Class
        Partial Public Class SharedForm
            Public Shared TableButtPic As Object
        End Class
        Partial Public Class StaticVariables
            Public Shared ReadOnly BusinessInfoSrvc As New StaticVariables_BusinessInfoSrvc
            Public Class StaticVariables_BusinessInfoSrvc
                Public TableID As Object
            End Class
            ''' <summary>The day before a yyyyMMdd date.</summary>
            Public Shared Function GetPreviousDayNumber(ParamArray args As Object()) As Object
                Dim d As Date = New Date(CInt(args(0)) \ 10000, (CInt(args(0)) \ 100) Mod 100, CInt(args(0)) Mod 100).AddDays(-1)
                Return d.Year * 10000 + d.Month * 100 + d.Day
            End Function
            ''' <summary>This station is a shop, not a restaurant.</summary>
            Public Shared Function IsRestaurantMode(ParamArray args As Object()) As Object
                Return False
            End Function
        End Class
        Partial Public Class SysInfo
            Public Shared IsRtl As Object
            Public Shared StartYearMonth As Object
        End Class
        Partial Public Class Sys_Info
            Public Shared IsArabic As Object
            Public Shared ReadOnly MySetting As New Sys_Info_MySetting
            Public Class Sys_Info_MySetting
                Public SMS_Message As Object
            End Class
            Public Shared MyName As Object
            Public Shared RestHour As Object
            Public Shared PType As Object
        End Class
        Partial Public Class SystemSetting
            Public Shared FiscalYear As Object
            Public Shared HideDelete As Object
            Public Shared IsCinema As Object
            Public Shared DBDeployment As Object
            Public Shared SoundIsEnable As Object
            Public Shared OrderFrom As Object
            Public Shared CashierMode As Object
            Public Shared SellLimitChk As Object
            Public Shared WorkMode As Object
            Public Shared CalendarSwitch As Object
            Public Shared RightToLeft As Object
        End Class
        Partial Public Class TagPubForm
            Public Shared CashCash As Object
            Public Shared ClientName As Object
            Public Shared ClientCode As Object
            Public Shared ListCheck As Object
        End Class
        Partial Public Class TagPubForm_Settings
            Public Shared MultipleAddWithSeller As Object
        End Class
        Partial Public Class TouchViewDiscMode
            Public Shared Hidden As Object
        End Class
        Partial Public Class Type_register_Client
            Public Shared Standart_Tax_Client As Object
        End Class
        Partial Public Class UiText
            ''' <summary>A text of the language table.</summary>
            Public Shared Function Labels(ParamArray args As Object()) As Object
                Return A.Str_Language_Txt(CInt(args(0)))
            End Function
        End Class
        Partial Public Class UserSettings
            Public Shared CanEdit As Object
            Public Shared VatEnabled As Object
            Public Shared ApplyVat As Object
            Public Shared IsUserMode As Object
            Public Shared CustomerInfoDefault As Object
            Public Shared CustomerInfoMode As Object
        End Class
        Partial Public Class Utils
            ''' <summary>A value read by a query.</summary>
            Public Shared Function getValueFromDataBase(ParamArray args As Object()) As Object
                Return A.ExecuteQuery(CStr(args(0)), If(args.Length > 1, CBool(args(1)), True))
            End Function
            ''' <summary>The units' table: none is kept.</summary>
            Public Shared Function getCDictTable(ParamArray args As Object()) As Object
                Return New DataTable
            End Function
            ''' <summary>No kiosk compartment is attached.</summary>
            Public Shared Function OpenKiosk(ParamArray args As Object()) As Object
                Return False
            End Function
            Public Shared ReadOnly Kiosk As New Utils_Kiosk
            Public Class Utils_Kiosk
                Public BespokenID As Object
            End Class
        End Class
        Partial Public Class WorkModes
            Public Shared Direct As Object
        End Class
        Partial Public Class cDM
            ''' <summary>The query.</summary>
            Public Shared Function GetDataTable(ParamArray args As Object()) As Object
                Return A.ExecuteQuery(CStr(args(0)), If(args.Length > 1, CBool(args(1)), True))
            End Function
        End Class
        Partial Public Class cSU
            Public Shared nOPC As Object
            Public Shared Pub_Keyboard As Object
            Public Shared nOrderHidden As Object
            Public Shared nPrint As Object
            Public Shared Action_Dish As Object
            Public Shared CalraRelNotInDel As Object
            Public Shared Official_Print As Object
            Public Shared Client_Help As Object
        End Class
        Partial Public Class check_system
            Public Shared EnableSound As Object
            Public Shared Type_registration As Object
        End Class
        Partial Public Class cvgs
            Public Shared HienThiTenHang As Object
            Public Shared PrintMabarcode As Object
            Public Shared LuuTenDayDu As Object
        End Class
        Partial Public Class gc_clsBranch
            Public Shared CusID As Object
        End Class
        Partial Public Class gc_clsOption
            Public Shared UseCanadianCoinsRounding As Object
            Public Shared ReadOnly ConfigPrint As New gc_clsOption_ConfigPrint
            Public Class gc_clsOption_ConfigPrint
                Public PrintConfigText As Object
                Public RePrintConfigText As Object
                Public VatRePrintConfigText As Object
            End Class
            Public Shared PrintCompTaxId As Object
        End Class
    End Class

    Partial Public Class CurrentBill
        Public Shared Payments As Object() = {}
    End Class
    Partial Public Class PrinterMargin
        Public Shared Right As Object
        Public Shared Top As Object
    End Class
    Partial Public Class UserSetting
        Public Shared AccountingPermission As Object
        Public Shared CreditCustomerPermission As Object
        Public Shared GlobalCardNumberArray As Object() = {}
        Public Shared AskPrice As Object
    End Class

    Partial Public Class SetPayBill
        Private CurrencySign As Object
        Private MoneyDivision As Decimal = 1
        Private MoneyUnit As Object = ""
        Private SellPriceAmount As Object
        Private TomanConvert As Decimal = 1
        Private UnitDivision As Decimal = 1
        Private gInvoice As Object
        Private gNowDate As Object
        Private gNowTime As Object
        Private tempBon As Object
        Partial Public Class BMFunctions
            Public Shared Banks As String() = {}
            Public Shared NormalPayIndex As Object
        End Class
        Partial Public Class BaseInfo
            Public Shared ReadOnly Enum_POS_TYPE As New BaseInfo_Enum_POS_TYPE
            Public Class BaseInfo_Enum_POS_TYPE
                Public Valtetec As Object
            End Class
            Public Shared PayTypArr As Object() = {}
            Public Shared PagerNoPrintSetting As Object
            Public Shared DelTypArr As Object() = {}
            Public Shared SaloonCBDT As Object() = {}
            Public Shared ReadOnly CurrentCustomer As New BaseInfo_CurrentCustomer
            Public Class BaseInfo_CurrentCustomer
                Public DeliveryTypeId As Object = 0
            End Class
        End Class
        Partial Public Class BigMarket
            Public Shared ReadOnly TheSales As New BigMarket_TheSales
            Public Class BigMarket_TheSales
                Public CardNumberID As Object
                Public CustomersBonuse As Object
                Public Remained As Object
                Public Payments As Payment() = {}
            End Class
            Public Shared ReadOnly Required As New BigMarket_Required
            Public Class BigMarket_Required
                Public MelliCode As Object
                Public Mobile As Object
                Public FullName As Object
                Public FatherName As Object
                Public PayPrice As Object
                Public Age As Object
                Public Company As Object
            End Class
            Public Shared ReadOnly theCustomer As New BigMarket_theCustomer
            Public Class BigMarket_theCustomer
                Public SelectedCustomerCode As Object
                Public SelectedCustomerName As Object
                Public DefaultPriceListID As Object
                Public Mobile As Object
            End Class
        End Class
        Partial Public Class DateInfo
            Public Shared PersianDate_Output As Object
        End Class
        Partial Public Class DeliveryTypeSession
            Public Shared ControllDeliveryType As Object
            Public Shared PrintInvoiceAfterSave As Object
            Public Shared ReqMellicode As Object
            Public Shared ReqMobile As Object
            Public Shared ReqCustomerName As Object
            Public Shared ReqCustomerFatherName As Object
            Public Shared ReqCustomerAge As Object
            Public Shared Tax As Object
            Public Shared IsPartnerCompany As Object
            Public Shared ReqCustomerRegister As Object
            Public Shared PayReduction As Object
        End Class
        Partial Public Class DeliveryTypes
            Public Shared Employ As Object
        End Class
        Partial Public Class General
            Public Shared POSType As Object
            Public Shared IsCardPayment As Object
            Public Shared IsBonPayment As Object
            Public Shared IsCreditSale As Object
            Public Shared IsComplexPayment As Object
            Public Shared IsPolicyCode As Object
            Public Shared IsSearchCustomer As Object
            Public Shared NoAlarmOnlySaloon As Object
        End Class
        Partial Public Class GetOption
            Public Shared SetPaybill As New GetOption_SetPaybill
            Public Class GetOption_SetPaybill
                Public SaveOK As Object
                Public CusCredit As Object
                Public PayBillLocalID As Object
                Public StatusID As Object
                Public Payment As Object
                Public SaloonID As Object
                Public DeliveryTypeID As Object
                Public PagerNumber As Object
                Public CourierCost As Object
                Public PayBillID As Object
                Public InsertCourierCost As Object
                Public UpdateBill_CourierSendToPanel As Object
                Public MelliCode As Object
                Public Mobile As Object
                Public CompanyID As Object
                Public CompanyNameBName As Object
                Public ListSetPayBillItem As New List(Of SetPayBillItem)
                Public TotalAmount As Object
                Public DisAmount As Object
                Public VatAmount As Object
                Public DiscountCode As Object
                Public Comment As Object
                Public CustomerName As Object
                Public Address As Object
                Public ShiftID As Object
                Public CompanyCode As Object
                Public PayOrderID As Object
                Public CusCreditAmount As Object
                Public PaymentRRN As Object
                Public Note As Object
            End Class
            Public Shared ReadOnly Settings As New GetOption_Settings
            Public Class GetOption_Settings
                Public FactorMode As Object
                Public CheckDeviceInAction As Object
                Public UseInnerItemAction As Object
            End Class
            ''' <summary>Saves the bill through the modules' OrderFunctions.AddToOrder.</summary>
            Public Shared Sub InsertPaybillSendToPanel(ByVal id As Object, ParamArray details As Object())
                OrderFunctions.AddToOrder(If(id, Guid.Empty), details)
            End Sub
        End Class
        Partial Public Class LoginInfo
            Public Shared SelectedPOSIndex As Object
        End Class
        Partial Public Class PayInfo
            Public Shared GlobalPayBillCard As Object
        End Class
        Partial Public Class PaymentOptions
            Public Shared CardEnabled As Object
            Public Shared BonEnabled As Object
            Public Shared CreditEnabled As Object
            Public Shared ComplexEnabled As Object
        End Class
        Partial Public Class SavedInfo
            ''' <summary>The card terminal settings of this station (Db.gSettings.PayDeviceBanks).</summary>
            Public Shared Function SYS_POSIO(ParamArray args As Object()) As Object
                Dim banks() As String = A.Db.gSettings.PayDeviceBanks
                Return If(CInt(args(0)) < banks.Length, banks(CInt(args(0))), "")
            End Function
        End Class
        Partial Public Class SelectedCustomer
            Public Shared Code As Object
            Public Shared FullName As Object
            Public Shared Address As Object
            Public Shared Phone As Object
            Public Shared CodeText As Object
        End Class
        ''' <summary>The order the dialog pays: the touch screen's order being finished.</summary>
        Private Shared ReadOnly Property SetPayBill_Component As TouchView.Settings.Order
            Get
                Return TouchView.Settings.CurrentOrder
            End Get
        End Property
        Partial Public Class ValtetecSession
            Public Shared ReadOnly User As New ValtetecSession_User
            Public Class ValtetecSession_User
                Public AccUserID As Object
                Public CanCredit As Object
            End Class
            ''' <summary>The query.</summary>
            Public Shared Function ShowNotification(ParamArray args As Object()) As Object
                Return A.ExecuteQuery(CStr(args(0)), If(args.Length > 1, CBool(args(1)), True))
            End Function
            ''' <summary>The error log.</summary>
            Public Shared Function LogException(ParamArray args As Object()) As Object
                If args.Length > 0 AndAlso TypeOf args(0) Is Exception Then CurrentLogger.LogException(CType(args(0), Exception), args.Length > 1 AndAlso CBool(args(1)))
                Return Nothing
            End Function
            Public Shared DeliveryType As Object = New List(Of Object)
            Public Shared LastCommand As Object
        End Class
        Partial Public Class gSplitSettings
            Public Shared SplitPerItem As Object
            Public Shared SplitWithoutAsk As Object
        End Class
    End Class

    Partial Public Class ComplexPayBill
        Private BillTitle As Object
        Private mnu_name As Object
        Partial Public Class InvoiceSetup
            Public Shared Credit As Object
            Public Shared Pos As Object
            Public Shared Osol_Bon_Kharid As Object
            Public Shared net As Object
            Public Shared POSTitleID As Object() = {}
        End Class
    End Class

    Partial Public Class CustomerOrders
        Private CurrencyCorrect As Object
        Private DefaultCurrencyTitle As Object
        Partial Public Class CheckBills
            Public Shared PayCardItem As Object
            Public Shared CardItem As Object
            Public Shared CreditItem As Object
            Public Shared PayInternetItem As Object
        End Class
    End Class

    Partial Public Class Main
        Private ComCChSelectTelDB As Object
        Private ComCChSelectTelDB2 As Object
        Private ComCChSelectTelDBCon1 As Object
        Private RefreshOrdersMethodDescription As Object
        Private fld_PrintIt As Object
        Partial Public Class GLOBALPROGRAMMING
            Public Shared ReadOnly Options As New GLOBALPROGRAMMING_Options
            Public Class GLOBALPROGRAMMING_Options
                Public NikuCheckEnabled As Object
                Public OnlinePropertiesEnabled As Object
                Public LastNikuRunValue As Object
                Public R_Max_Cook As Object
                Public AutoFocusing As Object
                Public Report_Time_Change As Object
                Public Orders_Are_Changed As Object
                Public SecondsCount As Object
                Public MemoryOptionFastUpSafeDown As Object
            End Class
            ''' <summary>The accounting link runs on no station here.</summary>
            Public Shared Function IsNikuSaloonOnThisPC(ParamArray args As Object()) As Object
                Return False
            End Function
            ''' <summary>The accounting link has not run (no time kept).</summary>
            Public Shared Function GetLastTimeNikuWasRunned(ParamArray args As Object()) As Object
                Return 0
            End Function
            Public Shared NotSynchronosWithTET As Object
            Public Shared LastOrderNumberOnPrint As Object
            Public Shared TodayDate As Object
            Public Shared NotSynchronosWithTET_Style As Object
            Public Shared Critical_Setting As Object
            ''' <summary>Nothing is kept for this on this install.</summary>
            Public Shared Function GRAPHIC_CONTROL_Change(ParamArray args As Object()) As Object
                Return Nothing
            End Function
            ''' <summary>The error log.</summary>
            Public Shared Function LogError(ParamArray args As Object()) As Object
                If args.Length > 0 AndAlso TypeOf args(0) Is Exception Then CurrentLogger.LogException(CType(args(0), Exception), args.Length > 1 AndAlso CBool(args(1)))
                Return Nothing
            End Function
            ''' <summary>The query.</summary>
            Public Shared Function GetData_by_Thread_Query(ParamArray args As Object()) As Object
                Return A.ExecuteQuery(CStr(args(0)), If(args.Length > 1, CBool(args(1)), True))
            End Function
        End Class
        Partial Public Class NikuEngine
            ''' <summary>A yyyyMMdd date as a Persian one.</summary>
            Public Shared Function ToShamsiDM(ParamArray args As Object()) As Object
                Dim d As New Date(CInt(args(0)) \ 10000, (CInt(args(0)) \ 100) Mod 100, CInt(args(0)) Mod 100)
                Dim pc As New Globalization.PersianCalendar
                Return pc.GetYear(d) * 10000 + pc.GetMonth(d) * 100 + pc.GetDayOfMonth(d)
            End Function
            Public Shared NikuIsRunning As Object
            Public Shared ReadOnly CurrentSaloon As New NikuEngine_CurrentSaloon
            Public Class NikuEngine_CurrentSaloon
                Public IsMasterSaloon As Object
            End Class
            ''' <summary>Nothing is kept for this on this install.</summary>
            Public Shared Function Check_For_Print_and_Delete(ParamArray args As Object()) As Object
                Return Nothing
            End Function
            ''' <summary>No online orders come in here.</summary>
            Public Shared Function IsThereOnLineOrderToCome(ParamArray args As Object()) As Object
                Return False
            End Function
        End Class
        Partial Public Class Titles
            Public Shared NoneTitle As Object
        End Class
    End Class

    Partial Public Class SelectedOrder
        Private DGVGoods_Basket As Object() = {}
        Private DGVSelectedOrderRow As Object
        Private DefinedID_Credit As Object
        Private DefinedName_All As Object
        Private DefinedSaloonIDx As Object
        Private DefinedThirdPartyIDx As Object
        Private DefinedZero As Object
        Private KioskIDx As Object
        Private blnFormLoading As Object
        Private catchRowChange As Object
        Private colx_SaloonID As Object
        Private colx_StoreID As Object
        Private colx_TaxName As Object
        Private dataIdx As Object
        Private myDGV As Object
        Private myDGVRC As Object
        Partial Public Class MOB
            ''' <summary>The error log.</summary>
            Public Shared Function ShowMessage(ParamArray args As Object()) As Object
                If args.Length > 0 AndAlso TypeOf args(0) Is Exception Then CurrentLogger.LogException(CType(args(0), Exception), args.Length > 1 AndAlso CBool(args(1)))
                Return Nothing
            End Function
        End Class
    End Class

    Partial Public Class ChangePayment
        Private DTBank As Object
        Private MultiAccounts_Txt As Object
        Private Official_Order As Object
        Private PayBillTypeID_Array As Object = New List(Of Object)
        Private PayBillTypeID_Cheque_Payment As Object
        Private PayBillTypeID_Client_Check As Object
        Private PayBillTypeID_Client_Open As Object
        Private PayBillTypeID_Move As Object
        Private T_Amount_Equal_PayBill As Object
        Private T_Amount_Exceed As Object
        Private T_CanNot_Edit_PayBill_Transfer As Object
        Private T_Complete_DB_Edit As Object
        Private T_Error_PayBill As Object
        Private T_Log_DB_CHANGE As Object
        Private T_Pay_Cash As Object
        Private T_Pay_Cheque As Object
        Private T_Pay_TransferCard As Object
        Private T_complete_pay_bill As Object
        Private Txt_Bill_Value_Procceing As Object
        Private Txt_Change_Account As Object
        Private Txt_Change_Account_Choose_One_Only As Object
        Private Txt_Change_Account_Error As Object
        Private Txt_Change_Delete As Object
        Private Txt_Doc_Change_Pay_AccountID_Empty As Object
        Private Txt_Doc_Change_Pay_Chk_DueDate_Type As Object
        Private Txt_Doc_Change_Pay_Info As Object
        Private Txt_Doc_Change_Pay_Info_Edit As Object
        Private Txt_Doc_Change_Pay_Info_Edit_Access_Date_Txt As Object
        Private Txt_Doc_Change_Pay_Info_Edit_Client_Txt As Object
        Private Txt_Doc_Change_Pay_Info_Edit_Due_Date_Txt As Object
        Private Txt_Doc_Change_Pay_PayBillTypeID As Object
        Private Txt_Due_Date As Object
        Private Txt_No_PayBillType As Object
        Private Txt_PayBill_PayMent_Not_Correct As Object
        Partial Public Class DT_Bank
            Public Shared Col_ID As Object
        End Class
        Partial Public Class DT_PayBillTypeID
            Public Shared Col_Title As Object
        End Class
    End Class
End Namespace
