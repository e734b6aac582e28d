Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' The voucher's code was taken: the order goes to its payment with the voucher.
    ''' </summary>
    Private Sub theBoneCodePage_ApproveDown(ByVal PayType As Integer, ByVal Message As String) Handles theBoneCodePage.ApproveDown
        Try
            PayPrice(True, CLng(POSTotalPrice), True, SettingItems.IsCashMode, 0, CInt(theIOSaves.theDeliveryCost), Message)
        Catch ex As Exception
            ex.Source = "theBoneCodePage_ApproveDown"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Back from the national code as from the phone number.
    ''' </summary>
    Private Sub theMelliCodePage_DenyDown() Handles theMelliCodePage.DenyDown
        DenyDown_Page_7_1()
    End Sub

    ''' <summary>
    ''' The payment page took the money (1 cash, 2 card, 4 voucher): the order is saved as paid,
    ''' and OrderSaved brings the receipt.
    ''' </summary>
    Private Sub thePayBillPage_App(ByVal PayType As Integer, ByVal Message() As String, ByVal Row As DataRow, ByVal POSResponse As POSResponseData) Handles thePayBillPage.App
        Try
            Dim total As ULong = POSTotalPrice
            SaveOrder(theIOSaves.thePhoneNum, theIOSaves.theDeliveryZone, theIOSaves.theArrivalTime, CUShort(PayType), Message, If(Message.Length > 1, Message(1), ""),
                      CUInt(theIOSaves.theGuestCount), CUInt(theIOSaves.theArrivalDays),
                      If(PayType = 2, total, 0UL), If(PayType = 1, total, 0UL), If(PayType = 4, total, 0UL), 0, True)
        Catch ex As Exception
            ex.Source = "thePayBillPage_App"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the payment page cancels the order reserved for it.
    ''' </summary>
    Private Sub thePayBillPage_DenyDown() Handles thePayBillPage.DenyDown
        Try
            RemoveHandler Canceled, AddressOf OrderCanceled
            AddHandler Canceled, AddressOf OrderCanceled
            OrderCancel(CStr(TheFoundOrder.ID))
        Catch ex As Exception
            ex.Source = "thePayBillPage_DenyDown"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' The card terminal waits for the kiosk to confirm the sale: it is confirmed while the
    ''' order it pays for is reserved.
    ''' </summary>
    Private Sub thePayBillPage_WaitforAck(ByVal POSResponse As POSResponseData, ByRef Row As DataRow) Handles thePayBillPage.WaitforAck
        Try
            thePayBillPage.thePos.Set_Ack_Nack(TheFoundOrder.ID <> 0, "")
        Catch ex As Exception
            ex.Source = "thePayBillPage_WaitforAck"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
