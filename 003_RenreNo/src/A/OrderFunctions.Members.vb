Imports System.Data.SqlClient

' What the order module (OrderFunctions: RefreshOrders, AddToOrder) reads and no file holds,
' written from its callers: the touch order screen it fills, its store and branch, the day's order
' counts, its print and notification switches, the order's lines and its save in the Orders table.
Namespace A
    Partial Module OrderFunctions
        ' The touch order screen: the order lists RefreshOrders fills and the basket AddToOrder resets.
        Private ReadOnly Property OrdersForm As Global.RenreNo.TouchView
            Get
                Return Global.RenreNo.SalesForms.OrdersForm
            End Get
        End Property
        Private ReadOnly Property FrmOrders As Global.RenreNo.TouchView
            Get
                Return Global.RenreNo.SalesForms.OrdersForm
            End Get
        End Property

        ' The language table as Lang.Texts(n) and Messages.Items(n), as the touch screen reads it.
        Private ReadOnly Lang As New Global.RenreNo.LanguageTexts
        Private ReadOnly Messages As New Global.RenreNo.LanguageTexts

        Private messageShowing As Boolean
        Public RefreshCycle As Integer
        ''' <summary>Whether RefreshOrders prints the new orders itself (off until a station turns it on).</summary>
        Public AutoPrintEnabled As Boolean

        Private ReadOnly Property CurrentBranch As DataFunctions.Branch
            Get
                Return DataFunctions.CurrentBranch
            End Get
        End Property
        Private ReadOnly Property Branches As DataFunctions.Branch()
            Get
                Return DataFunctions.Branches
            End Get
        End Property

        ''' <summary>The store whose orders a station of the default store prints: the store itself.</summary>
        Private Function ResolveStoreId(ByVal storeId As Integer) As Integer
            Return storeId
        End Function

        ''' <summary>Prints an order row of the order lists: its columns, one a line.</summary>
        Private Sub PrintOrderRow(ByVal row As DataGridViewRow, ByVal directPrint As Boolean, ByVal rowIndex As Integer, ByVal storeId As Integer, ByVal kind As String)
            Global.RenreNo.ReceiptText.Print(kind & vbLf & String.Join(vbLf, row.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.Visible).Select(Function(c) c.OwningColumn.HeaderText & " " & CStr(c.FormattedValue))))
        End Sub

        ''' <summary>An order's lines in the order of their kitchen printers, so each printer's lines come together.</summary>
        Private Function SortOrders(ByVal x As Common.OrderItem, ByVal y As Common.OrderItem) As Integer
            Return String.Compare(x.Printer, y.Printer, StringComparison.Ordinal)
        End Function

        Private Function PreviousDay(ByVal persianDate As Integer) As Integer
            Return Utilities.GetPreviousDay(persianDate)
        End Function

        ''' <summary>The order last saved (selectedOrderID) and last printed (lastPrintedOrder).</summary>
        Public Structure OrderMark
            Public AdmnNo As Long
            Public OrderID As Guid
            Public ClubChanged As Boolean
            Public Serial, SerialNumber, ParentNo, Status, State, MemberNo As Integer
        End Structure
        Public selectedOrderID, lastPrintedOrder As OrderMark

        ''' <summary>The customer and terminal of the order being saved.</summary>
        Private Class SelectedOrder
            Public MemberNo, ServiceID As Integer
            Public FirstName, Name As String
        End Class
        Private selectedOrderTemp As New SelectedOrder

        ''' <summary>The bill of a saved order on the default printer: number, date, table, customer, lines and payments.</summary>
        Private Function PrintOrderSalon(ByVal orderNo As Integer, ByVal tableCount As Integer, ByVal orderDate As Common.DateParts, ByVal tableID As Integer, ByVal firstName As String, ByVal payments As Global.RenreNo.Payment(), ByVal items As Common.OrderItem(), ByVal roleSaloonID As Integer, ByVal lastName As String, ByVal serial As Integer, ByVal persons As Integer, ByVal foodsPrinted As Boolean, ByVal branchCode As String, ByVal memberNo As Integer, ByVal pushAfterFinish As Boolean, ByVal isCheckOut As Boolean, ByVal contactNo As Integer, ByVal clubName As String, ByVal posAmount As Integer, ByVal cashAmount As ULong, ByVal saloonNo As Integer, ByVal isCourseExit As Integer, ByVal parentNo As Integer) As Boolean
            Dim text As New Text.StringBuilder
            text.AppendLine(clubName & " " & branchCode).AppendLine(orderNo & "  " & orderDate.WeekDayName & " " & orderDate.Day & " " & orderDate.MonthName & " " & orderDate.Year)
            text.AppendLine(saloonNo & " / " & tableID & "  " & firstName & " " & lastName)
            For Each item As Common.OrderItem In items
                text.AppendLine(item.FoodName & "  " & item.Count & " x " & item.Price)
            Next
            text.Append(items.Sum(Function(i) i.Count * i.Price) & "  " & cashAmount & " / " & posAmount)
            Global.RenreNo.ReceiptText.Print(text.ToString())
            Return True
        End Function
        ''' <summary>The bill in Turkish: no other layout is held, so the same bill.</summary>
        Private Function PrintOrderSalonTu(ByVal orderNo As Integer, ByVal tableCount As Integer, ByVal orderDate As Common.DateParts, ByVal tableID As Integer, ByVal firstName As String, ByVal payments As Global.RenreNo.Payment(), ByVal items As Common.OrderItem(), ByVal roleSaloonID As Integer, ByVal lastName As String, ByVal serial As Integer, ByVal persons As Integer, ByVal foodsPrinted As Boolean, ByVal branchCode As String, ByVal memberNo As Integer, ByVal pushAfterFinish As Boolean, ByVal isCheckOut As Boolean, ByVal contactNo As Integer, ByVal clubName As String, ByVal posAmount As Integer, ByVal cashAmount As ULong, ByVal saloonNo As Integer, ByVal isCourseExit As Integer, ByVal parentNo As Integer) As Boolean
            Return PrintOrderSalon(orderNo, tableCount, orderDate, tableID, firstName, payments, items, roleSaloonID, lastName, serial, persons, foodsPrinted, branchCode, memberNo, pushAfterFinish, isCheckOut, contactNo, clubName, posAmount, cashAmount, saloonNo, isCourseExit, parentNo)
        End Function

        ''' <summary>The kitchen tickets of an order: each kitchen printer gets the lines of its own.</summary>
        Private Sub PrintPOSKitchenOrAFCA(ByVal data As Object)
            Dim order As PrintPOSFCAData = CType(data, PrintPOSFCAData)
            For Each printer In order.Items.GroupBy(Function(i) i.Printer)
                Global.RenreNo.ReceiptText.Print(order.MainOrderNo & "  " & order.TableID & "  " & order.OrderDate.Description & vbLf & order.LastName & vbLf &
                    String.Join(vbLf, printer.Select(Function(i) i.FoodName & "  " & i.Count & "  " & i.Remark)), printer.Key)
            Next
        End Sub

        ''' <summary>
        ''' AddToOrder as the order screens and the payment dialog call it under their own names
        ''' (SendOrder, Settings.SaveOrder, SaveInvoice, InsertPaybillSendToPanel): the order's
        ''' details in AddToOrder's order, their lines of their own kinds made the order's lines.
        ''' </summary>
        Public Sub AddToOrder(ByVal orderID As Guid, ByVal d As Object())
            AddToOrder(orderID, d(0), d(1), d(2), d(3), d(4), d(5), d(6), d(7), d(8), d(9), d(10), d(11), d(12), d(13), d(14), d(15), d(16), d(17), d(18), d(19), d(20), d(21), d(22), d(23), d(24), OrderLines(d(25)), d(26), d(27), d(28), d(29))
        End Sub

        ''' <summary>
        ''' The lines the order screens build, as AddToOrder's lines: the done button's (name, code,
        ''' fee, quantity, discount, tax, the goods added and the extras), FinalizeOrder's (also the
        ''' kitchen printer; its options are the goods added, its toppings the extras), a bill's and
        ''' an invoice's (quantity and amount). An extra packs its count above its ID, as the screens
        ''' read it back.
        ''' </summary>
        Public Function OrderLines(ByVal lines As IEnumerable) As List(Of Common.OrderItem)
            If lines Is Nothing OrElse TypeOf lines Is List(Of Common.OrderItem) Then Return CType(lines, List(Of Common.OrderItem))
            Dim items As New List(Of Common.OrderItem)
            For Each line As Object In lines
                Dim item As New Common.OrderItem
                If TypeOf line Is Global.RenreNo.TouchView.OrderDetail Then
                    Dim l As Global.RenreNo.TouchView.OrderDetail = line
                    item = New Common.OrderItem With {.FoodName = l.DisplayName, .FoodCode = l.GoodCode, .Price = l.UnitFee, .Count = l.Quantity, .Discount = l.Discount, .Tax = l.VatPercent,
                        .SubItems = l.AddGoodsList?.Select(Function(g) New Common.OrderItemPart With {.ID = g.Key}).ToList(),
                        .Options = l.PlusItemsList?.Select(Function(p) New Common.OrderItemPart With {.ID = p.ID, .Text = p.DisplayName, .Price = p.Quantity}).ToList()}
                ElseIf TypeOf line Is Global.RenreNo.TouchView.OrderItem Then
                    Dim l As Global.RenreNo.TouchView.OrderItem = line
                    item = New Common.OrderItem With {.FoodName = l.Name, .FoodCode = l.GoodID, .Price = l.Price, .Count = l.Number, .Discount = l.DiscountRate, .Tax = l.TaxRate, .Printer = l.PrinterName,
                        .SubItems = l.Options?.Select(Function(o) New Common.OrderItemPart With {.ID = o.ID}).ToList(),
                        .Options = l.Toppings?.Select(Function(t) New Common.OrderItemPart With {.ID = t.ID, .Text = t.Name, .Price = t.Number}).ToList()}
                ElseIf TypeOf line Is Global.RenreNo.SetPayBill.SetPayBillItem Then
                    item.Count = CType(line, Global.RenreNo.SetPayBill.SetPayBillItem).ItemCount
                ElseIf TypeOf line Is Db.InvoiceItem Then
                    item.Count = CType(line, Db.InvoiceItem).Quantity
                    item.Price = CType(line, Db.InvoiceItem).Amount
                End If
                items.Add(item)
            Next
            Return items
        End Function
    End Module

    Partial Module Globals
        ''' <summary>The saloons of a day's order types (LoadSaloons: none is kept, so the lists in hand stay).</summary>
        Public Sub LoadSaloons(ByVal forceReload As Boolean, ByVal redraw As Boolean, ByVal orderTypes As Boolean(), ByVal dateNumber As Integer)
            LoadSaloons(forceReload, redraw)
        End Sub
    End Module

    Partial Public Module Common
        ''' <summary>A line of an order: the good, its code, price, count, remark, kitchen printer, discount and tax, the goods added to it and its extras.</summary>
        Public Class OrderItem
            Public FoodName, Remark, Printer As String
            Public FoodCode As Integer
            Public Price, Count, Discount, Tax As Decimal
            Public SubItems, Options As List(Of OrderItemPart)
        End Class
        ''' <summary>A good added to a line (ID), or an extra: its ID, its text when it has no ID, and the number packed with it.</summary>
        Public Structure OrderItemPart
            Public ID As Integer
            Public Text As String
            Public Price As Decimal
        End Structure

        ''' <summary>A day as AddToOrder prints it: its Persian parts, month and weekday names and the bill's text.</summary>
        Public Structure DateParts
            Public Year, Month, Day, MonthName, Description, WeekDayName As String
        End Structure

        Public Enum PosModes
            NotConnected
            Connected
        End Enum

        ''' <summary>The program's languages as the order module compares them (MC.Language).</summary>
        Public NotInheritable Class Language
            Public Const Tu As Global.RenreNo.MC.Language = Global.RenreNo.MC.Language.Tu
        End Class

        ''' <summary>The order module's settings: the card terminal (connected when the program names one), the closing hour and the program's language and direction.</summary>
        Public Class CommonSettings
            Public Remark As String
            Public CloseTime As Integer
            Public IsProgramming, KeepSelection As Boolean
            Public ReadOnly Property PosMode As PosModes
                Get
                    Return If(Db.gSettings.PayDeviceBanks.Length > 0, PosModes.Connected, PosModes.NotConnected)
                End Get
            End Property
            Public ReadOnly Property RightToLeft As Boolean
                Get
                    Return Global.RenreNo.Sys.RTL
                End Get
            End Property
            Public ReadOnly Property Language As Global.RenreNo.MC.Language
                Get
                    Return Global.RenreNo.Sys.Lang
                End Get
            End Property
        End Class
        Public ReadOnly Settings As New CommonSettings

        Public LastError As String = ""
        Public ReadOnly Property AppTitle As String
            Get
                Return Global.RenreNo.MC.AppCaption
            End Get
        End Property
        ''' <summary>The time now (HHmm), which the closing hour's day change compares.</summary>
        Public ReadOnly Property BillOff As Integer
            Get
                Return Functions.NowTime
            End Get
        End Property
        ''' <summary>The weekdays' names from Saturday.</summary>
        Public ReadOnly WeekDayNames As String() = {"شنبه", "یکشنبه", "دوشنبه", "سه شنبه", "چهارشنبه", "پنجشنبه", "جمعه"}
        ''' <summary>The order clubs: the branches (an order's club is its branch).</summary>
        Public ReadOnly Property ContactClubs As DataFunctions.Branch()
            Get
                Return DataFunctions.Branches
            End Get
        End Property
        ''' <summary>The kitchen printers (the section printers' Printer table).</summary>
        Public ReadOnly Property PrinterList As String()
            Get
                Dim table As DataTable = ExecuteQuery("SELECT PrinterName FROM Printer", True, True, True, 30UI, False, False)
                Return If(table Is Nothing, Nothing, table.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
            End Get
        End Property

        Public Sub LoadTables(ByVal forceReload As Boolean, ByVal redraw As Boolean)
            LoadSaloons(forceReload, redraw)
        End Sub
        Public Sub ShowErrorList(ByVal ex As Exception, ByVal showMessage As Boolean)
            LogError(ex, showMessage)
        End Sub
        Public Function SetOrderPrinted(ByVal orderID As Guid) As Object
            Return ExecuteQuery("UPDATE Orders SET Printed = 1 WHERE OrderID = @OrderID", False, True, True, 30UI, False, True, {New SqlParameter("@OrderID", orderID)})
        End Function

        ''' <summary>
        ''' Saves an order in the Orders table (the reports' ViewOrders) and returns it as AddToOrder
        ''' reads it: number, table, ID, -, day, saloon, serial, saloon, parent. An order saved again
        ''' (by its ID) keeps its number; a new one (no ID) gets an ID and the next number of the day
        ''' in its store. Its lines are kept as AddToOrder makes them; it is paid when an amount is
        ''' paid, which is its total. The five reserved values (zeros from AddToOrder) are not kept.
        ''' </summary>
        Public Function DoAddToOrder(ByVal orderID As Guid, ByVal prices As String, ByVal codes As String, ByVal names As String, ByVal counts As String, ByVal isUnpaid As Boolean, ByVal payments As Global.RenreNo.Payment(),
                                     ByVal orderNo As Integer, ByVal tableNo As Integer, ByVal saloonID As Integer, ByVal reserved1 As Integer, ByVal customer As Object, ByVal roleSaloonID As Integer, ByVal serial As Long,
                                     ByVal persons As Integer, ByVal printers As String, ByVal options As String, ByVal subItems As String, ByVal discounts As String, ByVal branchID As Integer, ByVal memberNo As Integer,
                                     ByVal discountCode As String, ByVal contactNo As Integer, ByVal contactClub As Integer, ByVal remarks As String, ByVal taxes As String, ByVal reserved2 As Long, ByVal reserved3 As Integer,
                                     ByVal reserved4 As Long, ByVal reserved5 As Object, ByVal clubChanged As Boolean, ByVal stationID As Integer, ByVal isCourseExit As Integer, ByVal parentNo As Integer, ByVal remark As String) As DataTable
            If orderID = Guid.Empty Then orderID = Guid.NewGuid()
            Dim paid As Decimal = If(payments Is Nothing, 0, payments.Sum(Function(p) CDec(p.Amount)))
            Dim values As New Dictionary(Of String, Object) From {{"OrderID", orderID}, {"StoreID", DataFunctions.DefaultStoreId}, {"BranchID", branchID}, {"StationID", stationID},
                {"Date", Functions.TimeNow}, {"WorkDate", Functions.TimeNow}, {"FirstTime", Functions.NowTime}, {"CustomerCode", memberNo}, {"CustomerIDName", If(customer?.FirstName, "")},
                {"CustomerComment", If(remark, "")}, {"TableID", tableNo}, {"SaloonID", saloonID}, {"Serial", serial}, {"ParentNo", parentNo}, {"Persons", persons},
                {"Total", paid}, {"Pay", paid}, {"IsPaid", Not isUnpaid}, {"Prices", prices}, {"Codes", codes}, {"Names", names}, {"Counts", counts}, {"Remarks", remarks},
                {"SubItems", subItems}, {"Options", options}, {"Printers", printers}, {"Discounts", discounts}, {"Taxes", taxes}}
            Dim sql As String = "DECLARE @Number int = (SELECT MAX(OrderNumber) FROM Orders WHERE OrderID = @OrderID);" & vbLf &
                "IF @Number IS NULL SET @Number = ISNULL((SELECT MAX(OrderNumber) FROM Orders WHERE WorkDate = @WorkDate AND StoreID = @StoreID), 0) + 1;" & vbLf &
                "DELETE FROM Orders WHERE OrderID = @OrderID;" & vbLf &
                "INSERT INTO Orders (OrderNumber, " & String.Join(", ", values.Keys) & ") VALUES (@Number, @" & String.Join(", @", values.Keys) & ");" & vbLf &
                "SELECT OrderNumber, TableID, OrderID, NULL, WorkDate, SaloonID, Serial, SaloonID, ParentNo FROM Orders WHERE OrderID = @OrderID"
            Dim result As DataTable = ExecuteQuery(sql, True, True, True, 30UI, False, True, values.Select(Function(v) New SqlParameter("@" & v.Key, If(v.Value, DBNull.Value))).ToArray())
            If result Is Nothing Then LastError = DataAccess.ErrorMessage
            Return result
        End Function
    End Module

    ''' <summary>The store, branch and station the orders are counted for, and the order lists' data.</summary>
    Public NotInheritable Class DataFunctions
        Public Class Branch
            Public ID, StationGroup As Integer
            Public Code, Name As String
            Public Selected As Boolean
            Public ReadOnly Property IsRightToLeft As Boolean
                Get
                    Return Global.RenreNo.Sys.RTL
                End Get
            End Property
        End Class

        ''' <summary>The program's one store and branch (the settings' store 1).</summary>
        Public Shared DefaultStoreId As Integer = 1
        Public Shared CurrentBranch As New Branch With {.ID = 1, .Code = "1"}
        Public Shared Branches As Branch() = {CurrentBranch}
        Public Shared ReadOnly Property StationId As Integer
            Get
                Return Globals.StationID
            End Get
        End Property

        ''' <summary>Prices are shown in units of PriceDivisor and the currency's name.</summary>
        Public Shared PriceDivisor As Decimal = 1
        Public Shared CurrencyName As String = ""
        ''' <summary>Whether an order row is marked printed after its print (else before).</summary>
        Public Shared MarkAfterPrint As Boolean

        ''' <summary>The kinds of order the lists tell apart, as the touch screen numbers its delivery types (1 saloon, 3 courier), and a company's.</summary>
        Public Enum OrderTypes
            Table = 1
            Delivery = 3
            Company = 4
        End Enum
        Public Enum PaymentStates
            Unpaid
            Paid
        End Enum

        ''' <summary>Why the last statistics were not read: ServerNotFound when the database can't be reached, else the failure.</summary>
        Public Shared LastErrorMessage As String = ""

        ''' <summary>
        ''' The day's orders of a store and branch as RefreshOrders reads them: new (not printed),
        ''' active (not cancelled), paid, cancelled, the active ones' total, all, deleted.
        ''' </summary>
        Public Shared Function GetOrderStatistics(ByVal storeId As Integer, ByVal branchId As Integer) As DataTable
            Dim table As DataTable = ExecuteQuery("SELECT SUM(CASE WHEN IsCancel = 0 AND Printed = 0 THEN 1 ELSE 0 END), SUM(1 - IsCancel), SUM(CASE WHEN IsCancel = 0 AND IsPaid = 1 THEN 1 ELSE 0 END)," &
                " SUM(IsCancel + 0), SUM(CASE WHEN IsCancel = 0 THEN Total ELSE 0 END), COUNT(*), SUM(IsDeleted + 0) FROM Orders WHERE StoreID = @StoreID AND BranchID = @BranchID AND WorkDate = @WorkDate",
                True, True, True, 30UI, False, False, {New SqlParameter("@StoreID", storeId), New SqlParameter("@BranchID", branchId), New SqlParameter("@WorkDate", Functions.TimeNow)})
            LastErrorMessage = If(table IsNot Nothing, "", If(DataAccess.ErrorMessage <> "", ConnectionErrors.ServerNotFound.ToString(), "The order statistics could not be read."))
            Return table
        End Function

        Public Shared Function RunQuery(ByVal sqlText As String, ByVal returnTable As Boolean) As Object
            Return DataAccess.RunQuery(sqlText, returnTable)
        End Function
        Public Shared Function ExecuteCommand(ByVal sqlText As String, ByVal returnTable As Boolean, ByVal openConnection As Boolean, ByVal closeConnection As Boolean, ByVal timeout As UInteger, ByVal extraOption As Boolean, ByVal showError As Boolean) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared Sub LogError(ByVal ex As Exception, ByVal showMessage As Boolean)
            DataAccess.LogError(ex, showMessage)
        End Sub
    End Class

    Public Enum ConnectionErrors
        ServerNotFound
        DatabaseNotFound
    End Enum

    ''' <summary>The day's order counts and total, and the report mode RefreshOrders last showed.</summary>
    Public NotInheritable Class OrderStats
        Public Shared NewOrdersCount, ActiveOrdersCount, PayBilledCount, CanceledCount As ULong
        Public Shared TotalPrice, OrdersCount, DeletedCount As Long
        Public Shared ReportMode As String
    End Class

    ''' <summary>Which orders RefreshOrders prints and announces (all off until the station turns them on).</summary>
    Public NotInheritable Class PrintSettings
        Public Shared PrintCompanyOrders, PrintAllTableOrders, PrintTableOrders, NotifyDelivery, NotifyTable, NotifyCompany As Boolean
    End Class

    ''' <summary>When AddToOrder prints the bill and the kitchen tickets, and this station.</summary>
    Public NotInheritable Class PrinterSetting
        Public Shared PrintAlways, AskBeforePrint, AutoPrintAll, AutoPrintPayment, AutoPrintKitchen, AutoPrintKitchenOnCard As Boolean
        Public Shared ReadOnly Property StationID As Integer
            Get
                Return Globals.StationID
            End Get
        End Property
    End Class

    ''' <summary>An order's kitchen tickets as AddToOrder hands them to their printing thread.</summary>
    Public Structure PrintPOSFCAData
        Public OrderNo, MainOrderNo, TableID, TableCount, RoleSaloonID, TotalPersons, CustomerMemberNo As Integer
        Public OrderDate As Common.DateParts
        Public Items As Common.OrderItem()
        Public Payments As Global.RenreNo.Payment()
        Public LastName As String
        Public FoodsPrinted, IsCheckOut As Boolean
    End Structure
End Namespace

Namespace RenreNo
    Partial Public Class Payment
        ''' <summary>The pay type's code as text (1 cash, 2 card).</summary>
        Public ReadOnly Property MarceCode As String
            Get
                Return CStr(PayBillTypeID)
            End Get
        End Property
    End Class
End Namespace
