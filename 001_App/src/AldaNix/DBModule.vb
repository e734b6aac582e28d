' Holds the program's shared data definitions and its database plumbing: record structures and
' enums for goods, orders, printers and store settings, plus module-level arrays and the MyStore
' record that the rest of the program reads. Start-up runs ReadFromAppSet first. It reads the
' local OLE DB Settings table and then rewrites Connstr into a SQL Server connection string, which
' every later method (CustomQuery, SaveOrder, ReadStore, UpdateTable, GiveDateWeek) uses to
' connect. ReadStore loads the server Store row into MyStore and into the print and order flags,
' then gates start-up through CheckLock or a trial-day count. Failures are reported through the
' shared title, msg and Style fields and logged by Exception_Sub rather than thrown.
Imports System.IO
Imports AldaNix.MainModule
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text
Imports System.Security.Cryptography

Namespace AldaNix
Module DBModule
    ''' <summary>
    ''' Connstr holds the OLE DB connection string for the local settings store until ReadFromAppSet
    ''' replaces it with a SQL Server string ending in a semicolon. GiveDateWeek, CustomQuery and
    ''' ReadStore append "Timeout=..." directly, so that trailing semicolon must stay.
    ''' </summary>
    Public Connstr As String
    ''' <summary>
    ''' These five values come from rows of the local Settings table and are joined into Connstr by
    ''' ReadFromAppSet. The computer and instance names are concatenated with nothing between them,
    ''' so any separator has to be part of the stored instance name.
    ''' </summary>
    Public SQLServerComputerName As String
    Public SQLServerInstanceName As String
    Public SQLServerUsername As String
    Public SQLServerPassword As String
    Public DatabaseName As String
    ''' <summary>
    ''' title and msg, together with Style, are the shared outlet for user messages. Methods here
    ''' set them and return a failure value instead of showing a dialog, and CustomQuery clears msg
    ''' at the start of each attempt.
    ''' </summary>
    Public title As String
    Public msg As String

    ''' <summary>
    ''' Record for one sellable item as kept in GoodsArray. Prices are unsigned whole numbers, while
    ''' tax is a Decimal.
    ''' </summary>
    Public Structure Good
        Dim ID As Integer
        Dim TypeID() As Integer
        Dim TypeIDs As String
        Dim Topic As String
        Dim Topic_En As String
        Dim Topic_Ar As String
        Dim Price As ULong
        Dim OldPrice As ULong
        Dim Tax As Decimal
        Dim LayoutType As Integer
        Dim TPrinterID As Integer
        Dim PrinterID As Integer
        Dim KioskPrinterID As Integer
        Dim Brand As String
        Dim Proposed As Boolean
        Dim BestSelling As Boolean
        Dim Selectable As Boolean
        Dim SizeType As Integer
        Dim Bespoken As List(Of Bespoken)
        Dim BespokenIDs As String
        Dim AttributeIDs As String
        Dim Ingredients As List(Of Ingredient)
        Dim PreparationTime As Integer
        Dim UnitID As Integer
        Dim Barcode As String
        Dim Active As Boolean
        Dim ActiveKiosk As Boolean
        Dim Des As String
        Dim Des_En As String
        Dim Des_Ar As String
        Dim SellingMaxVal As Integer
        Dim SellingMinVal As Integer
        Dim StoreMinVal As Integer
        Dim LayOutIndex As Integer
        Dim Ima As Image
        Dim Shop_Ima As Image
        Dim Large_Ima As Image
        Dim Main_Attribute() As Main_Attribute
        Dim Bespokens() As Main_Attribute
        Dim StoreID As Integer
        Dim ScoopNumber As Integer
        Dim DisPer As Short
        Dim DiscountPer As Short
        Dim SpecialDiscountPer As Short
        Dim SpecialDisPer As Short
        Dim Secondary As Boolean

    End Structure

    Public Enum AccountType
        Cash = 1
        Current = 2
        Saving = 3
        Loan = 4
    End Enum

    Public Structure Attribute
        Dim ID As Integer
        Dim Topic As String
        Dim Price As ULong
    End Structure

    Public Structure Barcode
        Dim GoodID As Integer
        Dim Price As ULong
        Dim DiscountPer As Short
        Dim c As String
    End Structure

    Public Structure Company
        Dim ID As Integer
        Dim Name As String
        Dim Percent As Decimal
        Dim Active As Boolean
    End Structure

    Public Structure Courier
        Dim ID As Integer
        Dim FullName As String
        Dim Active As Boolean
        Dim NumberPlate As String
    End Structure

    Public Enum FactureType
        Dasti = 1
        Kiosk = 2
        Net = 3
        Tablet = 4
        Omdeh = 5
        [Return] = 6
    End Enum

    Public Structure Gift
        Dim GiftID As Integer
        Dim Topic As String
        Dim Price As Integer
    End Structure

    Public Enum GoodSize
        Mini = 1
        Singl = 2
        Multi = 3
    End Enum

    Public Enum LayOut
        Vertival = 1
        Horisontal = 2
    End Enum

    Public Enum LayOutType
        Optionable = 1
        NoOptionable = 2
    End Enum

    Public Structure Main_Attribute
        Dim ID As Integer
        Dim Topic As String
        Dim isRequired As Boolean
        Dim Position As Integer
        Dim Attribute() As Attribute
    End Structure

    Public Structure Neighbourhood
        Dim Topic As String
        Dim Cost As Integer
        Dim ID As Integer
        Dim Active As Boolean
    End Structure

    Public Structure NetOrder
        Dim OrderID As Integer
        Dim Name As String
        Dim Phone As String
        Dim Address As String
        Dim SentType As String
        Dim MellatRecieveCode As String
        Dim PayBill As Boolean
        Dim DateTime As String
        Dim IP As String
        Dim TotalCost As Integer
        Dim totalWeight As Integer
        Dim totalNumber As Integer
        Dim theGoodGroup() As SelectedGood
    End Structure

    ''' <summary>
    ''' Built by GiveDateWeek. Year, Month and DayOfMonth are strings but are used as numbers
    ''' through implicit conversion. LockTime is the digit string of year, two-digit month,
    ''' two-digit day, two-digit hour and two-digit minute that CheckLock hashes, and DayinYears is
    ''' the 1-based day of the Persian year.
    ''' </summary>
    Public Structure NowDateAndTime
        Dim Year As String
        Dim Month As String
        Dim DayOfMonth As String
        Dim Date1 As String
        Dim PersianDayOfWeek As String
        Dim PersianMonth As String
        Dim PersianDayOfMonth As String
        Dim Time As String
        Dim FullTime As String
        Dim EnDate As Date
        Dim EnDayOfMonth As Integer
        Dim LockTime As String
        Dim DayinYears As Integer
    End Structure

    Public Enum PayType
        NotPayed = 0
        Cash = 1
        Card = 2
        Internet = 3
        Bone = 4
        Credit = 5
        Cheque = 6
        Complex = 7
    End Enum

    Public Structure Printer
        Dim ID As Integer
        Dim Name As String
        Dim TypeID As Integer
        Dim Active As Boolean
        Dim IsChild As Boolean
        Dim InstanceName As String
        Dim Margin As Integer
        Dim GoodTypeID As Integer
    End Structure

    Public Enum PrinterType
        Totaly = 1
        SubTotaly = 2
    End Enum

    Public Enum SMSPanelCompany
        Negin = 0
        Raz = 1
    End Enum

    Public Enum SMSSenderDevice
        Non = 0
        Panel = 1
        GSM = 2
    End Enum

    Public Structure SelectedGood
        Dim GoodID As Integer
        Dim GoodTypeID As Integer
        Dim Topic As String
        Dim Price As ULong
        Dim tax As Decimal
        Dim Number As Decimal
        Dim Bespoken() As Bespoken
        Dim Ingredients() As Ingredient
        Dim SelectedBespoken As List(Of Bespoken)
        Dim PName As String
        Dim PID As Integer
        Dim PrintIsNull As Boolean
        Dim PreparationTime As Integer
        Dim UnitID As Integer
        Dim PackingDiscount As Decimal
        Dim LayOutIndex As Integer
        Dim PackingID As Integer
        Dim DiscountPer As Integer
        Dim SelectedScoop As List(Of Scoop)
        Dim Secondary As Boolean
        Dim StoreID As Integer
    End Structure

    Public Structure SelectedStuff
        Dim StuffID As Integer
        Dim Topic As String
        Dim Price As ULong
        Dim tax As Decimal
        Dim Number As Decimal
        Dim UnitID As Integer
        Dim DiscountPer As Integer
        Dim StoreID As Integer
    End Structure

    Public Enum TableStatus
        Empty = 1
        Busy = 2
    End Enum

    Public Enum UserKind
        Admin = 0
        Manager = 1
        ManagerKiosk = 2
        Client = 3
        NotDefine = 4
        Cashier = 5
    End Enum

    Public Enum WeightMode
        Lantebex = 0
        CIP = 1
    End Enum

    Public Enum _Comment
        Non = 0
        Hadis = 1
    End Enum

    ''' <summary>
    ''' Single configuration record kept in MyStore. ReadFromAppSet fills its switches from the
    ''' local Settings table, and ReadStore fills names, messages, logo, SMS data, discounts, tax
    ''' ledgers and the trial start from the server Store table, so which fields are set depends on
    ''' which of the two has run.
    ''' </summary>
    Public Structure Store
        Dim Name As String
        Dim Name_En As String
        Dim Logo As Image
        Dim ID As Integer
        Dim LastNetID As Integer
        Dim NetAddress As String
        Dim NetDBName As String
        Dim NetUser As String
        Dim NetPass As String
        Dim theSMS As SMS
        Dim POSIP As String
        Dim GifPlayval As Boolean
        Dim LastUpdate As String
        Dim GetVideo As Boolean
        Dim SMSActive As Boolean
        Dim POSActive As Boolean
        Dim NaghdActive As Boolean
        Dim PhoneActive As Boolean
        Dim CallerIDPortName As String
        Dim DisplayType As Integer
        Dim FishMessage As String
        Dim FishMessage_En As String
        Dim KioskFishMessage As String
        Dim KioskFishMessage_En As String
        Dim CourierFishMessage As String
        Dim AddedTime As Integer
        Dim ElsePrint As Boolean
        Dim ImageNecessary As Boolean
        Dim PrintType As _PrintType
        Dim PriceUnit As _PriceUnit
        Dim View As _View
        Dim OnlinePerson As String
        Dim SMSSenderDeviceBuy As SMSSenderDevice
        Dim SMSSenderDeviceReady As SMSSenderDevice
        Dim SMSSenderDeviceCourier As SMSSenderDevice


        Dim MultyLanguage As Boolean
        Dim BarcodeOrGoodID As String

        Dim StoreID As Integer
        Dim IngredientStoreID As Integer

        Dim MelliCodeActive As Boolean
        Dim BoneActive As Boolean
        Dim CreditActive As Boolean
        Dim CallerIDActive As Boolean
        Dim PayComplexActive As Boolean
        Dim InternetActive As Boolean
        Dim WeightMode As Integer

        Dim AddedValueTax As Decimal

        Dim AryaActive As Boolean
        Dim YektamasActive As Boolean
        Dim GetLog As Boolean
        Dim POSTest As Boolean
        Dim DiscountTotalPer As Short
        Dim DiscountKioskPer As Short

        ''' <summary>
        ''' LockActive is set when the SecurityLevel setting is not 51, and TrialDays holds that
        ''' same SecurityLevel number. StartVal keeps the raw bytes of the server StartVal column,
        ''' which ReadStore reads as a UTF-8 number of days.
        ''' </summary>
        Dim LockActive As Boolean
        Dim TrialDays As Integer
        Dim TrailActive As Boolean
        Dim StartVal() As Byte
        Dim GetTableNumber As Boolean
        Dim AccountID As Integer
        Dim LedgerIDTax_P As Integer
        Dim LedgerIDTax As Integer
        Dim CashID As Integer
        Dim AccountActive As Boolean

        ''' <summary>
        ''' HolidayMode and NormalMode are each read from the first eight bytes of a binary column
        ''' with BitConverter.ToUInt64, so their byte order follows the machine's.
        ''' </summary>
        Dim HolidayMode As ULong
        Dim NormalMode As ULong

        Dim StandByTimeInterval As Integer
        Dim URL As String


    End Structure
    Public Enum DeliveryType
        Personal = 1
        Away = 2
        Courier = 3
        Post = 4
    End Enum

    Public Structure Ingredient
        Dim ID As Integer
        Dim Topic As String
        Dim UnitID As Integer
        Dim Barcode As String
        Dim price As Integer
    End Structure


    Public Structure Scoop
        Dim Tast As Integer
        Dim Topic As String
        Dim ID As Integer
    End Structure


    Public Structure Bespoken
        Dim ID As Integer
        Dim Topic As String
        Dim Price As Integer
        Dim Active As Integer
    End Structure

    Public Structure Package
        Dim ID As Integer
        Dim Topic As String
        Dim Price As Integer
        Dim GoodIDs() As Integer
        Dim Prices() As Integer
        Dim Numbers() As Integer
        Dim DiscountPers() As Integer
        Dim Active As Boolean
    End Structure

    Public Structure Packing
        Dim ID As Integer
        Dim Topic As String
        Dim Weight As Integer
        Dim Min As Integer
        Dim Max As Integer
    End Structure


    ''' <summary>
    ''' ReadStore decodes the SMS column as UTF-8 text in the form
    ''' code,user,password[,company[,linetype]]. A missing fourth field gives Company 0 and a
    ''' missing fifth gives LineType 1.
    ''' </summary>
    Public Structure SMS
        Dim LineType As UShort
        Dim Code As Long
        Dim UserName As String
        Dim PassWord As String
        Dim SMSSell As String
        Dim SMSReady As String
        Dim SMSCourier As String
        Dim Company As SMSPanelCompany
    End Structure

    Public Structure Table
        Dim ID As Integer
        Dim Topic As String
        Dim Active As Boolean
        Dim Status As Integer
        Dim SaloonID As Integer
    End Structure

    Public Structure Saloon
        Dim ID As Integer
        Dim Topic As String
        Dim Active As Boolean
    End Structure

    Public Structure PayBillType
        Dim ID As Integer
        Dim Topic As String
        Dim Active As Boolean
    End Structure

    Public Structure GoodType
        Dim ID As Integer
        Dim Topic As String
        Dim Active As Boolean
        Dim PicName As String
        Dim LayOutID As Integer
        Dim Color As Color
        Dim LastUpdate As ULong
        Dim LayOutIndex As Integer
        Dim Image As Image
        Dim ParentID As Integer
    End Structure

    Public Enum _PrintType
        SuType = 0
        PaType = 3
        Refahi = 4
    End Enum

    ''' <summary>
    ''' The numeric values match the PriceUnit setting: ReadFromAppSet maps 1, 2 and 3 to Toman,
    ''' kRial and KToman, and maps anything else, including null, to Rial.
    ''' </summary>
    Public Enum _PriceUnit
        Rial = 0
        Toman = 1
        kRial = 2
        KToman = 3
    End Enum

    Public Enum _View
        Type1 = 0
        Draledex = 1
    End Enum
    Public FastPrint As Boolean
    Public Style As MsgBoxStyle
    ''' <summary>
    ''' Persian weekday names with Saturday at index 0, matching the index that both branches of
    ''' GiveDateWeek compute.
    ''' </summary>
    Public WeekArray() As String = New String() {"شنبه", "یکشنبه", "دوشنبه", "سه شنبه", "چهارشنبه", "پنجشنبه", "جمعه"}
    ''' <summary>
    ''' Persian month names, indexed by the Persian month number minus 1.
    ''' </summary>
    Public MonthArray() As String = New String() {"فروردین", "اردیبهشت", "خرداد", "تیر", "مرداد", "شهریور", "مهر", "آبان", "آذر", "دی", "بهمن", "اسفند"}
    ''' <summary>
    ''' Ordinal day words indexed by day of month minus 1, so all 31 entries are needed for the
    ''' 31-day months.
    ''' </summary>
    Public DayArray() As String = New String() {"اول", "دوم", "سوم", "چهارم", "پنجم", "ششم", "هفتم", "هشتم", "نهم", "دهم", "یازدهم", "دوازدهم", "سیزدهم", "چهاردهم", "پانزدهم", "شانزدهم", "هفدهم", "هجدهم", "نوزدهم", "بیستم", "بیست و یکم", "بیست و دوم", "بیست و سوم", "بیست و چهارم", "بیست و پنجم", "بیست و ششم", "بیست و هفتم", "بیست و هشتم", "بیست و نهم", "سی ام ", "سی و یکم"}
    ''' <summary>
    ''' PrinterName and PrinterMargin come from the PrinterName setting, written either as a name
    ''' alone or as name,margin.
    ''' </summary>
    Public PrinterName As String = ""
    Public PrinterMargin As Integer = 0

    Public theDate As NowDateAndTime = Nothing

    ''' <summary>
    ''' Module-wide caches shared with the rest of the program; no method in this module fills them.
    ''' </summary>
    Public GoodTypesArray() As GoodType
    Public TablesArray() As Table
    Public GoodsArray() As Good
    Public ScoopArray() As Scoop
    Public BespokenArray() As Bespoken
    Public PackageArray() As Package
    Public IngredientArray() As Ingredient
    Public theSelectedGood As SelectedGood
    Public SelectedGoods As List(Of SelectedGood)
    Public CompanyPartnerArray() As Company
    Public BarcodeArray() As Barcode
    Public NeighbourhoodArray() As Neighbourhood
    Public Couriers() As Courier

    ''' <summary>
    ''' Must run before any SQL method, because it both loads the switches into MyStore and rebuilds
    ''' Connstr. It opens Connstr as an OLE DB connection, reads SecurityLevel, then walks every
    ''' Settings row and assigns each value by name using implicit conversions. It returns False
    ''' when the local store cannot be opened, when SecurityLevel is missing or null, or on any
    ''' other exception. A missing SecurityLevel still lets the other settings load and Connstr be
    ''' rebuilt; only the return value reports it.
    ''' </summary>
    Function ReadFromAppSet() As Boolean

        Try
            Dim Loading As Boolean = False
            Dim myCon As New OleDbConnection(Connstr)
            Try
                Dim theStoreData As New DataTable
                Dim theSettingsData As New DataTable
                Dim theCommand As New OleDbCommand
                theCommand.Connection = myCon
                theCommand.CommandType = CommandType.Text

                Dim theAdapter As New OleDbDataAdapter(theCommand)
                Try
                    ' A failed open stages a message, marks failure and jumps to EndRead, skipping
                    ' all reads; the Finally block still disposes the connection.
                    myCon.Open()
                Catch Ex As Exception
                    Exception_Sub(Ex)
                    title = "خطا"
                    msg = "اطلاعات اولیه موجود نمی‌باشد!"
                    Style = MsgBoxStyle.MsgBoxRtlReading
                    Loading = True
                    GoTo EndRead
                End Try
                theCommand.CommandText = "SELECT SettingValue FROM Settings WHERE SettingName='SecurityLevel'"
                theStoreData = New DataTable
                theAdapter.Fill(theStoreData)
                ' The invalid-software message is staged before the check so it is already in
                ' place if the method returns False; on success it simply remains in msg.
                msg = "نرم افزار شما نا معتبر است!"
                Style = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                title = "خطا"
                If theStoreData.Rows.Count > 0 Then
                    If theStoreData.Rows(0)(0) Is Nothing OrElse theStoreData.Rows(0)(0) Is DBNull.Value Then
                        Loading = True
                    Else
                        ' SecurityLevel does double duty: its number becomes TrialDays, and any
                        ' value other than 51 turns on the lock check that ReadStore performs.
                        MyStore.TrialDays = CType(theStoreData.Rows(0)(0), Integer)
                        If theStoreData.Rows(0)(0) <> 51 Then
                            MyStore.LockActive = True
                        End If
                    End If
                Else
                    Loading = True
                End If
                ' Rows are matched by SettingName. Unlisted names are ignored, and when a name
                ' appears more than once the last row wins. Most branches skip null values and
                ' leave the MyStore default in place. The five connection fields have no null
                ' check, so a null there raises an exception that the outer handler turns into
                ' False.
                theCommand.CommandText = "SELECT SettingValue,SettingName FROM Settings"
                theStoreData = New DataTable
                theAdapter.Fill(theStoreData)
                For Each SRow As DataRow In theStoreData.Rows
                    If SRow(1) = "SQLServerComputerName" Then
                        SQLServerComputerName = SRow(0)
                    ElseIf SRow(1) = "SQLServerInstanceName" Then
                        SQLServerInstanceName = SRow(0)
                    ElseIf SRow(1) = "SQLServerUsername" Then
                        SQLServerUsername = SRow(0)
                    ElseIf SRow(1) = "SQLServerPassword" Then
                        SQLServerPassword = SRow(0)
                    ElseIf SRow(1) = "DatabaseName" Then
                        DatabaseName = SRow(0)
                    ElseIf SRow(1) = "BoardPort" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.CallerIDPortName = SRow(0)
                    ElseIf SRow(1) = "FastPrint" AndAlso SRow(0) IsNot DBNull.Value Then
                        FastPrint = SRow(0)
                    ElseIf SRow(1) = "ImageNecessary" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.ImageNecessary = SRow(0)
                    ElseIf SRow(1) = "PrintType" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.PrintType = SRow(0)
                    ElseIf SRow(1) = "POSIP" Then
                        If SRow(0) IsNot DBNull.Value Then
                            MyStore.POSIP = SRow(0)
                        Else
                            ' A null POSIP is stored as 0, which lands in the string field as "0".
                            MyStore.POSIP = 0
                        End If
                    ElseIf SRow(1) = "POSEnabled" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.POSActive = SRow(0)
                    ElseIf SRow(1) = "BonEnabled" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.BoneActive = SRow(0)
                    ElseIf SRow(1) = "CreditEnabled" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.CreditActive = SRow(0)
                    ElseIf SRow(1) = "MelliCode" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.MelliCodeActive = SRow(0)
                    ElseIf SRow(1) = "Language" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.MultyLanguage = SRow(0)
                    ElseIf SRow(1) = "BarcodeOrGoodID" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.BarcodeOrGoodID = SRow(0)
                    ElseIf SRow(1) = "StoreID" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.StoreID = SRow(0)
                    ElseIf SRow(1) = "StandByTimeInterval" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.StandByTimeInterval = SRow(0)
                    ElseIf SRow(1) = "AccountID" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.AccountID = SRow(0)
                    ElseIf SRow(1) = "CashID" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.CashID = SRow(0)
                    ElseIf SRow(1) = "GetLog" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.GetLog = SRow(0)
                    ElseIf SRow(1) = "POSTest" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.POSTest = SRow(0)
                    ElseIf SRow(1) = "SMS" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.SMSActive = SRow(0)
                    ElseIf SRow(1) = "TrailActive" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.TrailActive = SRow(0)
                    ElseIf SRow(1) = "GetTableNumber" AndAlso SRow(0) IsNot DBNull.Value Then
                        MyStore.GetTableNumber = SRow(0)
                    ElseIf SRow(1) = "PrinterIP" AndAlso SRow(0) IsNot DBNull.Value Then
                        ' The PrinterIP value must have exactly three comma-separated parts, taken
                        ' as URL, NetUser and NetPass. Any other count clears URL and leaves the
                        ' user and password as they were.
                        If SRow(0).ToString.Split(",").Length = 3 Then
                            MyStore.URL = SRow(0).ToString.Split(",")(0)
                            MyStore.NetUser = SRow(0).ToString.Split(",")(1)
                            MyStore.NetPass = SRow(0).ToString.Split(",")(2)
                        Else
                            MyStore.URL = ""
                        End If
                    ElseIf SRow(1) = "PriceUnit" Then
                        ' Each comparison is numeric after implicit conversion, so "2" and 2 both
                        ' select kRial; null or any other value falls back to Rial.
                        If SRow(0) IsNot DBNull.Value AndAlso SRow(0) = 1 Then
                            MyStore.PriceUnit = _PriceUnit.Toman
                        ElseIf SRow(0) IsNot DBNull.Value AndAlso SRow(0) = 2 Then
                            MyStore.PriceUnit = _PriceUnit.kRial
                        ElseIf SRow(0) IsNot DBNull.Value AndAlso SRow(0) = 3 Then
                            MyStore.PriceUnit = _PriceUnit.KToman
                        Else
                            MyStore.PriceUnit = _PriceUnit.Rial
                        End If
                    ElseIf SRow(1) = "PrinterName" AndAlso SRow(0) IsNot DBNull.Value Then
                        ' For "Kitchen,5" PrinterName becomes "Kitchen" and PrinterMargin becomes
                        ' 5. Without a comma the margin keeps its current value.
                        PrinterName = SRow(0).ToString.Split(",")(0)
                        If SRow(0).ToString.Split(",").Length > 1 Then PrinterMargin = SRow(0).ToString.Split(",")(1)
                    ElseIf SRow(1) = "DisplayType" AndAlso SRow(0) IsNot DBNull.Value Then
                        ' Only the values 3 and 4 change anything. Both select the Draledex view
                        ' and differ only in the Lantebex flag; any other value leaves View as it
                        ' was.
                        If SRow(0) = 3 Then
                            MyStore.View = _View.Draledex
                            Lantebex = False
                        ElseIf SRow(0) = 4 Then
                            MyStore.View = _View.Draledex
                            Lantebex = True
                        End If
                    ElseIf SRow(1) = "AryaActive" AndAlso SRow(0) IsNot DBNull.Value Then
                        ' The two flags are mutually exclusive: one literal value sets AryaActive,
                        ' the other sets YektamasActive, and anything else clears both.
                        If SRow(0) = "Arya" Then
                            MyStore.AryaActive = True
                            MyStore.YektamasActive = False
                        ElseIf SRow(0) = "1Tamas" Then
                            MyStore.AryaActive = False
                            MyStore.YektamasActive = True
                        Else
                            MyStore.AryaActive = False
                            MyStore.YektamasActive = False
                        End If
                    ElseIf SRow(1) = "Phone" AndAlso SRow(0) IsNot DBNull.Value Then
                        ' One setting drives both CallerIDActive and PhoneActive. When it is on,
                        ' MinusRowCount becomes 3; when it is off, MinusRowCount is not touched
                        ' here.
                        MyStore.CallerIDActive = SRow(0)
                        MyStore.PhoneActive = SRow(0)
                        If MyStore.CallerIDActive Then MinusRowCount = 3
                    End If
                Next
                ' Combined payment stays available when at least one of credit, POS or Bone
                ' payment is on, and is disabled only when all three are off.
                MyStore.PayComplexActive = True
                If MyStore.CreditActive = False And MyStore.POSActive = False And MyStore.BoneActive = False Then MyStore.PayComplexActive = False
                myCon.Close()
                ' For example, computer "SRV", instance "\SQL", database "Shop" and user "sa" give
                ' "Data Source = SRV\SQL; Initial Catalog = Shop;uid = sa; password = ...;". The
                ' trailing semicolon is what lets callers append a timeout directly.
                Connstr = "Data Source = " & SQLServerComputerName & SQLServerInstanceName & "; Initial Catalog = " & DatabaseName & ";uid = " & SQLServerUsername & "; password = " & SQLServerPassword & ";"
                If Connstr = "" Then
                    title = "خطا"
                    msg = "خطای تنظیمات!"
                    Style = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                End If
EndRead:
            Finally
                If myCon IsNot Nothing Then myCon.Dispose()
            End Try


            If Loading Then Return False
            Return True
        Catch ex As Exception
            Exception_Sub(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' NowDate and NowTime appear here only in the log line and in the rotated log's file name; no
    ''' method in this module assigns them.
    ''' </summary>
    Public LastUpdate As String
    Public NowDate As Integer
    Public NowTime As Integer
    ''' <summary>
    ''' Checks that the StoreVal column of the server Store table equals the SHA-1 hash of the
    ''' current lock time from GiveDateWeek, or of the minute before it, so a match survives the
    ''' clock moving on by one minute. Returns False when the query fails, when the table is empty
    ''' or null, when neither hash matches, or on any exception.
    ''' </summary>
    Function CheckLock() As Boolean
        Try

            ' CustomQuery returns Nothing after repeated failures, hence the Nothing test before
            ' any row is read.
            Dim theStoreData As DataTable = CustomQuery("SELECT StoreVal FROM Store", True, True, True, 30)
            If theStoreData Is Nothing OrElse (theStoreData.Rows.Count = 0 OrElse theStoreData.Rows(0)(0) Is DBNull.Value) Then Return False
            Dim Today As NowDateAndTime = GiveDateWeek()
            Dim OldDate As String = Today.LockTime
            ' The hash is taken over the ASCII bytes of the lock-time digits and compared with the
            ' stored bytes by IsEqualArrays.
            If IsEqualArrays(Hasher.ComputeHash(System.Text.Encoding.ASCII.GetBytes(OldDate)), theStoreData.Rows(0)(0)) Then Return True
            ' OldDate is a digit string, so Mod and integer division convert it to a number: Mod
            ' 10000 keeps the four hour-and-minute digits, and \ 10000 keeps the date digits.
            Dim minPart As Integer = CInt(OldDate Mod 10000)
            ' Steps back one minute. 1430 becomes 1429, 1400 becomes 1359 because a zero
            ' minute borrows from the hour, and 0000 becomes 2359.
            Dim newminpart As Integer = If(minPart Mod 100 = 0, ((minPart \ 100 + 23) Mod 24) * 100 + 59, minPart \ 100 * 100 + minPart Mod 100 - 1)
            ' Adding 10000 and dropping the first character pads the minute part to four digits.
            ' For example 59 becomes "10059" and then "0059", so 0100 steps back to 0059 without
            ' losing its leading zeros.
            Dim NewDate As String = (OldDate \ 10000).ToString & (newminpart + 10000).ToString.Substring(1)
            ' When the minute before falls on 2359, the date part comes from PreDate instead.
            If newminpart = 2359 Then NewDate = PreDate(OldDate \ 10000) & "2359"
            If IsEqualArrays(Hasher.ComputeHash(System.Text.Encoding.ASCII.GetBytes(NewDate)), theStoreData.Rows(0)(0)) Then Return True
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' One SHA-1 instance is created for the module and reused by CheckLock. Declaring it As Object
    ''' makes the ComputeHash calls late-bound.
    ''' </summary>
    Private Hasher As Object = SHA1.Create()

    ''' <summary>
    ''' Returns True when the first array is a prefix of the second and the byte right after that
    ''' prefix is zero or sits at index 20. With a 20-byte SHA-1 hash as the first argument, the
    ''' second loop starts at index 20 and exits at once, so only the first 20 stored bytes are
    ''' compared. A stored value shorter than 20 bytes fails the length test.
    ''' </summary>
    Private Function IsEqualArrays(Bytearray1less As Byte(), Bytearray2 As Byte()) As Boolean
        If Bytearray1less.Length > Bytearray2.Length Then Return False
        For i As Integer = 0 To Bytearray1less.Length - 1
            If Bytearray1less(i) <> Bytearray2(i) Then Return False
        Next
        For j As Integer = Bytearray1less.Length To Bytearray2.Length - 1
            If Bytearray2(j) = 0 Or j = 20 Then
                Exit For
            Else
                Return False
            End If
        Next
        Return True

    End Function
    Public PriceUnitRatio As Integer
    Public PriceUnitTopic As String
    Public PriceUnitTopic_En As String
    Public PackingArray() As Packing

    ''' <summary>
    ''' Asks SQL Server for the current time, Persian date, Gregorian date and weekday in one query,
    ''' so the values follow the server clock rather than the local one. If anything in that path
    ''' throws, it logs the exception and builds the same fields from the local clock with
    ''' PersianCalendar. Either way it then derives DayinYears from the month and day.
    ''' </summary>
    Function GiveDateWeek() As NowDateAndTime
        Dim d As Integer
        Dim dw As NowDateAndTime = Nothing
        Dim Todat As String = "0:0"
        Dim enkasr As Long
        Dim MiladiDate As String = ""
        Dim PersianDate As String = ""
        ' Appending "Timeout=5" relies on Connstr ending with a semicolon. It limits how long the
        ' connection attempt waits before the local fallback takes over, and Fill opens and closes
        ' the connection itself.
        Using MyCon As New SqlConnection(Connstr + "Timeout=5")

            Dim WeekDayIndex As Integer
            Dim theCommand = New SqlCommand
            theCommand.Connection = MyCon
            theCommand.CommandType = CommandType.Text
            Dim theAdapter As New SqlDataAdapter(theCommand)
            Try
                Dim mydata As New DataTable
                ' Style 108 yields hh:mm:ss and style 111 yields yyyy/mm/dd. The Persian date
                ' comes from the server function CalculatePersianDate, and its result is read
                ' below as four year digits, two month digits and two day digits with no
                ' separators.
                theCommand.CommandText = "SELECT LTRIM(RIGHT(CONVERT(VARCHAR(20), GETDATE(), 108), 8)) AS TimeOnly,dbo.CalculatePersianDate(GETDATE()) AS DateFa,CONVERT(VARCHAR(12),GETDATE(),111) AS DateEn,DATEPART(DW,GETDATE()) AS DayofWeek"
                theAdapter.Fill(mydata)

                ' If no row comes back, PersianDate stays empty, the Substring calls below throw,
                ' and the local-clock branch runs instead.
                For Each theRow As DataRow In mydata.Rows
                    MiladiDate = theRow("DateEn")
                    PersianDate = theRow("DateFa")
                    Todat = theRow("TimeOnly")
                    ' DATEPART(DW) depends on SQL Server's DATEFIRST. With the US English default,
                    ' Sunday is 1 and Saturday is 7, so Mod 7 maps Saturday to 0, the first
                    ' WeekArray entry, and Friday 6 to the last.
                    WeekDayIndex = theRow("DayofWeek") Mod 7
                Next

                dw.Year = PersianDate.Substring(0, 4)
                dw.Month = PersianDate.Substring(4, 2)
                dw.DayOfMonth = PersianDate.Substring(6, 2)
                dw.Date1 = PersianDate.Substring(0, 4) & "/" & PersianDate.Substring(4, 2) & "/" & PersianDate.Substring(6, 2)
                dw.PersianDayOfWeek = WeekArray(WeekDayIndex)
                ' Subtracting 1 from the substring converts it to a number, so "03" indexes
                ' MonthArray(2).
                dw.PersianMonth = MonthArray(PersianDate.Substring(4, 2) - 1)
                dw.PersianDayOfMonth = DayArray(PersianDate.Substring(6, 2) - 1)
                dw.Time = Todat
                dw.EnDate = CDate(MiladiDate)
                dw.EnDayOfMonth = dw.EnDate.Day
                ' Removing the colons and integer-dividing by 100 drops the seconds: "09:05:07"
                ' becomes 90507, then 905, formatted as "0905".
                enkasr = Todat.Replace(":", "") \ 100
                dw.LockTime = PersianDate.Replace("/", "") & enkasr.ToString("0000")
            Catch ex As Exception
                Exception_Sub(ex)
                ' The fallback mirrors the server branch using the local clock.
                ' PersianCalendar.GetDayOfWeek returns the .NET DayOfWeek, with Sunday 0 and
                ' Saturday 6, so adding 1 and taking Mod 7 also puts Saturday at index 0.
                Dim today As Date = DateTime.Now
                Dim perCal As New System.Globalization.PersianCalendar()
                dw.Year = perCal.GetYear(today).ToString
                ' Month and DayOfMonth are not zero-padded here, unlike in the server branch.
                ' Date1 and LockTime pad them, so LockTime has the same layout either way.
                dw.Month = perCal.GetMonth(today).ToString
                dw.DayOfMonth = perCal.GetDayOfMonth(today).ToString
                dw.Date1 = perCal.GetYear(today).ToString & "/" & (perCal.GetMonth(today) + 100).ToString.Substring(1) & "/" & (perCal.GetDayOfMonth(today) + 100).ToString.Substring(1)
                dw.PersianDayOfWeek = WeekArray((perCal.GetDayOfWeek(today) + 1) Mod 7)
                dw.PersianMonth = MonthArray(perCal.GetMonth(today) - 1)
                dw.PersianDayOfMonth = DayArray(perCal.GetDayOfMonth(today) - 1)
                ' Time here is hours and minutes only, whereas the server branch keeps seconds.
                dw.Time = Now.Hour.ToString("00") & ":" & Now.Minute.ToString("00")
                dw.EnDate = today
                dw.EnDayOfMonth = today.Day
                dw.LockTime = dw.Year & perCal.GetMonth(today).ToString("00") & perCal.GetDayOfMonth(today).ToString("00") & Now.Hour.ToString("00") & Now.Minute.ToString("00")

            End Try

        End Using
        ' The Persian year has six 31-day months followed by 30-day months. Months up to 7 use
        ' (Month-1)*31, which is exact for month 7 because the first six months total 186 days;
        ' later months add 30 per month past the seventh. Month 9, day 10 gives 186 + 2*30 + 10 =
        ' 256; month 1, day 5 gives 5.
        If dw.Month > 7 Then
            d = 186 + ((dw.Month - 1) Mod 6) * 30 + dw.DayOfMonth
        Else
            d = (dw.Month - 1) * 31 + dw.DayOfMonth
        End If
        dw.DayinYears = d
        Return dw
    End Function


    ''' <summary>
    ''' Runs one SQL text command against Connstr. With _Read True it fills and returns a DataTable;
    ''' with _Read False it runs ExecuteNonQuery and returns True. The return type is Object because
    ''' results differ: a DataTable, True, False when an explicit open fails, or Nothing when every
    ''' attempt throws. Any exception after the open restarts the whole method at recountQuery, up
    ''' to 10 attempts in all, and only the last one is logged.
    ''' </summary>
    Function CustomQuery(ByVal _Command As String, ByVal _Read As Boolean, Optional Open As Boolean = True, Optional Close As Boolean = True, Optional ByVal Timeout As UInt32 = 30, Optional ByVal Store As Boolean = False) As Object
        Dim Count As Int16 = 0
recountQuery:
        Try
            msg = ""
            Dim theDataTable As New DataTable
            ' The connection-string timeout is appended only when Timeout differs from the default
            ' of 30. CommandTimeout below gives the command itself the same number of seconds.
            Using myCon As New SqlConnection(Connstr & If(Timeout <> 30, "Timeout=" & Timeout, ""))
                Dim theCommand As New SqlCommand
                theCommand.Connection = myCon
                Dim theAdapter As New SqlDataAdapter(theCommand)
                theCommand.CommandType = CommandType.Text
                theCommand.CommandTimeout = Timeout
                Try
                    ' For reads the connection is left closed, because SqlDataAdapter.Fill opens
                    ' and closes it itself. A failed open returns False at once and does not count
                    ' as a retry.
                    If Open And Not _Read Then myCon.Open()
                Catch ex As Exception
                    msg = "به سرور متصل نمی باشد."
                    Return False
                End Try

                theCommand.CommandText = _Command
                ' A non-query reruns on every retry, so a command that partly succeeded before
                ' throwing is executed again.
                If Not _Read Then
                    theCommand.ExecuteNonQuery()
                    Return True
                End If
                theDataTable = New DataTable
                theAdapter.Fill(theDataTable)
                If Close And Not _Read Then myCon.Close()
                Return theDataTable
            End Using
        Catch ex As Exception
            Count += 1
            If Count < 10 Then GoTo recountQuery
            Exception_Sub(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes one order through the SaveOrder stored procedure and returns whatever rows it
    ''' selects, or Nothing on failure. Item data arrives as strings the caller has already
    ''' prepared; only the payments are flattened here. It reads MyStore.StoreID and
    ''' theOrderSetting.UpdateDelivery, so ReadFromAppSet and ReadStore must have run first.
    ''' </summary>
    Function SaveOrder(_OrderID As Guid, Number As String, GoodTypeID As String, GoodID As String, Price As String, PayBill As Boolean, _Payments As Payment(), OrderNumber As Integer, OrderTypeID As Integer, _CourierID As Integer, NetID As Integer,
                       _Customer As Customer, _DeliveryTypeID As Integer, Discount As Int64, _SaloonID As Integer, _PackingID As String, _BespokenIDs As String,
                       _ScoopIDs As String, _DiscountPer As String, _PersonalID As Integer, _PagerNumber As Integer, _MelliCode As String, _CourierCost As Integer,
                       _CompanyID As Integer, _StoreIDs As String, _Taxes As String, _Tax As Long, _MarketerCode As Integer, _MarketerShare As Int64, _Description As String, _Reserved As Boolean, _LedgerID As Integer) As DataTable
        Dim Count As Int16

recountOrder:
        Try
            Dim thePaymentsString As String = ""
            ' Each payment becomes TypeID:Amount:RRN:AccountID, and payments are joined with
            ' commas. A type 1 payment of 50000 with no RRN on account 3, followed by a type 2
            ' payment of 20000 with RRN 7788 on account 0, gives "1:50000::3,2:20000:7788:0". An
            ' empty array sends an empty string.
            For i As Integer = 0 To _Payments.Length - 1
                If i > 0 Then thePaymentsString &= ","
                thePaymentsString &= CStr(_Payments(i).TypeID)
                thePaymentsString &= ":" & CStr(_Payments(i).Amount)
                thePaymentsString &= ":" & _Payments(i).RRN
                thePaymentsString &= ":" & CStr(_Payments(i).AccountID)
            Next
            Dim theDT As New DataTable
            Using myCon2 As New SqlConnection(Connstr)
                Dim theCMD = New SqlCommand
                theCMD.Connection = myCon2
                Dim theAdapter As New SqlDataAdapter(theCMD)
                Try
                    ' A failed open clears ConnecttoServer, stages the error message and returns
                    ' Nothing without retrying; a successful open sets ConnecttoServer back to
                    ' True.
                    myCon2.Open()
                Catch ex As Exception
                    ex.Source = "SaveOrder1"
                    Exception_Sub(ex)
                    ConnecttoServer = False
                    title = "خطا"
                    msg = "به سرور وصل نمی‌باشد!"
                    Style = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ConnecttoServer = True
                theCMD.CommandType = CommandType.StoredProcedure
                theCMD.Parameters.Clear()
                theCMD.Parameters.Add("@OrderID", SqlDbType.UniqueIdentifier)
                theCMD.Parameters("@OrderID").Value = _OrderID
                theCMD.Parameters.Add("@Number", SqlDbType.VarChar)
                theCMD.Parameters("@Number").Value = Number
                theCMD.Parameters.Add("@GoodTypeID", SqlDbType.VarChar)
                theCMD.Parameters("@GoodTypeID").Value = GoodTypeID
                theCMD.Parameters.Add("@GoodID", SqlDbType.VarChar)
                theCMD.Parameters("@GoodID").Value = GoodID
                theCMD.Parameters.Add("@Price", SqlDbType.VarChar)
                theCMD.Parameters("@Price").Value = Price
                theCMD.Parameters.Add("@PackingID", SqlDbType.NVarChar)
                ' IIf returns Object, which lets DBNull.Value and the string share one expression.
                ' These four ID lists become NULL only when they are the empty string.
                theCMD.Parameters("@PackingID").Value = IIf(_PackingID = "", DBNull.Value, _PackingID)
                theCMD.Parameters.Add("@BespokenID", SqlDbType.NVarChar)
                theCMD.Parameters("@BespokenID").Value = IIf(_BespokenIDs = "", DBNull.Value, _BespokenIDs)
                theCMD.Parameters.Add("@DiscountPers", SqlDbType.VarChar)
                theCMD.Parameters("@DiscountPers").Value = IIf(_DiscountPer = "", DBNull.Value, _DiscountPer)
                theCMD.Parameters.Add("@ScoopID", SqlDbType.VarChar)
                theCMD.Parameters("@ScoopID").Value = IIf(_ScoopIDs = "", DBNull.Value, _ScoopIDs)
                theCMD.Parameters.Add("@OrderTypeID", SqlDbType.Int)
                theCMD.Parameters("@OrderTypeID").Value = OrderTypeID
                theCMD.Parameters.Add("@PayBill", SqlDbType.Bit)
                theCMD.Parameters("@PayBill").Value = PayBill
                theCMD.Parameters.Add("@OrderNumber", SqlDbType.Int)
                theCMD.Parameters("@OrderNumber").Value = OrderNumber
                theCMD.Parameters.Add("@NetID", SqlDbType.Int)
                theCMD.Parameters("@NetID").Value = NetID
                theCMD.Parameters.Add("@Address", SqlDbType.NVarChar)
                ' Customer fields are guarded one by one: a missing customer or a Nothing field
                ' sends NULL, but an empty string is sent as an empty string.
                If _Customer Is Nothing OrElse _Customer.Address Is Nothing Then
                    theCMD.Parameters("@Address").Value = DBNull.Value
                Else
                    theCMD.Parameters("@Address").Value = _Customer.Address
                End If
                theCMD.Parameters.Add("@Mobile", SqlDbType.VarChar)
                If _Customer Is Nothing OrElse _Customer.Tel Is Nothing Then
                    theCMD.Parameters("@Mobile").Value = DBNull.Value
                Else
                    theCMD.Parameters("@Mobile").Value = _Customer.Tel
                End If
                theCMD.Parameters.Add("@CustomerName", SqlDbType.NVarChar)
                If _Customer Is Nothing OrElse _Customer.Name Is Nothing Then
                    theCMD.Parameters("@CustomerName").Value = DBNull.Value
                Else
                    theCMD.Parameters("@CustomerName").Value = _Customer.Name
                End If
                theCMD.Parameters.Add("@SaloonID", SqlDbType.Int)
                ' Comparing an Integer with Nothing tests for 0, so saloon 0 and no saloon both
                ' send NULL. The same holds for CustomerCode, PagerNumber, CompanyID,
                ' MarketerCode, MarketerShare and LedgerID.
                If _SaloonID = Nothing Then theCMD.Parameters("@SaloonID").Value = DBNull.Value Else theCMD.Parameters("@SaloonID").Value = _SaloonID
                theCMD.Parameters.Add("@CustomerCode", SqlDbType.Int)
                If _Customer Is Nothing OrElse _Customer.CustomerCode = Nothing Then
                    theCMD.Parameters("@CustomerCode").Value = DBNull.Value
                Else
                    theCMD.Parameters("@CustomerCode").Value = _Customer.CustomerCode
                End If
                ' CourierID, DeliveryTypeID and PersonalID have no NULL mapping and are sent as 0
                ' when unset.
                theCMD.Parameters.Add("@CourierID", SqlDbType.Int)
                theCMD.Parameters("@CourierID").Value = _CourierID
                theCMD.Parameters.Add("@Discount", SqlDbType.BigInt)
                theCMD.Parameters("@Discount").Value = Discount
                theCMD.Parameters.Add("@DeliveryTypeID", SqlDbType.Int)
                theCMD.Parameters("@DeliveryTypeID").Value = _DeliveryTypeID
                theCMD.Parameters.Add("@PersonalID", SqlDbType.Int)
                theCMD.Parameters("@PersonalID").Value = _PersonalID
                theCMD.Parameters.Add("@PagerNumber", SqlDbType.Int)
                theCMD.Parameters("@PagerNumber").Value = IIf(_PagerNumber = Nothing, DBNull.Value, _PagerNumber)
                theCMD.Parameters.Add("@StoreID", SqlDbType.Int)
                theCMD.Parameters("@StoreID").Value = MyStore.StoreID
                theCMD.Parameters.Add("@MelliCode", SqlDbType.Char, 10)
                ' A MelliCode made only of spaces counts as empty; any other value goes into a
                ' 10-character fixed-length parameter.
                If _MelliCode Is Nothing OrElse _MelliCode.Replace(" ", "") = "" Then
                    theCMD.Parameters("@MelliCode").Value = DBNull.Value
                Else
                    theCMD.Parameters("@MelliCode").Value = _MelliCode
                End If
                theCMD.Parameters.Add("@Payments", SqlDbType.VarChar)
                theCMD.Parameters("@Payments").Value = thePaymentsString
                theCMD.Parameters.Add("@CourierCost", SqlDbType.Int)
                theCMD.Parameters("@CourierCost").Value = _CourierCost
                theCMD.Parameters.Add("@CompanyID", SqlDbType.Int)
                If _CompanyID = Nothing Then
                    theCMD.Parameters("@CompanyID").Value = DBNull.Value
                Else
                    theCMD.Parameters("@CompanyID").Value = _CompanyID
                End If
                theCMD.Parameters.Add("@StoreIDs", SqlDbType.VarChar)
                ' StoreIDs, Taxes and Description become NULL only when they are Nothing; an empty
                ' string is passed through as is.
                theCMD.Parameters("@StoreIDs").Value = IIf(_StoreIDs Is Nothing, DBNull.Value, _StoreIDs)
                theCMD.Parameters.Add("@Tax", SqlDbType.BigInt)
                theCMD.Parameters("@Tax").Value = _Tax
                theCMD.Parameters.Add("@Taxes", SqlDbType.VarChar)
                theCMD.Parameters("@Taxes").Value = IIf(_Taxes Is Nothing, DBNull.Value, _Taxes)
                theCMD.Parameters.Add("@MarketerCode", SqlDbType.Int)
                theCMD.Parameters("@MarketerCode").Value = IIf(_MarketerCode = Nothing, DBNull.Value, _MarketerCode)
                theCMD.Parameters.Add("@MarketerShare", SqlDbType.Int)
                theCMD.Parameters("@MarketerShare").Value = IIf(_MarketerShare = Nothing, DBNull.Value, _MarketerShare)
                theCMD.Parameters.Add("@Description", SqlDbType.NVarChar)
                theCMD.Parameters("@Description").Value = IIf(_Description Is Nothing, DBNull.Value, _Description)
                theCMD.Parameters.Add("@UpdateDelivery", SqlDbType.Bit)
                ' UpdateDelivery comes from the third OrderSetting byte read by ReadStore, and
                ' keeps its previous value when that byte is absent.
                theCMD.Parameters("@UpdateDelivery").Value = theOrderSetting.UpdateDelivery
                theCMD.Parameters.Add("@Reserved", SqlDbType.Bit)
                theCMD.Parameters("@Reserved").Value = _Reserved
                theCMD.Parameters.Add("@LedgerID", SqlDbType.Int)
                theCMD.Parameters("@LedgerID").Value = IIf(_LedgerID = Nothing, DBNull.Value, _LedgerID)
                ' GuestNumber is always NULL and OrderDate is always 0 from this method.
                theCMD.Parameters.Add("@GuestNumber", SqlDbType.Int)
                theCMD.Parameters("@GuestNumber").Value = DBNull.Value
                theCMD.Parameters.Add("@OrderDate", SqlDbType.Int)
                theCMD.Parameters("@OrderDate").Value = 0
                theCMD.CommandText = "SaveOrder"
                ' Fill both runs the procedure and collects any rows it selects into theDT.
                theAdapter.Fill(theDT)
                myCon2.Close()
                Return theDT

            End Using
        Catch ex As Exception
            ' Any exception after the open, including one raised inside the procedure, reruns the
            ' whole method from recountOrder. Each rerun rebuilds the payment string and calls the
            ' procedure again, up to 10 attempts in all; Count starts at 0, the default of an
            ' unassigned Int16.
            Count += 1
            If Count < 10 Then GoTo recountOrder
            ex.Source = "SaveOrder"
            Exception_Sub(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads the server Store table into MyStore and into the MainModule print and order flags,
    ''' then applies the lock or trial check. Returns False when the server cannot be reached, when
    ''' the check fails (with msg set), or on any exception. The connection uses a 10-second timeout
    ''' and is closed before the rows are processed. Every row overwrites the same fields, so with
    ''' several rows the last one wins and the check runs once per row.
    ''' </summary>
    Function ReadStore() As Boolean

        Try
            Dim theStoreData As New DataTable
            Using Con3 As New SqlConnection(Connstr + "Timeout=10")
                Dim theCommand1 = New SqlCommand

                theCommand1.Connection = Con3
                theCommand1.CommandType = CommandType.Text
                Dim theAdapter1 As New SqlDataAdapter(theCommand1)
                Try
                    Con3.Open()
                Catch ex As Exception
                    Exception_Sub(ex)
                    ConnecttoServer = False
                    title = "خطا"
                    msg = "به سرور وصل نمی‌باشد!"
                    Style = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                    Return False
                End Try
                ConnecttoServer = True
                theCommand1.CommandText = "SELECT * FROM Store "
                theStoreData = New DataTable
                theAdapter1.Fill(theStoreData)
                Con3.Close()
            End Using
            For Each SRow As DataRow In theStoreData.Rows
                ' Columns tested with Columns.Contains may be absent without error. The others
                ' must exist, or the lookup throws and the method returns False.
                If SRow("StoreName") IsNot DBNull.Value Then MyStore.Name = CType(SRow("StoreName"), String)
                If SRow.Table.Columns.Contains("StoreName_En") AndAlso SRow("StoreName_En") IsNot DBNull.Value Then MyStore.Name_En = SRow("StoreName_En")
                If SRow.Table.Columns.Contains("AddedValueTax") AndAlso SRow("AddedValueTax") IsNot DBNull.Value Then MyStore.AddedValueTax = SRow("AddedValueTax")
                If SRow("AddedTime") IsNot DBNull.Value Then MyStore.AddedTime = CType(SRow("AddedTime"), Integer)
                If SRow("FishMessage") IsNot DBNull.Value Then MyStore.FishMessage = CType(SRow("FishMessage"), String)
                If SRow("CourierFishMessage") IsNot DBNull.Value Then MyStore.CourierFishMessage = CType(SRow("CourierFishMessage"), String)
                If SRow("KioskFishMessage") IsNot DBNull.Value Then MyStore.KioskFishMessage = CType(SRow("KioskFishMessage"), String)
                If SRow.Table.Columns.Contains("KioskFishMessage_En") AndAlso SRow("KioskFishMessage_En") IsNot DBNull.Value Then MyStore.KioskFishMessage_En = SRow("KioskFishMessage_En")
                If SRow.Table.Columns.Contains("FishMessage_En") AndAlso SRow("FishMessage_En") IsNot DBNull.Value Then MyStore.FishMessage_En = SRow("FishMessage_En")
                If SRow("TotalDiscount") IsNot DBNull.Value Then MyStore.DiscountTotalPer = CType(SRow("TotalDiscount"), Short)
                If SRow("KioskDiscount") IsNot DBNull.Value Then MyStore.DiscountKioskPer = CType(SRow("KioskDiscount"), Short)
                If SRow("LastNetID") IsNot DBNull.Value Then MyStore.LastNetID = CType(SRow("LastNetID"), Integer)
                If SRow("StoreLogo") IsNot DBNull.Value Then
                    Dim theArr() As Byte
                    theArr = CType(SRow("StoreLogo"), Byte())
                    ' The MemoryStream is left open because Image.FromStream needs its stream for
                    ' the lifetime of the image.
                    Dim ms As New MemoryStream(theArr)
                    MyStore.Logo = Image.FromStream(ms)
                End If
                If SRow("SMS") IsNot DBNull.Value Then
                    ' With fewer than three comma-separated fields, the Split indexing throws and
                    ' the method returns False; a non-numeric code also fails the conversion to
                    ' Long.
                    Dim SMS As String = System.Text.Encoding.UTF8.GetString(SRow("SMS"))
                    MyStore.theSMS.LineType = 1
                    MyStore.theSMS.Code = SMS.Split(",")(0)
                    MyStore.theSMS.UserName = SMS.Split(",")(1)
                    MyStore.theSMS.PassWord = SMS.Split(",")(2)
                    MyStore.theSMS.Company = CInt(If(SMS.Split(",").Length <= 3, "0", SMS.Split(",")(3)))
                    MyStore.theSMS.LineType = CUShort(If(SMS.Split(",").Length <= 4, 1, CInt(SMS.Split(",")(4))))

                End If
                If SRow.Table.Columns.Contains("LedgerIDTax") AndAlso SRow("LedgerIDTax") IsNot DBNull.Value Then MyStore.LedgerIDTax = SRow("LedgerIDTax")
                If SRow.Table.Columns.Contains("LedgerIDTax_P") AndAlso SRow("LedgerIDTax_P") IsNot DBNull.Value Then MyStore.LedgerIDTax_P = SRow("LedgerIDTax_P")
                If SRow("SMSSell") IsNot DBNull.Value Then MyStore.theSMS.SMSSell = CType(SRow("SMSSell"), String)
                If SRow("SMSReady") IsNot DBNull.Value Then MyStore.theSMS.SMSReady = CType(SRow("SMSReady"), String)
                If SRow("SMSCourier") IsNot DBNull.Value Then MyStore.theSMS.SMSCourier = CType(SRow("SMSCourier"), String)
                If SRow("PrintSetting") IsNot DBNull.Value Then
                    ' PrintSetting is a byte array read bit by bit: (b Mod 2^(k+1)) / 2^k,
                    ' floored, gives bit k. The first byte maps bit 7 to Barcode down to bit 0 to
                    ' PayBillShow. For 161 (128+32+1), Barcode, ElseGoodTypeShow and PayBillShow
                    ' are 1 and the rest are 0.
                    MainModule.thePrintType.Barcode = Math.Floor((SRow("PrintSetting")(0) Mod 256) / 128)
                    MainModule.thePrintType.BespokenShow = Math.Floor((SRow("PrintSetting")(0) Mod 128) / 64)
                    MainModule.thePrintType.ElseGoodTypeShow = Math.Floor((SRow("PrintSetting")(0) Mod 64) / 32)
                    MainModule.thePrintType.Landscape = Math.Floor((SRow("PrintSetting")(0) Mod 32) / 16)
                    MainModule.thePrintType.TableHeader = Math.Floor((SRow("PrintSetting")(0) Mod 16) / 8)
                    MainModule.thePrintType.WaitingTimeShow = Math.Floor((SRow("PrintSetting")(0) Mod 8) / 4)
                    MainModule.thePrintType.CashierNameShow = Math.Floor((SRow("PrintSetting")(0) Mod 4) / 2)
                    MainModule.thePrintType.PayBillShow = Math.Floor(SRow("PrintSetting")(0) Mod 2)
                    ' The second byte is optional, and only its top four bits are used; without it
                    ' those four flags keep their previous values.
                    If SRow("PrintSetting").length > 1 Then
                        MainModule.thePrintType.ShowPrinterName = Math.Floor((SRow("PrintSetting")(1) Mod 256) / 128)
                        MainModule.thePrintType.HeaderKioskOrder = Math.Floor((SRow("PrintSetting")(1) Mod 128) / 64)
                        MainModule.thePrintType.ShowChildasSubtitle = Math.Floor((SRow("PrintSetting")(1) Mod 64) / 32)
                        MainModule.thePrintType.PlaceShow = Math.Floor((SRow("PrintSetting")(1) Mod 32) / 16)
                    End If

                End If
                If SRow("OrderSetting") IsNot DBNull.Value Then
                    ' OrderSetting uses the same bit layout over up to three bytes. The first two
                    ' use all eight bits, the third uses bits 7 down to 1 with UpdateDelivery at
                    ' bit 1, and missing bytes leave their flags unchanged.
                    MainModule.theOrderSetting.Courier = Math.Floor((SRow("OrderSetting")(0) Mod 256) / 128)
                    MainModule.theOrderSetting.Discount = Math.Floor((SRow("OrderSetting")(0) Mod 128) / 64)
                    MainModule.theOrderSetting.Pager = Math.Floor((SRow("OrderSetting")(0) Mod 64) / 32)
                    MainModule.theOrderSetting.Bespoken = Math.Floor((SRow("OrderSetting")(0) Mod 32) / 16)
                    MainModule.theOrderSetting.CashPrint = Math.Floor((SRow("OrderSetting")(0) Mod 16) / 8)
                    MainModule.theOrderSetting.ColorGoodType = Math.Floor((SRow("OrderSetting")(0) Mod 8) / 4)
                    MainModule.theOrderSetting.GoodIDShowInManager = Math.Floor((SRow("OrderSetting")(0) Mod 4) / 2)
                    MainModule.theOrderSetting.SeperationKioskPrint = Math.Floor(SRow("OrderSetting")(0) Mod 2)
                    If SRow("OrderSetting").length > 1 Then
                        MainModule.theOrderSetting.OfficialPrint = Math.Floor((SRow("OrderSetting")(1) Mod 256) / 128)
                        MainModule.theOrderSetting.rePrint = Math.Floor((SRow("OrderSetting")(1) Mod 128) / 64)
                        MainModule.theOrderSetting.ZeroNumberEnable = Math.Floor((SRow("OrderSetting")(1) Mod 64) / 32)
                        MainModule.theOrderSetting.RestMoney = Math.Floor((SRow("OrderSetting")(1) Mod 32) / 16)
                        MainModule.theOrderSetting.InstancePrintForCourier = Math.Floor((SRow("OrderSetting")(1) Mod 16) / 8)
                        MainModule.theOrderSetting.AddedValueActive = Math.Floor((SRow("OrderSetting")(1) Mod 8) / 4)
                        MainModule.theOrderSetting.AddedValueMode = Math.Floor((SRow("OrderSetting")(1) Mod 4) / 2)
                        MainModule.theOrderSetting.RefreshOrder = Math.Floor(SRow("OrderSetting")(1) Mod 2)
                    End If
                    If SRow("OrderSetting").length > 2 Then
                        MainModule.theOrderSetting.NetActive = Math.Floor((SRow("OrderSetting")(2) Mod 256) / 128)
                        MainModule.theOrderSetting.SendCourierSMSAutomatically = Math.Floor((SRow("OrderSetting")(2) Mod 128) / 64)
                        MainModule.theOrderSetting.FontFit = Math.Floor((SRow("OrderSetting")(2) Mod 64) / 32)
                        MainModule.theOrderSetting.AccountingOrder = Math.Floor((SRow("OrderSetting")(2) Mod 32) / 16)
                        MainModule.theOrderSetting.AccountingFacture = Math.Floor((SRow("OrderSetting")(2) Mod 16) / 8)
                        MainModule.theOrderSetting.InstancePrintForTablet = Math.Floor((SRow("OrderSetting")(2) Mod 8) / 4)
                        MainModule.theOrderSetting.UpdateDelivery = Math.Floor((SRow("OrderSetting")(2) Mod 4) / 2)
                    End If
                End If
                ' The column needs at least eight bytes; fewer make BitConverter throw and the
                ' method return False.
                If SRow("HolidayMode") IsNot DBNull.Value Then MyStore.HolidayMode = BitConverter.ToUInt64(SRow("HolidayMode"), 0)
                If SRow("NormalMode") IsNot DBNull.Value Then MyStore.NormalMode = BitConverter.ToUInt64(SRow("NormalMode"), 0)
                ' And does not short-circuit, so CheckLock runs even when TrailActive is off, and
                ' runs a second time in the ElseIf when LockActive is set. A passing CheckLock
                ' skips both the trial count and the lock error.
                If MyStore.TrailActive And Not CheckLock() Then
                    Dim Today As NowDateAndTime = GiveDateWeek()
                    If SRow("StartVal") Is DBNull.Value Then
                        msg = "نرم افزار نامعتبر است."
                        Return False
                    ElseIf (Today.Year - 1395) * 365 + Today.DayinYears - CDbl(System.Text.Encoding.UTF8.GetString(SRow("StartVal"))) > MyStore.TrialDays Then
                        msg = "نرم افزار غیر فعال شده است."
                        Return False
                    Else
                        ' StartVal is copied into MyStore only while the trial is still running.
                        MyStore.StartVal = SRow("StartVal")
                    End If
                ElseIf MyStore.LockActive AndAlso Not CheckLock() Then
                    msg = "قفل وصل نیست!"
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ex.Source = "ReadStore_Main"
            Exception_Sub(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the UTF-8 bytes of str, the same encoding ReadStore uses to read SMS and StartVal
    ''' back; a Nothing argument makes GetBytes throw.
    ''' </summary>
    Function StrToByteArray(ByVal str As String) As Byte()
        Dim enc As New System.Text.UTF8Encoding()
        Return enc.GetBytes(str)
    End Function

    ''' <summary>
    ''' Saves the pending row changes of DT back to the server. _Command must be the SELECT that
    ''' DT's columns came from, because SqlCommandBuilder derives the INSERT, UPDATE and DELETE
    ''' commands from it, and updates and deletes need a key column in that select. Rows are written
    ''' according to their RowState, and Insert makes no difference since both branches call the
    ''' same Update. Returns True, or False with msg holding the reason; there is no retry.
    ''' </summary>
    Function UpdateTable(ByVal DT As DataTable, ByVal _Command As String, Optional ByVal Insert As Boolean = False) As Object
        Try
            Using myCon As New SqlConnection(Connstr)
                Dim theCommand1 = New SqlCommand
                theCommand1.Connection = myCon
                theCommand1.CommandType = CommandType.Text
                Dim theAdapter As New SqlDataAdapter("SET ANSI_WARNINGS OFF; " & _Command & "; SET ANSI_WARNINGS ON;", theCommand1.Connection)
                theCommand1.CommandType = CommandType.Text
                Dim commandBuilder As New SqlCommandBuilder(theAdapter)
                ' Opening explicitly keeps one connection for every row command that Update
                ' issues, instead of letting Update open and close it itself.
                myCon.Open()
                If Insert Then
                    theAdapter.Update(DT)
                Else
                    theAdapter.Update(DT)
                End If
                myCon.Close()
            End Using
            Return True
        Catch ex As Exception
            ' A duplicate primary key gets the short duplicate message; any other error passes its
            ' own text through msg.
            If ex.Message.Contains("Violation of PRIMARY KEY ") Then msg = "تکراری است." Else msg = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Turns an exception into the shared msg and Style, then appends one tab-separated line to a
    ''' log file next to the executable. Timeouts and lost-server errors are recognised by their
    ''' message text and reported as DBError names; everything else shows the raw message. It never
    ''' rethrows.
    ''' </summary>
    Sub Exception_Sub(ByVal ex As Exception)
        If ex.Message.Contains("Timeout expired") Then
            Style = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
            msg = DBError.TimeOut.ToString
        ElseIf ex.Message.Contains("server was not found") Or ex.Message.Contains("transport-level") Then
            Style = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
            msg = DBError.ServerNotFound.ToString
        Else
            Style = MsgBoxStyle.Exclamation
            msg = ex.Message
        End If

        ' Looks for the first frame with a file line number, which exists only when debug symbols
        ' are present. Otherwise line stays 0 and filename holds whatever the last frame returned.
        Dim st As New StackTrace(ex, True)
        Dim sf As New StackFrame
        Dim line As Integer
        Dim filename As String = ""
        For i As Integer = 0 To st.FrameCount - 1
            line = st.GetFrame(i).GetFileLineNumber()
            filename = st.GetFrame(i).GetFileName
            If line > 0 Then
                sf = st.GetFrame(i)
                Exit For
            End If
        Next i
        Try
            Dim FilePath As String = My.Application.Info.DirectoryPath & "\" & "Application Exceptions Log.txt"
            ' Above 10,000,000 bytes the log is renamed with NowDate and NowTime in its name, and
            ' a fresh file is started; the whole file is read just to measure its length. If a
            ' file with the new name already exists, Rename throws and the catch below shows a
            ' message box.
            If File.Exists(FilePath) AndAlso File.ReadAllBytes(FilePath).Length > 10000000 Then
                Rename(FilePath, FilePath & "_" & NowDate & "_" & NowTime & ".txt")
            End If
            Using fs As New FileStream(FilePath, FileMode.Append)
                Using sr As New StreamWriter(fs, System.Text.Encoding.UTF8)
                    Dim theData As String = ""
                    ' WriteLine adds its own line end after the vbNewLine already in theData, so
                    ' entries are separated by a blank line.
                    theData = NowDate & vbTab & NowTime & vbTab & ex.Source & vbTab & ex.Message & vbTab & filename & vbTab & line & vbNewLine
                    sr.WriteLine(theData)
                End Using
            End Using

        Catch ex1 As Exception
            ' A failure to write the log is the only case in which this method shows a dialog
            ' directly.
            MsgBox(ex1.Message, MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
        End Try

    End Sub
    Public Printers() As Printer
    Public Saloons() As Saloon
    Public PayBillTypes() As PayBillType
    Public DeliveryTypes() As DeliveryType

    ''' <summary>
    ''' The single Store record that ReadFromAppSet and ReadStore fill and that CheckLock, SaveOrder
    ''' and the payment switches depend on.
    ''' </summary>
    Public MyStore As Store
    Public LoginStatus As Boolean
    ''' <summary>
    ''' Set to 3 by ReadFromAppSet when the Phone setting is on; otherwise nothing in this module
    ''' assigns it.
    ''' </summary>
    Public MinusRowCount As Integer
End Module
End Namespace
