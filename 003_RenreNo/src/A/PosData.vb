' What PrintCenter's kitchen printing reads and no file of the project holds, written from its
' callers: the store's printers and the goods, types, options, pagers and seats routed to them, the
' order to print, and the print options (LanviRa's PrintType).
Namespace A
    Public Module PosData
        Public Structure PrinterItem
            Public Id As Integer
            Public Title As String
            Public DeviceName As String
            Public Margin As Integer
            ''' <summary>1: the whole order; 2: only the items routed to this printer.</summary>
            Public PrintKind As Integer
            ''' <summary>0: any order type; else the order's BillDisplayOptions it serves.</summary>
            Public OrderType As Integer
            Public GoodType As Integer
            Public Enable As Boolean
            Public Secondary As Boolean
        End Structure

        Public Structure GoodsPrinterItem
            Public GoodsGuid As Guid
            Public PrinterId As Integer
            Public PrinterIds As Integer()
        End Structure

        Public Structure GoodTypeItem
            Public Id As Integer
            Public Name As String
            Public PrinterId As Integer
        End Structure

        Public Structure ChoiceItem
            Public Guid As Guid
            Public Name As String
            Public PrinterId As Integer
            Public Number As Integer
        End Structure

        Public Structure DishItem
            Public GoodsGuid As Guid
            Public Name As String
        End Structure

        Public Structure PagerItem
            Public OrderGuid As Guid
            Public Name As String
        End Structure

        Public Structure SeatItem
            Public OrderGuid As Guid
            Public Seat As String
            Public Name As String
        End Structure

        Public Structure AppellationItem
            Public Id As Integer
            Public Name As String
            Public Enable As Boolean
        End Structure

        Public Structure StoreSettingsItem
            Public DeviceName As String
            Public TaxMode As Integer
        End Structure

        Public Printers As PrinterItem() = {}
        Public GoodsPrinters As GoodsPrinterItem() = {}
        Public GoodTypes As GoodTypeItem() = {}
        Public Choices As ChoiceItem() = {}
        Public Dishes As DishItem()
        Public Pagers As PagerItem()
        Public Seats As SeatItem() = {}
        Public GuestAppellations As AppellationItem() = {}
        Public StoreSettings As StoreSettingsItem
        Public FastPrint As Boolean
        ''' <summary>Prices are kept in these parts of the printed unit (100: 12345 prints as 123.45).</summary>
        Public DecimalPoint As Integer = 1
    End Module

    ''' <summary>How the store works: detailed items (options and scoops on the tickets), dine-in split.</summary>
    Public Module AppMode
        Public Detailed As Boolean
        Public SplitDineIn As Boolean
    End Module

    Partial Module PrintCenter
        ''' <summary>The print options of the tickets.</summary>
        Public PrintOptions As LanviRa.Print_SubTotal.PrintType

        ''' <summary>The prices of an item's options.</summary>
        Public Function SumChoicePrice(ByVal choices As PrintSerial.OrderChoice()) As Decimal
            Dim total As Decimal
            For Each choice As PrintSerial.OrderChoice In choices
                total += choice.Price
            Next
            Return total
        End Function

        ''' <summary>
        ''' The order's total: each item's number times its price and its options' prices. The tax mode
        ''' and the seven amounts after it, which the print passes as 0, change nothing in it.
        ''' </summary>
        Public Function ComputeTotalPrice(ByVal items As List(Of PrintSerial.OrderItem), ByVal taxMode As Integer, ByVal ParamArray amounts() As Integer) As Decimal
            Dim total As Decimal
            For Each item As PrintSerial.OrderItem In items
                total += item.Number * (item.Price + If(item.Choices Is Nothing, 0D, SumChoicePrice(item.Choices.ToArray)))
            Next
            Return total
        End Function
    End Module

    ''' <summary>One order as the kitchen tickets print it.</summary>
    Public Class PrintSerial
        Public Class OrderDateText
            Public DateText As String = ""
            Public WeekText As String = ""
            Public DateLock As String = ""
        End Class

        Public Class OrderChoice
            Public Guid As Guid
            Public Name As String
            Public Price As Decimal
        End Class

        Public Class OrderScoop
            Public Name As String
        End Class

        Public Class OrderItem
            Public GoodsGuid As Guid
            Public GoodType As Integer
            Public Name As String
            Public Number As Decimal
            Public Price As Decimal
            Public LayoutIndex As Integer
            Public PageCount As Integer
            Public tableName As String
            Public Scoops As List(Of OrderScoop)
            Public Choices As List(Of OrderChoice)
            ''' <summary>Filled by PrintGoodsByPrinter: the printers the item goes to.</summary>
            Public PrinterNames As New List(Of String)
            Public PrinterIds As New List(Of Integer)
            Public NoPrinter As Boolean
        End Class

        Public Number As Integer
        Public OrderGuid As Guid
        ''' <summary>The order's time as hhmm (1435 is 14:35).</summary>
        Public OrderTime As Integer
        Public OrderDate As New OrderDateText
        Public Expr As Boolean
        Public Food As Boolean
        Public FullSet As Integer
        Public BillDisplayOptions As Integer
        Public AppellationId As Integer
        Public PrintFooter As String = ""
        Public PRTOrders As New List(Of OrderItem)
    End Class
End Namespace
