' Turns an array of invoice line items into a DataTable with one row per item. Column names, and
' the type names resolved by Type.GetType, all come from LocalizedText lookups, and the loop
' addresses each cell by the same lookup ids. Each row stores the item's own fields, the amounts
' derived from price, quantity, discount percent and tax percent, and a single text cell built
' from the item's charges. Any exception discards the partial table and returns Nothing, so
' callers must check for it.
Namespace App.Data
    Friend Module InvoiceTables
        ''' <summary>
        ''' An empty array yields a table with all columns and no rows. A Nothing array fails in For
        ''' Each and ends in the Nothing return.
        ''' </summary>
        Public Function BuildInvoiceTable(items As PageData.LineItem()) As DataTable
            Try
                'Initialize dataTable
                Dim dataTable = New DataTable()

                ' Column names must be unique, because a duplicate makes Columns.Add throw. Each
                ' id here must match the id used for the same cell in the loop below.
                Dim baseColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(142152), Type.GetType(LocalizedText.GetString(137522)))
                dataTable.Columns.Add(LocalizedText.GetString(98698), Type.GetType(LocalizedText.GetString(137522)))
                ' Columns added without a type hold strings; the charges column relies on this for
                ' its concatenation.
                Dim nameColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(10565))
                Dim listPriceColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(89136), Type.GetType(LocalizedText.GetString(137522)))
                Dim costColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(89345), Type.GetType(LocalizedText.GetString(137522)))
                Dim quantityColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(51855), Type.GetType(LocalizedText.GetString(143944)))
                Dim priceColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(51866))
                Dim grossColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(188422), Type.GetType(LocalizedText.GetString(143944)))
                Dim discountColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(18379), Type.GetType(LocalizedText.GetString(196854)))
                dataTable.Columns.Add(LocalizedText.GetString(188532), Type.GetType(LocalizedText.GetString(143944)))
                Dim discountAmountColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(188592), Type.GetType(LocalizedText.GetString(143944)))
                Dim netColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(188656), Type.GetType(LocalizedText.GetString(143944)))
                Dim taxColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(148923), Type.GetType(LocalizedText.GetString(137522)))
                Dim taxAmountColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(188779), Type.GetType(LocalizedText.GetString(143944)))
                Dim totalColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(188819), Type.GetType(LocalizedText.GetString(143944)))
                Dim unitColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(8896))
                Dim chargesColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(148705))
                dataTable.Columns.Add(LocalizedText.GetString(188867), Type.GetType(LocalizedText.GetString(143944)))
                Dim extraColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(188938), Type.GetType(LocalizedText.GetString(546945)))
                Dim remarkColumn As DataColumn = dataTable.Columns.Add(LocalizedText.GetString(189001), Type.GetType(LocalizedText.GetString(196883)))
                dataTable.Columns.Add(LocalizedText.GetString(189074), Type.GetType(LocalizedText.GetString(137522)))
                Dim lineNumber = 1

                For Each item As PageData.LineItem In items
                    Dim row As DataRow = dataTable.NewRow()
                    row(LocalizedText.GetString(51866)) = item.Price
                    row(LocalizedText.GetString(51855)) = item.Quantity
                    ' Total is net with tax added. With Price 10, Quantity 3, DiscountPercent 20
                    ' and TaxPercent 10, gross is 30, net is 30 × 0.8 = 24 and total is 24 × 1.1 =
                    ' 26.4.
                    row(LocalizedText.GetString(188819)) = item.Price * item.Quantity * (1 - item.DiscountPercent / 100) * (1 + item.TaxPercent / 100)
                    row(LocalizedText.GetString(188656)) = item.Price * item.Quantity * (1 - item.DiscountPercent / 100)
                    row(LocalizedText.GetString(188422)) = item.Price * item.Quantity
                    row(LocalizedText.GetString(98698)) = item.ProductCode
                    row(LocalizedText.GetString(89345)) = item.Cost
                    row(LocalizedText.GetString(18379)) = item.DiscountPercent
                    row(LocalizedText.GetString(188532)) = item.DiscountPercent * item.Quantity / 100
                    ' This is the discount amount, equal to gross minus net: 20 × 10 × 3 / 100 = 6
                    ' in the example.
                    row(LocalizedText.GetString(188592)) = item.DiscountPercent * item.Price * item.Quantity / 100
                    row(LocalizedText.GetString(148923)) = item.TaxPercent
                    ' This is the tax amount, equal to total minus net: (30 − 0.2 × 30) / 100 × 10
                    ' = 2.4 in the example.
                    row(LocalizedText.GetString(188779)) = (item.Price * item.Quantity - item.DiscountPercent / 100 * item.Price * item.Quantity) / 100 * item.TaxPercent
                    row(LocalizedText.GetString(89136)) = item.ListPrice
                    row(LocalizedText.GetString(188867)) = item.Surcharge
                    row(LocalizedText.GetString(89345)) = item.Cost
                    row(LocalizedText.GetString(10565)) = item.Name
                    row(LocalizedText.GetString(8896)) = item.Unit
                    row(LocalizedText.GetString(189001)) = item.Remark
                    ' A GroupId of 0 is stored as DBNull rather than 0. CObj gives both branches
                    ' of If the common type Object.
                    row(LocalizedText.GetString(189074)) = If(item.GroupId <> 0, CObj(item.GroupId), DBNull.Value)

                    ' When the first charge's code equals the looked-up value, every charge of the
                    ' item is skipped, not only the first.
                    If item.Charges IsNot Nothing AndAlso item.Charges.Count > 0 AndAlso item.Charges(0).Code <> LocalizedText.GetString(9781) Then
                        For k As Integer = 0 To item.Charges.Count - 1
                            If item.Charges(k).Amount <> 0 Then
                                ' Each nonzero charge is appended as one number, Amount + Price ×
                                ' 1000000. For example, Amount 2 with Price 3 gives 3000002.
                                row(LocalizedText.GetString(148705)) = row(LocalizedText.GetString(148705)) & item.Charges(k).Amount + item.Charges(k).Price * 1000000
                            End If
                            ' The separator goes between entries and is added even after a
                            ' zero-amount charge, so entry positions still line up with the
                            ' charges list. No separator follows the last charge.
                            If k < item.Charges.Count - 1 Then
                                row(LocalizedText.GetString(148705)) = row(LocalizedText.GetString(148705)) & LocalizedText.GetString(165130)
                            End If
                        Next
                    End If
                    dataTable.Rows.Add(row)

                    lineNumber += 1
                Next

                Return dataTable
            Catch ex As Exception
                ' Lookups, column adds and cell assignments (for example a value that cannot
                ' convert to its column's type) all end here.
                Return Nothing
            End Try
        End Function
    End Module
End Namespace
