' Loads one selected grid row into the shared CurrentOrder and CurrentOffer state, fills the
' status, tax, discount and total text boxes, and returns the order's items as a table. The mode
' picks a column-name suffix that is stored back on the orders form and appended to every cell
' lookup, so the grid must carry columns with those suffixed names. Cell values are first copied
' into a DataRow, which GetOrderItems reads to build the item list, and the totals are then
' computed from those items. Errors in the totals block are only logged, while any other error is
' logged and Nothing is returned.
Imports RenreNo

Namespace A
Partial Module Reports
    ''' <summary>
    ''' Declared without an As clause, so it returns Object: either the table built by ItemsToTable
    ''' or Nothing.
    ''' </summary>
    Public Function PrintBarcode(ByVal mode As String, ByVal row As DataGridViewRow, ByVal grid As DataGridView, ByVal statusText As TextBox, ByVal totalText As TextBox, ByVal discountText As TextBox, ByVal orderCodeText As TextBox, ByVal taxText As TextBox)
        Try
            ' The suffix starts as the form's current DGVOrdersIndex value, so an empty or unknown
            ' mode reuses whatever suffix the last call left there.
            Dim suffix As String = My.Forms.OrdersIndex.DGVOrdersIndex
            If mode <> "" Then
                ' Only "ach", "ordinal" and "undefine" change the suffix and the visibility of the
                ' three columns; any other non-empty mode leaves the columns as they are.
                Select Case mode
                    Case "ach"
                        suffix = ""
                        grid.Columns("ordbarcode").Visible = True
                        ' Not binds more loosely than =, so this reads Not (ContinuousOrders =
                        ' True): brand and written-off info are shown only when ContinuousOrders
                        ' is not True.
                        grid.Columns("ordBrand").Visible = Not MainModule.Settings.ContinuousOrders = True
                        grid.Columns("ordWrittenOffPriceInfo").Visible = Not MainModule.Settings.ContinuousOrders = True
                    Case "ordinal"
                        suffix = "ordOrdinal"
                        grid.Columns("ordbarcode").Visible = True
                        grid.Columns("ordBrand").Visible = Not MainModule.Settings.ContinuousOrders = True
                        grid.Columns("ordWrittenOffPriceInfo").Visible = Not MainModule.Settings.ContinuousOrders = True
                    Case "undefine"
                        suffix = "ordPropertyOrderManualCount"
                        grid.Columns("ordbarcode").Visible = False
                        grid.Columns("ordBrand").Visible = False
                        grid.Columns("ordWrittenOffPriceInfo").Visible = False
                End Select
            End If
            ' Writing the suffix back makes it the starting value for the next call.
            My.Forms.OrdersIndex.DGVOrdersIndex = suffix
            Dim orderRow As DataRow
            ' With an empty mode a detached row with its own schema is built. The two flag columns
            ' are Boolean and may stay DBNull until they are assigned. Otherwise the row is a new,
            ' detached row of the paid list's table, so the list's own rows stay as they are.
            If mode = "" Then
                Dim emptyTable As New DataTable
                emptyTable.Columns.Add("ordBarcode", Type.GetType("System.Boolean"))
                emptyTable.Columns.Add("ordCheckPayedAmount", Type.GetType("System.Boolean"))
                emptyTable.Columns.Add("ordPropertyOrderManualCount")
                emptyTable.Columns.Add("ordReferencePhone")
                emptyTable.Columns.Add("ordNoQuality")
                emptyTable.Columns.Add("ProdfldReferenceNumber")
                emptyTable.Columns.Add("prdProductsCount")
                emptyTable.Columns.Add("ordDiscount")
                emptyTable.Columns.Add("ordHasDiscountCode", Type.GetType("System.String"))
                emptyTable.Columns.Add("ordHasFreeShipping", Type.GetType("System.Int32"))
                emptyTable.Columns.Add("ordWrittenOffPriceInfo", Type.GetType("System.String"))
                orderRow = emptyTable.NewRow
            Else
                orderRow = CType(My.Forms.OrdersIndex.DGVPayBillOrders.DataSource, DataTable).NewRow
            End If
            ' Each cell name is a base name plus the suffix, e.g. mode "ordinal" reads
            ' "ordBarcodeordOrdinal". A missing column throws and ends in the outer Catch, which
            ' returns Nothing.
            orderRow("ordBarcode") = row.Cells("ordBarcode" & suffix).Value
            orderRow("ordCheckPayedAmount") = row.Cells("ordCheckPayedAmount" & suffix).Value
            orderRow("ordNoQuality") = row.Cells("ordPropertyOrderManualCount" & suffix).Value
            ' The branch is chosen by the unsuffixed "ProdfldReferenceNumber" column, while all
            ' reads inside use suffixed names; the two branches map different grid cells onto the
            ' same row fields.
            If row.DataGridView.Columns.Contains("ProdfldReferenceNumber") Then
                orderRow("ProdfldReferenceNumber") = row.Cells("ordReferencePhone" & suffix).Value
                orderRow("ordHasDiscountCode") = row.Cells("ordDescription" & suffix).Value
                If row.DataGridView.Columns.Contains("ordReferencePhone" & suffix) Then
                    orderRow("ordReferencePhone") = row.Cells("ordDiscount" & suffix).Value
                Else
                    ' When the source column is absent, 0 is stored so the field is never left
                    ' unset in this branch.
                    orderRow("ordReferencePhone") = 0
                End If
                If row.DataGridView.Columns.Contains("ordHasDiscountCode" & suffix) Then
                    ' CurrentOrder.Code is changed only when the column exists; otherwise it keeps
                    ' the value from an earlier call.
                    CurrentOrder.Code = row.Cells("ordHasDiscountCode" & suffix).Value
                End If
            Else
                orderRow("ProdfldReferenceNumber") = row.Cells("ordHasFreeShipping" & suffix).Value
                If row.DataGridView.Columns.Contains("ordHasDiscountCode" & suffix) Then orderRow("ordHasDiscountCode") = row.Cells("ordHasDiscountCode" & suffix).Value
                If row.DataGridView.Columns.Contains("ordWrittenOffPriceInfo" & suffix) Then
                    orderRow("ordReferencePhone") = row.Cells("ordWrittenOffPriceInfo" & suffix).Value
                Else
                    orderRow("ordReferencePhone") = 0
                End If
                If row.DataGridView.Columns.Contains("ordHasDiscountCodeAmount" & suffix) Then
                    CurrentOrder.Code = row.Cells("ordHasDiscountCodeAmount" & suffix).Value
                End If
            End If
            orderRow("prdProductsCount") = row.Cells("ProdfldReferenceNumberIND" & suffix).Value
            orderRow("ordDiscount") = row.Cells("ordcount" & suffix).Value
            orderRow("ordHasFreeShipping") = row.Cells("prdBrand" & suffix).Value
            If row.DataGridView.Columns.Contains("ordPropertyOrderManualCount" & suffix) Then
                orderRow("ordPropertyOrderManualCount") = row.Cells("ordHasFreeShipping" & suffix).Value
            Else
                orderRow("ordPropertyOrderManualCount") = 0
            End If
            If row.DataGridView.Columns.Contains("ordWrittenOffPriceInfo" & suffix) Then
                orderRow("ordWrittenOffPriceInfo") = row.Cells("ordWrittenOffPriceInfo" & suffix).Value
            End If
            ' OrderID and UserID are always overwritten, unlike Code, Discount and the offer
            ' fields.
            CurrentOrder.OrderID = row.Cells("resID" & suffix).Value
            CurrentOrder.UserID = row.Cells("ordUserID" & suffix).Value
            ' Payments is reset to a one-element array holding a default Payment, and is replaced
            ' only when the pay-bill cell has a value.
            CurrentOrder.Payments = New Payment(0) {}
            If row.DataGridView.Columns.Contains("ordPayBillID" & suffix) AndAlso row.Cells("ordPayBillID" & suffix).Value IsNot Nothing AndAlso row.Cells("ordPayBillID" & suffix).Value IsNot DBNull.Value Then
                Dim paymentList As New List(Of Payment)
                ' The cell holds comma-separated entries of colon-separated fields: type, amount,
                ' RRN, account, then optional due date, description and pay type. For
                ' "2:5000:123:7" the payment gets type 2, amount 5000, RRN 123, account 7, and the
                ' optional fields stay default. An entry with fewer than four fields throws.
                Dim paymentParts As String() = row.Cells("ordPayBillID" & suffix).Value.ToString.Split(",")
                For index As Integer = 0 To paymentParts.Length - 1
                    Dim billPayment As New Payment
                    billPayment.PayBillTypeID = paymentParts(index).Split(":")(0)
                    billPayment.Amount = paymentParts(index).Split(":")(1)
                    billPayment.RRN = paymentParts(index).Split(":")(2)
                    billPayment.AccountID = paymentParts(index).Split(":")(3)
                    ' Fields five to seven are set only when present and non-empty, so trailing
                    ' fields may be omitted or left blank.
                    If paymentParts(index).Split(":").Length > 4 AndAlso paymentParts(index).Split(":")(4) <> "" Then
                        billPayment.DueDate = paymentParts(index).Split(":")(4)
                    End If
                    If paymentParts(index).Split(":").Length > 5 AndAlso paymentParts(index).Split(":")(5) <> "" Then
                        billPayment.Description = paymentParts(index).Split(":")(5)
                    End If
                    If paymentParts(index).Split(":").Length > 6 AndAlso paymentParts(index).Split(":")(6) <> "" Then
                        billPayment.PayTypeID = paymentParts(index).Split(":")(6)
                    End If
                    paymentList.Add(billPayment)
                Next
                CurrentOrder.Payments = paymentList.ToArray
            End If
            ' The suffixed ordDiscount column gates loading price, description, brand, the offer
            ' and the order-code text; without it those CurrentOrder fields keep their earlier
            ' values.
            If row.DataGridView.Columns.Contains("ordDiscount" & suffix) Then
                ' The character is stripped before CInt; any other non-numeric text makes CInt
                ' throw.
                CurrentOrder.Discount = CInt(row.Cells("ordDiscount" & suffix).Value.ToString.Replace("ع", ""))
                CurrentOrder.Price = CInt(row.Cells("ordPrice" & suffix).Value.ToString.Replace("ع", ""))
                CurrentOrder.Description = row.Cells("ordDescription" & suffix).Value.ToString
                CurrentOrder.Brand = row.Cells("prdBrand" & suffix).Value
                CurrentOrder.WrittenOffPrice = row.Cells("ordWrittenOffPriceInfo" & suffix).Value
                ' A DBNull offer id sets OfferID to 0 and leaves OfferCode as it was.
                If Not row.Cells("offID" & suffix).Value Is DBNull.Value Then
                    CurrentOffer.OfferID = row.Cells("offID" & suffix).Value
                    CurrentOffer.OfferCode = If(row.Cells("ordDescription" & suffix).Value IsNot DBNull.Value, row.Cells("ordDescription" & suffix).Value, "")
                Else
                    CurrentOffer.OfferID = 0
                End If
                orderCodeText.Text = LanguageHelper.Languages(157) & vbCrLf & "کد سفارش:" & CurrentOrder.Code & " "
                My.Forms.OrdersIndex.OrderTimeTxt.Text = orderRow("ordWrittenOffPriceInfo")
            End If
            ' GetOrderItems reads the filled row, so it must run after every field above is
            ' assigned.
            CurrentOrder.Items = GetOrderItems(orderRow, True)
            ' This inner Try keeps a failure in status or totals from blocking the returned items
            ' table.
            Try
                Dim barcodeFlag As Boolean
                If orderRow("ordBarcode") IsNot DBNull.Value Then barcodeFlag = orderRow("ordBarcode")
                Dim payedFlag As Boolean = False
                If orderRow("ordCheckPayedAmount") IsNot DBNull.Value Then payedFlag = orderRow("ordCheckPayedAmount")
                Dim manualCount As Integer = 0
                If orderRow.Table.Columns.Contains("ordPropertyOrderManualCount") AndAlso orderRow("ordPropertyOrderManualCount") IsNot DBNull.Value Then manualCount = orderRow("ordPropertyOrderManualCount")
                ' Priority is the barcode flag (red), then a manual count above zero, then the
                ' payed flag (green), else blue-violet; DBNull flags count as False and a DBNull
                ' count as 0.
                If barcodeFlag Then
                    statusText.Text = LanguageHelper.Languages(139)
                    statusText.ForeColor = Color.Red
                Else
                    If manualCount > 0 Then
                        statusText.Text = LanguageHelper.Languages(140)
                        statusText.ForeColor = Color.Black
                    Else
                        If payedFlag Then
                            statusText.Text = LanguageHelper.Languages(141)
                            statusText.ForeColor = Color.Green
                        Else
                            statusText.Text = LanguageHelper.Languages(142)
                            statusText.ForeColor = Color.BlueViolet
                        End If
                    End If
                End If
                Dim total As Decimal
                Dim tax As Decimal
                Dim discount As Decimal
                Dim roundUnit As Decimal = 10
                If CurrentOrder.Items IsNot Nothing Then
                    For Each item As PosDatabase.OrderLine In CurrentOrder.Items
                        ' Per item, with count 2, price 1000, discount 10% and tax 9%: discount
                        ' 200, net 1800, tax 162 on the net amount.
                        discount += item.Count * item.Price * item.DiscountPercent / 100
                        total += item.Count * item.Price * (1 - (item.DiscountPercent / 100))
                        tax += item.Count * item.Price * (1 - (item.DiscountPercent / 100)) * item.TaxPercent / 100
                    Next
                End If
                ' The manual discount is added to tax only when the row's table has that column,
                ' the option is enabled and it is not marked as included; the empty-mode table
                ' never has the column.
                If orderRow.Table.Columns.Contains("ordManualDiscount") AndAlso PosOptions.ManualDiscountEnabled Then
                    If Not PosOptions.ManualDiscountIncluded Then
                        tax += orderRow("ordManualDiscount")
                    End If
                End If
                ' A non-null value here replaces the discount summed from the items instead of
                ' adding to it.
                If orderRow("ordHasFreeShipping") IsNot DBNull.Value Then discount = orderRow("ordHasFreeShipping")
                ' Rounds to the nearest 10; CLng rounds halves to even. In the example 162 becomes
                ' 160 and 1800 stays, so the shown total is 1960.
                tax = roundUnit * CLng(tax / roundUnit)
                total = roundUnit * CLng(total / roundUnit)
                total += tax
                ' Amounts are divided by Common.CurrencyDivisor and shown with group separators;
                ' the "#,##" format yields an empty string for zero.
                taxText.Text = CLng(tax / Common.CurrencyDivisor).ToString("#,##")
                discountText.Text = CLng(discount / Common.CurrencyDivisor).ToString("#,##")
                totalText.Text = CLng(total / Common.CurrencyDivisor).ToString("#,##")
            Catch ex As Exception
                ex.Source = "Reports-Module PrintBarcode-Function : Data Detail for Barcode."
                LogError(ex, True)
            End Try
            ' Nothing is returned when GetOrderItems gave no items, even if the status and totals
            ' were filled.
            Return If(CurrentOrder.Items Is Nothing, Nothing, ItemsToTable(CurrentOrder.Items.ToArray, True))
        Catch ex As Exception
            ' Source is overwritten so the logged error names this function rather than the
            ' throwing call.
            ex.Source = "Reports-Module PrintBarcode-Function"
            LogError(ex, True)
            Return Nothing
        End Try
    End Function
End Module
End Namespace
