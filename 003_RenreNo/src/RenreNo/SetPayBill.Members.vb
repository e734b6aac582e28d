' The members the payment dialog's files call on it and leave out: handlers called under other
' names, the order's customer, the shared input box, the pay types and the bank menu's choice.
Namespace RenreNo
    Partial Public Class SetPayBill

        ''' <summary>The input box (the RRN of a voucher payment), as InputBox.</summary>
        Private ReadOnly Property InputBox As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property

        ''' <summary>The order's customer: code, name and mobile.</summary>
        Public Class CustomerInfo
            Public CustomerCode As Integer
            Public FullName As String = ""
            Public Mobile As String = ""
        End Class
        Private Customer As New CustomerInfo

        ''' <summary>Reads the order's customer (CustomerCode) from the customers' table.</summary>
        Private Sub LoadCustomerFullName()
            Customer = New CustomerInfo With {.CustomerCode = CustomerCode}
            If CustomerCode = 0 Then Exit Sub
            Dim table As DataTable = A.ExecuteQuery("SELECT FullName, Mobile FROM Customer WHERE CustomerCode = @CustomerCode", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@CustomerCode", CustomerCode)})
            If table Is Nothing OrElse table.Rows.Count = 0 Then Exit Sub
            Customer.FullName = If(table.Rows(0)("FullName") Is DBNull.Value, "", CStr(table.Rows(0)("FullName")))
            Customer.Mobile = If(table.Rows(0)("Mobile") Is DBNull.Value, "", CStr(table.Rows(0)("Mobile")))
        End Sub

        ''' <summary>The kinds of the payments already chosen for a bill.</summary>
        Public NotInheritable Class DataBases
            Public NotInheritable Class MainDatabases
                Public Enum EnumPayType
                    Cash = 1
                    Card = 2
                    Bon = 4
                    Credit = 5
                    __Credit = 6
                    NewCreditCustomer = 7
                    ComplexPayment = 8
                End Enum
            End Class
        End Class

        ''' <summary>A line of a bill sent again (one a unit).</summary>
        Public Class SetPayBillItem
            Public ItemCount As Decimal
        End Class

        ' Handlers called under other names.
        Private Sub SaveButt_Click(ByVal sender As Button, ByVal e As EventArgs)
            Pay_Butt_Click(sender, e)
        End Sub
        Private Sub DiscountPer_ValueChanged(ByVal sender As NumericUpDown, ByVal e As EventArgs)
            NUDCustomerCode_ValueChanged(sender, e)
        End Sub
        ''' <summary>A full discount recomputes the discount, the tax and the amount to pay.</summary>
        Private Sub PayDiscount()
            NUDCustomerCode_ValueChanged(DiscountPer, EventArgs.Empty)
        End Sub
        Private Sub CBDeliveryType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
            CBSaloon_SelectedIndexChanged(CBDeliveryType, EventArgs.Empty)
        End Sub

        ''' <summary>A bank of the card menu pays its amount: the Tag is "bank index,amount".</summary>
        Private Sub BankChecked(ByVal sender As Object, ByVal e As EventArgs)
            Dim fields() As String = CStr(CType(sender, ToolStripItem).Tag).Split(","c)
            BigMarket.TheSales.CardNumberID = CInt(fields(0))
            PayCard_Func(CInt(CDbl(fields(1))))
        End Sub
        Private Sub PayCard_Payment(ByVal sender As Object, ByVal e As EventArgs)
            BankChecked(sender, e)
        End Sub

        ' The national code and the mobile take digits only.
        Private Sub DigitsOnly_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MelliCodeTxt.KeyPress, MobileTxt.KeyPress
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub
        ''' <summary>A typed amount to pay updates the payment buttons.</summary>
        Private Sub PayPriceTxt_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles PayPriceTxt.Validated
            pricechange()
        End Sub

        ''' <summary>Saves the bill through the modules' OrderFunctions.AddToOrder.</summary>
        Private Sub SaveInvoice(ByVal id As Guid, ParamArray details As Object())
            OrderFunctions.AddToOrder(id, details)
        End Sub
    End Class

    ' The account of a payment entry: the courier's fee (Cafe) and the tax.
    Partial Module License
        Partial Public Class AccountType
            Public Const Cafe As Integer = 1
            Public Const Tax As Integer = 2
        End Class
    End Module

    ' The pay types of a payment entry (1 cash, 2 card, 4 voucher, 5 credit), and their kinds in
    ' the order list's filter.
    Public Enum PayBillType
        NotPaid = 0
        Cash = 1
        Card = 2
        Internet = 3
        Bon = 4
        Credit = 5
        POSCredit = 6
        CashP = 7
    End Enum

    Public Enum ePayType
        NotPay = 0
        Cash = 1
        Card = 2
        Internet = 3
        CardPay = 4
        CreditPay = 5
    End Enum

    ''' <summary>The delivery types of an order: 1 dine-in (a saloon), 2 take-away, 3 courier.</summary>
    Public Enum Deliveries
        Dinner = 1
        TakeAway = 2
        Courier = 3
    End Enum

    Public Module MsgBoxStyles
        ' The right-aligned, right-to-left message box styles under the names the payment dialog uses.
        Public Const vbRight As MsgBoxStyle = MsgBoxStyle.MsgBoxRight
        Public Const vbRtlReading As MsgBoxStyle = MsgBoxStyle.MsgBoxRtlReading
    End Module

    ' The input box as Payment.InputBox (ChangePayment's due dates and references).
    Partial Public Class Payment
        Public Shared ReadOnly Property InputBox As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property
    End Class
End Namespace

Namespace A
    ' The terminal chosen in the payment dialog's terminal menu.
    Public Module AppState
        Public Class TerminalChoice
            Public SelectedPOSID As Short
        End Class
        Public ReadOnly Terminal As New TerminalChoice
    End Module
End Namespace
