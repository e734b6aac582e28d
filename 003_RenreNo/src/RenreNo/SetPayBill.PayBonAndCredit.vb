' Handles paying a bill by a sale reference (bon) or by a credit-customer date, and the discount
' box of the payment form. PayBon_func asks for a reference number and looks up the matching sale.
' It then either records a single bon payment or, when the amount entered is more than what is
' still owed, splits it into a bon part and a remainder paid by credit, cash or card. Both Pay
' functions pass the reference back through the ByRef _RRN argument and return False when the user
' cancels or the input fails, True otherwise. Each PayBon_func call that reaches the payment stage
' replaces the shared _Payment list.
Namespace RenreNo
Partial Public Class SetPayBill
    Inherits System.Windows.Forms.Form

#Region "Pay"

    ''' <summary>
    ''' _TPayBone is the amount the user wants to pay. _LastTPayBone is added back to what is owed,
    ''' so an earlier amount for this bill counts as still payable.
    ''' </summary>
    Public Function PayBon_func(ByVal _TPayBone As Integer, ByRef _RRN As String, ByVal _LastTPayBone As Integer, _sender As System.Windows.Forms.Button)
        ' Closing first lets the shared dialog be set up again and shown modally, since ShowDialog
        ' cannot be called on a form that is already visible.
        InputBox.Close()
        InputBox.Text = "Sale"
        InputBox.InputLb.Text = "Sale RRN"
        InputBox.InputTxt.MaxLength = 13
        InputBox.InputTxt.TextAlign = HorizontalAlignment.Center
        If InputBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _RRN = InputBox.InputTxt.Text
        Else
            Return False
        End If
        Try
            ' The conversion only checks that the reference is numeric; the parsed value is not
            ' kept, and the query converts _RRN again.
            Dim _UlongRRN As ULong = Convert.ToInt64(_RRN)
        Catch ex As Exception
            MsgBox("Please enter a number.", vbRtlReading + vbExclamation + vbRight, "System message")
            Return False
        End Try

        Dim SellTable As DataTable
        ' Only the first returned row is used below.
        SellTable = sqlGetDateTable("select S.PayDate as 'Date', REPLACE(cast(cast(S.PriceBeforeDis as Money) as varchar(30)), '.00', '') as 'Price', S.Discount, REPLACE(cast(cast(S.CourierCost as Money) as varchar(30)), '.00', '') as 'Courier', REPLACE(cast(cast(S.PriceBeforeDis + S.CourierCost - S.Discount as Money) as varchar(30)), '.00', '') as 'TPrice', S.Description from Sell as S inner join CUS_Person as P on P.PersonID = S.CustomerID where S.PayDate >= CONVERT(smalldatetime, cast(" & Convert.ToInt64(_RRN) & ", 10)) and S.ISRemoved = 0", True, True, True, 30UI, False, True)
        If SellTable.Rows.Count = 0 Then
            MsgBox("The Search Result Was Not Found", vbRtlReading + vbExclamation + vbRight, "System message")
            Return False
        Else
            ' The owed amount is TPrice minus LastPay (zero when null) plus _LastTPayBone. For
            ' example, TPrice 1000, LastPay 300 and _LastTPayBone 100 give 800; paying 1000 is
            ' more than 800, so this branch splits the payment. A null TPrice also takes this
            ' branch.
            If SellTable.Rows(0).Item("TPrice") Is DBNull.Value OrElse (SellTable.Rows(0).Item("TPrice") - If(SellTable.Rows(0).Item("LastPay") Is DBNull.Value, 0, SellTable.Rows(0).Item("LastPay")) + _LastTPayBone) < _TPayBone Then
                ' Amounts are held in minor units and divided by CurrencyFactor only for display.
                If MsgBox("The amount you owe is " & ((SellTable.Rows(0).Item("TPrice") - If(SellTable.Rows(0).Item("LastPay") Is DBNull.Value, 0, SellTable.Rows(0).Item("LastPay")) + _LastTPayBone) / CurrencyFactor) & CurrencySign & "." & ControlChars.Cr & "The amount you want to pay is " & (_TPayBone / CurrencyFactor) & CurrencySign & "." & ControlChars.Cr & ControlChars.Lf & "Do you agree?", vbRtlReading + vbYesNo + vbRight, "System message") = vbYes Then
                Else
                    Return False
                End If
                SellPriceAmount.Close()
                ' User permissions decide which payment methods the amount dialog offers.
                SellPriceAmount.PayCard.Visible = UserSetting.AccountingPermission
                SellPriceAmount.PayCredit.Visible = UserSetting.CreditCustomerPermission
                If SellPriceAmount.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    _Payment = New List(Of Payment)
                    Dim _payment_ As New Payment
                    ' Courier cost and value added tax are booked as separate cash lines on
                    ' accounts 1 and 2, ahead of the bon line.
                    If CourierCost > 0 Then
                        _payment_ = New Payment
                        _payment_.Amount = CourierCost
                        _payment_.RRN = ""
                        _payment_.AccountID = 1
                        _payment_.PayBillTypeID = PayBillType.Cash
                        _Payment.Add(_payment_)
                    End If
                    If AddedValueTax > 0 Then
                        _payment_ = New Payment
                        _payment_.Amount = AddedValueTaxTxt.Text * CurrencyFactor
                        _payment_.RRN = ""
                        _payment_.AccountID = 2
                        _payment_.PayBillTypeID = PayBillType.Cash
                        _Payment.Add(_payment_)
                    End If

                    ' With the example above, FinalTPayBone is 800, and the remainder given to the
                    ' chosen method is 1000 - 800 = 200.
                    Dim FinalTPayBone As Integer = (SellTable.Rows(0).Item("TPrice") - If(SellTable.Rows(0).Item("LastPay") Is DBNull.Value, 0, SellTable.Rows(0).Item("LastPay")) + _LastTPayBone)
                    'Get Sell Payment
                    _payment_ = New Payment
                    _payment_.PayBillTypeID = PayBillType.Bon
                    _payment_.Amount = FinalTPayBone
                    _payment_.RRN = _RRN
                    _Payment.Add(_payment_)

                    ' thePayType 5 records the remainder as customer credit, 1 as cash and 2 as a
                    ' card payment; any other value adds no remainder line.
                    If SellPriceAmount.thePayType = 5 Then
                        _payment_ = New Payment
                        _payment_.PayBillTypeID = PayBillType.Credit

                        _payment_.Amount = _TPayBone - FinalTPayBone

                        _payment_.RRN = _RRN
                        _Payment.Add(_payment_)
                    ElseIf SellPriceAmount.thePayType = 1 Then
                        _payment_ = New Payment
                        _payment_.PayBillTypeID = PayBillType.Cash
                        _payment_.Amount = _TPayBone - FinalTPayBone
                        _payment_.RRN = _RRN
                        _Payment.Add(_payment_)
                    ElseIf SellPriceAmount.thePayType = 2 Then
                        ' With one configured card, that card is charged directly. Otherwise a
                        ' menu lists each card by the text before its first comma, and each Tag
                        ' holds the card index and the remainder, joined by " ,", for the
                        ' PayCard_Payment handler.
                        If UserSetting.GlobalCardNumberArray.Length = 1 Then
                            PayInfo.GlobalPayBillCard = 0
                            PayCard_Func(_TPayBone - FinalTPayBone)
                        Else
                            Dim cms As New ContextMenuStrip
                            cms.AutoClose = True
                            For I As Integer = 0 To UserSetting.GlobalCardNumberArray.Length - 1
                                Dim contextOS As ToolStripItem
                                contextOS = cms.Items.Add(UserSetting.GlobalCardNumberArray(I).Split(",")(0))
                                contextOS.Name = UserSetting.GlobalCardNumberArray(I).Split(",")(0)
                                contextOS.Tag = I & " ," & (_TPayBone - FinalTPayBone)
                                AddHandler contextOS.Click, AddressOf PayCard_Payment
                            Next
                            If cms.Items Is Nothing OrElse cms.Items.Count = 0 Then
                                MsgBox("No card number is defined for card payment.", vbRtlReading + vbExclamation + vbRight, "System message")
                            Else
                                ' The menu is shown without waiting, so the function returns True
                                ' before a card is picked.
                                cms.Show(_sender, New System.Drawing.Point(0, 0))
                            End If
                        End If
                    End If
                Else
                    Return False
                End If
            Else
                ' Reached when the amount to pay does not exceed what is owed; the user confirms
                ' against the customer name and description.
                Dim _PersonDialogResult As DialogResult = MsgBox("Customer Name : " & SellTable.Rows(0).Item("FirstName") & ControlChars.Cr & "Description : " & SellTable.Rows(0).Item("Description") & ControlChars.Cr & "IS Pay ", vbRtlReading + vbYesNo + vbQuestion + vbRight, "Confirm payment?")
                If _PersonDialogResult <> Windows.Forms.DialogResult.Yes Then
                    Return False
                Else
                    ' The confirmed customer name is kept in FullName for later use by the form.
                    FullName = SellTable.Rows(0).Item("FirstName")

                    _Payment = New List(Of Payment)
                    Dim _payment_ As New Payment
                    If CourierCost > 0 Then
                        _payment_ = New Payment
                        _payment_.Amount = CourierCost
                        _payment_.RRN = ""
                        _payment_.AccountID = 1
                        _payment_.PayBillTypeID = PayBillType.Cash
                        _Payment.Add(_payment_)
                    End If
                    If AddedValueTax > 0 Then
                        _payment_ = New Payment
                        _payment_.Amount = AddedValueTaxTxt.Text * CurrencyFactor
                        _payment_.RRN = _RRN
                        _payment_.AccountID = 2
                        _payment_.PayBillTypeID = PayBillType.Cash
                        _Payment.Add(_payment_)
                    End If
                    _payment_ = New Payment
                    _payment_.PayBillTypeID = PayBillType.Bon
                    ' Here the bon amount comes from the typed price scaled by CurrencyFactor, not
                    ' from the sale row.
                    _payment_.Amount = PayPriceTxt.Text * CurrencyFactor
                    _payment_.RRN = _RRN
                    _Payment.Add(_payment_)
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows the date panel instead of the text box and returns the chosen date through _RRN.
    ''' </summary>
    Public Function PayCredit_func(ByRef _RRN As String)
        InputBox.Close()
        InputBox.Text = "Credit Customer"
        InputBox.InputTxt.MaxLength = 11
        InputBox.Panel_Date.Visible = True
        InputBox.InputTxt.Visible = False
        ' The hidden text box is still filled with the current date.
        InputBox.InputTxt.Text = DateInfo.PersianDate_Output
        InputBox.InputLb.Text = "Pay Date"
        InputBox.InputTxt.TextAlign = HorizontalAlignment.Center
        If InputBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Packs the date as yyyymmdd; for example, year 1402, month 5 and day 9 give 14020509.
            Dim PayDateDate As Integer = InputBox.CB_Initial_Year.Text * 10000 + InputBox.CB_Initial_Month.Text * 100 + InputBox.CB_Initial_Day.Text
            _RRN = PayDateDate.ToString & ""
        Else
            Return False
        End If
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Selecting all on focus lets a typed value replace the old discount.
    ''' </summary>
    Private Sub SelectAllCB_GotFocus(ByVal sender As TextBox, ByVal e As EventArgs) Handles DiscountTxt.GotFocus
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Empty text, or text made only of commas, leaves Discount unchanged. Other text is converted
    ''' and scaled to minor units. If the conversion fails, the box is reset to 0, which raises this
    ''' event again and sets Discount to 0.
    ''' </summary>
    Private Sub DiscountChanged(ByVal sender As TextBox, ByVal e As EventArgs) Handles DiscountTxt.TextChanged
        Try
            If sender.Text.Replace(",", "") <> "" Then
                Discount = sender.Text * CurrencyFactor
            End If
        Catch ex As Exception
            MsgBox("Please enter the discount in the correct form.", vbRtlReading + vbExclamation + vbRight, "System message")
            sender.Text = 0
        End Try
    End Sub
End Class
End Namespace
