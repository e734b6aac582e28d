' Computes an invoice's payable total from its order lines. Each line's quantity plus extras is
' priced, reduced by the line's own discount rate and by the invoice-wide discount percent, and
' added to the total. Tax, discount, an eligible subtotal, a reduction and points are passed back
' through ByRef parameters. InvoiceOptions decides whether tax is summed per line or charged once
' on the total minus the reduction.
Namespace A
Partial Module SaleInvoices


#Region "========================================================= SEARCH PRICE ============================================================"

    Public InvoiceOptions As InvoiceSwitches

    Public Function ComputeLinesTotal(ByVal items() As OrderLine, _
                                                      ByVal discountPercent As Short, _
                                                      Optional ByRef taxAmount As ULong = 0, _
                                                      Optional ByRef discountAmount As ULong = 0, _
                                                      Optional ByRef eligibleTotal As Integer = 0, _
                                                      Optional ByRef reduction As Integer = 0, _
                                                      Optional ByRef eligibleCount As Integer = 0, _
                                                      Optional ByVal reductionLimit As Integer = 0, _
                                                      Optional ByRef points As Integer = 0) As Object
        Try
            Dim total As Decimal = 0
            Dim roundingStep As Decimal = 1
            ' Only discountAmount is zeroed here, so taxAmount, eligibleTotal and eligibleCount
            ' add onto whatever the caller passes in.
            discountAmount = 0
            For Each item In items

                Dim extrasPrice As Integer = 0
                If item.LineExtras IsNot Nothing AndAlso item.LineExtras.Count <> 0 Then
                    extrasPrice = SumExtrasPrice(item.LineExtras.ToArray)
                End If
                ' Example: quantity 2, extras 1, price 100, line rate 10, invoice percent 5 gives
                ' 3 × 100 × 0.9 × 0.95 = 256.5.
                total += (item.RawQuantity + extrasPrice) * item.PriceAmount * (1 - item.DiscountRate / 100) * (1 - discountPercent / 100)

                ' Ignores the line's own rate, so the same line adds 3 × 100 × 0.05 = 15.
                discountAmount += (item.RawQuantity + extrasPrice) * item.PriceAmount * (discountPercent / 100)

                If InvoiceOptions.TaxEnabled And InvoiceOptions.TaxPerItem Then taxAmount += (item.RawQuantity + extrasPrice) * item.PriceAmount * (1 - item.DiscountRate / 100) * (1 - discountPercent / 100) * item.TaxRate / 100

                If Not item.ExcludedFromReduction Then
                    eligibleCount += 1 * item.PriceAmount
                    eligibleTotal += (item.RawQuantity + extrasPrice) * item.PriceAmount * (1 - item.DiscountRate / 100) * (1 - discountPercent / 100)
                End If

            Next

            If CurrentStation.PrintType = ReceiptPrintType.Refahi Then
                If eligibleCount > 0 Then
                    ' Example: eligibleTotal 1000, eligibleCount 20 and reductionLimit 5 give 1000
                    ' / 20 × 5 × 0.5 = 125.
                    reduction = eligibleTotal / eligibleCount * If(reductionLimit < eligibleCount, reductionLimit, eligibleCount) * 0.5
                    If eligibleCount >= 10 Then
                        points = (total - reduction) / 10
                    End If
                End If
            End If
            If InvoiceOptions.TaxEnabled Then
                If Not InvoiceOptions.TaxPerItem Then
                    ' The reduction lowers only the taxed base here, not the returned total.
                    taxAmount = (total - reduction) * CurrentStation.VatPercent / 100

                End If
            End If

            ' CLng rounds to the nearest whole unit, taking the even neighbour on .5 ties.
            taxAmount = roundingStep * CLng(taxAmount / roundingStep)
            total = roundingStep * CLng(total / roundingStep)
            total += taxAmount

            Return total
        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851737)
            WriteErrorLog(ex, True)
            ' Callers receive Nothing on failure instead of a number.
            Return Nothing
        End Try
    End Function

#End Region

End Module
End Namespace
