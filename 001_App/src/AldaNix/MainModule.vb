' Holds the application's shared state and helpers: public module fields for quotes, users,
' accounting codes, customers and the current order, the setting structures that steer printing
' and pricing, and utility routines. Pricing flows through CalTPriceandTax, which reads
' theOrderSetting and adds add-on prices from CalTotalPriceofBespoken. Access checks OnlineUser
' against theSecurityLevel, so both must be loaded before any page asks for permission. The file
' helpers wrap a file in one leading and one trailing byte and unwrap it again, and PreDate steps
' an integer yyyymmdd date back one day using IsLeap. Routines with a Try block pass exceptions to
' Exception_Sub instead of rethrowing, so callers receive default values on failure.
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Threading
Imports Newtonsoft.Json
Imports System.IO
Imports System.Data
Imports System.Security.AccessControl
Imports System.Windows.Forms

Namespace AldaNix
Module MainModule
    Public NetThread As Thread
    Public RefOrderThread As Thread
    Dim TimIndex As Integer
    Dim ReceiveData As String
    ''' <summary>
    ''' Lookup table for Access: each entry's Topic is matched against a page name, and its ID is
    ''' searched for in OnlineUser.Access.
    ''' </summary>
    Public theSecurityLevel() As SecurityLevel
    Public Quotes() As Quote
    Public Quotes_En() As Quote
    Public Hadithes As List(Of Quote)
    Public Hadithes_En As List(Of Quote)
    Public Poems As List(Of Quote)
    Public Poems_En As List(Of Quote)
    Public OnlyQuotes As List(Of Quote)
    Public OnlyQuotes_En As List(Of Quote)
    Public Users() As User
    Public thePrintType As PrintType
    ''' <summary>
    ''' AddedValueActive and AddedValueMode in this structure decide whether, and how,
    ''' CalTPriceandTax computes added-value tax.
    ''' </summary>
    Public theOrderSetting As OrderSetting
    ''' <summary>
    ''' A structure, so it is never Nothing; Access instead treats a Nothing Access string as "no
    ''' rights".
    ''' </summary>
    Public OnlineUser As User
    Public OrderStatus As New TOrder
    Public reportOrderStatus As New TOrder
    Public theOrder, LastOrder As Facture
    Public TimTick As Boolean
    Public DetailAccounts() As DetailAccount
    Public Codings() As Coding
    Public Accounts() As Account
    Public PrimaryCodings() As PrimaryCoding
    ''' <summary>
    ''' Declared with upper bound 4, giving five slots at indexes 0 to 4; being a class type, each
    ''' slot stays Nothing until assigned.
    ''' </summary>
    Public theCustomer(4) As Customer
    Public SelectedCustomer As Customer
    Public SelectedBackgroundColor As Integer = 1
    Public Rand As New Random
    Public MeWidth As Integer
    Public MeHeight As Integer
    Public NewDesign As Boolean = False

    ''' <summary>
    ''' Index 0 is Sunday, matching the numeric order of .NET DayOfWeek, so a DayOfWeek value can
    ''' index this array directly.
    ''' </summary>
    Dim theWeekdayName() As String = {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"}
    Dim theWeekdayName_Abr() As String = {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}
    ''' <summary>
    ''' Index 0 is January, so a month number 1 to 12 must be reduced by one before indexing.
    ''' </summary>
    Dim theMonthName() As String = {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"}
    Dim theMonthName_Abr() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
    Public Lantebex As Boolean
    Public ConnecttoServer As Boolean
    Public AllStores As Boolean
    Public TouchPage As Boolean
    Public Enum TelStatuse
        Ringing
        HangUp
        HangOff
    End Enum
    Public Structure PrintType
        Dim Barcode As Boolean
        Dim TableHeader As Boolean
        Dim BespokenShow As Boolean
        Dim Landscape As Boolean
        Dim ElseGoodTypeShow As Boolean
        Dim WaitingTimeShow As Boolean
        Dim CashierNameShow As Boolean
        Dim PayBillShow As Boolean
        Dim ShowPrinterName As Boolean
        Dim HeaderKioskOrder As Boolean
        Dim ShowChildasSubtitle As Boolean
        Dim PlaceShow As Boolean
    End Structure
    Public Structure OrderSetting
        Dim Discount As Boolean
        Dim Courier As Boolean
        Dim Pager As Boolean
        Dim Bespoken As Boolean
        Dim CashPrint As Boolean
        Dim ColorGoodType As Boolean
        Dim GoodIDShowInManager As Boolean
        Dim FontFit As Boolean
        Dim SeperationKioskPrint As Boolean
        Dim OfficialPrint As Boolean
        Dim rePrint As Boolean
        Dim ZeroNumberEnable As Boolean
        Dim RestMoney As Boolean
        Dim InstancePrintForCourier As Boolean
        Dim InstancePrintForTablet As Boolean
        Dim PreparationPrintForCourier As Boolean
        Dim SendCourierSMSAutomatically As Boolean
        Dim AddedValueActive As Boolean
        Dim AddedValueMode As Boolean
        Dim RefreshOrder As Boolean
        Dim NetActive As Boolean
        Dim AccountingOrder As Boolean
        Dim AccountingFacture As Boolean
        Dim UpdateDelivery As Boolean
    End Structure
    ''' <summary>
    ''' Report totals: counts and money sums are unsigned, while TotalIncome and TotalSaleNumber are
    ''' signed and can go negative.
    ''' </summary>
    Public Structure TOrder
        Dim TotalOrder As UInt64
        Dim NotCanceledOrderNumber As UInt64
        Dim PayedBillOrderNumber As UInt64
        Dim CanceledOrderNumber As UInt64
        Dim NotCanceledOrder As UInt64
        Dim NotPayedOrder As UInt64
        Dim PayedBillOrder As UInt64
        Dim CanceledOrder As UInt64
        Dim TotalIncome As Int64
        Dim TotalDiscount As UInt64
        Dim TotalDiscountNotPayed As UInt64
        Dim TotalSaleNumber As Int64
        Dim TotalCourierCost As UInt64
        Dim AvInMonth As UInt64
        Dim ReportFeild As String
        Dim TotalCash As UInt64
        Dim TotalCard As UInt64
        Dim TotalCredit As UInt64
        Dim TotalInternet As UInt64
        Dim TotalBone As UInt64
        Dim Tax As Decimal
    End Structure
    Public Structure Account
        Dim ID As Integer
        Dim BankID As UInt16
        Dim AccountType As UInt16
        Dim AccountNumber As String
        Dim Topic As String
        Dim ChequeActive As Boolean
        Dim POSActive As Boolean
    End Structure
    Public Structure Coding
        Dim ID As Integer
        Dim Topic As String
        Dim Topic_En As String
        Dim CategoryID As Integer
        Dim DebitorCredit As Boolean
        Dim ParentID As Integer
        Dim TypeID As Integer
        Dim Active As Boolean
        Dim Detailable As Boolean
    End Structure
    Public Structure PrimaryCoding
        Dim ID As Integer
        Dim Topic As String
        Dim LedgerID As Integer
    End Structure
    Public Structure DetailAccount
        Dim ID As Integer
        Dim Topic As String
        Dim LevelID As Integer
        Dim ParentID As Integer
        Dim LedgerID As Integer
        Dim Active As Boolean
        Dim RelatedID As Integer
    End Structure
    Public Structure Facture
        Dim Number As Integer
        Dim TypeID As Integer
        Dim Payments() As Payment
        Dim OrderTime As Integer
        Dim OrderDate As Integer
        Dim Mobile As String
        Dim Info As String
        Dim Tprice As Int64
        Dim Discount As Int64
        Dim DeliverTypeID As Integer
        Dim SaloonID As Integer
        Dim CourierID As Integer
        Dim ID As Int64
        Dim NetID As Int64
        Dim PrintVal As Boolean
        Dim CashierID As Integer
        Dim PagerNumber As Integer
        Dim MelliCode As String
        Dim DiscountPercent As Integer
        Dim CourierCost As Integer
        Dim CompanyID As Integer
        Dim AddedValueTax1 As Int64
        Dim AddedValueTax2 As Int64
        Dim MarketerShare As Int64
        Dim MarketerCode As Integer
        Dim BuyerCode As Integer
        Dim CostCenter As Integer
        Dim Description As String
        Dim ValtetecShare As Integer
        Dim Reserved As Boolean
        Dim IDs As String
        Dim Prices As String
        Dim Numbers As String
        Dim BespokenIDs As String
        Dim TrackingCode As String
        Dim localData As Int64
    End Structure
    Public Structure Quote
        Dim ID As Integer
        Dim Topic As String
        Dim d As String
        Dim From As String
    End Structure
    Public Structure User
        Dim ID As Integer
        Dim FullName As String
        ''' <summary>
        ''' Either "Full" or a comma-separated list of security-level IDs that must also begin and
        ''' end with a comma, such as ",3,7,"; see Access.
        ''' </summary>
        Dim Access As String
        Dim PassWord As String
        Dim RollID As Integer
    End Structure
    Public Structure PointDatastruct
        Dim X As Int64
        Dim Y As Integer
    End Structure
    Public Structure SecurityLevel
        Dim ID As Integer
        Dim Topic As String
        Dim Permission As Boolean
    End Structure
    ''' <summary>
    ''' Unlike the structures above, this is a reference type, so entries in theCustomer can be
    ''' modified in place and shared.
    ''' </summary>
    Public Class Customer
        Public Tel As String
        Public Name As String
        Public Address As String
        Public Line As Integer
        Public NewEvent As Boolean
        Public NewCustomer As Boolean
        Public theEvent As TelStatuse
        Public CustomerCode As Integer
        Public DiscountPercent As Integer
        Public Description As String
        Public CourierCost As Integer
        Public MultyChoise As Boolean
        Public FavoriteFood As String
        Public Email As String
        Public PostalCode As String
    End Class

    ''' <summary>
    ''' Builds a new FileSecurity holding a single rule that allows Everyone to modify the file,
    ''' then applies it. Any failure, such as a missing file or insufficient rights, is only logged.
    ''' </summary>
    Public Sub SetSecurityAccess(_address As String)
        Try

            Dim TargetFile = New System.IO.FileInfo(_address)
            Dim AccessRules As New FileSecurity

            AccessRules.AddAccessRule(New FileSystemAccessRule("Everyone", FileSystemRights.Modify, InheritanceFlags.None, _
                PropagationFlags.None, AccessControlType.Allow))
            TargetFile.SetAccessControl(AccessRules)
        Catch ex As Exception
            Exception_Sub(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a copy that is two bytes longer than the source. The buffer has fs.Length + 2
    ''' elements; the read starts at index 1 and overwrites the second marker byte, so the output is
    ''' "G", the original bytes, then one zero byte. Example: a 3-byte file becomes 5 bytes.
    ''' ReverseFile strips exactly these two extra bytes.
    ''' </summary>
    Public Sub BuildTelsarexFormatFile(originalFileAddress As String, ConvertedFileName As String)
        Try
            If FileIO.FileSystem.FileExists(originalFileAddress) Then
                Dim fs As New IO.FileStream(originalFileAddress, IO.FileMode.Open)
                Dim fsW As New IO.FileStream(ConvertedFileName, IO.FileMode.Create)
                Dim _ByteArray(fs.Length + 1) As Byte
                _ByteArray(0) = Asc("G")
                _ByteArray(1) = Asc("U")
                fs.Read(_ByteArray, 1, fs.Length)
                fs.Close()
                fsW.Write(_ByteArray, 0, _ByteArray.Length)
                fsW.Flush()
                fsW.Close()
            End If
        Catch ex As Exception
            Exception_Sub(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reverses BuildTelsarexFormatFile by dropping the first and last byte. A file shorter than 2
    ''' bytes gives a negative count, and the exception is only logged.
    ''' </summary>
    Public Sub ReverseFile(convertedFileAddress As String, originalFileAddress As String)
        Try
            If FileIO.FileSystem.FileExists(convertedFileAddress) Then
                Dim fs As New IO.FileStream(convertedFileAddress, IO.FileMode.Open)
                Dim fsW As New IO.FileStream(originalFileAddress, IO.FileMode.Create)
                ' The buffer is exactly the file length, because VB array bounds are inclusive, so
                ' the upper bound is Length - 1.
                Dim _ByteArray(fs.Length - 1) As Byte
                fs.Read(_ByteArray, 0, fs.Length)
                fs.Close()
                fsW.Write(_ByteArray, 1, _ByteArray.Length - 2)
                fsW.Flush()
                fsW.Close()
            End If
        Catch ex As Exception
            Exception_Sub(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Permissions are widened first so the delete is not blocked by the file's ACL. The file is
    ''' deleted permanently instead of going to the recycle bin, and a user cancel is ignored.
    ''' </summary>
    Public Sub DeleteOriginalFile(FileAddress As String)
        Try
            If FileIO.FileSystem.FileExists(FileAddress) Then
                SetSecurityAccess(FileAddress)
                FileIO.FileSystem.DeleteFile(FileAddress, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
            End If
        Catch ex As Exception
            Exception_Sub(ex)
        End Try
    End Sub
    ''' <summary>
    ''' There is no Exit For, so if several installed layouts contain "US" the last one found wins;
    ''' if none matches, the current language is left unchanged.
    ''' </summary>
    Public Sub ChangeInputLToUS()
        For Index As Integer = 0 To InputLanguage.InstalledInputLanguages.Count - 1
            If InputLanguage.InstalledInputLanguages(Index).LayoutName.Contains("US") Then
                InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(Index)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The whole list is scanned with no early exit, so the last layout whose name contains "Farsi"
    ''' or "Persian" becomes current.
    ''' </summary>
    Public Sub ChangeInputLToFarsi()
        For Index As Integer = 0 To InputLanguage.InstalledInputLanguages.Count - 1
            If InputLanguage.InstalledInputLanguages(Index).LayoutName.Contains("Farsi") Then
                InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(Index)
            ElseIf InputLanguage.InstalledInputLanguages(Index).LayoutName.Contains("Persian") Then
                InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(Index)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the order total after item and order discounts, rounded to a multiple of 10, plus
    ''' rounded added-value tax; the return type is Object because none is declared. The ByRef
    ''' outputs Discount, AddedValuTax (in item mode), RefahiPrice and RefahiGoodNumber are added to
    ''' with +=, so callers must pass them in as zero. RefahiDiscount and RefahiServiceCost are
    ''' reported but not subtracted from the returned total.
    ''' </summary>
    Public Function CalTPriceandTax(DGs As SelectedGood(), DiscountPer As Int16, Optional ByRef AddedValuTax As UInt64 = 0, Optional ByRef Discount As UInt64 = 0, Optional ByRef RefahiPrice As Integer = 0, Optional ByRef RefahiDiscount As Integer = 0, Optional ByRef RefahiGoodNumber As Integer = 0, Optional DependantsNumber As Integer = 0, Optional ByRef RefahiServiceCost As Integer = 0)
        Try
            Dim thePrice As Decimal = 0
            ' Amounts are rounded to multiples of 10.
            Dim RoundingStep As Decimal = 10
            For Each DG As SelectedGood In DGs
                Dim BKPrice As Integer = If(DG.SelectedBespoken Is Nothing OrElse DG.SelectedBespoken.Count = 0, 0, CalTotalPriceofBespoken(DG.SelectedBespoken.ToArray))
                ' Item discount and order discount are applied one after the other. Example: price
                ' 1000, add-ons 200, quantity 2, item 10%, order 5% gives 1200 × 2 × 0.9 × 0.95 =
                ' 2052.
                thePrice += (DG.Price + BKPrice) * DG.Number * (1 - DG.DiscountPer / 100) * (1 - DiscountPer / 100)
                ' Only the order-level percentage is counted here; the item's own DiscountPer is
                ' not included. With the numbers above this adds 120.
                Discount += (DG.Price + BKPrice) * DG.Number * (DiscountPer / 100)
                If theOrderSetting.AddedValueActive And theOrderSetting.AddedValueMode Then
                    ' Per-item tax mode: tax is taken on the price after the order discount but
                    ' before the item discount. Example: 1200 × 2 × 0.95 × 9 / 100 = 205.2, which
                    ' is stored as 205 in the UInt64.
                    AddedValuTax += (DG.Price + BKPrice) * DG.Number * (1 - DiscountPer / 100) * DG.tax / 100
                End If
                ' Secondary goods are left out of both the unit count and the price used for the
                ' Refahi discount.
                If Not DG.Secondary Then
                    RefahiGoodNumber += (1) * DG.Number
                    RefahiPrice += (DG.Price + BKPrice) * DG.Number * (1 - DG.DiscountPer / 100) * (1 - DiscountPer / 100)
                End If
            Next
            If MyStore.PrintType = _PrintType.Refahi AndAlso RefahiGoodNumber > 0 Then
                ' Half of the average unit price for each covered unit, where the number covered
                ' is capped by the units counted. Example: RefahiPrice 2052 over 2 units with 1
                ' dependant gives 2052 / 2 × 1 × 0.5 = 513.
                RefahiDiscount = RefahiPrice / RefahiGoodNumber * (If(DependantsNumber < RefahiGoodNumber, DependantsNumber, RefahiGoodNumber)) * 0.5
                If RefahiGoodNumber >= 10 Then
                    RefahiServiceCost = (thePrice - RefahiDiscount) / 10
                End If
            End If
            ' Whole-order tax mode: this overwrites any value passed in and uses the store's rate
            ' on the total after the Refahi discount.
            If theOrderSetting.AddedValueActive And Not theOrderSetting.AddedValueMode Then
                AddedValuTax = (thePrice - RefahiDiscount) * MyStore.AddedValueTax / 100
            End If
            ' CInt rounds halves to even. Example: 205 / 10 = 20.5 becomes 20, so the tax is 200,
            ' and 2052 becomes 2050, giving a returned total of 2250.
            AddedValuTax = RoundingStep * CInt(AddedValuTax / RoundingStep)
            thePrice = RoundingStep * CInt(thePrice / RoundingStep)
            thePrice += AddedValuTax
            Return thePrice
        Catch ex As Exception
            Exception_Sub(ex)
            Return Nothing
        End Try
    End Function
    Private Sub DBFunction_RefreshOrders(_Date1 As Integer())
        Try


        Catch ex As Exception
            Exception_Sub(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Dates are yyyymmdd integers. On day 1, the previous month is assumed to have 31 days for
    ''' months 1 to 6, 30 days for months 7 to 11, and 29 or 30 days for month 12 depending on
    ''' IsLeap. Example: 14030801 gives 14030730. A month of 0 matches no branch, and the date is
    ''' returned unchanged.
    ''' </summary>
    Public Function PreDate(_NowDate As Integer)
        Dim NewDate As Integer = _NowDate
        If _NowDate Mod 100 > 1 Then
            NewDate = _NowDate - 1
        ElseIf Math.Floor((_NowDate Mod 10000) / 100) > 7 Then
            NewDate = _NowDate - 100 + 29
        ElseIf Math.Floor((_NowDate Mod 10000) / 100) > 1 Then
            NewDate = _NowDate - 100 + 30
        ElseIf Math.Floor((_NowDate Mod 10000) / 100) = 1 Then
            ' Example: for 14040101 the previous year is 1403; 1403 Mod 33 = 17, which is in the
            ' leap list, so the result is 14031230.
            If Not IsLeap(Math.Floor((_NowDate / 10000)) - 1) Then
                NewDate = _NowDate - (10000) + (11 * 100) + 28
            Else
                NewDate = _NowDate - (10000) + (11 * 100) + 29
            End If
        End If
        Return NewDate
    End Function
    ''' <summary>
    ''' A year is a leap year when its position in a repeating 33-year cycle is one of the eight
    ''' listed values. The result is a Boolean returned as Object.
    ''' </summary>
    Public Function IsLeap(_Year As Integer)
        Dim YearInCycle As Integer = _Year Mod 33
        Dim LeapYearsInCycle() As Integer = {1, 5, 9, 13, 17, 22, 26, 30}
        If LeapYearsInCycle.ToList.FindIndex(Function(p) p = YearInCycle) > -1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Maps the status codes "-1" to "-6" from a messaging web service to Persian messages for the
    ''' user; any other input returns Nothing.
    ''' </summary>
    Public Function ErrorVal(Input As String) As String
        If Input = "-1" Then
            Return "محدودیت سیستمی- ارسال پیامك توسط تنظیمات سیستم محدودشده است. تنظیمات را بررسی نمائید."
        ElseIf Input = "-2" Then
            Return "خطای اعتبار سنجی (نام كاربری، كلمه عبور یا كداشتراك اشتباه است)، مجددا بررسی كنید."
        ElseIf Input = "-3" Then
            Return "وب سرویس فعال نیست – وب سرویس خریداری نشده است و یاغیر فعال می‌باشد."
        ElseIf Input = "-4" Then
            Return "اطلاعات هویتی موجود نیست با شركت تماس بگیرید و پیگیری کنید."
        ElseIf Input = "-5" Then
            Return " خطای حین اجراء، مجددا سعی كنید و درصورت تكرار با شركت تماس بگیرید."
        ElseIf Input = "-6" Then
            Return "محدودیت در ارسال – تنظیمات سیستم چك شود و یا باشرکت تماس بگیرید."
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' "1" maps to a success message, while "9" and any unlisted code return Nothing, so a Nothing
    ''' result does not by itself mean failure.
    ''' </summary>
    Public Function ErrorValRaz(Input As String) As String
        If Input = "0" Then
            Return "نام کاربری یا رمز عبور اشتباه می‌باشد."
        ElseIf Input = "1" Then
            Return "درخواست با موفقیت انجام شد."
        ElseIf Input = "2" Then
            Return "اعتبار کافی نمی‌باشد."
        ElseIf Input = "3" Then
            Return "محدودیت در ارسال روزانه."
        ElseIf Input = "4" Then
            Return "محدودیت در حجم ارسال."
        ElseIf Input = "5" Then
            Return "شماره فرستنده معتبر نمی‌باشد."
        ElseIf Input = "6" Then
            Return "سامانه در حال بروزرسانی می‌باشد."
        ElseIf Input = "7" Then
            Return "متن حاوی کلمه فیلتر شده می‌باشد."
        ElseIf Input = "8" Then
            Return "ارسال از خطوط عمومی از طریق وب سرویس امکان پذیر نمی‌باشد."
        ElseIf Input = "9" Then
            Return Nothing
        ElseIf Input = "10" Then
            Return "کاربر مورد نظر فعال نمی‌باشد."
        ElseIf Input = "11" Then
            Return "ارسال نشده."
        ElseIf Input = "12" Then
            Return "مدارک کاربر کامل نمی‌باشد."
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Appends a row with a null UnitID to the Units table, so a list bound to it can offer an
    ''' empty choice. The row is added only to the in-memory table.
    ''' </summary>
    Public Function CBUnitDT() As Object
        Dim DT As DataTable = CustomQuery("SELECT Topic,UnitID FROM Units", True, True, True, 30UI, False)
        Dim dr As DataRow = DT.NewRow()
        dr("Topic") = "خالی"
        dr("UnitID") = DBNull.Value
        DT.Rows.Add(dr)
        Return DT
    End Function

    ''' <summary>
    ''' If the array is Nothing, For Each throws; the exception is logged and 0 is returned.
    ''' CalTPriceandTax avoids this by checking for Nothing and empty lists first.
    ''' </summary>
    Public Function CalTotalPriceofBespoken(_Bespokens As Bespoken()) As Integer
        Dim thePrice As Integer
        Try
            For Each _Bespoken As Bespoken In _Bespokens
                thePrice += _Bespoken.Price
            Next
        Catch ex As Exception
            Exception_Sub(ex)
        End Try
        Return thePrice
    End Function

    ''' <summary>
    ''' A page name missing from theSecurityLevel falls back to ID 0. Example: with Access ",3,7," a
    ''' page whose level ID is 7 matches ",7," and is allowed, while ID 17 is not, thanks to the
    ''' surrounding commas. The value "Full" allows every page, and an exception, such as
    ''' theSecurityLevel being Nothing, denies access.
    ''' </summary>
    Public Function Access(PageName As String) As Boolean
        Try
            Dim index As Integer = theSecurityLevel.ToList.FindIndex(Function(p) p.Topic = PageName)
            If OnlineUser.Access Is Nothing OrElse ((OnlineUser.Access <> "Full" AndAlso Not OnlineUser.Access.Contains("," & If(index = -1, 0, theSecurityLevel(index).ID) & ","))) Then
                Return 0
            Else
                Return 1
            End If
        Catch ex As Exception
            Exception_Sub(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Represents reasons that the database can not be accessed for. 
    ''' </summary>
    Public Class DBError
        Private Error_ As String
        ''' <summary>
        ''' The private constructor limits instances to the shared fields below, so callers can
        ''' compare an error by reference to TimeOut or ServerNotFound.
        ''' </summary>
        Private Sub New(errorMessage As String)
            Me.Error_ = errorMessage
        End Sub
        Public Shared ReadOnly TimeOut As New DBError("زمان موردنظر به پایان رسید")
        Public Shared ReadOnly ServerNotFound As New DBError("خطا در برقراری ارتباط با سرور")
        ''' <summary>
        ''' Returns the Persian message passed in at construction, suitable for showing directly to
        ''' the user.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Error_
        End Function
    End Class
End Module
End Namespace
