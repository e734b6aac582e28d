Imports System.IO
Imports System.Threading
Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "Reserve and save"

    ''' <summary>
    ''' The order the checkout sends to OrderManager, and the note of its payments.
    ''' </summary>
    Dim SaadatDarkhast As New OrderRequest
    Dim WholeNote As String = ""

    ''' <summary>
    ''' What the card terminal is asked for: the basket's total.
    ''' </summary>
    Private ReadOnly Property POSTotalPrice As ULong
        Get
            Dim total As Object = KioskModule.BasketTotal(theFoodCart.ToArray(), theSecuritySettings.TaxPercent)
            Return If(total Is Nothing, 0UL, CULng(total))
        End Get
    End Property

    ''' <summary>
    ''' Runs on its own thread: reserves the order before the payment page.
    ''' </summary>
    Private Sub PayBill(ByVal _Order As Object)
        OrderManager.ReserveFactor(CType(_Order, OrderRequest))
    End Sub

    ''' <summary>
    ''' Runs on its own thread: saves the paid order; Reserve brings the row to OrderSaved.
    ''' </summary>
    Private Sub SaveOrderThread(ByVal _Order As Object)
        OrderManager.SaveFactorAndRaise(CType(_Order, OrderRequest))
    End Sub

    Private Sub RetrySaveOrder(ByVal _Order As Object)
        OrderManager.SaveFactorAndRaise(SaadatDarkhast)
    End Sub

    Private Delegate Sub Reserved(ByVal _Ro As DataRow)
    Private Delegate Sub CanceledInvoker()

    ''' <summary>
    ''' The order the payment page works on, as the reserve gave it back.
    ''' </summary>
    Private Structure FoundOrder
        Public ID As Integer
        Public PublicNumber As Integer
        Public OrderGuid As Object
        Public OrderNumber As Integer
        Public TotalPrice As ULong
        Public Status As Integer
        Public DiscountPercent As Integer
        Public DiscountSum As Integer
        Public LoadedOrder As Boolean
    End Structure
    Private TheFoundOrder As FoundOrder
    Private Report As String = ""
    Private Const NotExistedOrderNumber As String = "شماره سفارش یافت نشد"
    ''' <summary>
    ''' The delivery codes scanned so far.
    ''' </summary>
    Private TakeCodeDeliveryScan As String() = New String() {}

    ''' <summary>
    ''' The key under which the kiosk server queues an order for its kitchens.
    ''' </summary>
    Private NotInheritable Class CacheKey
        Public Const distributeIDBId As String = "distribute/"
    End Class
    Private ReadOnly GuIDCache As String = "/" & Guid.NewGuid().ToString("N")

    ''' <summary>
    ''' The kiosk server's queue of orders for the kitchens.
    ''' </summary>
    Private NotInheritable Class MDRemote
        ''' <summary>
        ''' Asks the server about a queued order (and takes it off the queue); False when the server
        ''' cannot be reached.
        ''' </summary>
        Public Shared Function GetCacheValue(ByVal _Key As String, ByVal _UseBackup As Boolean, ByVal _TimeoutSeconds As UInteger) As Boolean
            Return KioskData.SendReq("/cache/" & _Key, _UseBackup, CInt(_TimeoutSeconds)) IsNot Nothing
        End Function
    End Class

    ''' <summary>
    ''' Reserves the order again for the delivery and hall chosen, then shows the payment page.
    ''' </summary>
    Private Sub ReserveOrder(ByVal _DeliveryType As Integer, ByVal _SaloonId As Integer, ByVal _OrderNumber As Integer)
        theIOSaves.theDeliveryZone = _SaloonId
        SaadatDarkhast.PersonelPlace = _DeliveryType
        PayBillActive = False
        PayPrice(False, CLng(POSTotalPrice), True, SettingItems.IsCashMode, 0, CInt(theIOSaves.theDeliveryCost), "")
    End Sub

    Private Sub ErrorHint(ByVal _Code As Integer)
        MsgShow("سفارش لغو شد (" & _Code & ")", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
    End Sub

    ''' <summary>
    ''' The order was cancelled: the basket is emptied and the main screen comes back.
    ''' </summary>
    Private Sub LoadCancel()
        theFoodCart.Clear()
        PayBillActive = False
        CancelToHome()
    End Sub

    ''' <summary>
    ''' The order number was not taken: the customer is asked for it again on the page left.
    ''' </summary>
    Private Sub TryAnotehrOrderNum()
        MsgShow(NotExistedOrderNumber, MsgBoxStyle.Exclamation, "شماره سفارش نامعتبر")
        CurrentPage = LastPage
    End Sub

#End Region

#Region "After the sale"

    Private Enum OrderProvider
        Kiosk
        Arya
    End Enum

    Private Class FidarSettings
        ''' <summary>
        ''' The text the receipt printer prints when the sale could not be sent; 12345 stands
        ''' for the tracking number.
        ''' </summary>
        Public errResult As String = ""
    End Class

    ''' <summary>
    ''' What happens after a sale: the slip on the receipt printer, the sale kept and sent to the
    ''' server, open orders.
    ''' </summary>
    Private NotInheritable Class CurrentConfig
        Public Shared PrintFidar As Boolean
        Public Shared FidarDLLTest As Boolean
        Public Shared Fidar As New FidarSettings
        Public Shared SellOrder As Boolean
        Public Shared openOrder As Boolean
        Public Shared currentOrderProvider As OrderProvider = OrderProvider.Kiosk
    End Class

    Private Structure PurchasedItem
        Public Payment As Integer
        Public Amount As Decimal
    End Structure

    ''' <summary>
    ''' The sale as the server gave it back.
    ''' </summary>
    Private Structure SavedOrder
        Public Brutto As Decimal
        Public CenterInfo As String()
        Public Customer As String
        Public GateID As String
        Public Key As String
        Public MerchantID As String
        Public Open As Boolean
        Public OrderDate As Integer
        Public PayedByKiosk As Decimal
        Public PurchasedList As PurchasedItem()
        Public SellId As Integer
        Public Serial As Integer
        Public Supply As Decimal
        Public SupplyPrice As Decimal
        Public Title As String
        Public TrackingCode As Guid
    End Structure
    Private Order As SavedOrder

    Private Structure DiscodeerInfo
        Public Year As String
        Public Month As String
        Public Day As String
        Public DayNum As String
        Public DayName As String
        Public MonthName As String
        Public OrderCode As String
        Public TransactionNumber As String
    End Structure

    Private Structure PayLoad
        Public Name As String
        Public Value As String
    End Structure

    Private Structure TransactionData
        Public serial As Integer
        Public HeyatDasteShomare As Integer
        Public Price As Integer
        Public Custumer_Data As DiscodeerInfo
        Public SendingList As PayLoad()
        Public PayType As Integer
        Public PurchasedList As PurchasedItem()
        Public merchantID As String
        Public GateID As String
        Public OrderAttatchment As String
        Public SendStatus As Boolean
        Public Open As Boolean
        Public CommitOrder As Boolean
    End Structure

    Dim payloadlist As New List(Of PayLoad)
    Dim thepaymentitem As Object
    Dim FidarThread As Thread
    Dim LogStream As FileStream
    Dim LogWriter As StreamWriter
    Dim thelogstr As String = ""
    Dim retry As Integer
    Dim LastDbError As String = ""

    ''' <summary>
    ''' The sales kept at this kiosk, so that none is saved twice.
    ''' </summary>
    Private NotInheritable Class DB_Bridge
        Public Shared ReadOnly SavedOrders As New HashSet(Of Guid)

        Public Shared Function IsNewOrder(ByVal _TrackingCode As Guid) As Boolean
            Return Not SavedOrders.Contains(_TrackingCode)
        End Function
    End Class

    ''' <summary>
    ''' Keeps the sale in Transactions\&lt;tracking code&gt;.json beside the program.
    ''' </summary>
    Private Sub SaveTransaction(ByVal _Transaction As TransactionData)
        Try
            Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "Transactions")
            File.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & "Transactions\" & _Transaction.serial & ".json", Newtonsoft.Json.JsonConvert.SerializeObject(_Transaction))
            DB_Bridge.SavedOrders.Add(Order.TrackingCode)
        Catch ex As Exception
            ex.Source = "SaveTransaction"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the sale to the kiosk server (its Transaction address) as JSON.
    ''' </summary>
    Private Sub SendTransaction(ByVal _Transaction As TransactionData)
        Try
            Using client As New Net.WebClient()
                client.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
                client.Encoding = Text.Encoding.UTF8
                client.UploadString(SettingItems.ActiveServerUrl & "/Transaction", Newtonsoft.Json.JsonConvert.SerializeObject(_Transaction))
            End Using
        Catch ex As Exception
            ex.Source = "SendTransaction"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Texts the customer their order's tracking number, date and amount (SendSms).
    ''' </summary>
    Private Sub SendOrderMessage(ByVal _Serial As Integer, ByVal _PayType As Integer, ByVal _Info As DiscodeerInfo, ByVal _SellId As Integer, ByVal _Customer As String, ByVal _Purchased As PurchasedItem(), ByVal _Payloads As PayLoad(), ByVal _MerchantID As String, ByVal _Attachment As String, ByVal _Amount As Decimal, ByVal _GateID As String, ByVal _IsCopy As Boolean, ByVal _Note As String, ByVal _Open As Boolean, ByVal _Reprint As Boolean, ByVal _IsTest As Boolean, ByVal _Key As String, ByVal _Extra As String, ByVal _PayedByKiosk As Integer, ByVal _Title As String, ByVal _InitialPayment As Integer, ByVal _SupplyPrice As Decimal, ByVal _HeyatDasteShomare As Integer)
        SendSms(theIOSaves.thePhoneNum & "," & "سفارش " & _Info.OrderCode & " با کد پیگیری " & _Serial & " در " & _Info.DayName & " " & _Info.Day & " " & _Info.MonthName & " " & _Info.Year & " ثبت شد. مبلغ " & _Amount.ToString("N0") & " " & _Attachment)
    End Sub

    Private Sub SendOrderMessageEn(ByVal _Serial As Integer, ByVal _PayType As Integer, ByVal _Info As DiscodeerInfo, ByVal _SellId As Integer, ByVal _Customer As String, ByVal _Purchased As PurchasedItem(), ByVal _Payloads As PayLoad(), ByVal _MerchantID As String, ByVal _Attachment As String, ByVal _Amount As Decimal, ByVal _GateID As String, ByVal _IsCopy As Boolean, ByVal _Note As String, ByVal _Open As Boolean, ByVal _Reprint As Boolean, ByVal _IsTest As Boolean, ByVal _Key As String, ByVal _Extra As String, ByVal _PayedByKiosk As Integer, ByVal _Title As String, ByVal _InitialPayment As Integer, ByVal _SupplyPrice As Decimal, ByVal _HeyatDasteShomare As Integer)
        SendSms(theIOSaves.thePhoneNum & "," & "Order " & _Info.OrderCode & " tracking code " & _Serial & " on " & _Info.Year & "/" & _Info.Month & "/" & _Info.Day & " amount " & _Amount.ToString("N0"))
    End Sub

    ''' <summary>
    ''' Runs on its own thread: prints the sale's slip on the receipt printer.
    ''' </summary>
    Private Sub DoFidar(ByVal _Text As Object)
        Try
            Using document As New System.Drawing.Printing.PrintDocument()
                document.PrinterSettings.PrinterName = PrinterName
                AddHandler document.PrintPage, Sub(sender, e)
                                                   e.Graphics.DrawString(CStr(_Text), New System.Drawing.Font("Tahoma", 10), System.Drawing.Brushes.Black, e.MarginBounds)
                                                   e.HasMorePages = False
                                               End Sub
                document.Print()
            End Using
        Catch ex As Exception
            ex.Source = "DoFidar"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
