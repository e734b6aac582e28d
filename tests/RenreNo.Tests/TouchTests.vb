Imports System.Data.SqlClient
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports A
Imports RenreNo

''' <summary>
''' The touch order screen, its payment and its dialogs, made as the program makes them
''' and driven as the user does, on the program's database through the SQL Server stand-in.
''' </summary>
Public Class TouchTests

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
    End Sub

    Private Shared Sub KeyPress(ByVal frm As Form, ByVal key As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {New KeyPressEventArgs(key)})
    End Sub

    Private Shared Sub KeyDown(ByVal frm As Form, ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {New KeyEventArgs(key)})
    End Sub

    <Fact>
    Public Sub InputBox_returns_a_date_it_accepts_and_refuses_day_31_after_month_6()
        Using box As New theInputBox With {.Defualt_Txt = "x", .Defualt_Date = 20140731}
            box.Panel_Date.Visible = True
            MessageBoxes.Answer(Sub() box.Show())
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() box.OKButt.PerformClick())
            Assert.Equal(DialogResult.None, box.DialogResult)
            Assert.Single(shown)
            box.CB_Initial_Month.Text = "05"
            MessageBoxes.Answer(Sub() box.OKButt.PerformClick())
            Assert.Equal(DialogResult.OK, box.DialogResult)
            Assert.Equal("x", box.InputTxt.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The keypad: digits make the code shown with its good's name, a letter is not taken,
    ''' backspace takes the last digit back, and cancelling with no order is refused. (Enter then
    ''' looks the code up by the search mode, a hidden string: the basket stops there.)
    ''' </summary>
    <Fact>
    Public Sub The_keypad_shows_the_typed_code_and_its_good_and_refuses_a_cancel_with_no_order()
        Using frm As New TouchView
            MakeWindows(frm)
            TouchView.Publics.Goods = {New With {.Code = "12", .Topic = "Tea"}, New With {.Code = "7", .Topic = "Cake"}}

            KeyPress(frm, "1"c)
            Assert.Equal("کد:1", frm.OrderNumberTxt.Text)
            KeyPress(frm, "2"c)
            Assert.Equal("کد:12 Tea", frm.OrderNumberTxt.Text)
            KeyPress(frm, "x"c)
            Assert.Equal("کد:12 Tea", frm.OrderNumberTxt.Text)
            KeyDown(frm, Keys.Back)
            Assert.Equal("کد:1", frm.OrderNumberTxt.Text)

            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() Press(frm.CancelButt))
            Assert.Equal({Str_Language_Txt(72)}, shown)
        End Using
    End Sub

    ''' <summary>With a single active hall, its tables are shown without a hall button.</summary>
    <Fact>
    Public Sub A_single_active_hall_shows_its_tables()
        TouchView.Publics.Saloons = {New With {.ID = 5, .IsActive = True, .Topic = "Hall"}}
        TouchView.Gv.DoubleList_Table = {New With {.Display = True, .SaloonID = 5, .Alarm = 0, .TableNumber = 1, .TableName = "T1"}}
        Using frm As New TouchView
            frm.UpdateSaloons()
            Assert.Equal("T1", Assert.Single(frm.PanelTable.Controls.OfType(Of Button)()).Text)
            Assert.Equal(5, frm.Last_SaloonID)
        End Using
        TouchView.Publics.Saloons = {}
        TouchView.Gv.DoubleList_Table = {}
    End Sub

    ''' <summary>
    ''' Opens the payment dialog on the touch screen's order (25,000, take-away), with the delivery
    ''' types the program's settings would hold (nothing in this build loads them).
    ''' </summary>
    Private Shared Function OpenPayment(ByVal deliveryTypes As Object()) As SetPayBill
        SetPayBill.BaseInfo.DelTypArr = deliveryTypes
        SetPayBill.DeliveryTypeSession.ControllDeliveryType = True
        TouchView.Settings.CurrentOrder = New TouchView.Settings.Order With {.TotalPrice = 25000, .DeliveryTypeID = 1}
        Dim frm As New SetPayBill
        MessageBoxes.Answer(Sub() frm.Show())
        Return frm
    End Function

    <Fact>
    Public Sub Payment_refuses_a_short_mobile_then_pays_the_order_in_cash()
        Using frm As SetPayBill = OpenPayment({New With {.DelTypeID = 1L, .DelTypeName = "takeaway", .CPVCCInfo = True}})
            Assert.Equal("25,000", frm.TPriceTxt.Text)
            Assert.Equal("25,000", frm.PayPriceTxt.Text)

            frm.MobileTxt.Text = "0912"
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.SaveButt.PerformClick())
            Assert.Contains("0912", Assert.Single(shown))
            Assert.Equal(DialogResult.None, frm.DialogResult)

            frm.MobileTxt.Text = "09121234567"
            shown = MessageBoxes.Answer(Sub() frm.SaveButt.PerformClick())
            Assert.Empty(shown)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Dim paid As Payment = Assert.Single(frm._Payment)
            Assert.Equal(25000D, CDec(paid.Amount))
            Assert.Equal(CInt(PayBillType.Cash), CInt(paid.PayBillTypeID))
            Assert.Equal("09121234567", frm.Mobile)
        End Using
    End Sub

    ''' <summary>A 10% discount set while the amount to pay is shown makes that amount the rest, and the save pays it.</summary>
    <Fact>
    Public Sub Payment_with_a_discount_percent_pays_the_rest()
        Using frm As SetPayBill = OpenPayment({New With {.DelTypeID = 1L, .DelTypeName = "takeaway", .CPVCCInfo = True}})
            frm.DiscountPer.Value = 10
            Assert.Equal("22,500", frm.PayPriceTxt.Text)
            frm.MobileTxt.Text = "09121234567"
            Assert.Empty(MessageBoxes.Answer(Sub() frm.SaveButt.PerformClick()))
            Assert.Equal(22500D, CDec(Assert.Single(frm._Payment).Amount))
        End Using
    End Sub

    ''' <summary>
    ''' An order of 185,000 with a 10% discount: the dialog opens showing 18,500 off; the cashier
    ''' keys the discount into its box and leaves it, which makes the rest the amount to pay; the
    ''' save keeps the discount and pays 166,500 in cash.
    ''' </summary>
    <Fact>
    Public Sub Payment_of_a_discounted_order_keeps_the_discount_and_pays_the_rest()
        SetPayBill.BaseInfo.DelTypArr = {New With {.DelTypeID = 1L, .DelTypeName = "takeaway", .CPVCCInfo = True}}
        SetPayBill.DeliveryTypeSession.ControllDeliveryType = True
        TouchView.Settings.CurrentOrder = New TouchView.Settings.Order With {.TotalPrice = 185000, .DiscountPercent = 10, .DeliveryTypeID = 1}
        Using frm As New SetPayBill
            Assert.Empty(MessageBoxes.Answer(Sub() frm.Show()))
            Assert.Equal("18,500", frm.DiscountTxt.Text)
            frm.DiscountTxt.Focus()
            frm.DiscountTxt.Text = "18500"
            frm.SaveButt.Focus()
            Assert.Equal("18,500", frm.DiscountTxt.Text)
            Assert.Equal("166,500", frm.PayPriceTxt.Text)

            frm.MobileTxt.Text = "09121234567"
            Assert.Empty(MessageBoxes.Answer(Sub() frm.SaveButt.PerformClick()))
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal(18500L, frm.Discount)
            Dim paid As Payment = Assert.Single(frm._Payment)
            Assert.Equal(166500D, CDec(paid.Amount))
            Assert.Equal(CInt(PayBillType.Cash), CInt(paid.PayBillTypeID))
        End Using
    End Sub

    ''' <summary>
    ''' The same order saved at once, the discount box never left: the amount to pay is still
    ''' empty, so the dialog asks for it and records no payment.
    ''' </summary>
    <Fact>
    Public Sub Payment_of_a_discounted_order_saved_at_once_asks_for_the_amount()
        SetPayBill.BaseInfo.DelTypArr = {New With {.DelTypeID = 1L, .DelTypeName = "takeaway", .CPVCCInfo = True}}
        SetPayBill.DeliveryTypeSession.ControllDeliveryType = True
        TouchView.Settings.CurrentOrder = New TouchView.Settings.Order With {.TotalPrice = 185000, .DiscountPercent = 10, .DeliveryTypeID = 1}
        Using frm As New SetPayBill
            Assert.Empty(MessageBoxes.Answer(Sub() frm.Show()))
            frm.MobileTxt.Text = "09121234567"
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.SaveButt.PerformClick())
            Assert.Equal({"لطفا مقدار پرداخت را وارد کنید!"}, shown)
            Assert.Equal(DialogResult.None, frm.DialogResult)
            Assert.Empty(frm._Payment)
        End Using
    End Sub

    <Fact>
    Public Sub Payment_without_a_delivery_type_is_refused()
        Using frm As SetPayBill = OpenPayment({})
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.SaveButt.PerformClick())
            Assert.Equal({"دسته بندی را انتخاب کنید"}, shown)
            Assert.Empty(frm._Payment)
        End Using
    End Sub

    ''' <summary>What the SMS stand-in has sent from this account: (panel, operation, account, sender, number, text).</summary>
    Private Shared Function Sent(ByVal account As String) As List(Of String())
        Using client As New WebClient With {.Encoding = Text.Encoding.UTF8}
            Return client.DownloadString("http://127.0.0.1:18081/").Split(ControlChars.Lf).Select(Function(l) l.Split(ControlChars.Tab)).
                Where(Function(r) r.Length = 7 AndAlso r(3) = account).Select(Function(r) r.Skip(1).ToArray()).ToList()
        End Using
    End Function

    Private Shared Sub Execute(ByVal sql As String, ParamArray values As Object())
        Using cn As New SqlConnection(Global.My.MySettings.Default.ConnectionString)
            cn.Open()
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The order-ready text: an unknown order number is refused, a printed order's text is filled
    ''' from the order and sent to its client through the SMS panel (the stand-in).
    ''' </summary>
    <Fact>
    Public Sub SMSOrder_sends_a_printed_orders_text_to_its_client_and_refuses_an_unknown_order()
        Dim order As Integer = New Random().Next(100000, 999999)
        Dim account As String = "user" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Execute("INSERT INTO RCPT_Customers (Cl_ID, Cust_Phone1, Cust_FName) VALUES (@p0, '01012345678', 'Mona')", order)
        Execute("INSERT INTO OD_Orders (Or_ID, Cl_ID, Br_ID, Or_Status) VALUES (@p0, @p0, 1, @p1)", order, order)
        Execute("INSERT INTO OD_ReceiptStatus (Ix_Code, Ix_Printed) VALUES (@p0, 1)", order)
        Execute("INSERT INTO OD_Dates (Or_ID, Date_Date, Date_isOperated) VALUES (@p0, 20260101, 1)", order)
        SMSOrder.PO.BranchID = 1
        SMSOrder.PO.DateA = 20250101
        SMSOrder.PO.sa.Branch.Sms = "Order {REQUEST} for {NAME} is ready"
        Globals.CurrentDatabaseConfiguration = New DatabaseConfiguration With {.SMSServiceProvider = ServiceProvider.SMSAtiyePardaz, .SMSUsername = account, .SMSPassword = "secret", .SMSLogin = "key" & account & vbCrLf & "30001234", .SMSSenderNumber = "1"}

        Using frm As New SMSOrder
            MessageBoxes.Answer(Sub() frm.Show())
            frm.OrderNumberTxt.Text = CStr(order + 1)
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.SendSMSButt.PerformClick())
            Assert.Equal({"رقم الطلب غير موجود"}, shown)
        End Using

        Using frm As New SMSOrder
            MessageBoxes.Answer(Sub() frm.Show())
            frm.OrderNumberTxt.Text = CStr(order)
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.SendSMSButt.PerformClick())
            Assert.Empty(shown)
        End Using

        ' The text goes on a thread of its own; the panel's log shows it once sent.
        Dim rows As List(Of String()) = Nothing
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
        Do
            rows = Sent(account)
            If rows.Count > 0 Then Exit Do
            Thread.Sleep(300)
        Loop While DateTime.Now < deadline
        Dim row As String() = Assert.Single(rows)
        Assert.Equal("01012345678", row(4))
        Assert.StartsWith("Order " & order & " for Mona is ready", row(5))
    End Sub

    ''' <summary>
    ''' The cancelled-order slip the touch screen prints goes to the printer (the PDF queue, whose
    ''' first paper size has no area). Its texts are named texts of the program's resources, whose
    ''' name is a hidden string: the page stops there and comes out without them.
    ''' </summary>
    <Fact>
    Public Sub The_cancel_slip_reaches_the_printer()
        ' The slip reads its stamp at the program's folder & "Images/stamp9.png"; the test host's
        ' folder has no closing separator, so the stamp is put where that name points.
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        If Not folder.EndsWith(IO.Path.DirectorySeparatorChar) Then
            IO.Directory.CreateDirectory(folder & "Images")
            IO.File.Copy(IO.Path.Combine(folder, "Images", "stamp9.png"), IO.Path.Combine(folder & "Images", "stamp9.png"), True)
        End If
        Dim before As HashSet(Of String) = PdfPrinter.Existing()
        Dim slip As New CancelPrint With {.MyName = "Touch Cafe", .PrintNumber = "4711", .PrintDate = "1405 - 01 - 02", .PrintTime = "9:5",
            .FastPrint = True, .PrinterName = PdfPrinter.QueueName, .PrinterMargin = 0}
        MessageBoxes.Answer(Sub() slip.Print_DataGridView())

        Assert.NotNull(PdfPrinter.PrintedPdf(before))
    End Sub
End Class
