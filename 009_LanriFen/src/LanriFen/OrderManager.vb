Imports System.Globalization

Namespace LanriFen

''' <summary>
''' One share of an order's payment: its invoice code, amount, note and kind (card, voucher
''' 1, cash 2).
''' </summary>
Friend Structure PayFaVal
    Public FaCode As Integer
    Public PayPrice As ULong
    Public Desc As String
    Public PayType As Integer
End Structure

''' <summary>
''' An order as the kiosk reserves and saves it: who and where, its payments and its lines.
''' </summary>
Friend Class OrderRequest
    Public OrderGuid As Guid = Guid.NewGuid()
    Public PersonelCode As String = ""
    Public PersonelPlace As Integer
    Public PersonelFloor As Integer
    Public BoneCode As String = ""
    Public Mob As Integer
    Public CardPrice As Integer
    Public CashPrice As Integer
    Public CashPayPrice As ULong
    Public BoneCardPrice As Integer
    Public RefahiDiscount As ULong
    Public cAmount As Integer
    Public Desc As String()
    Public IsPaid As Boolean
    Public Reserve As Boolean
    Public PayFaVals As PayFaVal() = New PayFaVal() {}
    Public NomayandeGoodList As KioskModule.BasketLine() = New KioskModule.BasketLine() {}
End Class

''' <summary>
''' Keeps the kiosk's orders in its database through the order procedure of the A module
''' (SaveOrderTransaction): a reserve before the payment, the sale after it. Reserve
''' tells the window the row of each, or Nothing when the database refused.
''' </summary>
Friend NotInheritable Class OrderManager

    Public Shared Event Reserve(ByVal _Ro As DataRow)

    ''' <summary>
    ''' Reserves the order before it is paid and raises Reserve with the reserve's row: its id,
    ''' public number, guid, total, status and discounts.
    ''' </summary>
    Public Shared Sub ReserveFactor(ByVal _Order As OrderRequest)
        RaiseEvent Reserve(Store(_Order, True))
    End Sub

    ''' <summary>
    ''' Saves the paid order and returns its row: the tracking number, sale id, guid, total,
    ''' date and the amount paid; Nothing when the database refused.
    ''' </summary>
    Public Shared Function SaveFactor(ByVal _Order As OrderRequest) As DataRow
        Return Store(_Order, False)
    End Function

    ''' <summary>
    ''' Saves the order and raises Reserve with the result, for the window to show the receipt.
    ''' </summary>
    Public Shared Sub SaveFactorAndRaise(ByVal _Order As OrderRequest)
        RaiseEvent Reserve(SaveFactor(_Order))
    End Sub

    ''' <summary>
    ''' The order's total: its lines' prices, options and discounts (CalcBasketTotal of the A
    ''' module) less the welfare discount.
    ''' </summary>
    Public Shared Function OrderTotal(ByVal _Order As OrderRequest) As ULong
        Dim total As Object = KioskModule.BasketTotal(_Order.NomayandeGoodList, 0)
        Dim sum As Long = If(total Is Nothing, 0, CLng(total)) - CLng(_Order.RefahiDiscount)
        Return CULng(Math.Max(sum, 0))
    End Function

    Private Shared Function Store(ByVal _Order As OrderRequest, ByVal _Reserve As Boolean) As DataRow
        Try
            Dim total As ULong = OrderTotal(_Order)
            Dim lines As New Text.StringBuilder("<Order>")
            For Each line In _Order.NomayandeGoodList
                lines.AppendFormat(CultureInfo.InvariantCulture, "<Item Code=""{0}"" Count=""{1}"" Price=""{2}"" />", line.GoodId, line.ItemCount, line.UnitPrice)
            Next
            lines.Append("</Order>")
            Dim payType As Integer = If(_Order.PayFaVals.Length > 0, _Order.PayFaVals(0).PayType, 0)
            Dim saved As DataTable = KioskData.SaveOrderTransaction(If(_Reserve, 0, 1), payType, total, _Order.OrderGuid, Guid.Empty, 0, 0, False, lines.ToString(), _Order.PersonelCode)
            If saved Is Nothing OrElse saved.Rows.Count = 0 Then Return Nothing
            Dim id As Long = CLng(saved.Rows(0)(0))
            Dim result As New DataTable()
            For column As Integer = 0 To 11
                result.Columns.Add("c" & column)
            Next
            Dim row As DataRow = result.NewRow()
            Dim calendar As New PersianCalendar()
            If _Reserve Then
                row(0) = id : row(1) = id : row(2) = _Order.OrderGuid : row(3) = total : row(4) = 0 : row(6) = 0 : row(7) = CLng(_Order.RefahiDiscount)
            Else
                row(0) = id : row(1) = id : row(2) = _Order.OrderGuid : row(3) = total
                row(4) = CInt(calendar.GetYear(Now) & calendar.GetMonth(Now).ToString("00") & calendar.GetDayOfMonth(Now).ToString("00"))
                row(7) = If(_Order.IsPaid, total, 0UL) : row(8) = 0
            End If
            result.Rows.Add(row)
            Return row
        Catch ex As Exception
            ex.Source = "OrderManager.Store"
            KioskModule.LogError(ex, False)
            Return Nothing
        End Try
    End Function

End Class

End Namespace
