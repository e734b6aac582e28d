' Runs the payment step for the current bill held in BillFactureBasketItem. On load it checks and
' sums the existing payments, fills the price, discount, tax, courier and payable boxes, and loads
' the selectable accounts into PaymentAccounts. Every payment button goes through PayAll_Click,
' which accepts the existing payments, hands off to ComplexPayForm, or shows an account menu whose
' items carry the payment type in Name and the account in Tag. OrderItemsPayBillEvent then
' collects cheque, loan or receipt details through GetValueDlg, rebuilds the payment list with
' separate courier (AccountID 1) and tax (AccountID 2) lines, stores it on the bill and closes the
' form with OK.
Namespace RenreNo
Public Class SetPayBillFacture
    ''' <summary>
    ''' Set to True only when the combined-payment button was used; every click first resets it to
    ''' False, so after the dialog closes it reflects the last button pressed.
    ''' </summary>
    Public ComplexPay As Boolean
    Public DiscountPercent As Integer
    Public Discount As Long
    Public TotalPrice As Long
    ''' <summary>
    ''' Rebuilt empty on each button click and filled by OrderItemsPayBillEvent before being copied
    ''' into BillFactureBasketItem.Payments.
    ''' </summary>
    Public _Payment As New List(Of Payment)
    ''' <summary>
    ''' Read only in the payable expression in the load handler, where both branches of the If give
    ''' a courier factor of 1.
    ''' </summary>
    Public Order_Purchase as Boolean
    Private Sub SetPayBillFacture_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub SetPayBillFacture_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            KeyPreview = True
            StartPosition = FormStartPosition.Manual
            ' KeyPreview lets the form see Escape before the focused control does, so the KeyDown
            ' handler can close it.
            Location = New Point(500, 300)
            TotalPrice = BillFactureBasketItem.TotalPrice
            Dim PayxAray As New List(Of Payment)
            Dim Tot As UInt64 = 0
            Dim vbnThiePays = New List(Of Payment)
            ' Negative amounts are forced to zero and reported, and they are left out of Tot, so
            ' Tot sums only non-negative payments.
            If BillFactureBasketItem.Payments IsNot Nothing Then
                For i As Integer = BillFactureBasketItem.Payments.Count - 1 To 0 Step - 1
                    If BillFactureBasketItem.Payments(i).Amount < 0 Then
                        BillFactureBasketItem.Payments(i).Amount = 0
                        MsgBox("پرداخت منفی وجود دارد", vbCritical Or vbMsgBoxRight Or vbMsgBoxRtlReading, My.Resources.CaptionError)
                        Continue For
                    End If
                    Tot += BillFactureBasketItem.Payments(i).Amount
                Next
                ' A null first entry clears the whole Payments array, which later hides OKButt.
                ' Otherwise vbnThiePays keeps only real payment lines and drops the courier
                ' (AccountID 1) and tax (AccountID 2) lines that OrderItemsPayBillEvent adds.
                If BillFactureBasketItem.Payments.Length > 0 AndAlso BillFactureBasketItem.Payments(0) IsNot Nothing Then
                    vbnThiePays = BillFactureBasketItem.Payments.ToList.FindAll(Function(x) x.AccountID <> 2 And x.AccountID <> 1)
                Else
                    BillFactureBasketItem.Payments = Nothing
                End If
            End If
            Dim bPay As Boolean = False
            ' bPay needs at least two real payment lines and a summed total that equals the price
            ' expression below. It then selects the title that asks the user to finish the
            ' payments.
            If vbnThiePays.Count > 1 Then
                If Tot = ((TotalPrice - BillFactureBasketItem.Discount + BillFactureBasketItem.TaxAmount + BillFactureBasketItem.TollAmount + BillFactureBasketItem.CourierCost) + BillFactureBasketItem.TollAmount + BillFactureBasketItem.TaxAmount + BillFactureBasketItem.CourierCost) Then
                    bPay = True
                End If
            End If
            PayComplex.Visible = Setting_AllowedByMe.AllowedComplexPay
            If BillFactureBasketItem.Payments Is Nothing Then
                OKButt.Visible = False
            Else
                If BillFactureBasketItem.Payments IsNot Nothing AndAlso BillFactureBasketItem.Payments.Length > 0 AndAlso BillFactureBasketItem.Payments(0) IsNot Nothing Then
                    ' The title is changed only when no real payment line has PayBillTypeID 0. It
                    ' then shows either the completion request or the name of the first real
                    ' line's payment type, looked up in PayBillTypes by DataID.
                    If BillFactureBasketItem.Payments.ToList.FindIndex(Function(x) x.PayBillTypeID = 0 And x.AccountID <> 2 And x.AccountID <> 1) = -1 Then
                        If bPay = True Then
                            Me.Text = "پرداخت ترکیبی " & "(لطفا پرداختهای فاکتور را تکمیل نمایید یا دکمه انصراف را بزنید)"
                        Else
                            Dim vbnInt As integer = PayBillTypes.ToList.FindIndex(Function(x) x.DataID = vbnThiePays(0).PayBillTypeID)
                            Me.Text = If(vbnInt > -1, "پرداخت ترکیبی " & PayBillTypes(vbnInt).DataName, "پرداخت ترکیبی")
                        End If
                    End If
                End If
            End If
            Dim Labell As String = ""
            TPriceTxt.Text = Convert.ToUInt64(TotalPrice).ToString("N0")
            TPriceTxt.Enabled = False
            AddedValueTaxTxt.Enabled = False
            Discount = BillFactureBasketItem.Discount
            DiscountPercent = BillFactureBasketItem.DiscountPercent
            ' For a Long, Nothing means 0, so a zero discount falls to the Else branch and shows a
            ' plain 0.
            If Discount <> Nothing Then
                DiscountTxt.Text = Discount.ToString("N0")
            Else
                DiscountTxt.Text = 0
            End If
            AddedValueTaxTxt.Text = (BillFactureBasketItem.TollAmount + BillFactureBasketItem.TaxAmount).ToString("N0")
            CourierTxt.Text = BillFactureBasketItem.CourierCost.ToString("N0")
            ' Payable = total - discount + tax + toll + courier. For example, 1,000,000 - 50,000 +
            ' 90,000 + 0 + 20,000 = 1,060,000, shown as "1,060,000".
            PayPriceTxt.Text = ((TotalPrice - Discount + BillFactureBasketItem.TaxAmount + BillFactureBasketItem.TollAmount + ((If(Order_Purchase = True, 1, 1)) * BillFactureBasketItem.CourierCost)).ToString("N0"))
            MarketerShareTxt.Text = BillFactureBasketItem.MarketerShare.ToString("N0")
            ' The comparison is on the formatted text, so it matches only when the payable figure
            ' is exactly zero. Only the credit button is then left, widened and relabelled as a
            ' no-payment choice.
            If PayPriceTxt.Text = "0" Then
                PayCash.Visible = False
                PayCard.Visible = False
                PayCheque.Visible = False
                PayCredit.Size = New Size(PayCash.Width * 2, PayCash.Height)
                PayCredit.Text = "بدون پرداخت"
                PayComplex.Visible = False
            End If
            ' Runs last so the account menus built in PayAll_Click have PaymentAccounts to draw
            ' from.
            ReadAccount()
        Catch ex As Exception
            nLog(ex, True)
        End Try


    End Sub

    Public Sub ReadAccount()
        Try

            ' The query returns the cash and bank accounts. PaymentAccounts is resized to the row
            ' count, so an empty result gives a zero-length array (ReDim to -1) and the card and
            ' cash menus end up empty.
            Dim dt As DataTable = ActionDataBase_Global("اجرای " & Qoutes & "FillAccountsComboBox_1;" & AccountsList.Cashes & "," & AccountsList.BankAccounts & Qoutes, True, True, True, 30, False, True)
            ReDim PaymentAccounts(dt.Rows.Count - 1)
            Dim rowaarr As System.Data.DataRow
            For i As Integer = 0 To dt.Rows.Count - 1
                rowaarr = dt.Rows(i)
                With PaymentAccounts(i)
                    .DataID = rowaarr("DataID")
                    .DataName = rowaarr("DataDisplayMember")
                    ' DBNull columns become 0 so the typed fields never receive DBNull.
                    .IsParent = If(rowaarr("IsParent") Is DBNull.Value, 0, rowaarr("IsParent"))
                    .IsDefault = If(rowaarr("IsDefault") Is DBNull.Value, 0, rowaarr("IsDefault"))
                    .Barcode = If(rowaarr("Barcode") Is DBNull.Value, 0, rowaarr("Barcode"))
                    .PersID = If(rowaarr("PersID") Is DBNull.Value, 0, rowaarr("PersID"))
                    .DataTypeID = If(rowaarr("DataTypeID") Is DBNull.Value, 0, rowaarr("DataTypeID"))
                End With
            Next
        Catch ex As Exception
            nLog(ex, True)

        End Try
    End Sub

    Private Sub DiscountTxt_GotFocus(sender As TextBox, e As EventArgs) Handles DiscountTxt.GotFocus
        ' Selecting everything on focus means the first keystroke replaces the old discount
        ' instead of appending to it.
        sender.SelectAll()
    End Sub

    Private Sub DiscountTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DiscountTxt.KeyPress, MarketerShareTxt.KeyPress, AddedValueTaxTxt.KeyPress
        ' Only digits and control keys such as Backspace get through. Char.IsNumber also accepts
        ' non-Latin digit characters.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If Char.IsLetter(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Moves focus to the discount box once, then switches the timer off so it does not steal focus
    ''' again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        DiscountTxt.Focus()
        Timer1.Enabled = False
    End Sub
    Private Sub PayAll_Click(sender As Button, e As EventArgs) Handles OKButt.Click, PayCheque.Click, PayComplex.Click, PayCredit.Click, PayCard.Click, PayCash.Click, PayLendingButt.Click

        Try
            ' Each click starts from an empty list, so a cancelled detail dialog leaves _Payment
            ' empty and the bill's Payments untouched.
            _Payment = New List(Of Payment)
            ComplexPay = False
            If sender IsNot Nothing AndAlso sender.Name = OKButt.Name Then
                ' OK keeps the payments already on the bill and only closes the form.
                DialogResult = Windows.Forms.DialogResult.OK
            ElseIf sender IsNot Nothing AndAlso sender.Name = PayComplex.Name Then
                ComplexPayForm.Close()
                ' For FactureTypeID 14 the combined-payment grid shows its description column and
                ' hides its RRN column.
                If BillFactureBasketItem.FactureTypeID = 14 Then
                    ComplexPayForm.DGVPayBills.Columns(ComplexPayForm.Col_Description.Name).Visible = True
                    ComplexPayForm.DGVPayBills.Columns(ComplexPayForm.RRNCol.Name).Visible = False
                End If
                ' ComplexPayForm receives the formatted payable text plus courier and combined
                ' tax+toll figures, so it can split the same total this form shows.
                ComplexPayForm.TPriceTxt.Text = PayPriceTxt.Text
                ComplexPayForm.CourierCost = BillFactureBasketItem.CourierCost
                ComplexPayForm.AddedValueTax = BillFactureBasketItem.TaxAmount
                ComplexPayForm.AddedValueTax += BillFactureBasketItem.TollAmount
                ComplexPay = True
                ComplexPayForm.FactureTypeID = BillFactureBasketItem.FactureTypeID
                If ComplexPayForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    BillFactureBasketItem.MarketerShare = IIf(MarketerShareTxt.Text Is Nothing OrElse MarketerShareTxt.Text.Replace(",", "") = "", 0, MarketerShareTxt.Text.Replace(",", ""))
                    DialogResult = Windows.Forms.DialogResult.OK
                Else
                    DialogResult = Windows.Forms.DialogResult.Cancel
                End If
                Return
            Else
                If PayPriceTxt.Text = "" Then
                    Dim oZeroPrice As MsgBoxResult = MsgBox("مبلغ نمی تواند صفر باشد" & Chr(13) & Chr(10) & "عملیات مرحول ناموفق", vbCritical Or vbQuestion Or vbMsgBoxRight Or vbMsgBoxRtlReading, My.Resources.CaptionError)
                    Return
                Else
                    Dim mnuStrip As New ContextMenuStrip
                    mnuStrip.AutoClose = True
                    ' Disposal is queued with BeginInvoke so the strip is not disposed while it is
                    ' still raising its own Closed event.
                    AddHandler mnuStrip.Closed, Sub(s As Object, ev As ToolStripDropDownClosedEventArgs) mnuStrip.BeginInvoke(New MethodInvoker(AddressOf mnuStrip.Dispose))
                    Dim vType As Integer
                    Dim vbnTip As PaymentAccountItem()
                    ' Card accounts are those with DataID above 2 and DataTypeID not 1, and cash
                    ' accounts are those with DataTypeID 1. IDs 1 and 2 are kept out because the
                    ' payment list reserves them for the courier and tax lines.
                    If sender.Name = PayCard.Name Then
                        vbnTip = PaymentAccounts.ToList.FindAll(Function(x) x.DataID > 2 And x.DataTypeID <> 1).ToArray
                        vType = 2
                    ElseIf sender.Name = PayCredit.Name Then
                        vType = 5
                        Dim vbn As New ToolStripMenuItem
                        ' Name carries the payment type as text and Tag the account ID, and
                        ' OrderItemsPayBillEvent reads both back with CInt. Passing Nothing as e
                        ' marks a direct call rather than a menu click.
                        vbn.Name = vType
                        vbn.Tag = 0
                        OrderItemsPayBillEvent(vbn, Nothing)
                        Return
                    ElseIf sender.Name = PayCash.Name Then
                        vbnTip = PaymentAccounts.ToList.FindAll(Function(x) x.DataID > 2 And x.DataTypeID = 1).ToArray
                        vType = 1
                    ElseIf sender.Name = PayCheque.Name Then
                        vType = 6
                        ' For FactureTypeID 2, 12, 3 and 11 a cheque needs no account choice and
                        ' goes straight to the bank/tracking-code dialog. Other bill types choose
                        ' from the parent accounts.
                        If BillFactureBasketItem.FactureTypeID = 2 Or BillFactureBasketItem.FactureTypeID = 12 Or BillFactureBasketItem.FactureTypeID = 3 Or BillFactureBasketItem.FactureTypeID = 11 Then
                            Dim vbn As New ToolStripMenuItem
                            vbn.Name = vType
                            vbn.Tag = 0
                            OrderItemsPayBillEvent(vbn, Nothing)
                            Return
                        Else

                            vbnTip = PaymentAccounts.ToList.FindAll(Function(x) x.IsParent).ToArray
                        End If
                    ElseIf sender.Name = PayLendingButt.Name Then
                        vType = 0
                        Dim vbn As New ToolStripMenuItem
                        vbn.Name = vType
                        vbn.Tag = 0
                        OrderItemsPayBillEvent(vbn, Nothing)
                        Return
                    End If

                    For Each itm As PaymentAccountItem In vbnTip
                        With itm
                            With mnuStrip.Items.Add(.DataName)
                                .Name = vType
                                .Tag = itm.DataID
                                AddHandler .Click, AddressOf OrderItemsPayBillEvent
                            End With
                        End With
                    Next

                    ' An empty menu, for example when ReadAccount returned no matching rows, is
                    ' reported instead of being shown.
                    If mnuStrip.Items Is Nothing OrElse mnuStrip.Items.Count = 0 Then
                        Dim oZeroPrice As MsgBoxResult = MsgBox("با این دسترسی نمی تواند صورت پذیرد" & Chr(13) & Chr(10) & "عملیات مرحول ناموفق", vbCritical Or vbQuestion Or vbMsgBoxRight Or vbMsgBoxRtlReading, My.Resources.CaptionError)
                        Return
                    Else
                        ' Opens the account menu at the top-left corner of the clicked button.
                        mnuStrip.Show(sender, New Point(0, 0))

                    End If
                End If
            End If
        Catch ex As Exception
            nLog(ex, True)
        End Try

    End Sub

    Private Sub OrderItemsPayBillEvent(sender As ToolStripMenuItem, e As System.EventArgs)
        Dim vbnAccountID As Integer = CInt(sender.Tag)
        Dim vbnType As Integer = CInt(sender.Name)
        Dim vbnitm As New Payment
        Dim vbnrrn As String = Nothing
        Dim vbnDate As Integer
        Dim vbndesc As String
        ' Type 6 is a cheque. A direct call (e is Nothing) asks for a bank and tracking code,
        ' while a menu click asks for a cheque number against the chosen account.
        If vbnType = 6 Then
            If e Is Nothing Then
                GetValueDlg.Close()
                GetValueDlg.NumberOnly = True
                GetValueDlg.Panel_Date.Visible = True
                GetValueDlg.CBBankID.Visible = True
                GetValueDlg.CBBankID.DataSource = BankNames
                GetValueDlg.CBBankID.DisplayMember = "DataDisplayMember"
                GetValueDlg.CBBankID.ValueMember = "PersID"
                GetValueDlg.LbBankID.Visible = True
                GetValueDlg.Text = "اطلاعات چک"
                GetValueDlg.InputLb.Text = "کد رهگیری :"
                GetValueDlg.InputTxt.MaxLength = 11
                GetValueDlg.InputTxt.TextAlign = HorizontalAlignment.Center
                If BillFactureBasketItem.Payments IsNot Nothing Then
                    Dim vbnIndex As Integer = BillFactureBasketItem.Payments.ToList.FindIndex(Function(x) x.AccountID <> 1 And x.AccountID <> 2 And x.PayBillTypeID = 6)
                    If vbnIndex > -1 Then
                        ' Bank cheques store the bank ID times 1000 as AccountID, so bank 17 is
                        ' saved as 17000 and 17000 \ 1000 brings back 17 to preselect it.
                        GetValueDlg.CBBankID.SelectedValue = BillFactureBasketItem.Payments(vbnIndex).AccountID \ 1000
                        GetValueDlg.Defualt_Txt = BillFactureBasketItem.Payments(vbnIndex).RRN
                        GetValueDlg.Defualt_Date = BillFactureBasketItem.Payments(vbnIndex).DueDate
                    End If
                End If
                If GetValueDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The date is packed as year*10000 + month*100 + day, so month 5 and day 9
                    ' contribute 509 to the number.
                    vbnDate = GetValueDlg.CB_Initial_Year.Text * 10000 + GetValueDlg.CB_Initial_Month.Text * 100 + GetValueDlg.CB_Initial_Day.Text
                    vbnrrn = GetValueDlg.InputTxt.Text
                    vbnAccountID = GetValueDlg.CBBankID.SelectedValue * 1000
                Else
                    Return
                End If
            Else
                GetValueDlg.Close()
                GetValueDlg.NumberOnly = True
                GetValueDlg.Panel_Date.Visible = True
                GetValueDlg.Text = "اطلاعات چک"
                GetValueDlg.InputLb.Text = "شماره چک :"
                GetValueDlg.InputTxt.MaxLength = 11
                GetValueDlg.InputTxt.TextAlign = HorizontalAlignment.Center
                If BillFactureBasketItem.Payments IsNot Nothing Then
                    ' Here the prefill also has to match the account picked from the menu, so each
                    ' account shows its own earlier cheque.
                    Dim vbnIndex As Integer = BillFactureBasketItem.Payments.ToList.FindIndex(Function(x) x.AccountID <> 1 And x.AccountID <> 2 And x.PayBillTypeID = 6 And x.AccountID = vbnAccountID)
                    If vbnIndex > -1 Then
                        GetValueDlg.Defualt_Txt = BillFactureBasketItem.Payments(vbnIndex).RRN
                        GetValueDlg.Defualt_Date = BillFactureBasketItem.Payments(vbnIndex).DueDate
                    End If
                End If
                If GetValueDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim vbnY As Integer = GetValueDlg.CB_Initial_Year.Text
                    Dim vbnm As Integer = GetValueDlg.CB_Initial_Month.Text
                    vbnDate = (vbnY * 10000 + vbnm * 100 + GetValueDlg.CB_Initial_Day.Text)
                    vbnrrn = GetValueDlg.InputTxt.Text & ""
                Else
                    Return
                End If
            End If
        ElseIf vbnType = 5 Then
            GetValueDlg.Close()
            GetValueDlg.NumberOnly = False
            ' The loan title is optional and free text. An earlier DueDate is reused only when it
            ' is positive.
            GetValueDlg.InputTxt_Optional = True
            GetValueDlg.Panel_Date.Visible = True
            GetValueDlg.Text = "اطلاعات وام"
            GetValueDlg.InputLb.Text = "عنوان وام :"
            GetValueDlg.InputTxt.Visible = True
            GetValueDlg.InputTxt.Text = ""
            If BillFactureBasketItem.Payments IsNot Nothing Then
                Dim vbnIndex As Integer = BillFactureBasketItem.Payments.ToList.FindIndex(Function(x) x.AccountID <> 1 And x.AccountID <> 2 And x.PayBillTypeID = 5)
                If BillFactureBasketItem.Payments IsNot Nothing AndAlso vbnIndex > -1 Then
                    If BillFactureBasketItem.Payments(vbnIndex).DueDate > 0 Then
                        GetValueDlg.Defualt_Date = BillFactureBasketItem.Payments(vbnIndex).DueDate
                    End If
                    GetValueDlg.InputTxt.Text = BillFactureBasketItem.Payments(vbnIndex).Description
                End If
            End If
            If GetValueDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                vbnDate = GetValueDlg.CB_Initial_Year.Text * 10000 + GetValueDlg.CB_Initial_Month.Text * 100 + GetValueDlg.CB_Initial_Day.Text
                vbndesc = GetValueDlg.InputTxt.Text
            Else
                Return
            End If
        ElseIf vbnType = 2 Then
            GetValueDlg.Close()
            GetValueDlg.NumberOnly = True
            GetValueDlg.Panel_Date.Visible = True
            GetValueDlg.Text = "اطلاعات رسید"
            GetValueDlg.InputLb.Text = "کد رهگیری :"
            GetValueDlg.InputTxt.MaxLength = 11
            GetValueDlg.InputTxt.TextAlign = HorizontalAlignment.Center
            If BillFactureBasketItem.Payments IsNot Nothing Then
                Dim vbnIndex As Integer = BillFactureBasketItem.Payments.ToList.FindIndex(Function(x) x.AccountID <> 1 And x.AccountID <> 2 And x.PayBillTypeID = 2)
                If vbnIndex > -1 Then
                    GetValueDlg.Defualt_Txt = BillFactureBasketItem.Payments(vbnIndex).RRN
                    GetValueDlg.Defualt_Date = BillFactureBasketItem.Payments(vbnIndex).DueDate
                End If
            End If
            If GetValueDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim vbnY As Integer = GetValueDlg.CB_Initial_Year.Text
                Dim vbnm As Integer = GetValueDlg.CB_Initial_Month.Text
                vbnDate = (vbnY * 10000 + vbnm * 100 + GetValueDlg.CB_Initial_Day.Text)
                vbnrrn = GetValueDlg.InputTxt.Text
            Else
                Return
            End If
        End If
        ' Courier and tax get their own lines with the reserved AccountIDs 1 and 2, using the same
        ' payment type as the main line.
        If BillFactureBasketItem.CourierCost > 0 Then
            vbnitm = New Payment
            vbnitm.Amount = BillFactureBasketItem.CourierCost
            vbnitm.RRN = ""
            vbnitm.AccountID = 1
            vbnitm.PayBillTypeID = vbnType
            _Payment.Add(vbnitm)
        End If
        If BillFactureBasketItem.TaxAmount + BillFactureBasketItem.TollAmount > 0 Then
            vbnitm = New Payment
            ' An empty tax box is set to 0 first so the conversion to Amount does not fail.
            If AddedValueTaxTxt.Text = "" Then AddedValueTaxTxt.Text = 0
            vbnitm.Amount = AddedValueTaxTxt.Text
            vbnitm.RRN = ""
            vbnitm.AccountID = 2
            vbnitm.PayBillTypeID = vbnType
            _Payment.Add(vbnitm)
        End If
        vbnitm = New Payment
        vbnitm.PayBillTypeID = vbnType
        vbnitm.RRN = vbnrrn
        vbnitm.AccountID = vbnAccountID
        vbnitm.DueDate = vbnDate
        vbnitm.Description = vbndesc
        ' The main line carries the full payable text, which already includes courier and tax,
        ' converted from the comma-formatted string.
        vbnitm.Amount = PayPriceTxt.Text
        _Payment.Add(vbnitm)
        ' The bill's previous payments are replaced outright by the list built in this call.
        BillFactureBasketItem.Payments = _Payment.ToArray
        ' Commas are stripped from the marketer share, and an empty box stores 0.
        BillFactureBasketItem.MarketerShare = IIf(MarketerShareTxt.Text Is Nothing OrElse MarketerShareTxt.Text.Replace(",", "") = "", 0, MarketerShareTxt.Text.Replace(",", ""))
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
End Namespace
