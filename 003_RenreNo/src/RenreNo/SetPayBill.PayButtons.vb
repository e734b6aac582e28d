' Turns the payment window's five buttons into a list of Payment entries that the caller reads
' once the dialog closes with OK. One shared click handler first deals with a busy POS port. It
' then validates the order and customer fields and copies them into form fields. Finally it
' branches on the clicked button: card, bonus, credit, complex or plain save. In each branch,
' courier cost and value-added tax become their own cash entries ahead of the main amount, and
' most amounts are the typed text multiplied by TomanConvert.
Imports System.Math
Imports System.Net.Mail
Imports NorberiaUtils
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.Text
Imports Newtonsoft.Json
Imports RenreNo.SetPayBank

Namespace RenreNo
Partial Public Class SetPayBill
    Inherits Form

    ''' <summary>
    ''' The Save path also runs when sender is Nothing, so the handler can be called directly to
    ''' save. Any exception thrown anywhere below is reported through ShowError instead of escaping
    ''' the form.
    ''' </summary>
    Private Sub Pay_Butt_Click(sender As Button, e As EventArgs) Handles PayBon.Click, PayCard.Click, PayComplex.Click, PayCredit.Click, SaveButt.Click
        Try

            ' A busy POS port blocks a new payment. Answering Yes closes and disposes the port,
            ' clears Raised and ends the click. Answering No falls through and carries on with a
            ' normal payment. When the bank test fails or the device is still waiting, an
            ' information box is shown and the click ends.
            If POSBusy Then
                If BMFunctions.Banks(BigMarket.TheSales.CardNumberID).Contains("") AndAlso BMFunctions.Banks(BigMarket.TheSales.CardNumberID).Contains("") AndAlso Not thePos.theSamanPOS.WaitVal Then
                    If MsgBox("", vbExclamation + vbYesNo + vbMsgBoxRight + vbMsgBoxRtlReading, "") = MsgBoxResult.Yes Then
                        thePos.theSamanPOS.Port_Dispose()
                        thePos.theSamanPOS.PortClose()
                        thePos.theSamanPOS.Port_Dispose()
                        thePos.Raised = False
                        thePos.PortClose("")
                        Return
                    End If
                Else
                    MsgBox("", vbMsgBoxRight + vbMsgBoxRtlReading, "")
                    Return
                End If
            End If

            ' Each click starts from an empty payment list, so entries from an earlier, aborted
            ' click never reach the caller.
            _Payment = New List(Of Payment)

            ' Field checks run in order and stop at the first failure with a prompt. Nothing
            ' further is stored once one fails, although fields already copied above that point
            ' keep their new values.
            If CBDeliveryType.Text = "" OrElse CBDeliveryType.SelectedValue = 0 Then
                MsgBox("دسته بندی را انتخاب کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            ElseIf CBSaloon.Visible AndAlso CBSaloon.Enabled AndAlso CBSaloon.Text = "" Then
                MsgBox("نام میز را انتخاب کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End If
            DeliveryTypeID = CInt(CBDeliveryType.SelectedValue)

            ' A table is kept only for the Dinner delivery type. Every other type stores 0, even
            ' if a table is still selected.
            If CBDeliveryType.SelectedValue = Deliveries.Dinner Then
                SaloonID = CInt(CBSaloon.SelectedValue)
            Else
                SaloonID = 0
            End If

            CustomerCode = CInt(NUDCustomerCode.Value)

            ' A company counts only when the combo is visible and has both a value and text.
            ' Otherwise CompanyID becomes 0 and CompanyName keeps whatever it held before.
            If CBCompany.Visible AndAlso CBCompany.SelectedValue IsNot Nothing AndAlso CBCompany.Text <> "" Then
                CompanyID = CInt(CBCompany.SelectedValue)
                CompanyName = CBCompany.Text
            Else
                CompanyID = 0
            End If

            Try
                ' A selected value that cannot convert to an integer aborts the click with a
                ' request for the pager number.
                PagerNumber = CInt(CBPagerNumber.SelectedValue)
            Catch ex As Exception
                MsgBox("لطفا شماره پیجر را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End Try

            Try
                ' The courier cost text is stored in the same unit as every other amount. For a
                ' factor of 10, "1500" becomes 15000.
                CourierCost = CDbl(CourierCostTxt.Text) * TomanConvert
            Catch ex As Exception
                MsgBox("مقدار درست برای کرایه پیک را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End Try
            ' With spaces removed, a national code shorter than 10 characters is rejected. A
            ' longer one must also parse as a whole number before it is stored. A blank code is
            ' rejected only when BigMarket.Required.MelliCode is set.
            If MelliCodeTxt.Visible AndAlso MelliCodeTxt.Text IsNot Nothing AndAlso MelliCodeTxt.Text.Replace(" ", "").Length < 10 AndAlso MelliCodeTxt.Text.Replace(" ", "") <> "" Then
                MsgBox("لطفا کد ملی صحیح را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            ElseIf MelliCodeTxt.Visible AndAlso MelliCodeTxt.Text.Replace(" ", "") <> "" Then
                Try
                    Dim melliNumber As ULong = System.Convert.ToInt64(MelliCodeTxt.Text)
                Catch ex As Exception
                    MsgBox("لطفا کد ملی صحیح را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                    Return
                End Try
                MelliCode = MelliCodeTxt.Text
            ElseIf MelliCodeTxt.Visible AndAlso (MelliCodeTxt.Text Is Nothing OrElse MelliCodeTxt.Text.Replace(" ", "") = "") AndAlso BigMarket.Required.MelliCode Then
                MsgBox("لطفا کد ملی را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End If
            ' Only an 11-character mobile is kept. Other non-blank text (apart from a lone "_") is
            ' rejected, and blank text is rejected when a mobile is required. In every remaining
            ' case the box is cleared and Mobile is left unchanged.
            If MobileTxt.Text IsNot Nothing AndAlso MobileTxt.Text.Length = 11 Then
                Mobile = MobileTxt.Text
            ElseIf MobileTxt.Text IsNot Nothing AndAlso MobileTxt.Text <> "" AndAlso MobileTxt.Text <> "_" Then
                MsgBox(MobileTxt.Text & "   شماره موبایل را کامل وارد کنید!", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")

                Return
            ElseIf MobileTxt.Visible AndAlso (MobileTxt.Text Is Nothing OrElse MobileTxt.Text = "") AndAlso BigMarket.Required.Mobile Then
                MsgBox("لطفا شماره موبایل را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            Else
                MobileTxt.Text = Nothing
            End If
            If FullNameTxt.Visible AndAlso (FullNameTxt.Text Is Nothing OrElse FullNameTxt.Text.Replace(" ", "") = "") AndAlso BigMarket.Required.FullName Then
                MsgBox("لطفا نام و نام خانوادگی را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End If
            If FatherNameTxt.Visible AndAlso (FatherNameTxt.Text Is Nothing OrElse FatherNameTxt.Text.Replace(" ", "") = "") AndAlso BigMarket.Required.FatherName Then
                MsgBox("لطفا نام پدر را وارد کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End If

            ' The amount counts as missing if it is Nothing, blank after removing spaces, or made
            ' only of mask underscores.
            If PayPriceTxt.Enabled AndAlso PayPriceTxt.Visible AndAlso
                (PayPriceTxt.Text Is Nothing OrElse
                PayPriceTxt.Text.Replace(" ", "") = "" OrElse PayPriceTxt.Text.Replace("_", "") = "") AndAlso BigMarket.Required.PayPrice Then
                MsgBox("مبلغ وارد نشده" & vbNewLine & "Amount is not entered", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End If
            If NUD_Age.Visible AndAlso NUD_Age.Value = 0 AndAlso BigMarket.Required.Age Then
                MsgBox("سن وارد نشده است", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End If

            ' With Or, both DBNull and Nothing are tested, so either one counts as no company
            ' chosen.
            If CBCompany.Visible AndAlso (CBCompany.SelectedValue Is DBNull.Value Or CBCompany.SelectedValue Is Nothing) AndAlso BigMarket.Required.Company Then

                MsgBox(" لطفا شرکت یا بانک را انتخاب کنید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                Return
            End If

            ComplexPay = False

            ' Card payment: courier and tax are added as cash entries first, then the card amount
            ' is handled by PayCard_Func or by the chosen bank.
            If Not sender Is Nothing AndAlso sender.Name = PayCard.Name Then
                Dim payTemp As New Payment
                _Payment = New List(Of Payment)
                If CourierCost > 0 Then
                    payTemp = New Payment
                    payTemp.Amount = CourierCost
                    payTemp.RRN = ""
                    payTemp.AccountID = RenreNo.AccountType.Cafe
                    payTemp.PayBillTypeID = PayBillType.Cash
                    _Payment.Add(payTemp)
                End If
                ' The test reads the AddedValueTax field, but the amount is taken from the tax
                ' text box.
                If Not AddedValueTax <= 0 Then
                    payTemp = New Payment
                    payTemp.Amount = CDbl(AddedValueTaxTxt.Text) * TomanConvert
                    payTemp.RRN = ""
                    payTemp.AccountID = RenreNo.AccountType.Tax
                    payTemp.PayBillTypeID = PayBillType.Cash
                    _Payment.Add(payTemp)
                End If


                ' With a single configured bank, index 0 is used directly. With several, a menu
                ' pops up and BankChecked receives the choice.
                If BMFunctions.Banks.Length = 1 Then
                    BigMarket.TheSales.CardNumberID = 0
                    PayCard_Func(CDbl(PayPriceTxt.Text) * TomanConvert)

                Else
                    Dim MenuCard As New ContextMenuStrip
                    MenuCard.AutoClose = True
                    Dim c As Integer

                    For c = 0 To BMFunctions.Banks.Length - 1
                        ' Each bank entry is comma-separated and its first field is the menu
                        ' caption. The Tag joins the bank index and the converted amount with a
                        ' comma, so the second bank with 25000 gives "1,25000".
                        Dim item = MenuCard.Items.Add(BMFunctions.Banks(c).Split(",")(0))
                        item.Name = BMFunctions.Banks(c).Split(",")(0)
                        item.Tag = c & "," & CDbl(PayPriceTxt.Text) * TomanConvert
                        AddHandler item.Click, AddressOf BankChecked
                    Next
                    ' An empty bank list means no card payment is possible, so the user is told to
                    ' contact the person in charge.
                    If MenuCard.Items Is Nothing OrElse MenuCard.Items.Count = 0 Then
                        MsgBox("لطفا با مسئول مربوطه تماس بگیرید", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                        Return
                    End If
                    MenuCard.Show(sender, New Point(0, 0))


                End If
            ElseIf Not sender Is Nothing AndAlso sender.Name = PayBon.Name Then
                ' Bonus payment: a customer with a nonzero bonus has the card bonus read by query.
                ' A DBNull result counts as 0.
                tempBon = 0
                Dim tempBon2 As String = ""
                Dim cardBonus As ULong = 0
                If BigMarket.TheSales.CustomersBonuse <> 0 Then
                    Dim dtcbons As DataTable = Get_DataTable("" & BigMarket.TheSales.Remained.ToString() & "", True, True, True, 30, False, True)
                    cardBonus = CULng(If(dtcbons.Rows(0)(0) Is DBNull.Value, 0, dtcbons.Rows(0)(0)))
                End If


                ' PayBon_func decides whether the bonus payment succeeded. On False the dialog
                ' stays open with no result.
                If Not PayBon_func(CDbl(PayPriceTxt.Text) * TomanConvert, tempBon2, CInt(cardBonus), PayBon) Then
                    Exit Sub
                End If
                DialogResult = DialogResult.OK
            ElseIf Not sender Is Nothing AndAlso sender.Name = PayCredit.Name Then
                Dim RRN As String = ""
                ' Credit needs a customer. A positive code in NUDCustomerCode is looked up in the
                ' customer table, and otherwise the selection dialog is shown. Cancelling that
                ' dialog ends the click.
                If BigMarket.theCustomer.SelectedCustomerCode = 0 Then
                    SelectCustomer_Frm.Close()
                    Dim dt As DataTable = Get_DataTable("", True, True, True, 30, False, True)
                    SelectCustomer_Frm.theTypeID = SelectCustomer.TypeID.Customer
                    If NUDCustomerCode.Value > 0 Then
                        Dim rows As DataRow() = dt.Select("CustomerCode=" & NUDCustomerCode.Value)
                        If rows.Length > 0 Then
                            BigMarket.theCustomer.SelectedCustomerCode = rows(0)("CustomerID")
                            BigMarket.theCustomer.SelectedCustomerName = rows(0)("Name")
                            BigMarket.theCustomer.SelectedCustomerCode = rows(0)("CustomerID")
                            If rows(0)("Price") IsNot Nothing AndAlso Not rows(0)("Price") Is DBNull.Value Then
                                BigMarket.theCustomer.DefaultPriceListID = rows(0)("Price")
                            End If
                            ' Mobile is preferred. Tel is used only when Mobile is Nothing, DBNull
                            ' or empty. If both are missing, the earlier value is kept.
                            If rows(0)("Mobile") IsNot Nothing AndAlso rows(0)("Mobile") IsNot DBNull.Value AndAlso rows(0)("Mobile") <> "" Then
                                BigMarket.theCustomer.Mobile = rows(0)("Mobile")
                            ElseIf rows(0)("Tel") IsNot Nothing AndAlso rows(0)("Tel") IsNot DBNull.Value AndAlso rows(0)("Tel") <> "" Then
                                BigMarket.theCustomer.Mobile = rows(0)("Tel")
                            End If
                        End If

                    Else
                        SelectCustomer_Frm.DGVCustomer.DataSource = dt
                        SelectCustomer_Frm.AddButt.Visible = True
                        If SelectCustomer_Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                            If SelectCustomer_Frm.ro("Name") Is DBNull.Value Then
                                MsgBox("", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                            Else
                                BigMarket.theCustomer.SelectedCustomerName = SelectCustomer_Frm.ro("Name")
                                BigMarket.theCustomer.SelectedCustomerCode = SelectCustomer_Frm.ro("CustomerID")
                                If SelectCustomer_Frm.ro("Price") IsNot Nothing AndAlso Not SelectCustomer_Frm.ro("Price") Is DBNull.Value Then
                                    BigMarket.theCustomer.DefaultPriceListID = SelectCustomer_Frm.ro("Price")
                                End If
                                If SelectCustomer_Frm.ro("Mobile") IsNot Nothing AndAlso SelectCustomer_Frm.ro("Mobile") IsNot DBNull.Value AndAlso SelectCustomer_Frm.ro("Mobile") <> "" Then
                                    BigMarket.theCustomer.Mobile = SelectCustomer_Frm.ro("Mobile")
                                ElseIf SelectCustomer_Frm.ro("Tel") IsNot Nothing AndAlso SelectCustomer_Frm.ro("Tel") IsNot DBNull.Value AndAlso SelectCustomer_Frm.ro("Tel") <> "" Then
                                    BigMarket.theCustomer.Mobile = SelectCustomer_Frm.ro("Tel")
                                End If
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                End If

                ' Empty button text means plain credit with no POS call. Otherwise PayCredit_func
                ' must succeed, and RRN is then stamped on the tax and credit entries.
                If Not PayCredit.Text = "" Then
                    If Not PayCredit_func(RRN) Then
                        Exit Sub
                    End If
                End If

                NUDCustomerCode.Value = BigMarket.theCustomer.SelectedCustomerCode
                FullNameTxt.Text = BigMarket.theCustomer.SelectedCustomerName
                ' The stored mobile is copied back to the box only when its first character,
                ' ignoring "_", is "0".
                If BigMarket.theCustomer.Mobile.Replace("_", "")(0) = "0" Then
                    MobileTxt.Text = BigMarket.theCustomer.Mobile

                End If
                CustomerCode = BigMarket.theCustomer.SelectedCustomerCode
                Dim creditPayment As New Payment
                If CourierCost > 0 Then
                    creditPayment = New Payment
                    creditPayment.Amount = CourierCost
                    creditPayment.RRN = ""
                    creditPayment.AccountID = RenreNo.AccountType.Cafe
                    creditPayment.PayBillTypeID = PayBillType.Cash
                    _Payment.Add(creditPayment)
                End If
                If Not AddedValueTax <= 0 Then
                    creditPayment = New Payment
                    creditPayment.Amount = CDbl(AddedValueTaxTxt.Text) * TomanConvert
                    creditPayment.RRN = RRN
                    creditPayment.AccountID = RenreNo.AccountType.Tax
                    creditPayment.PayBillTypeID = PayBillType.Cash
                    _Payment.Add(creditPayment)
                End If
                creditPayment = New Payment
                ' Empty button text records the entry as Credit; any other text records it as
                ' POSCredit.
                If (PayCredit.Text = "") Then
                    creditPayment.PayBillTypeID = PayBillType.Credit
                Else
                    creditPayment.PayBillTypeID = PayBillType.POSCredit

                End If
                creditPayment.Amount = CDbl(PayPriceTxt.Text) * TomanConvert
                creditPayment.RRN = RRN
                _Payment.Add(creditPayment)
                DialogResult = DialogResult.OK
            ElseIf Not sender Is Nothing AndAlso sender.Name = PayComplex.Name Then
                ' Complex payment hands the total, courier cost and tax to FinalFactor_Frm. That
                ' form's OK or Cancel becomes this dialog's result. The total is shown in display
                ' units with thousands grouping.
                FinalFactor_Frm.Close()
                FinalFactor_Frm.TPriceTxt.Text = (CDbl(PayPriceTxt.Text) * TomanConvert / TomanConvert).ToString("0,0")
                FinalFactor_Frm.PayCashTxt.Text = FinalFactor_Frm.TPriceTxt.Text
                FinalFactor_Frm.CourierCost = CourierCost
                FinalFactor_Frm.AddedValueTax = AddedValueTaxTxt.Text
                ComplexPay = True
                If FinalFactor_Frm.ShowDialog(Me) = DialogResult.OK Then
                    DialogResult = DialogResult.OK
                Else
                    DialogResult = DialogResult.Cancel
                End If
            ElseIf sender Is Nothing OrElse (Not sender Is Nothing AndAlso sender.Name = SaveButt.Name) Then
                Dim index As Integer
                ' If the sale already holds a Credit entry, its payments are reused unchanged.
                ' Otherwise courier, tax and main entries are built from the form.
                If BigMarket.TheSales.Payments IsNot Nothing AndAlso BigMarket.TheSales.Payments.ToList().FindIndex(Function(m) m.PayBillTypeID = PayBillType.Credit) <> -1 Then
                    _Payment = BigMarket.TheSales.Payments.ToList()
                Else
                    Dim TempPayment As New Payment
                    If CourierCost > 0 Then
                        TempPayment = New Payment
                        TempPayment.Amount = CourierCost
                        TempPayment.RRN = ""
                        TempPayment.AccountID = 1
                        ' For a courier-only sale, courier, tax and main entries get PayBillTypeID
                        ' 0 instead of Cash.
                        If OnlyCourier Then
                            TempPayment.PayBillTypeID = 0
                        Else
                            TempPayment.PayBillTypeID = PayBillType.Cash
                        End If
                        _Payment.Add(TempPayment)
                    End If
                    If Not AddedValueTax <= 0 Then
                        TempPayment = New Payment
                        ' A blank tax box is set to 0 first, so the conversion below cannot fail
                        ' on empty text.
                        If AddedValueTaxTxt.Text = "" Then
                            AddedValueTaxTxt.Text = 0
                        End If
                        TempPayment.Amount = CDbl(AddedValueTaxTxt.Text) * TomanConvert
                        TempPayment.RRN = ""
                        TempPayment.AccountID = 2
                        If OnlyCourier Then
                            TempPayment.PayBillTypeID = 0
                        Else
                            TempPayment.PayBillTypeID = PayBillType.Cash
                        End If
                        _Payment.Add(TempPayment)
                    End If

                    TempPayment = New Payment
                    ' Instalment saving reuses the PayBillTypeID of the sale's existing Credit
                    ' entry for the main amount.
                    If BigMarket.TheSales.Payments IsNot Nothing AndAlso sender.Text = "پرداخت اقساطی" Then

                        index = BigMarket.TheSales.Payments.ToList().FindIndex(Function(m) m.PayBillTypeID = PayBillType.Credit)
                        TempPayment.PayBillTypeID = BigMarket.TheSales.Payments(index).PayBillTypeID
                    Else
                        If OnlyCourier Then
                            TempPayment.PayBillTypeID = 0
                        Else
                            TempPayment.PayBillTypeID = PayBillType.Cash
                            TempPayment.AccountID = BMFunctions.NormalPayIndex
                        End If
                    End If

                    ' A blank amount with a 100 percent discount is taken as 0 and passed through
                    ' PayDiscount. Any other blank amount stops the save with a prompt.
                    If PayPriceTxt.Text = "" And DiscountPer.Value = 100 Then PayPriceTxt.Text = 0 : PayDiscount()
                    If PayPriceTxt.Text = "" Then
                        MsgBox("لطفا مقدار پرداخت را وارد کنید!", vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, "")
                        Exit Sub
                    End If
                    TempPayment.Amount = CDbl(PayPriceTxt.Text) * TomanConvert
                    _Payment.Add(TempPayment)
                End If
                DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            ' The second argument to ShowError is True for every failure in this handler.
            ShowError(ex, True)
        End Try
    End Sub
End Class
End Namespace
