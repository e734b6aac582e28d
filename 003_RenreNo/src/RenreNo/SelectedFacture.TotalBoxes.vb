' Keeps a facture form's price, discount, tax and courier boxes in step with its discount-percent
' and tax-percent spinners, and limits grid cell editing to numeric keys. Txt_TextChanged
' reformats an edited amount, recomputes the final total and pushes the implied percentages into
' the spinners. The spinner handlers go the other way, turning a percentage into an amount via
' CalFacture's total. Each side writes controls the other side handles, so Focused checks and the
' DataEdited and FromPayment flags keep updates from looping.
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports SergeUtils
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Txt_TextChanged acts only while DataEdited is True and FromPayment is False.
    ''' </summary>
    Dim DataEdited, FromPayment As Boolean
    ''' <summary>
    ''' Ud3 holds the discount percentage times 100 and UD2 the tax percentage times 10, so both
    ''' compare against the spinners without fractions. UD1 and UD6 keep the last unrounded tax and
    ''' discount amounts from a percentage.
    ''' </summary>
    Dim UD1, UD2, Ud3, UD6 As ULong
    Public Sub Txt_TextChanged(sender As TextBox, e As EventArgs) Handles CourierTxt.TextChanged, TDiscountTxt.TextChanged, TPriceTxt.TextChanged, TTaxTxt.TextChanged
        Try
            Dim TotalValue, TaxValue, DiscountValue, CourierValue As Long
            If DataEdited AndAlso Not FromPayment Then
                ' Writing "0" raises TextChanged again on the same box, and that nested run parses
                ' a valid number.
                If sender.Text.Replace(",", "") = "" Then sender.Text = 0
                Dim Cursor = CLng(Convert.ToDouble(sender.Text.Replace(",", "")))
                Dim Index = sender.SelectionStart
                Dim TotalValueS = sender.Text.Replace(",", "")
                ' Reformats with group separators, e.g. "1234567" becomes "1,234,567". The caret
                ' then goes to the end, because the inserted commas shift the old index.
                sender.Text = (CDbl(TotalValueS) * 1).ToString("N0")
                sender.SelectionStart = sender.TextLength
                ' A new price or discount makes the old tax amount stale. Calling the tax handler
                ' with e = Nothing forces it past its Focused check, so it recomputes the tax from
                ' the current tax percentage.
                If (sender.Name = TDiscountTxt.Name Or sender.Name = TPriceTxt.Name) And NUDTax.Value > 0 Then NUDTax.Value = 0 : NUDTax_ValueChanged(NUDTax, Nothing)
                If TDiscountTxt.Text = "" Then TDiscountTxt.Text = 0
                If TTaxTxt.Text = "" Then TTaxTxt.Text = 0
                If TPriceTxt.Text = "" Then TPriceTxt.Text = 0
                If CourierTxt.Text = "" Then CourierTxt.Text = 0
                TaxValue = CLng(TTaxTxt.Text.Replace(",", ""))
                TotalValue = CLng(TPriceTxt.Text.Replace(",", ""))
                DiscountValue = CLng(TDiscountTxt.Text.Replace(",", ""))
                If FactoreTypeID = 2 Or FactoreTypeID = 12 Then
                    ' For factures of type 2 or 12, the courier amount is subtracted from the
                    ' total instead of added.
                    CourierValue = -CDbl(CourierTxt.Text.Replace(",", ""))
                Else
                    CourierValue = CLng(CourierTxt.Text.Replace(",", ""))
                End If
                Try
                    Dim NotConfirmation As Boolean = ((FactoreTypeID = 2) Or (FactoreTypeID = 3) Or (FactoreTypeID = 5) Or (FactoreTypeID = 7) Or (FactoreTypeID = 8) Or (FactoreTypeID = 12) Or (FactoreTypeID = 11))
                    ' Tax and discount are capped at the price, and the box text is copied so the
                    ' display matches the capped value.
                    If TaxValue > TotalValue Then TaxValue = TotalValue : TTaxTxt.Text = TPriceTxt.Text
                    If DiscountValue > TotalValue Then DiscountValue = TotalValue : TDiscountTxt.Text = TPriceTxt.Text
                    If FactoreTypeID = 16 Then
                        ' Type 16 takes both percentages from the full price. For a price of
                        ' 200,000 and a discount of 20,000, Ud3 = 10000*20000/200000 = 1000, which
                        ' shows as 10%.
                        If TotalValue = 0 Or DiscountValue < 0 Then : UD2 = 0 : Ud3 = 0 : Else : Ud3 = (10000L * DiscountValue) / TotalValue : UD2 = (1000L * TaxValue) / TotalValue : End If
                        If Not NUDDiscountPer.Focused Then
                            ' The percentage is clamped to the spinner's Minimum. A zero
                            ' percentage also clears the discount amount.
                            If Ud3 <> NUDDiscountPer.Value * 100 Then NUDDiscountPer.Value = CDec(If(Ud3 / 100 < NUDDiscountPer.Minimum, NUDDiscountPer.Minimum, Ud3 / 100)) : If NUDDiscountPer.Value = 0 Then TDiscountTxt.Text = 0
                        End If
                        If Not NUDTax.Focused Then
                            If UD2 <> NUDTax.Value * 10 Then
                                ' While the user edits the discount, the tax percentage is held
                                ' and its amount recomputed on the new base. Otherwise the spinner
                                ' takes the percentage implied by the typed tax.
                                If Not NUDDiscountPer.Focused And Not TDiscountTxt.Focused Then
                                    NUDTax.Value = UD2 / 10
                                Else
                                    NUDTax_ValueChanged(NUDTax, Nothing)
                                End If
                            End If
                        End If
                    Else
                        ' The courier amount is left out of this sign check, so only price plus
                        ' tax minus discount must be non-negative.
                        If TotalValue + TaxValue - DiscountValue >= 0 Then
                            TotalPriceTxt.Text = (TotalValue + TaxValue - DiscountValue + CourierValue).ToString("N0")
                        Else
                            MsgBox(" مقدار قیمت نهایی کمتر از صفر برآورد شده، دوباره تلاش کنید.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "کاربر گرامی")
                            TotalPriceTxt.Text = 0
                        End If
                        ' Here tax is a share of the price after discount. With price 200,000,
                        ' discount 20,000 and tax 18,000, UD2 = 1000*18000/180000 = 100, so NUDTax
                        ' shows 10%. A discount equal to the price would divide by zero, so that
                        ' case yields 0.
                        If TotalValue = 0 Or DiscountValue < 0 Then : UD2 = 0 : Ud3 = 0 : Else : Ud3 = (10000L * DiscountValue) / TotalValue : UD2 = If(TotalValue = DiscountValue, 0, (1000L * TaxValue) / (TotalValue - DiscountValue)) : End If
                        If Not NUDDiscountPer.Focused Then
                            If Ud3 <> NUDDiscountPer.Value * 100 Then NUDDiscountPer.Value = CDec(If(Ud3 / 100 < NUDDiscountPer.Minimum, NUDDiscountPer.Minimum, Ud3 / 100)) : If NUDDiscountPer.Value = 0 Then TDiscountTxt.Text = 0
                        End If
                        If Not NUDTax.Focused Then
                            If UD2 <> NUDTax.Value * 10 Then
                                If Not NUDDiscountPer.Focused And Not TDiscountTxt.Focused Then
                                    NUDTax.Value = UD2 / 10
                                Else
                                    NUDTax_ValueChanged(NUDTax, Nothing)
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    AsliManam.MyLogger.Log(ex, True)
                End Try
                TotalAmountChanged = True
            End If
        Catch ex As Exception
            AsliManam.MyLogger.Log(ex, True)
        End Try
    End Sub
    Private Sub DGV_EditingControlShowing(DGV As DataGridView, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_SelectedStuffs.EditingControlShowing
        ' The editing control is reused across cells, so the handler is removed before it is
        ' added, which keeps it from firing twice. A cell whose NullValue is "12345" gets no key
        ' filter.
        If e.CellStyle.NullValue <> "12345" Then
            RemoveHandler e.Control.KeyDown, AddressOf EditingControl_KeyDown
            AddHandler e.Control.KeyDown, AddressOf EditingControl_KeyDown
        Else
            RemoveHandler e.Control.KeyDown, AddressOf EditingControl_KeyDown
        End If
    End Sub
    Private Sub EditingControl_KeyDown(DGV As Object, e As KeyEventArgs)
        ' Top-row digits, numpad digits, the numpad decimal key, Backspace and Delete pass. Every
        ' other key is suppressed.
        If Not (Char.IsNumber(ChrW(e.KeyValue)) OrElse (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) OrElse e.KeyCode = Keys.Decimal OrElse e.KeyCode = Keys.Back OrElse e.KeyCode = Keys.Delete) Then
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' On leaving a spinner, the amount is rewritten if it no longer matches the percentage. This
    ''' needs CalFacture to set PriceTotal, and while PriceTotal stays 0 nothing is written.
    ''' </summary>
    Private Sub NUDDiscountPer_LostFocus(sender As Object, e As EventArgs) Handles NUDDiscountPer.LostFocus, NUDTax.LostFocus
        Dim PriceTotal As Long
        If sender.Name = NUDDiscountPer.Name Then
            CalFacture(PriceTotal)
            ' The current amount is turned into a percentage rounded to one decimal. A discount of
            ' 15,000 on 200,000 gives CLng(75)/10 = 7.5.
            If PriceTotal <> 0 AndAlso sender.Value <> CLng(1000 * CDbl(TDiscountTxt.Text) / PriceTotal) / 10 Then
                TDiscountTxt.Text = CLng(PriceTotal * sender.Value / 100).ToString("0")
                UD6 = PriceTotal * sender.Value / 100
            End If
        ElseIf sender.Name = NUDTax.Name Then
            CalFacture(PriceTotal)
            If PriceTotal <> 0 AndAlso sender.Value <> CLng(1000 * CDbl(TTaxTxt.Text) / PriceTotal) / 10 Then
                If FactoreTypeID = 16 Then
                    TTaxTxt.Text = CLng(PriceTotal * sender.Value / 100).ToString("0")
                    UD1 = PriceTotal * sender.Value / 100
                Else
                    ' Outside type 16, tax applies after discount. With a price of 200,000, a
                    ' discount of 20,000 and 9%, that is 180,000*9/100 = 16,200.
                    TTaxTxt.Text = CDbl((PriceTotal - TDiscountTxt.Text.Replace(",", "")) * sender.Value / 100).ToString("0")
                    UD1 = ((PriceTotal - TDiscountTxt.Text.Replace(",", "")) * sender.Value / 100)
                End If
            End If
        End If
    End Sub
    Private Sub NUDTax_ValueChanged(sender As NumericUpDown, e As EventArgs) Handles NUDDiscountPer.ValueChanged, NUDTax.ValueChanged
        Dim PriceTotal As Long
        If sender.Name = NUDDiscountPer.Name Then
            ' Only user-driven changes rewrite the discount amount, since Txt_TextChanged sets
            ' Value while the spinner is unfocused.
            If sender.Focused Then
                CalFacture(PriceTotal)
                If PriceTotal <> 0 AndAlso sender.Value <> CLng(1000 * CDbl(TDiscountTxt.Text) / PriceTotal) / 10 Then
                    TDiscountTxt.Text = (PriceTotal * sender.Value / 100).ToString("0")
                    UD6 = PriceTotal * sender.Value / 100
                End If
            End If
        ElseIf sender.Name = NUDTax.Name Then
            ' e Is Nothing marks the direct calls from Txt_TextChanged, which must recompute the
            ' tax even without focus.
            If sender.Focused Or e Is Nothing Then
                CalFacture(PriceTotal)
                If PriceTotal <> 0 AndAlso sender.Value <> CLng(1000 * CDbl(TTaxTxt.Text) / PriceTotal) / 10 Then
                    If FactoreTypeID = 16 Then
                        ' Setting this text raises Txt_TextChanged, which adds group separators
                        ' and recomputes the total.
                        TTaxTxt.Text = (PriceTotal * sender.Value / 100).ToString("0")
                        UD1 = PriceTotal * sender.Value / 100
                    Else
                        TTaxTxt.Text = ((PriceTotal - TDiscountTxt.Text.Replace(",", "")) * sender.Value / 100).ToString("0")
                        UD1 = (PriceTotal - TDiscountTxt.Text.Replace(",", "")) * sender.Value / 100
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub But_Close_Click(sender As Object, e As EventArgs) Handles But_Close.Click
        Me.Close()
    End Sub

End Class
End Namespace
