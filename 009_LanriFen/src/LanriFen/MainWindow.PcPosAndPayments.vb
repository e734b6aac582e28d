' Finishes a kiosk order once its save result arrives. It reads the saved row's columns into local
' values. When the row is missing, it either retries the save on a background thread or writes the
' collected log text to a file and falls back to values held on Order. It then may start a Fidar
' thread, builds date and transaction details, saves and sends the transaction according to
' configuration, sends an order message when a phone number was entered, prints a receipt and
' shows the receipt page. It reads and resets the shared state Order, payloadlist, thelogstr and
' retry.
Imports pos = pc_pos
Imports System.Threading
Imports System.IO
Imports System.Security
Imports Newtonsoft.Json
Imports System.Globalization

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "PC-POS Events Handler"
#Region "Payments"
''' <summary>
''' Takes the saved row, with Nothing meaning the save failed, and reads its columns by position.
''' Any exception is logged through KioskModule.LogError and not rethrown.
''' </summary>
Public Sub _OrderSaved(DTRow As DataRow)
        Try
            Dim TotalPayment As Integer = 0, FinalPayment As Integer = 0,
                                      theHeyatDasteShomare As Integer = 0,
                                      TransactionNumber As String = Nothing,
                                      TrackingCode As Guid,
                                      SellId As Integer = 0,
                                      OrderDate As Integer = 0,
                                      InitialPayment As Integer = 0

            If DTRow IsNot Nothing Then
                If DTRow(0) IsNot DBNull.Value Then
                    TotalPayment = DTRow(0)
                End If
                If DTRow(1) IsNot DBNull.Value Then
                    SellId = DTRow(1)
                End If
                If DTRow(2) IsNot DBNull.Value Then
                    TrackingCode = DTRow(2)
                End If
                ' Column 3 counts only when it is positive. Otherwise Order.Brutto is used if
                ' positive; if not, FinalPayment stays 0 and fol later stays False.
                If DTRow(3) IsNot DBNull.Value AndAlso DTRow(3) > 0 Then
                    FinalPayment = DTRow(3)
                ElseIf Order.Brutto > 0 Then
                    FinalPayment = Order.Brutto
                End If
                If DTRow(4) IsNot DBNull.Value Then
                    OrderDate = DTRow(4)
                End If
                If DTRow(7) IsNot DBNull.Value Then
                    InitialPayment = DTRow(7)
                End If
                If DTRow(8) IsNot DBNull.Value Then
                    theHeyatDasteShomare = DTRow(8)
                End If
                ' Column 11 is read only when the row has more than eleven columns, so shorter
                ' rows leave TransactionNumber as Nothing.
                If DTRow.ItemArray.Length > 11 AndAlso DTRow(11) IsNot DBNull.Value Then
                    TransactionNumber = DTRow(11)
                End If
            Else
                thelogstr &= "" & LastDbError
                ' retry keeps its value across calls. Starting from 0, the first two failures
                ' retry (retry 1 and 2), and the third reaches the log-and-fallback branch.
                retry += 1
                If (LastDbError.Contains("") Or LastDbError.Contains("")) And retry < 3 Then
                    ' The handler is attached before the thread starts so the retried save's
                    ' Reserve event reaches OrderSaved. Exit Sub then leaves the remaining work to
                    ' that later call.
                    AddHandler OrderManager.Reserve, AddressOf OrderSaved
                    Dim RetryThread As New Thread(AddressOf RetrySaveOrder)
                    RetryThread.Start(Order)
                    Exit Sub
                Else
                    ' Any open log writer and stream are closed before the file is reopened. The
                    ' file is created when absent and appended to otherwise. A logging failure is
                    ' itself logged and does not stop the fallback.
                    Try
                        If LogWriter IsNot Nothing Then
                            LogWriter.Close()
                        End If
                        If LogStream IsNot Nothing Then
                            LogStream.Close()
                        End If
                        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & "") Then
                            LogStream = New FileStream(AppDomain.CurrentDomain.BaseDirectory & "", FileMode.Create)
                            LogWriter = New StreamWriter(LogStream)
                        Else
                            LogStream = New FileStream(AppDomain.CurrentDomain.BaseDirectory & "", FileMode.Append)
                            LogWriter = New StreamWriter(LogStream)
                        End If
                        LogWriter.WriteLine(thelogstr)
                        LogWriter.Flush()
                        LogWriter.Close()
                        LogStream.Close()
                    Catch logEx As Exception
                        logEx.Source = ""
                        KioskModule.LogError(logEx, False)
                    End Try
                    MsgShow("", MsgBoxStyle.Exclamation, "")
                    ' In the fallback, values come from Order, while FinalPayment, InitialPayment,
                    ' TransactionNumber and theHeyatDasteShomare keep their defaults.
                    TrackingCode = Order.TrackingCode
                    TotalPayment = Order.Serial
                    OrderDate = Order.OrderDate
                    SellId = Order.SellId
                End If
            End If

            HintGrid.Visibility = System.Windows.Visibility.Hidden

            thelogstr &= vbNewLine & "Tracking Code = " & TotalPayment

            'Fidar
            Dim fol As Boolean = False
            If FinalPayment > 0 Then
                fol = True
            End If
            ' Both flags must be True. The result text is either the default line or errResult
            ' with every "12345" replaced by TotalPayment. The phone number goes through CInt and
            ' back to a string, so leading zeros are dropped: "0912" becomes "912".
            If CurrentConfig.PrintFidar And CurrentConfig.FidarDLLTest Then
                FidarThread = New Thread(AddressOf DoFidar)
                Dim theresult As String
                If CurrentConfig.Fidar.errResult = "" Then
                    theresult = vbNewLine & "TrackingCode=" & TotalPayment & ""
                Else
                    theresult = CurrentConfig.Fidar.errResult.Replace("12345", TotalPayment)
                End If
                FidarThread.Start(CStr(CInt(thePhonePage.PhoneNum)) & "" & theresult)
            End If

            ' A zero total ends the method after the Fidar step. No receipt is printed, no page is
            ' shown and Order is not cleared.
            If TotalPayment = 0 Then
                Exit Sub
            End If

            If TotalPayment <> 0 Then

                Dim Info As New DiscodeerInfo
                ' OrderDate is read as eight digits, year then month then day. For example,
                ' 14020315 gives Year "1402", Month "03" and Day "15".
                Info.Year = OrderDate.ToString.Substring(0, 4)
                Info.Month = OrderDate.ToString.Substring(4, 2)
                Info.Day = OrderDate.ToString.Substring(6, 2)
                Info.DayNum = OrderDate.ToString.Substring(6, 2)

                If Not TransactionNumber Is Nothing Then
                    Info.TransactionNumber = TransactionNumber
                End If
                ' PersianMonthName is indexed from zero, so month 03 reads entry 2.
                Info.MonthName = KioskModule.PersianMonthName(Info.Month - 1)
                Info.OrderCode = OrderDate & SellId.ToString("")
                Dim thePersianCalendar As New PersianCalendar()
                Dim theDate As New Date(CInt(Info.Year), CInt(Info.Month), CInt(Info.Day), thePersianCalendar)
                ' GetDayOfWeek counts Sunday as 0. Adding 1 modulo 7 makes Saturday 0 and Sunday 1
                ' for PersianDayName.
                Info.DayName = KioskModule.PersianDayName((thePersianCalendar.GetDayOfWeek(theDate) + 1) Mod 7)
                thelogstr &= DateTime.Now.TimeOfDay.ToString

                Dim TransactionInfo As TransactionData
                TransactionInfo.serial = TotalPayment
                TransactionInfo.HeyatDasteShomare = theHeyatDasteShomare
                TransactionInfo.Price = SellId
                TransactionInfo.Custumer_Data = Info
                TransactionInfo.SendingList = payloadlist.ToArray
                TransactionInfo.PayType = 2
                TransactionInfo.PurchasedList = Order.PurchasedList
                TransactionInfo.merchantID = Order.MerchantID
                TransactionInfo.GateID = Order.GateID
                TransactionInfo.OrderAttatchment = ""
                TransactionInfo.SendStatus = False
                TransactionInfo.Open = Order.Open
                TransactionInfo.CommitOrder = False

                ' AndAlso short-circuits, so DB_Bridge.IsNewOrder is queried only after the first
                ' three checks pass. PurchasedList must hold at least one item.
                If Order.PurchasedList(0).Payment <> 0 AndAlso CurrentConfig.openOrder AndAlso thepaymentitem IsNot Nothing AndAlso DB_Bridge.IsNewOrder(TrackingCode) Then
                    SaveTransaction(TransactionInfo)
                End If

                thelogstr &= DateTime.Now.TimeOfDay.ToString
                If CurrentConfig.SellOrder = True Then
                    SendTransaction(TransactionInfo)
                End If

                ' Both language branches send a message only when the phone number holds a
                ' non-space character. The amount argument is Order.Supply plus FinalPayment.
                If Config.Language = Languages.En Then
                    If theIOSaves.thePhoneNum IsNot Nothing AndAlso theIOSaves.thePhoneNum.Replace(" ", "") <> "" Then
                        SendOrderMessageEn(TotalPayment, 2, Info, SellId, Order.Customer, Order.PurchasedList, payloadlist.ToArray, Order.MerchantID, "", Order.Supply + FinalPayment, Order.GateID, False, "", Order.Open, False, False, Order.Key, "", CInt(Order.PayedByKiosk), Order.Title, InitialPayment, Order.SupplyPrice, theHeyatDasteShomare)
                    End If
                Else
                    Dim OrderAttachment As String = ""
                    ' The attachment is built only for the Arya provider with a positive
                    ' PayedByKiosk. The text before the first hyphen of CenterInfo(1) is used in
                    ' both queries. OrderDate \ 100 drops the day, so 14020315 becomes 140203.
                    If CurrentConfig.currentOrderProvider = OrderProvider.Arya AndAlso Order.PayedByKiosk > 0 Then
                        Dim Labels() As String = {"", "", "", ""}
                        Dim InfoText As String = ""
                        Dim InfoName As String = ""
                        Dim dt1 As DataTable = CType(KioskData.RunQuery("" & OrderDate \ 100 & "" & Order.CenterInfo(1).Split("-"c)(0) & "", True, 30), DataTable)
                        ' The first query's first cell picks a Labels entry, so it must be 0 to 3.
                        Dim LabelIndex As Integer = CInt(dt1.Rows(0)(0))
                        Dim dt2 As DataTable = CType(KioskData.RunQuery("" & Convert.ToInt64(Order.CenterInfo(1).Split("-"c)(0)) & "", True, 30), DataTable)
                        If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 Then
                            InfoText = "" & dt2.Rows(0)("")
                            InfoName = dt2.Rows(0)("")
                        End If
                        OrderAttachment = "" & InfoName & "" & InfoText & "" & Order.CenterInfo(1) & "" & Labels(LabelIndex) & ""
                    End If
                    If theIOSaves.thePhoneNum IsNot Nothing AndAlso theIOSaves.thePhoneNum.Replace(" ", "") <> "" Then
                        SendOrderMessage(TotalPayment, 2, Info, SellId, Order.Customer, Order.PurchasedList, payloadlist.ToArray, Order.MerchantID, OrderAttachment, Order.Supply + FinalPayment, Order.GateID, False, "", Order.Open, False, False, Order.Key, "", CInt(Order.PayedByKiosk), Order.Title, InitialPayment, Order.SupplyPrice, theHeyatDasteShomare)
                    End If
                End If

                thelogstr &= DateTime.Now.TimeOfDay.ToString
                ' payloadlist is replaced after sending so the next order starts with an empty
                ' list.
                payloadlist = New List(Of PayLoad)
            End If

            ' The receipt on the receipt printer: the basket's lines, the order's number and kind,
            ' the day, its tax and guests.
            Dim receiptTax As ULong
            ' receiptTax is passed to BasketTotal with the cart and tax percent, then given to
            ' PrintEnglishReceipt.
            KioskModule.BasketTotal(theFoodCart.ToArray(), theSecuritySettings.TaxPercent, receiptTax)
            KioskModule.PrintEnglishReceipt(TotalPayment, SaadatDarkhast.PersonelPlace, KioskModule.TodayDate, CInt(Now.ToString("HHmm")), "", Nothing, theFoodCart.ToArray(), 0, "", 0, 0, False, "", 0, False, False, 0, "", 0, receiptTax, 0, theIOSaves.theGuestCount, TotalPayment)

            theRecipePage = New RecipePage
            thelogstr &= DateTime.Now.TimeOfDay.ToString

            theRecipePage.TrackingCode.Text = TotalPayment
            ' The receipt page's pay type comes from the first purchased item, and Award is True
            ' only when FinalPayment was positive.
            theRecipePage.thePayType = Order.PurchasedList(0).Payment
            theRecipePage.Award = fol
            CurrentPage = Page.RecipePage
            myPageTransit.ShowPage(theRecipePage)

            thelogstr &= DateTime.Now.TimeOfDay.ToString
            ' Order is cleared only after the receipt page is shown, so any later use needs a new
            ' order.
            Order = Nothing
        Catch ex As Exception
            ex.Source = ""
            KioskModule.LogError(ex, False)
        End Try

    End Sub
#End Region

#End Region

End Class
End Namespace
