' Splits an order total across cash, card, bon, credit, internet and cheque boxes and turns the
' entries into a list of Payment records. Load shows or hides each row depending on the owner form
' and InvoiceSetup flags, closes up the hidden rows, and prefills the boxes from
' CalraRel.User.Payment. While the user types, PayRSTextChanged keeps the cash box equal to the
' total minus the other boxes. For a CustomerCAT owner, PayOtherValueChange and PayOtherClick
' store a bank account and reference per payment kind in the POSAccountID and POSRRN slots.
' PayComplex_Click then builds the shared _Payment list, calling FCustomerMode for card, bon and
' credit processing, and waits on the shared flags that PayCard_Done sets.
Namespace RenreNo
Public Class ComplexPayBill
    ''' <summary>
    ''' Shared, not per instance: PayComplex_Click rebuilds it on each confirm, and PayCard_Done
    ''' appends to it from outside the click handler.
    ''' </summary>
    Public Shared _Payment As New List(Of Payment)
    ''' <summary>
    ''' Handshake flag for card payment. PayComplex_Click sets it False and spins until PayCard_Done
    ''' sets it back to True.
    ''' </summary>
    Public Shared PayCardDone As Boolean
    ''' <summary>
    ''' Set by PayCard_Done when a card payment fails. PayComplex_Click reads it after the wait loop
    ''' and cancels the dialog if it is set.
    ''' </summary>
    Public Shared PayCardErore As Boolean
    ''' <summary>
    ''' The last amount accepted in the box being edited. It is captured on focus and after each
    ''' accepted change, and restored when a new entry would exceed the total or make cash negative.
    ''' </summary>
    Private LastValidValue As Decimal
    ''' <summary>
    ''' Added as a separate cash payment with AccountID 1 and is not multiplied by Currency, so it
    ''' must already be in stored units.
    ''' </summary>
    Public CourierCost As Integer
    ''' <summary>
    ''' When positive, it is added as an extra payment with AccountID 2 and is not scaled by
    ''' Currency.
    ''' </summary>
    Public AddedValueTax As Integer
    Dim _Loaded As Boolean
    ''' <summary>
    ''' Seven slots so they can be indexed directly by the payment-kind codes that PayOtherClick
    ''' receives in the menu item Name (1 cash, 2 card, 5 credit, 6 cheque). Slots 0, 3 and 4 are
    ''' never written here, and a slot stays 0 until an account is picked.
    ''' </summary>
    Dim POSAccountID() As Integer = New Integer(6) {}
    ''' <summary>
    ''' Reference text per payment-kind slot, parallel to POSAccountID. For cheques it holds
    ''' "number,yyyymmdd,bankID".
    ''' </summary>
    Dim POSRRN() As String = New String(6) {}
    Private Sub ComplexPayBill_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' Layout and prefill run in this order so that rows are already hidden before the form is
    ''' shrunk for them.
    ''' </summary>
    Private Sub ComplexPayBill_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set before the prefill below, so PayRSTextChanged does react to those prefilled values.
        ' It ignores only text changes made before Load runs.
        _Loaded = True
        ' VB precedence makes this (Owner IsNot FinalCharacter) Or (InvoiceSetup.Credit And
        ' caption = credit text). Any other owner always gets the credit row, while FinalCharacter
        ' gets it only when credit is enabled and selected.
        PayCreditTxt.Visible = Me.Owner IsNot FinalCharacter Or InvoiceSetup.Credit And FCustomerMode.PayCredit.Text = "اعتباری"
        Label5.Visible = PayCreditTxt.Visible
        PayCardTxt.Visible = InvoiceSetup.Pos
        Label3.Visible = InvoiceSetup.Pos
        ' Bon requires a FinalCharacter owner and cheque requires any other owner, so the two
        ' never show together. That is why the cheque box and its label are moved onto the bon row
        ' below.
        PayBonTxt.Visible = InvoiceSetup.Osol_Bon_Kharid And Me.Owner Is FinalCharacter
        Label4.Visible = InvoiceSetup.Osol_Bon_Kharid And Me.Owner Is FinalCharacter

        ' Visible only for a FinalCharacter owner with InvoiceSetup.net on and
        ' FCustomerMode.PayCredit showing the internet caption.
        PayInternetTxt.Visible = Me.Owner Is FinalCharacter And InvoiceSetup.net And FCustomerMode.PayCredit.Text = "اینترنت"
        Label6.Visible = PayInternetTxt.Visible

        PayChequeTxt.Visible = Me.Owner IsNot FinalCharacter
        ' With a FinalCharacter owner the cash box is skipped by Tab, since it holds a computed
        ' remainder there.
        PayCashTxt.TabStop = Me.Owner IsNot FinalCharacter
        Label8.Visible = Me.Owner IsNot FinalCharacter
        PayChequeTxt.Location = PayBonTxt.Location
        Label4.Location = Label8.Location
        If Owner Is FinalCharacter Then
            Label7.Text = BillTitle
        End If
        ' Each kind is prefilled from the first stored payment of that kind. The amount is divided
        ' by Currency unless the owner is CustomerCAT. FindIndex runs on a list copy, and the
        ' position is then used on the array, which has the same order.
        If CalraRel.User.Payment IsNot Nothing Then
            Dim pl As List(Of Payment) = CalraRel.User.Payment.ToList()
            Dim posi As Integer = pl.FindIndex(Function(b) b.PayBillTypeID = PayBillType.Credit)
            If posi > -1 Then PayCreditTxt.Text = CStr(CalraRel.User.Payment(posi).Amount / If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
            pl = CalraRel.User.Payment.ToList()
            posi = pl.FindIndex(Function(b) b.PayBillTypeID = PayBillType.Card)
            If posi > -1 Then PayCardTxt.Text = CStr(CalraRel.User.Payment(posi).Amount / If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
            pl = CalraRel.User.Payment.ToList()
            posi = pl.FindIndex(Function(b) b.PayBillTypeID = PayBillType.Cash)
            If posi > -1 Then PayCashTxt.Text = CStr(CalraRel.User.Payment(posi).Amount / If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
            pl = CalraRel.User.Payment.ToList()
            posi = pl.FindIndex(Function(b) b.PayBillTypeID = PayBillType.Bon)
            If posi > -1 Then PayBonTxt.Text = CStr(CalraRel.User.Payment(posi).Amount / If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
            pl = CalraRel.User.Payment.ToList()
            posi = pl.FindIndex(Function(b) b.PayBillTypeID = PayBillType.Internet)
            If posi > -1 Then PayInternetTxt.Text = CStr(CalraRel.User.Payment(posi).Amount / If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
            pl = CalraRel.User.Payment.ToList()
            ' Kind 6 is used as a literal for cheques, matching PayComplex_Click and slot 6 of
            ' POSAccountID.
            posi = pl.FindIndex(Function(b) b.PayBillTypeID = 6)
            If posi > -1 Then PayChequeTxt.Text = CStr(CalraRel.User.Payment(posi).Amount / If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))

        End If

        ' Each hidden row removes H pixels from the form and moves every row below it, and the
        ' button, up by H. For example, with the internet and credit rows hidden, the form shrinks
        ' by 80 and PayComplex moves up 80.
        Dim H As Integer = 40
        If Not PayInternetTxt.Visible Then
            Me.Height -= H
            PayComplex.Location = New Point(PayComplex.Location.X, PayComplex.Location.Y - H)
        End If
        If Not PayCreditTxt.Visible Then
            Me.Height -= H
            PayComplex.Location = New Point(PayComplex.Location.X, PayComplex.Location.Y - H)
            PayInternetTxt.Location = New Point(PayInternetTxt.Location.X, PayInternetTxt.Location.Y - H)
            Label6.Location = New Point(Label6.Location.X, Label6.Location.Y - H)
        End If
        ' Bon and cheque share one row, so that row collapses only when both are hidden.
        If Not (PayBonTxt.Visible Or PayChequeTxt.Visible) Then
            Me.Height -= H
            PayComplex.Location = New Point(PayComplex.Location.X, PayComplex.Location.Y - H)
            PayCreditTxt.Location = New Point(PayCreditTxt.Location.X, PayCreditTxt.Location.Y - H)
            Label5.Location = New Point(Label5.Location.X, Label5.Location.Y - H)
            PayInternetTxt.Location = New Point(PayInternetTxt.Location.X, PayInternetTxt.Location.Y - H)
            Label6.Location = New Point(Label6.Location.X, Label6.Location.Y - H)
        End If
        ' The card row sits above all the others, so hiding it moves every remaining row and its
        ' label.
        If Not PayCardTxt.Visible Then
            Me.Height -= H
            PayComplex.Location = New Point(PayComplex.Location.X, PayComplex.Location.Y - H)
            PayCreditTxt.Location = New Point(PayCreditTxt.Location.X, PayCreditTxt.Location.Y - H)
            Label5.Location = New Point(Label5.Location.X, Label5.Location.Y - H)
            PayBonTxt.Location = New Point(PayBonTxt.Location.X, PayBonTxt.Location.Y - H)
            Label4.Location = New Point(Label4.Location.X, Label4.Location.Y - H)
            PayInternetTxt.Location = New Point(PayInternetTxt.Location.X, PayInternetTxt.Location.Y - H)
            Label6.Location = New Point(Label6.Location.X, Label6.Location.Y - H)
            PayChequeTxt.Location = New Point(PayChequeTxt.Location.X, PayChequeTxt.Location.Y - H)
            Label8.Location = New Point(Label8.Location.X, Label8.Location.Y - H)
        End If
    End Sub
    ''' <summary>
    ''' Builds a fresh payment list from the boxes in a fixed order: courier, cash, card, bon,
    ''' credit, internet, cheque, then tax. Any early Exit Sub leaves DialogResult unset, so the
    ''' dialog stays open and the previous CalraRel.User.Payment is kept.
    ''' </summary>
    Private Sub PayComplex_Click(sender As Object, e As EventArgs) Handles PayComplex.Click
        Try
            _Payment = New List(Of Payment)
            ' Starts as True so the card wait loop is skipped unless a card payment actually has
            ' to be processed.
            PayCardDone = True
            PayCardErore = False
            If CourierCost > 0 Then
                Dim D As New Payment
                D.PayBillTypeID = PayBillType.Cash
                D.Amount = CType(CourierCost, Long)
                D.AccountID = 1
                _Payment.Add(D)
            End If
            If CDbl(PayCashTxt.Text) > 0 Then
                Dim cash As New Payment
                cash.PayBillTypeID = PayBillType.Cash
                ' Box amounts are multiplied by Currency unless the owner is CustomerCAT. For
                ' example, "1,500" with Currency 10 becomes 15000.
                cash.Amount = CLng(CDbl(PayCashTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
                ' CustomerCAT needs a bank account chosen through PayOtherValueChange for this
                ' kind. If none was picked, slot 1 is still 0 and the whole confirm is aborted.
                If Me.Owner Is CustomerCAT Then
                    cash.AccountID = POSAccountID(1)
                    cash.RRN = POSRRN(1)
                    If cash.AccountID = 0 Then
                        Dim vs = MsgBox("ا پرداخت نقدی هیچ حساب بانکی مشخص نگردیده است", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                        Exit Sub
                    End If
                End If
                _Payment.Add(cash)
            End If
            If CDbl(PayCardTxt.Text) > 0 Then
                ' For FinalCharacter the card payment is not added here.
                ' FCustomerMode.PayCard_Func processes it, and the record arrives later through
                ' PayCard_Done.
                If Me.Owner Is FinalCharacter Then
                    PayCardDone = False
                    Dim tp As ULong = CULng(CDbl(PayCardTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
                    ' With a single configured POS it is charged directly as POS index 0.
                    ' Otherwise the user picks one from a popup menu.
                    If InvoiceSetup.POSTitleID.Length = 1 Then
                        CalraRel.User.FirstPOSID = 0
                        Dim R = FCustomerMode.PayCard_Func(CInt(tp))
                    Else
                        Dim cm = New ContextMenuStrip()
                        cm.AutoClose = True

                        For i As Integer = 0 To (InvoiceSetup.POSTitleID.Length - 1)
                            ' Each POSTitleID entry is "title,..." and only the part before the
                            ' first comma is shown.
                            Dim B As ToolStripItem = cm.Items.Add(InvoiceSetup.POSTitleID(i).Split(","c)(0))
                            B.Name = InvoiceSetup.POSTitleID(i).Split(","c)(0)
                            ' Tag carries "index,amount" for SelectedPOSID, for example "1,15000"
                            ' for the second POS and 15000 units.
                            B.Tag = CStr(i) + "," + CStr(tp)
                            AddHandler B.Click, AddressOf SelectedPOSID
                        Next
                        If cm.Items Is Nothing OrElse cm.Items.Count = 0 Then
                            MsgBox("سرویس پوز انتخاب نشده است لطفا به بخش مدیریت مراجعه و سرویس مربوطه را تعریف کنید", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                        Else
                            cm.Show(CType(sender, Control), New System.Drawing.Point(0, 0))
                        End If
                    End If
                    ' Pumps UI messages every 100 ms so the menu click and the card callback can
                    ' run. The loop ends only when PayCard_Done sets PayCardDone.
                    While PayCardDone = False
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(100)
                    End While

                    If PayCardErore = True Then
                        DialogResult = DialogResult.Cancel
                        Exit Sub
                    End If
                Else
                    ' Owners other than FinalCharacter record the card amount directly.
                    ' CustomerCAT also requires the account from slot 2.
                    Dim card As New Payment
                    card.PayBillTypeID = PayBillType.Card
                    card.Amount = CLng(CDbl(PayCardTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
                    If Me.Owner Is CustomerCAT Then
                        card.AccountID = POSAccountID(2)
                        card.RRN = POSRRN(2)
                        If card.AccountID = 0 Then
                            Dim vs = MsgBox("ا پرداخت کارت هیچ حساب بانکی مشخص نگردیده است", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                            Exit Sub
                        End If
                    End If
                    _Payment.Add(card)
                End If

            End If
            If CDbl(PayBonTxt.Text) > 0 Then
                Dim RRN As String = ""
                Dim BookingID As Long = 0
                ' With an active booking, that booking's AccCustomerID is looked up and passed to
                ' PayBon_func. Without one, 0 is passed.
                If CalraRel.User.CurrentBooking <> 0 Then

                    Dim DSBR As DataTable = getdata("select AccCustomerID from Booking where ID =" & CalraRel.User.CurrentBooking.ToString() & "", True, True, True, 30, False, True)
                    ' Assumes the booking row exists, since Rows(0) is read without a count check.
                    BookingID = CLng(DSBR.Rows(0)(0))
                End If
                ' PayBon_func receives the scaled amount, the RRN variable and the PayComplex
                ' button. A False result aborts the confirm, and the RRN variable is then stored
                ' on the bon payment.
                If Not FCustomerMode.PayBon_func(CInt(CDbl(PayBonTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency))), RRN, CInt(BookingID), PayComplex) Then
                    Exit Sub
                End If
                Dim bon As New Payment
                bon.PayBillTypeID = PayBillType.Bon
                bon.Amount = CLng(CDbl(PayBonTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
                bon.RRN = RRN
                _Payment.Add(bon)

            End If
            If CDbl(PayCreditTxt.Text) > 0 Then
                If Me.Owner Is FinalCharacter Then
                    Dim RRN As String = ""
                    ' Credit requires a customer. When FCustomerMode has none, the customer picker
                    ' is shown over active customers, and closing it without OK aborts the
                    ' confirm.
                    If FCustomerMode.CustomerCode = 0 Then
                        SelectCustomerForComplex.Close()


                        Dim DS As DataTable = getdata("select ID as 'کد مشتری',CustomerTitle as 'نام شرکت',Name_Family as 'نام و نام خانوادگی',TEL as 'تلفن',EMOBILE as 'تلفن همراه' from Customer where IsActive=1 ORDER BY ROW_NUMBER() OVER (order by ID)", True, True, True, 30, False, True)
                        SelectCustomerForComplex.DGVCustomer.DataSource = DS
                        SelectCustomerForComplex.theTypeID = SelectCustomer.TypeID.Customer
                        SelectCustomerForComplex.AddButt.Visible = True
                        If SelectCustomerForComplex.ShowDialog() = DialogResult.OK Then
                            If SelectCustomerForComplex.ro("ID") Is DBNull.Value Then
                                Dim vs = MsgBox("انتخاب مشتری جهت استفاده از پرداخت اعتباری اجباریست لطفا به بخش ویرایش فاکتور رفته و یک مشتری را انتخاب کنید", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                            Else
                                ' Copies the picked row into CalraRel.Customer. TEL is preferred
                                ' as the phone number, and EMobile is used only when TEL is empty
                                ' or null.
                                CalraRel.Customer.theCustomerCode = SelectCustomerForComplex.ro("ID")
                                CalraRel.Customer.theCustomerCodeMeli = SelectCustomerForComplex.ro("کد ملی")
                                If SelectCustomerForComplex.ro("نام شرکت") IsNot Nothing AndAlso SelectCustomerForComplex.ro("نام شرکت") IsNot DBNull.Value Then CalraRel.Customer.theCustomerTitle = SelectCustomerForComplex.ro("نام شرکت")
                                If SelectCustomerForComplex.ro("تلفن") IsNot Nothing AndAlso SelectCustomerForComplex.ro("تلفن") IsNot DBNull.Value AndAlso SelectCustomerForComplex.ro("تلفن") <> "" Then
                                    CalraRel.Customer.theCustomerTel = SelectCustomerForComplex.ro("تلفن")
                                ElseIf SelectCustomerForComplex.ro("EMobile") IsNot Nothing AndAlso SelectCustomerForComplex.ro("EMobile") IsNot DBNull.Value AndAlso SelectCustomerForComplex.ro("EMobile") <> "" Then
                                    CalraRel.Customer.theCustomerTel = SelectCustomerForComplex.ro("EMobile")
                                End If

                            End If
                        Else
                            Exit Sub
                        End If

                    End If
                    ' A False result from PayCredit_func cancels the dialog. On success, the
                    ' credit payment is recorded with the RRN variable passed to it.
                    If FCustomerMode.PayCredit_func(RRN) Then
                        If FCustomerMode.CustomerCode <> 0 Then
                            FCustomerMode.NUDCustomerCode.Value = CType(CalraRel.Customer.theCustomerCodeMeli, Decimal)
                            FCustomerMode.CustomerCode = CalraRel.Customer.theCustomerCodeMeli
                        End If

                        Dim bon As New Payment
                        bon.PayBillTypeID = PayBillType.Credit
                        bon.Amount = CLng(CDbl(PayCreditTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
                        bon.RRN = RRN
                        _Payment.Add(bon)
                    Else
                        DialogResult = DialogResult.Cancel
                        Exit Sub
                    End If
                Else
                    ' Other owners record credit with the account and reference from slot 5.
                    ' PayOtherValueChange always fills that slot with account 0.
                    Dim card As New Payment
                    card.AccountID = POSAccountID(5)
                    card.RRN = POSRRN(5)
                    card.PayBillTypeID = PayBillType.Credit
                    card.Amount = CLng(CDbl(PayCreditTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
                    _Payment.Add(card)

                End If

            End If
            If CDbl(PayInternetTxt.Text) > 0 Then
                Dim RRN As String = ""
                Dim bon As New Payment
                bon.PayBillTypeID = PayBillType.Internet
                ' Internet payments always get an empty RRN and no account.
                bon.Amount = CLng(CDbl(PayInternetTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency))))
                bon.RRN = RRN
                _Payment.Add(bon)
            End If
            If CDbl(PayChequeTxt.Text) > 0 Then
                Dim RRN As String = ""
                Dim bon As New Payment
                bon.PayBillTypeID = 6
                bon.Amount = CLng(CDbl(PayChequeTxt.Text.Replace(",", "")) * If(Me.Owner Is CustomerCAT, 1, If(Me.Owner Is CustomerCAT, 1, Currency)))
                bon.RRN = RRN
                If Me.Owner Is CustomerCAT Then
                    bon.AccountID = POSAccountID(6)
                    bon.RRN = POSRRN(6)
                    ' Check banks 2, 12, 3 and 11 are stored with account 0 by
                    ' PayOtherValueChange, so only other banks must have an account picked.
                    If Not (CalraRel.User.CheckBank = 2 Or CalraRel.User.CheckBank = 12 Or CalraRel.User.CheckBank = 3 Or CalraRel.User.CheckBank = 11) AndAlso bon.AccountID = 0 Then
                        Dim vs = MsgBox("ا پرداخت چک هیچ حساب بانکی مشخص نگردیده است", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                        Exit Sub
                    End If
                End If
                _Payment.Add(bon)
            End If
            ' The tax line takes the kind of the first payment, in list order, whose amount covers
            ' it, or 0 if none does. For example, with cash 5000, card 20000 and tax 9000 it is
            ' booked as card.
            If AddedValueTax > 0 Then
                Dim Payment As New Payment
                Payment.PayBillTypeID = 0
                For i As Integer = 0 To _Payment.Count - 1
                    If _Payment(i).Amount >= AddedValueTax Then
                        Payment.PayBillTypeID = _Payment(i).PayBillTypeID
                        Exit For
                    End If
                Next
                Payment.Amount = AddedValueTax
                Payment.RRN = ""
                Payment.AccountID = 2
                _Payment.Add(Payment)
            End If
            ' Results go back through CalraRel.User.Payment and FCustomerMode._Payment. Load reads
            ' the former to prefill the next time.
            CalraRel.User.Payment = _Payment.ToArray
            FCustomerMode._Payment = _Payment
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ' Any exception, such as a box that cannot be parsed, is logged and leaves the dialog
            ' open with no result written.
            WriteLog(ex, True)
        End Try

    End Sub
    ''' <summary>
    ''' Menu handler for the POS choice. It sets the POS index as FirstPOSID and charges the amount,
    ''' both taken from the "index,amount" tag.
    ''' </summary>
    Public Sub SelectedPOSID(sender As ToolStripMenuItem, e As EventArgs)
        CalraRel.User.FirstPOSID = CType(sender.Tag.ToString.Split(","c)(0), Short)
        Dim R2 = FCustomerMode.PayCard_Func(CInt(sender.Tag.ToString.Split(","c)(1)))
    End Sub

    ''' <summary>
    ''' Remembers the amount on focus so PayRSTextChanged can roll back to it. Non-numeric text
    ''' leaves the previous value in place.
    ''' </summary>
    Private Sub PayRSValidate(sender As TextBox, e As EventArgs) Handles PayBonTxt.GotFocus, PayCardTxt.GotFocus, PayCashTxt.GotFocus, PayCreditTxt.GotFocus, PayInternetTxt.GotFocus, PayChequeTxt.GotFocus
        If IsNumeric(sender.Text.Replace(",", "")) Then
            LastValidValue = CDec(sender.Text.Replace(",", ""))
        End If
    End Sub
    ''' <summary>
    ''' The cash box is not wired here, so its value is always derived: total minus card, bon,
    ''' credit, internet and cheque. Setting sender.Text inside this handler raises it again, and
    ''' the nested pass re-parses the formatted text.
    ''' </summary>
    Private Sub PayRSTextChanged(sender As TextBox, e As EventArgs) Handles PayBonTxt.TextChanged, PayCardTxt.TextChanged, PayCreditTxt.TextChanged, PayInternetTxt.TextChanged, PayChequeTxt.TextChanged

        If _Loaded Then
            Try
                ' An empty box is reset to "0", which re-enters this handler and recomputes cash.
                If sender.Text.Replace(",", "") <> "" And TPriceTxt.Text.Replace(",", "") <> "" Then
                    Dim i As Integer = CInt(sender.Text.Replace(",", ""))
                    ' An amount above the order total restores the last valid value and warns. A
                    ' negative amount is clamped to 0.
                    If i > CInt(TPriceTxt.Text.Replace(",", "")) Then
                        sender.Text = CStr(LastValidValue)
                        i = Convert.ToInt32(LastValidValue)
                        Dim vs = MsgBox("مبلغ پرداخت بیشتر از مبلغ کل سفارش خواهد بود", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                    ElseIf i < 0 Then
                        MsgBox("مبلغ پرداخت نمی تواند منفی باشد", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                        i = 0
                    End If
                    ' Amounts of 1000 or more get thousands separators, for example 2500 becomes
                    ' "2,500". Smaller ones are shown plain.
                    If i >= 1000 Then
                        sender.Text = (i * 1).ToString("N0")
                    Else
                        sender.Text = CStr(i)
                    End If
                    ' Keeps the caret at the end after the text is rewritten.
                    sender.Select(sender.Text.Length, 0)
                    PayCashTxt.Text = CStr((CInt(TPriceTxt.Text.Replace(",", "")) - CInt(PayCardTxt.Text.Replace(",", "")) - CInt(PayBonTxt.Text.Replace(",", "")) - CInt(PayCreditTxt.Text.Replace(",", "")) - CInt(PayInternetTxt.Text.Replace(",", "")) - CInt(PayChequeTxt.Text.Replace(",", ""))))
                    ' If the boxes together exceed the total, the edited box is rolled back and
                    ' cash is recomputed. For example, with total 10000, credit 2000 and card
                    ' changed from 3000 to 9000, cash would be -1000, so card returns to 3,000 and
                    ' cash to 5,000.
                    If CInt(PayCashTxt.Text) < 0 Then
                        sender.Text = LastValidValue.ToString("N0")
                        PayCashTxt.Text = CStr((CInt(TPriceTxt.Text.Replace(",", "")) - CInt(PayCardTxt.Text.Replace(",", "")) - CInt(PayBonTxt.Text.Replace(",", "")) - CInt(PayCreditTxt.Text.Replace(",", "")) - CInt(PayInternetTxt.Text.Replace(",", "")) - CInt(PayChequeTxt.Text.Replace(",", ""))))
                    End If
                    If CInt(PayCashTxt.Text.Replace(",", "")) >= 1000 Then PayCashTxt.Text = (CDbl(PayCashTxt.Text.Replace(",", "")) * 1).ToString("N0")
                    LastValidValue = CInt(sender.Text.Replace(",", ""))
                Else
                    sender.Text = CStr(0)
                End If
            Catch ex As Exception
                ' A parse or overflow failure in any box shows a message and undoes the last edit
                ' of the sender.
                MsgBox("پرداخت های وارد شده معتبر نمی باشند لطفا مجدد خالی کنید و بپردازید", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, mnu_name)
                sender.Undo()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Completion callback for card processing started from PayComplex_Click. On success it appends
    ''' a card payment with the given amount and RRN to the shared list, otherwise it marks the
    ''' error. Either way it releases the wait loop.
    ''' </summary>
    Public Sub PayCard_Done(ByVal _RRN As String, _Val As Boolean, _Amount As Long)
        If _Val Then
            Dim B As New Payment
            B.PayBillTypeID = PayBillType.Card
            B.Amount = _Amount
            B.RRN = _RRN
            _Payment.Add(B)
        Else
            PayCardErore = True
        End If
        PayCardDone = True
    End Sub


    ''' <summary>
    ''' For a CustomerCAT owner and a positive amount, it offers the accounts matching the payment
    ''' kind. Cash lists POS entries with ID &gt; 2 and IsImport = 1, card lists ID &gt; 2 entries
    ''' that are not imports, and cheque lists IsCheque entries. Each menu item carries the slot
    ''' number in Name and the POS ID in Tag.
    ''' </summary>
    Private Sub PayOtherValueChange(sender As TextBox, e As EventArgs) Handles PayCardTxt.Validated, PayCashTxt.Validated, PayCreditTxt.Validated, PayChequeTxt.Validated
        Dim ts As Integer
        Dim POSs() As CalraRel.POSDevice
        If Me.Owner Is CustomerCAT AndAlso sender.Text <> "" AndAlso CDbl(sender.Text) > 0 Then
            Dim cm As New ContextMenuStrip()
            cm.AutoClose = True
            If sender.Name = PayCardTxt.Name Then
                POSs = CalraRel.POSList.ToList().FindAll(Function(b) b.ID > 2 And Not b.IsImport = 1).ToArray()
                ts = 2

            ElseIf sender.Name = PayCreditTxt.Name Then
                ' Credit needs no account choice. Slot 5 is stored directly with account 0.
                ts = 5
                Dim B As New ToolStripMenuItem
                B.Name = CStr(ts)
                B.Tag = 0
                PayOtherClick(B, Nothing)
                Exit Sub
            ElseIf sender.Name = PayCashTxt.Name Then
                POSs = CalraRel.POSList.ToList().FindAll(Function(b) b.ID > 2 And b.IsImport = 1).ToArray()
                ts = 1
            ElseIf sender.Name = PayChequeTxt.Name Then
                ts = 6
                ' For these check banks, no account list is shown. PayOtherClick is called with e
                ' = Nothing, which opens the cheque dialog with the bank selector.
                If CalraRel.User.CheckBank = 2 Or CalraRel.User.CheckBank = 12 Or CalraRel.User.CheckBank = 3 Or CalraRel.User.CheckBank = 11 Then
                    Dim B As New ToolStripMenuItem
                    B.Name = CStr(ts)
                    B.Tag = 0
                    PayOtherClick(B, Nothing)
                    Exit Sub
                End If
                POSs = CalraRel.POSList.ToList().FindAll(Function(b) b.IsCheque).ToArray()
            End If
            For Each item In POSs
                Dim B As ToolStripItem = cm.Items.Add(item.POSName)
                B.Name = CStr(ts)
                B.Tag = item.ID
                AddHandler B.Click, AddressOf PayOtherClick
            Next
            cm.Show(sender, New System.Drawing.Point(0, 0))
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen account and any reference in the slot named by sender.Name. Only slot 6
    ''' (cheque) collects a reference. Other slots get a Nothing RRN.
    ''' </summary>
    Sub PayOtherClick(sender As ToolStripMenuItem, e As EventArgs)
        Dim AccountID As Integer = CInt(sender.Tag)
        Dim cm As Integer = CInt(sender.Name)
        Dim POSPay As New Payment
        Dim RRN As String = Nothing
        If cm = 6 Then
            ' The direct call with e = Nothing asks for cheque number, date and bank. A menu click
            ' asks only for number and date and leaves the bank part empty.
            If e Is Nothing Then
                PayComplexSC.Close()
                PayComplexSC.NumberOnly = True
                PayComplexSC.Panel_Date.Visible = True
                PayComplexSC.CBBankID.Visible = True
                PayComplexSC.CBBankID.DataSource = CalraRel.Banks
                PayComplexSC.CBBankID.DisplayMember = "Name"
                PayComplexSC.CBBankID.ValueMember = "ID"
                PayComplexSC.LbBankID.Visible = True
                PayComplexSC.Text = "اطلاعات چک"
                PayComplexSC.InputLb.Text = "شماره چک"
                PayComplexSC.InputTxt.MaxLength = 11
                PayComplexSC.InputTxt.TextAlign = HorizontalAlignment.Center
                If PayComplexSC.ShowDialog() = DialogResult.OK Then
                    ' Packs the date combos as yyyymmdd digits, relying on VB converting the combo
                    ' texts to numbers.
                    Dim D As Integer = CInt(PayComplexSC.CB_Initial_Year.Text * 10000 + PayComplexSC.CB_Initial_Month.Text * 100 + PayComplexSC.CB_Initial_Day.Text)
                    ' Reference format: "number,yyyymmdd,bankID". PayComplex_Click copies it into
                    ' the cheque payment's RRN.
                    RRN = PayComplexSC.InputTxt.Text & "," & D.ToString & "," & PayComplexSC.CBBankID.SelectedValue
                Else
                    ' Cancelling the details dialog leaves both slots unchanged, so the account
                    ' stays unpicked.
                    Exit Sub
                End If
            Else
                PayComplexSC.Close()
                PayComplexSC.NumberOnly = True
                PayComplexSC.Panel_Date.Visible = True
                PayComplexSC.Text = "اطلاعات چک"
                PayComplexSC.InputLb.Text = "شماره کارت"
                PayComplexSC.InputTxt.MaxLength = 11
                PayComplexSC.InputTxt.TextAlign = HorizontalAlignment.Center
                If PayComplexSC.ShowDialog() = DialogResult.OK Then
                    Dim D As Integer = CInt(PayComplexSC.CB_Initial_Year.Text * 10000 + PayComplexSC.CB_Initial_Month.Text * 100 + PayComplexSC.CB_Initial_Day.Text)
                    RRN = PayComplexSC.InputTxt.Text & "," & D.ToString & ","
                Else
                    Exit Sub
                End If
            End If
        End If
        POSRRN(cm) = RRN
        POSAccountID(cm) = AccountID
    End Sub

    ''' <summary>
    ''' Keeps focus in a box until its text, without commas, is numeric. The credit box is not
    ''' included in this check.
    ''' </summary>
    Private Sub PayRSValidating(sender As TextBox, e As System.ComponentModel.CancelEventArgs) Handles PayBonTxt.Validating, PayCardTxt.Validating, PayCashTxt.Validating, PayInternetTxt.Validating, PayChequeTxt.Validating
        If Not IsNumeric(sender.Text.Replace(",", "")) Then e.Cancel = True
    End Sub

End Class
End Namespace
