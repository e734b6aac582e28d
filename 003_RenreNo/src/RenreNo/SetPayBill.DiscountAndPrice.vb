' Handles the discount, tax, pay-amount and customer-selection steps of the bill payment form. A
' change to the discount percent or a typed discount amount recomputes the pay amount, and the tax
' and courier-cost boxes are reformatted the same way; each of these paths ends in pricechange.
' pricechange decides which payment buttons to show from PaymentOptions, the payments already on
' CurrentBill, OnlyCourier and DeliveryTypeID. Customer details reach SelectedCustomer either by a
' direct lookup on a typed code or through the SelectCustomer dialog, and the name and mobile
' boxes are filled from it.
Imports OnBarcode.Barcode.BarcodeScanner
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ServiceModel
Imports LanviRa.Print
Imports System.Drawing.Printing
Imports RenreNo.Items
Imports System.ServiceModel.Channels
Imports Newtonsoft.Json

Namespace RenreNo
Partial Public Class SetPayBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the DiscountPer percent changes and rebuilds the discount, the reduced tax and the
    ''' pay amount from TotalPrice and AddedValueTax.
    ''' </summary>
    Private Sub NUDCustomerCode_ValueChanged(sender As System.Windows.Forms.NumericUpDown, e As System.EventArgs) Handles DiscountPer.ValueChanged
        Try
            ' The discount is rounded to a multiple of 250 with Decimal arithmetic. For example,
            ' 10 percent of 123,456 is 12,345.6; divided by 250 that is 49.38, which
            ' Convert.ToInt32 rounds to 49, giving 12,250. Exact halves round to the even number.
            Discount = 250 * Convert.ToInt32(sender.Value * (TotalPrice + AddedValueTax) / 100 / 250)
            ' The discount is shown divided by UnitDivision. A negative result makes
            ' Convert.ToUInt64 throw, and that exception goes to the Catch.
            DiscountTxt.Text = Convert.ToUInt64(Discount / UnitDivision).ToString("N0")
            'حذف مالیات  متناسب با تخفیف اعمال شده
            AddedValueTaxTxt.Text = Convert.ToUInt64((AddedValueTax - ((AddedValueTax * sender.Value / 100))) / UnitDivision).ToString("N0")

            ' The pay price is reset to the full total when the discount rounds to zero.
            ' Otherwise a shown pay price becomes the total minus the displayed discount, never
            ' below zero. An empty one stays empty for the cashier to fill in.
            If Discount = 0 Then
                PayPriceTxt.Text = TPriceTxt.Text
                pricechange()
            ElseIf PayPriceTxt.Text <> "" Then
                ' The strings lose their separators and are subtracted through implicit numeric
                ' conversion. Math.Max stops the result from going below zero.
                PayPriceTxt.Text = Math.Max(0, TPriceTxt.Text.Replace(",", "") - DiscountTxt.Text.Replace(",", "")).ToString("N0")
                pricechange()
            End If
        Catch ex As Exception
            HandleError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' A customer code above zero is looked up directly in the query result, with no dialog. A code
    ''' of zero opens SelectCustomer so the user can pick one.
    ''' </summary>
    Private Sub Butt_SelCustomerCode_Click(sender As System.Object, e As System.EventArgs) Handles Butt_SelCustomerCode.Click
        ' SelectCustomer is closed before it is configured and possibly shown again.
        SelectCustomer.Close()
        Dim dt As DataTable = ExecuteQuery(StringTable.GetText(141794), True, True, True, 30, False, True)
        SelectCustomer.theTypeID = SelectCustomer.TypeID.Customer
        If NUDCustomerCode.Value > 0 Then
            Dim rows() As DataRow = dt.Select(StringTable.GetText(266214) & NUDCustomerCode.Value)
            ' If no row matches the typed code, the method returns and the customer fields keep
            ' their previous values.
            If rows.Length > 0 Then
                SelectedCustomer.Code = rows(0)(StringTable.GetText(21675))
                SelectedCustomer.FullName = rows(0)(StringTable.GetText(15464))
                SelectedCustomer.Code = rows(0)(StringTable.GetText(21675))
                ' The address is copied only when the column is non-null, otherwise the earlier
                ' SelectedCustomer.Address stays.
                If rows(0)(StringTable.GetText(21700)) IsNot Nothing AndAlso Not rows(0)(StringTable.GetText(21700)) Is DBNull.Value Then SelectedCustomer.Address = rows(0)(StringTable.GetText(21700))
                ' The first phone column is preferred when it is non-empty. The second is used
                ' only as a fallback.
                If rows(0)(StringTable.GetText(406)) IsNot Nothing AndAlso rows(0)(StringTable.GetText(406)) IsNot DBNull.Value AndAlso rows(0)(StringTable.GetText(406)) <> "" Then
                    SelectedCustomer.Phone = rows(0)(StringTable.GetText(406))
                ElseIf rows(0)(StringTable.GetText(21794)) IsNot Nothing AndAlso rows(0)(StringTable.GetText(21794)) IsNot DBNull.Value AndAlso rows(0)(StringTable.GetText(21794)) <> "" Then
                    SelectedCustomer.Phone = rows(0)(StringTable.GetText(21794))
                End If
            Else
                Return
            End If
        Else
            SelectCustomer.DGVCustomer.DataSource = dt
            SelectCustomer.AddButt.Visible = True
            ' Cancelling the dialog returns without touching the code, name or mobile boxes.
            If SelectCustomer.ShowDialog() = DialogResult.OK Then
                If SelectCustomer.ro(StringTable.GetText(15464)) Is DBNull.Value Then
                    MsgBox(StringTable.GetText(141976), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                Else
                    SelectedCustomer.FullName = SelectCustomer.ro(StringTable.GetText(15464))
                    SelectedCustomer.Code = SelectCustomer.ro(StringTable.GetText(21675))
                    SelectedCustomer.CodeText = SelectCustomer.ro(StringTable.GetText(21675))
                    If SelectCustomer.ro(StringTable.GetText(21700)) IsNot Nothing AndAlso Not SelectCustomer.ro(StringTable.GetText(21700)) Is DBNull.Value Then SelectedCustomer.Address = SelectCustomer.ro(StringTable.GetText(21700))
                    If SelectCustomer.ro(StringTable.GetText(406)) IsNot Nothing AndAlso SelectCustomer.ro(StringTable.GetText(406)) IsNot DBNull.Value AndAlso SelectCustomer.ro(StringTable.GetText(406)) <> "" Then
                        SelectedCustomer.Phone = SelectCustomer.ro(StringTable.GetText(406))
                    ElseIf SelectCustomer.ro(StringTable.GetText(21794)) IsNot Nothing AndAlso SelectCustomer.ro(StringTable.GetText(21794)) IsNot DBNull.Value AndAlso SelectCustomer.ro(StringTable.GetText(21794)) <> "" Then
                        SelectedCustomer.Phone = SelectCustomer.ro(StringTable.GetText(21794))
                    End If
                End If
            Else
                Return
            End If
        End If
        ' Only on the dialog path does the chosen code get written back into NUDCustomerCode.
        If NUDCustomerCode.Value = 0 Then NUDCustomerCode.Value = SelectCustomer.CustomerCode
        FullNameTxt.Text = SelectedCustomer.FullName
        ' MobileTxt is set only when the phone, after one string is removed, is non-empty and
        ' starts with a particular character. Otherwise the box keeps its old text.
        If Not String.IsNullOrEmpty(SelectedCustomer.Phone) AndAlso SelectedCustomer.Phone.Replace(StringTable.GetText(9781), "").Length > 0 AndAlso SelectedCustomer.Phone.Replace(StringTable.GetText(9781), "")(0) = StringTable.GetText(20714) Then MobileTxt.Text = SelectedCustomer.Phone
    End Sub

    ''' <summary>
    ''' This handler is shared by the tax and courier-cost boxes. An empty box becomes "0", and
    ''' other text is reformatted with thousands separators, for example "1234" or "1,234" both
    ''' become "1,234".
    ''' </summary>
    Private Sub AddedValueTaxTxt_TextChanged(sender As System.Windows.Forms.TextBox, e As System.EventArgs) Handles AddedValueTaxTxt.TextChanged, CourierCostTxt.TextChanged
        If sender.Text = "" Then
            sender.Text = 0
        Else
            ' This is an implicit string-to-Integer conversion. Non-numeric text or values beyond
            ' Integer range are taken as 0.
            Dim i As Integer
            Try
                i = sender.Text.Replace(",", "")
            Catch ex As Exception
                i = 0
            End Try
            sender.Text = i.ToString("N0")
        End If
        ' The pay-button state is refreshed after every edit, including the reset to zero.
        pricechange()
    End Sub

    Private Sub pricechange()
        ' The amount box and the card and mixed buttons are hidden only when the box is disabled
        ' and holds zero. An empty box, not filled in yet, leaves them as they are.
        If PayPriceTxt.Text = "" Then Return
        If Not PayPriceTxt.Enabled AndAlso CDbl(PayPriceTxt.Text) = 0 Then
            PayPriceTxt.Visible = False
            SaveButt.Text = "ثبت"
            PayCard.Visible = False
            PayComplex.Visible = False
        Else
            PayPriceTxt.Visible = True
            SaveButt.Text = "ثبت و چاپ"

            ' Each button shows only when it is enabled in PaymentOptions and CurrentBill has no
            ' payment of that kind yet. Card is also hidden for OnlyCourier and for DeliveryTypeID
            ' 3. Credit does not depend on OnlyCourier.
            PayCard.Visible = PaymentOptions.CardEnabled AndAlso (CurrentBill.Payments Is Nothing OrElse CurrentBill.Payments.ToList.FindIndex(Function(x) x.isCashExpense) = -1) AndAlso Not OnlyCourier AndAlso DeliveryTypeID <> 3
            PayBon.Visible = PaymentOptions.BonEnabled AndAlso (CurrentBill.Payments Is Nothing OrElse CurrentBill.Payments.ToList.FindIndex(Function(x) x.isBonExpense) = -1) AndAlso Not OnlyCourier
            PayCredit.Visible = PaymentOptions.CreditEnabled AndAlso (CurrentBill.Payments Is Nothing OrElse CurrentBill.Payments.ToList.FindIndex(Function(x) x.isCreditExpense) = -1)
            PayComplex.Visible = PaymentOptions.ComplexEnabled AndAlso (CurrentBill.Payments Is Nothing OrElse CurrentBill.Payments.ToList.FindIndex(Function(x) x.isComplexExpense) = -1) AndAlso Not OnlyCourier

        End If
    End Sub

    ''' <summary>
    ''' Checks a typed discount amount when DiscountTxt loses focus. It rejects amounts above
    ''' TotalPrice plus AddedValueTax and then recomputes the pay amount.
    ''' </summary>
    Private Sub DiscountTxt_Leave(txtD As System.Windows.Forms.TextBox, e As System.EventArgs) Handles DiscountTxt.LostFocus
        Try
            If txtD.Text <> "" Then
                Try
                    ' Implicit conversion to Integer fails on non-numeric or out-of-range text.
                    ' That failure is caught below, a message is shown and the box is reset to 0.
                    Dim PercentNum As Integer = txtD.Text.Replace(",", "").Replace(",", "")
                    If PercentNum > TotalPrice + AddedValueTax And txtD.Name = DiscountTxt.Name Then
                        MsgBox("مبلغ تخفیف نباید بیشتر از کل قیمت باشد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                        txtD.Text = 0
                        PercentNum = 0
                        txtD.SelectAll()
                    Else
                        txtD.Text = PercentNum.ToString("N0")
                    End If
                    ' Puts the caret at the end of the text.
                    txtD.Select(txtD.Text.Length, 0)

                    If txtD.Name = DiscountTxt.Name Then
                        If TPriceTxt.Text <> "" Then
                            ' Unlike the percent path, this subtraction has no lower bound of
                            ' zero. For example, "150,000" minus 20,000 gives "130,000".
                            PayPriceTxt.Text = (TPriceTxt.Text.Replace(",", "") - PercentNum).ToString("N0")
                            pricechange()
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("مبلغ معتبر نیست", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    txtD.Text = 0
                    txtD.SelectAll()
                End Try
            Else
                ' An empty box becomes "0" without recomputing the pay amount.
                txtD.Text = 0
            End If
        Catch ex As Exception
            HandleError(ex, True)
        End Try
    End Sub

    Private Sub NUDCustomerCode_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles NUDCustomerCode.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter in the customer-code box saves the bill as if the save button were
            ' clicked, with no sender or event arguments.
            SaveButt_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub CBSaloon_SelectedIndexChanged(sender As System.Windows.Forms.ComboBox, e As System.EventArgs) Handles CBDeliveryType.SelectedIndexChanged
        ' A non-Integer selected value hides CBSaloon and leaves the saloon and pager combos
        ' unchanged.
        If TypeOf sender.SelectedValue Is Integer Then
            ' Only the Employ delivery type enables the saloon and pager combos and preselects the
            ' first saloon. Every other type clears both combos and disables them.
            If (sender.SelectedValue = DeliveryTypes.Employ) Then
                CBSaloon.SelectedIndex = 0
                CBSaloon.Enabled = True : CBPagerNumber.Enabled = True
            Else
                CBSaloon.SelectedValue = DBNull.Value : CBPagerNumber.SelectedValue = DBNull.Value
                CBSaloon.Enabled = False : CBPagerNumber.Enabled = False
            End If
        Else

            CBSaloon.Visible = False

        End If
    End Sub



End Class
End Namespace
