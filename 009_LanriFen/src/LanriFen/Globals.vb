Imports System.Globalization

Namespace LanriFen

''' <summary>
''' The kiosk's shared state: the settings read from Setting.mdb at the start (printers, SQL
''' login, money unit, weight steps), the card terminal's log text, and the Persian date and time
''' the logs are stamped with.
''' </summary>
Public Module Globals

    Public ConnectionString As String
    Public PrinterName As String
    Public PrinterNameChip As String
    Public PrinterNameSign As String
    Public AutoReset As String
    Public AutoResetMassag As String
    Public BranchCode As String
    Public hamrahKartUsername As String
    Public MarginPrinter As System.Drawing.Printing.Margins
    Public SelectSmsVoucher As Integer

    Public MoneyUnitName As String
    Public MoneyUnitShortName As String
    Public MoneyUnitDivider As Integer = 1
    Public PrintMoneyUnitName As String
    Public PrintMoneyUnitShortName As String
    Public PrintMoneyUnitDivider As Integer = 1
    Public WeightSteps As Decimal()

    ''' <summary>
    ''' The server's date and time as the start reads them (DbHelpers.getServerInfo), and the same
    ''' as numbers: yyyyMMdd in the Persian calendar, yyyyMMdd and HHmm of the server's clock.
    ''' </summary>
    Public AppState As ServerInfo
    Public ServerDateInt As Integer
    Public ServerDateInInt As Integer
    Public ServerTimeInInt As Integer
    ''' <summary>
    ''' The last database error of a download, empty when it went well.
    ''' </summary>
    Public DbStat As String = ""
    Public KioskConfig As New KioskConfiguration
    Public ReadOnly DaysList As String() = CultureInfo.InvariantCulture.DateTimeFormat.DayNames
    Public ReadOnly MonthsList As String() = CultureInfo.InvariantCulture.DateTimeFormat.MonthNames

    ''' <summary>
    ''' The shop's halls (saloons) a delivery can go to, and the delivery page's switches: the
    ''' cards it offers and their costs.
    ''' </summary>
    Public SaloonList As Saloon() = New Saloon() {}
    Public settings As New DeliverySettings

    Public Class Saloon
        Public SaloonId As Integer
        Public SaloonName As String
        Public IsSelected As Boolean
    End Class

    Public Class DeliverySettings
        Public AyandehCard As Boolean
        Public BahamanCard As Boolean
        Public VisaCard As Boolean
        Public CardsToAcc As Boolean
        Public StoreFr As Boolean
        Public Bahman As Integer
        Public Kiosk As Integer
    End Class

    Public Class ServerInfo
        Public ServerShortDate As String
        Public ServerDateTime As Date
        Public ServerTime As String
        Public ServerLongdate As String
        Public ServerTDay As String
        Public SDate As String
    End Class

    ''' <summary>
    ''' The kiosk's configuration record.
    ''' </summary>
    Public Class KioskConfiguration
        Public OutputAdUIEnabled As Boolean
        Public Output2UIFont As String = "Tahoma"
        Public UserId As String = "0"
        Public ImageEndMarker As Byte = &HD9
        ''' <summary>
        ''' How a voucher payment is booked (its PayFaVal.PayType).
        ''' </summary>
        Public PayType As Integer = 1
        ''' <summary>
        ''' Whether a basket line shows the gift card its good earns.
        ''' </summary>
        Public GiftCardEnabled As Boolean
        ''' <summary>
        ''' Whether the nested categories' menu shows each category's shadow picture.
        ''' </summary>
        Public Kaleed_Active As Boolean
    End Class

    ''' <summary>
    ''' What the card terminal has done since the last payment began; POS writes it to
    ''' POS_LOG.txt.
    ''' </summary>
    Public log As String = ""

    Public Enum MoneyUnits
        Rial
        Toman
        ThousandRial
        ThousandToman
        Dollar
        Euro
        Pound
        Dirham
        Lira
        Custom
    End Enum

    Public Enum SelectModeNumberVoucherOfPrint
        Normal
        Plus
        Mines
    End Enum

    Public Enum SelectModeNumberVoucherOfPrintInCashMode
        Normal
        Plus
        Mines
    End Enum

    Private touchScreen As Boolean?

    ''' <summary>
    ''' Whether the kiosk's screen takes touch: the pages then answer TouchDown rather than
    ''' MouseDown.
    ''' </summary>
    Public ReadOnly Property IsTouchScreen As Boolean
        Get
            If Not touchScreen.HasValue Then
                touchScreen = False
                Try
                    For Each device As System.Windows.Input.TabletDevice In System.Windows.Input.Tablet.TabletDevices
                        If device.Type = System.Windows.Input.TabletDeviceType.Touch Then touchScreen = True
                    Next
                Catch ex As Exception
                    ex.Source = "IsTouchScreen"
                    KioskModule.LogError(ex, False)
                End Try
            End If
            Return touchScreen.Value
        End Get
    End Property

    ''' <summary>
    ''' Today in the Persian calendar as yyyyMMdd, for example 14030512.
    ''' </summary>
    Public Function DateFa() As String
        Dim calendar As New PersianCalendar()
        Dim today As Date = Now
        Return calendar.GetYear(today).ToString("0000") & calendar.GetMonth(today).ToString("00") & calendar.GetDayOfMonth(today).ToString("00")
    End Function

    ''' <summary>
    ''' The time now as HHmmss.
    ''' </summary>
    Public Function HouerAndMinuteAndSecond() As String
        Return Now.ToString("HHmmss", CultureInfo.InvariantCulture)
    End Function

End Module

''' <summary>
''' The kiosk's switches and servers, as SettingWindow.ReadSettingItems reads them from
''' Setting.mdb and the program's appSettings.
''' </summary>
Public NotInheritable Class SettingItems
    Public Shared IsReadData As Boolean
    Public Shared LanguageSetting As String
    Public Shared NoOfMasterPrinter As Integer
    Public Shared IsErrorSettingWindow As Boolean
    Public Shared AutoSaveLogVoucher As Boolean
    Public Shared SaleType As Integer
    Public Shared NumberVoucherOfPrintInCashMode As String
    Public Shared ModeNumberVoucherOfPrintInCashMode As SelectModeNumberVoucherOfPrintInCashMode
    Public Shared ModeNumberVoucherOfPrint As SelectModeNumberVoucherOfPrint
    Public Shared Sound As Boolean = True
    Public Shared AutoPrinter As Boolean
    Public Shared IsFingerPrint As Boolean
    Public Shared IsTest As Boolean
    Public Shared IsTestModePcPos As Boolean
    Public Shared NumberVoucherToPrint As Integer
    Public Shared IsPcDanyal As Boolean
    Public Shared IsKiccPcPos As Boolean
    Public Shared IsPecPcPos As Boolean
    Public Shared IsOmidPayPcPos As Boolean
    Public Shared IsSadadPcPos As Boolean
    Public Shared IsIxmeVan As Boolean
    Public Shared ShowBarcode As Boolean
    Public Shared IsCashMode As Boolean
    Public Shared IsCashModeDefault As Boolean
    Public Shared ShowPrice As Boolean
    Public Shared ShowKeyboard As Boolean
    Public Shared IsFullScreen As Boolean
    Public Shared WeightStepType As Integer
    Public Shared IsLogEnabled As Boolean
    Public Shared PcDanyalPort As Integer
    Public Shared NumCustomer As Integer
    Public Shared NetworkPrinterIP As String
    Public Shared NetworkPrinterPort As Integer
    Public Shared MoneyUnit As MoneyUnits = MoneyUnits.Toman
    Public Shared TerminalNumber As String
    Public Shared ServerIP As String
    Public Shared ServerPort As String
    Public Shared ServerUrl As String
    Public Shared BackupServerIP As String
    Public Shared BackupServerPort As String
    Public Shared BackupServerUrl As String
    Public Shared ActiveServerUrl As String
    Public Shared ActiveBackupServerUrl As String
End Class

''' <summary>
''' The waits of the screens in seconds, as TimerSet.txt beside the program sets them.
''' </summary>
Public NotInheritable Class TimerVal
    Public Shared thePhonePageResetButtImage As Integer
    Public Shared thePhonePageFirstHint As Integer
    Public Shared thePhonePageNumberComplete As Integer
    Public Shared thePhonePageSecondHint As Integer
    Public Shared thePhonePageRemove As Integer
    Public Shared thePayBillPageRemove As Integer
    Public Shared theRecipePageRemove As Integer
    Public Shared theDeliveryPageRemove As Integer
    Public Shared theGuestNumberPageRemove As Integer
    Public Shared theConfirmPageRemove As Integer
    Public Shared mainpageHint As Integer
    Public Shared mainpageExitMenueShow As Integer
    Public Shared mainpageExit As Integer
    Public Shared NumberRemove As Integer
    Public Shared NumberBasketRemove As Integer
    Public Shared SelectedGoodHint As Integer
    Public Shared SelectedGoodRemove As Integer
    Public Shared GoodCanRemove As Integer
    Public Shared UserExitRemove As Integer
    Public Shared AutoExitUp As Integer
    Public Shared PlayMovie As Integer
    Public Shared BespokenRemove As Integer
End Class

End Namespace
