' Types and state that the sale, payment and order-line modules of A (Functions, Globals.PayTransactions.vb, modDB,
' mdlUtama, modNiku) name and no file of the project holds, written from their callers with only the
' members they use.
Namespace A
    ' Functions.ParseOldDATAOrderItemList: the catalog it reads an order's lines against (filled by
    ' the order screens), the order line it builds and the language's message texts.
    Partial Module Globals
        Public Class OrderItem
            Public ProductID, CategoryID, DepartmentID, PrinterID, SortOrder, CostPriceID, Variation As Integer
            Public Quantity As ULong
            Public Price, TaxRate, Discount, TotalCost As Decimal
            Public Name, UnitName, ShortName, Barcode As String
            Public Color As Color
            Public Components As List(Of Component)
            Public Options As List(Of OrderItemOption)
        End Class

        Public Class Product
            Public ID, CategoryID, DepartmentID, PrinterID, SortOrder As Integer
            Public Name, UnitName, ShortName As String
            Public DefaultTaxRate As Decimal
            Public Barcodes As String()
            Public Color As Color
        End Class

        Public Class Service
            Public ID, CategoryID As Integer
            Public Name As String
        End Class

        Public Class CostPrice
            Public ID As Integer
            Public Cost As Decimal
        End Class

        Public Class Component
            Public ID As Integer
            Public Name As String
        End Class

        Public Structure OrderItemOption
            Public ID, Quantity As Integer
            Public Price As Decimal
            Public Name As String
        End Structure

        ' Codes from CodedIDsStart on carry a marker digit (0 a service, 1 a product).
        Public Class OrderSettings
            Public CodedIDsStart As Integer
        End Class

        Public Products As New List(Of Product), Services As New List(Of Service), CostPrices As New List(Of CostPrice)
        Public Components As New List(Of Component), Options As New List(Of OrderItemOption)
        Public Settings As New OrderSettings

        Public Sub HandleError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            LogError(ex, showMessage)
        End Sub
    End Module

    Public Module Lang
        Public Function Messages(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
    End Module

    Partial Module Functions
        ''' <summary>A stored list's text without its opening and closing marks.</summary>
        Public Function ClearListString(ByVal text As String) As String
            If text Is Nothing Then Return ""
            Return text.Replace(StringStore.Get(161194), "").Replace(StringStore.Get(161191), "")
        End Function
    End Module

    ' Globals.InsertPayTransBill: a card payment of bills and the station's terminal.
    Public Structure TerminalSettings
        Public Code As Integer
    End Structure

    Module PayService
        Public Structure PayTypeInfo
            Public ID As Integer
        End Structure

        Public Class PayRequest
            Public TransID As Guid
            Public Bills As New List(Of BillItem)
            Public BillTypes As RenreNo.Payment() = {}
            Public Category, WebServiceApi, CardTypeID, MerchantID, MerchantChannelID, BusinessTypeID, TerminalUsageTypeID As Integer
            Public Success, Refunded, ShowTrans As Boolean
            Public PaymentType As PayTypeInfo
            Public ReferenceNo, TraceNo As Long
            Public CardNo As String
        End Class
    End Module

    Partial Module PosDatabase
        ' A bill paid by a card transaction (PayService.PayRequest.Bills).
        Partial Public Class BillItem
            Public PayType, AccountID As Integer
            Public RRN, Description, Code, ReferenceNo, AccountNo As String
            Public BatchNo As Decimal
        End Class
    End Module

    ' modDB.SetBillAmountOfSale: a sale and its bills.
    Public Module Sales
        Public Class SaleBill
            Public InvoiceNum, RRN, BillType, CardNumber, DescriptionNo2 As String
            Public Quantity As Integer
            Public Amount As Decimal
        End Class

        Public Class SaleObject
            Public ctBill_ID As Guid
            Public Bills As New List(Of SaleBill)
            Public Payments As RenreNo.Payment()
            Public Number, SaleID, RefTableUID, RefTableRecID As Integer
            Public Paid As Boolean
            Public Description As String
            Public ZPoint, ID As Long
        End Class
    End Module

    ' The pay types of a bill (ComplexPayBill: 1 cash, 2 card, 3 internet, 4 voucher, 5 credit, 6 cheque).
    Public Enum PayBillType
        Credit = 5
    End Enum

    ' mdlUtama.OccupantMetrTransCommit: an occupant's payment transaction and its lines.
    Public Enum ENMCashNonCash
        NONE
        Cash
        NonCash
    End Enum

    Public Structure MetransUser
        Public LoginGroupID As Integer
        Public LoginName As String
    End Structure

    Public Class PaymentLine
        Public PayDate, RRN, TransNo, Rounded As String
        Public TotalPaid, Amount, Discount As Long
        Public BankID As Integer
    End Class

    Public Class InputMetrans
        Public OccupantID As Guid
        Public mBayars As RenreNo.Payment() = {}
        Public PaymentLines As New List(Of PaymentLine)
        Public TotalPaid, BankAccountID, ScheduleUtilBillID As Long
        Public CashNonCash As ENMCashNonCash
        Public DoPrintBill, DoIncreasePrintCOunter, PrintBARU, mPrintLastPrint, ActivatePromo, PrintCopy As Boolean
        Public UserID As MetransUser
        Public BankID, PostingID, PayBillTypeID, PrepaidSubsLastPeriodOnly, PrintNum, UnpaidMinimum, PayRoundAmount As Integer
        Public TokenFilename, CardNumber As String
        Public TransactionType As Byte
    End Class

    Partial Module mdlUtama
        Public CurrentMetrans As New InputMetrans
        Public ErrMsg, ErrTitle As String, ErrBtn As MsgBoxStyle
        Public cst As String = My.Settings.ConnectionString
        ' Whether the database answered last time: the program's one connected flag.
        Public Property isOnline As Boolean
            Get
                Return ActivationClass.IsConnected
            End Get
            Set(ByVal value As Boolean)
                ActivationClass.IsConnected = value
            End Set
        End Property

        ' Orders two payment dates (Persian yyyyMMdd numbers or dates).
        Private Function CompareDateConf(ByVal x As Object, ByVal y As Object) As Integer
            Return Comparer.Default.Compare(x, y)
        End Function
    End Module

    ' modNiku.ParseEncodedItem: an item property read from an order line's text, and the property
    ' definitions it is matched against by id.
    Public Module modDefinitions
        Public Class EncodedItem
            Public Name, Code, Title, ValueFormat, Prefix, Suffix, Extra As String
            Public Quantity, UnitKind As Decimal
            Public PropertyId, GroupId, Flags As Integer
        End Class

        Public Class PropertyDefinition
            Public Id, Unit, Group, Flags As Integer
            Public Titles As String()
            Public Code, ValueFormat, Prefix, Suffix, Extra As String
        End Class

        Public PropertyDefinitions As PropertyDefinition() = {}
    End Module

    Partial Module modNiku
        Private Function MatchesDefinition(ByVal definition As modDefinitions.PropertyDefinition, ByVal item As modDefinitions.EncodedItem) As Boolean
            Return definition.Id = item.PropertyId
        End Function
    End Module
End Namespace
