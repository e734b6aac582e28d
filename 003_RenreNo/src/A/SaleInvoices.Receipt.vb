' Builds a printable receipt for one order and hands it to the shared LanviRa.PrintDGV settings,
' then calls Print_DataGridView. The order lines become a DataTable whose optional columns depend
' on whether any line has a discount or a packing amount, and the loop that fills it also
' accumulates gross, discount, packing and price sums. The code then picks a place name from the
' printer entries the lines map to and builds header text from flags, payments and service groups.
' Footer text comes either from a single-line invoice template or from station defaults with
' random token replacement. Summary rows, counted in TitleRowCount, are appended below the item
' rows before the grid is bound and printed.
Namespace A
    Partial Module SaleInvoices
        'AllPrint Function
        Public Function PrintReceipt(ByVal orderNumber As Integer, ByVal orderType As Integer, ByVal orderDate As PosDatabase.c41148d6ff14d4defc473532f5fc0bf7c, ByVal orderTime As Integer, ByVal extraInfo As String, ByVal payments() As Global.RenreNo.Payment, ByVal orderItems() As PosDatabase.OrderLine, ByVal serviceType As Integer, ByVal description As String, ByVal discountTotal As Integer, ByVal groupOption As Integer, ByVal isNeedy As Boolean, ByVal tag As String, ByVal referenceId As Integer, ByVal officialPrint As Boolean, ByVal isVow As Boolean, ByVal serviceCharge As Integer, ByVal headerExtra As String, ByVal marketerAmount As Integer, ByVal taxAmount As ULong, ByVal waitingCount As Integer, ByVal guestCount As Integer, ByVal dailyNumber As Integer) As Object
            ' Builds the receipt table from orderItems, adds header text, footer text and summary
            ' rows, then prints through the shared LanviRa.PrintDGV settings. Returns False when
            ' no printer name is configured or when any exception is raised. Returns True
            ' otherwise, including when orderItems is empty and nothing is sent to the printer.
            Dim orderScope As c528303c918b14464772ed7c137fe5674 = Nothing
            ' packingTotal sums the raw per-line amount that hasPacking checks, undiscounted and
            ' not divided by AmountDivisor. It drives PackingDisCount and two summary rows but is
            ' not part of the final total.
            Dim packingTotal As Decimal
            ' Both flags start False and are set only by the two scans below. They decide whether
            ' the discount and packing columns exist, and every later write to those columns is
            ' guarded by the same flag.
            Dim hasDiscount, hasPacking As Boolean
            ' placeScope holds two EntryId values gathered across all lines, one for secondary
            ' printer entries and one for the others. A value of 0 means either that no entry was
            ' found or that two different entries of that kind were seen.
            Dim placeScope As c5c15fa93b0758cf5992bb94dbb836b5c = Nothing
            Dim itemIndex As Integer
            ' hasPaymentText records whether the payment-title block added text, so the group
            ' block knows which separator to put before its own text.
            Dim hasPaymentText As Boolean
            ' maxDeliveryMinutes starts at 0 and becomes the largest per-line delivery value. If
            ' it is still 0 afterwards, no line had a positive value, and that changes both the
            ' delivery text and the daily number.
            Dim maxDeliveryMinutes As Integer
            Dim itemScope As c8e1af440b4ccfca11aa227abc8ba97ef = Nothing
            Dim indexScope As cae523391ecafc58f8530e0b58682ffde = Nothing
            ' orderScope carries serviceType, groupOption and referenceId so that its predicate
            ' methods can read them when passed to FindIndex for the pager pattern, service group
            ' and section lookups. These three fields must be set before any of those calls.
            orderScope = New c528303c918b14464772ed7c137fe5674(orderScope)
            orderScope.c4210a748f375104a030261bf0c41f6b7 = serviceType
            orderScope.c55d15dc2cdba670bb41ac09898472d91 = groupOption
            orderScope.c4cf9d24831732e0a56e94284b530392d = referenceId
            Try
                ' pageNumber starts as the text "0", converted from the integer literal. It keeps
                ' that value when PagerPatterns is Nothing or no pattern matches.
                Dim pageNumber As String = 0
                Dim grossTotal As ULong
                Dim table As DataTable
                Dim rowCount, priceSum, patternIndex As Integer
                'get pattern
                If PosDatabase.PagerPatterns IsNot Nothing Then
                    ' FindIndex returns -1 when no pattern matches, so DisplayName is read only
                    ' for a real index.
                    patternIndex = PosDatabase.PagerPatterns.ToList.FindIndex(AddressOf orderScope.MatchesRemainder)
                    If patternIndex > -1 Then pageNumber = PosDatabase.PagerPatterns(patternIndex).DisplayName
                End If
                ' With no printer name configured the function returns False before any table
                ' work. The pager lookup above has already run, but nothing uses its result.
                If PosDatabase.c3edb50a06be11675a7364baef75dd2fd = "" Then
                    PrintReceipt = False
                    Exit Function
                End If
                ' grossTotal is a ULong, so each addition below is rounded to a whole number when
                ' stored back. A negative running value raises an overflow, which the Catch turns
                ' into False.
                grossTotal = 0
                ' Each scan stops at its first hit. One discounted line is enough to add the
                ' discount column to the whole receipt.
                For Each item As PosDatabase.OrderLine In orderItems
                    If item.DiscountRate <> 0 Then
                        hasDiscount = True
                        Exit For
                    End If
                Next
                ' This is the same early-exit scan, for a nonzero per-line packing amount; a hit
                ' adds the packing column.
                For Each item As PosDatabase.OrderLine In orderItems
                    If item.cb3343436f61ca2d62fbea7f317221074 <> 0 Then
                        hasPacking = True
                        Exit For
                    End If
                Next
                ' The column order is fixed here: total first, then the optional discount and
                ' packing columns, then quantity, unit price and item title. The Haram print type
                ' adds two more columns at the end. Rows later address columns by the same lookup
                ' keys, so writing to a key that was not added here throws.
                table = New DataTable
                table.Clear()
                table.Columns.Clear()
                Dim totalColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726))
                If hasDiscount = True Then
                    Dim discountColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482))
                End If
                If hasPacking = True Then
                    Dim packingColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444))
                End If
                ' This unnamed column receives each line's scaled quantity. For the PaType print
                ' type it also receives the final total.
                table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855))
                Dim unitPriceColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703))
                Dim titleColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565))
                ' The Haram type also sets a size-14 row font and a size-10 footer font. The row
                ' font is replaced by the size-12 font set before printing, so only the footer
                ' font survives, and the description branch may still change it to 14.
                If PosDatabase.CurrentStation.PrintType = PosDatabase.ReceiptPrintType.Haram Then
                    Dim extraColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(233656))
                    Dim noteColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(823199))
                    LanviRa.PrintDGV.NewFontRows = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(118482), 14, FontStyle.Regular)
                    LanviRa.PrintDGV.NewFontFooter = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(118482), 10, FontStyle.Regular)
                End If
                rowCount = 0
                priceSum = 0
                ' One DataRow is built per order line. rowCount ends equal to the number of lines
                ' and feeds the item-count summary row.
                For Each item As PosDatabase.OrderLine In orderItems
                    Dim dataSourceRow As DataRow
                    dataSourceRow = table.NewRow
                    dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = item.DisplayName
                    ' Extras are written into the title cell only when both options are on and the
                    ' line has at least one extra; otherwise the title is the bare DisplayName.
                    ' When ExtrasBesideItemName is off, extras are instead announced in the header
                    ' text further down.
                    If ReceiptOptions.PrintExtras AndAlso InvoiceOptions.ExtrasBesideItemName AndAlso item.LineExtras IsNot Nothing AndAlso item.LineExtras.Count > 0 Then
                        dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(198637)
                        ' Each extra adds its name plus an optional amount. The separator is
                        ' appended only between extras, never after the last, so two extras give
                        ' name, separator, name.
                        For subIndex As Integer = 0 To item.LineExtras.Count - 1
                            Dim unitText As String
                            ' A zero RawQuantity prints the extra's name alone. Otherwise the
                            ' amount is RawQuantity divided by AmountDivisor, formatted, and
                            ' followed by the same unit string later passed as PriceUnitTopic.
                            If item.LineExtras(subIndex).RawQuantity <> 0 Then
                                unitText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & (item.LineExtras(subIndex).RawQuantity * 1 / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733)) & PosDatabase.c998d76ccbe7ef771929c897be9ce89f5
                            Else
                                unitText = ""
                            End If

                            dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) &= item.LineExtras(subIndex).DisplayName & unitText
                            If subIndex <> item.LineExtras.Count - 1 Then dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850513)
                        Next
                    End If
                    ' extraQuantity is 0, so every quantity expression in this loop reduces to
                    ' RawQuantity.
                    Dim extraQuantity As Integer = 0
                    ' The quantity cell shows RawQuantity divided by AmountDivisor in the shared
                    ' number format, so OrderLine quantities are held scaled by AmountDivisor.
                    dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) = ((CDec(item.RawQuantity) + extraQuantity) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))

                    ' When a line has a packing amount and a positive quantity, the packing is
                    ' spread across the units, and the quantity check keeps the division off zero.
                    ' Example: PriceAmount 500, packing 60 and RawQuantity 3 give a unit price of
                    ' 500 + 60 / 3 = 520.
                    If item.cb3343436f61ca2d62fbea7f317221074 <> 0 And CType(item.RawQuantity, Decimal) > 0 Then
                        dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)) = item.PriceAmount + item.cb3343436f61ca2d62fbea7f317221074 / (CDec(item.RawQuantity) + extraQuantity)
                    Else
                        ' Without packing, or with a zero or negative quantity, the unit price is
                        ' the plain PriceAmount, unscaled.
                        dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)) = item.PriceAmount
                    End If

                    ' The discount cell is quantity × price × rate / 100, scaled by AmountDivisor.
                    ' Example: RawQuantity 2, PriceAmount 1000 and DiscountRate 10 give 2 × 1000 ×
                    ' 0.1 = 200 before the division.
                    If hasDiscount = True Then
                        dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)) = ((CDec(item.RawQuantity) + extraQuantity) * item.PriceAmount * (item.DiscountRate / 100) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    End If

                    ' The packing cell shows the line's packing amount reduced by the line's
                    ' discount rate. Packing 60 at rate 10 prints 60 × 0.9 = 54 before the
                    ' division, and lines without packing print 0 once the column exists.
                    If hasPacking = True Then
                        dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)) = (item.cb3343436f61ca2d62fbea7f317221074 * (1 - (item.DiscountRate / 100)) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    End If

                    ' These two cells exist only for the Haram print type. A field that is Nothing
                    ' leaves its cell as DBNull.
                    If table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(233656)) Then
                        If item.ccc897a05e559c6e9c349ba57accc34e7 IsNot Nothing Then
                            dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(233656)) = item.ccc897a05e559c6e9c349ba57accc34e7
                        End If
                    End If

                    If table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(823199)) Then
                        If item.c9ae2838f73e16cb0b02f043610511556 IsNot Nothing Then
                            dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(823199)) = item.c9ae2838f73e16cb0b02f043610511556
                        End If
                    End If

                    'afterDiscount
                    dataSourceRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = ((CDec(item.RawQuantity) + extraQuantity) * item.PriceAmount * (1 - (item.DiscountRate / 100)) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    ' The total cell set just above holds the discounted line amount: with
                    ' RawQuantity 2, PriceAmount 1000 and rate 10 it is 2000 × 0.9 = 1800 before
                    ' division. The running totals stay unscaled, so discountTotal gains 200 and
                    ' grossTotal 2000. discountTotal is the caller's value passed ByVal, so these
                    ' additions start from that amount and the caller never sees them.
                    discountTotal += ((CDec(item.RawQuantity) + extraQuantity) * item.PriceAmount * (item.DiscountRate / 100))
                    grossTotal += (CDec(item.RawQuantity) + extraQuantity) * item.PriceAmount
                    ' packingTotal adds the undiscounted packing amount, while the packing cells
                    ' above show discounted amounts.
                    packingTotal += item.cb3343436f61ca2d62fbea7f317221074
                    ' priceSum adds one PriceAmount per line regardless of quantity, and it is
                    ' printed later without dividing by AmountDivisor.
                    priceSum += item.PriceAmount
                    ' rowCount counts item rows only; summary rows appended later are not
                    ' included.
                    table.Rows.Add(dataSourceRow)
                    rowCount += 1
                Next

                ' Everything that configures PrintDGV and prints sits inside this check. An empty
                ' orderItems therefore leaves every PrintDGV setting as the previous call left it.
                If table.Rows.Count > 0 Then
                    ' Place selection works line by line: each line's goods group is found, then
                    ' the printer entry for that group, and that entry's EntryId is recorded in
                    ' placeScope.
                    placeScope = New c5c15fa93b0758cf5992bb94dbb836b5c(placeScope)
                    For Each orderItem As PosDatabase.OrderLine In orderItems
                        ' New itemScope and indexScope objects for each line carry the current
                        ' line and its group index into the predicate methods passed to FindIndex.
                        itemScope = New c8e1af440b4ccfca11aa227abc8ba97ef(itemScope)
                        itemScope.c0b6bf600ae4416185adb066ed93fa057 = orderItem
                        indexScope = New cae523391ecafc58f8530e0b58682ffde(indexScope)
                        indexScope.cbe31346e36b8a1b352a85d205e92336b = PosDatabase.GoodsGroups.ToList.FindIndex(AddressOf itemScope.ce9a47d3dad26c646a4aa3b5952e736dd)
                        ' placeIndex stays -1 when the line has no goods group or its group lists
                        ' no printer ids. Such lines do not affect the place choice.
                        Dim placeIndex As Integer = -1
                        ' The place lookup runs only when the item matched an entry and that
                        ' entry's GroupPrinterIds is non-empty.
                        If indexScope.cbe31346e36b8a1b352a85d205e92336b > -1 AndAlso PosDatabase.GoodsGroups(indexScope.cbe31346e36b8a1b352a85d205e92336b).GroupPrinterIds IsNot Nothing AndAlso PosDatabase.GoodsGroups(indexScope.cbe31346e36b8a1b352a85d205e92336b).GroupPrinterIds.Length > 0 Then
                            placeIndex = If(indexScope.cbe31346e36b8a1b352a85d205e92336b > -1, PosDatabase.PrinterEntries.ToList.FindIndex(AddressOf indexScope.c96f1302e6748ab18920bdf130b6498e1), -1)
                        End If
                        ' Only places with the IsReadyFlag flag set take
                        ' part in the selection.
                        If placeIndex > -1 AndAlso PosDatabase.PrinterEntries(placeIndex).IsReadyFlag = True Then

                            ' Secondary entries and other entries are tracked separately. The
                            ' first EntryId seen is kept, and seeing it again changes nothing. A
                            ' different EntryId of the same kind resets that field to 0 and ends
                            ' the scan. Example: lines map to entry 5 (not secondary), then
                            ' secondary 7, then secondary 9. The non-secondary field stays 5, the
                            ' secondary field becomes 0, and the place of entry 5 is printed.
                            If PosDatabase.PrinterEntries(placeIndex).IsSecondaryPrinter = True Then
                                If placeScope.cc0009d08d7d9cf516b9eae6e7fb1399f = 0 Or placeScope.cc0009d08d7d9cf516b9eae6e7fb1399f = PosDatabase.PrinterEntries(placeIndex).EntryId Then
                                    placeScope.cc0009d08d7d9cf516b9eae6e7fb1399f = PosDatabase.PrinterEntries(placeIndex).EntryId
                                Else

                                    placeScope.cc0009d08d7d9cf516b9eae6e7fb1399f = 0
                                    Exit For
                                End If

                            Else

                                ' Entries that are not secondary printers follow the same rule:
                                ' the first EntryId wins, and a conflicting one clears the field.
                                If placeScope.c949f495256286928eb6e1150efe78634 = 0 Or placeScope.c949f495256286928eb6e1150efe78634 = PosDatabase.PrinterEntries(placeIndex).EntryId Then
                                    placeScope.c949f495256286928eb6e1150efe78634 = PosDatabase.PrinterEntries(placeIndex).EntryId
                                Else

                                    placeScope.c949f495256286928eb6e1150efe78634 = 0
                                    Exit For
                                End If

                            End If


                        End If
                        itemIndex += 1

                    Next
                    ' Place is cleared first because PrintDGV keeps its values between calls. It
                    ' stays empty when PrintPlace is off or neither EntryId was kept.
                    LanviRa.PrintDGV.Place = ""
                    ' A non-secondary entry takes priority over a secondary one. The name comes
                    ' from a fresh FindIndex on the stored EntryId.
                    If ReceiptOptions.PrintPlace And placeScope.c949f495256286928eb6e1150efe78634 <> 0 Then
                        Dim placeListIndex As Integer = PosDatabase.PrinterEntries.ToList.FindIndex(AddressOf placeScope.cd2656d703361c54afa51a1d09231b9d6)
                        LanviRa.PrintDGV.Place = PosDatabase.PrinterEntries(placeListIndex).PlaceName
                    ElseIf ReceiptOptions.PrintPlace And placeScope.cc0009d08d7d9cf516b9eae6e7fb1399f <> 0 Then
                        ' The secondary entry's name is used only when no non-secondary EntryId
                        ' survived the scan.
                        Dim number As Integer = PosDatabase.PrinterEntries.ToList.FindIndex(AddressOf placeScope.c3a4e9af1ed71deb824698dea942c9a98)
                        LanviRa.PrintDGV.Place = PosDatabase.PrinterEntries(number).PlaceName
                    End If
                    ' headerLine is built by appending parts, each preceded by the separator only
                    ' when text is already present, so the header never starts with a separator.
                    Dim headerLine As String
                    headerLine = ""
                    ' Vow takes precedence over needy, so at most one of the two texts is added.
                    If isVow Then
                        headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(108)
                    ElseIf isNeedy Then
                        headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(109)
                    End If
                    Dim hasGroupText As Boolean

                    ' When extras are printed but not beside item names, the header gets a notice
                    ' if any line matches the predicate.
                    If Not InvoiceOptions.ExtrasBesideItemName AndAlso ReceiptOptions.PrintExtras AndAlso orderItems.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c2ef860b9f253941cc6795a1b055a83f7) > -1 Then
                        If headerLine <> "" Then
                            headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        End If
                        headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(110)
                    End If
                    ' hasPaymentText is set True up front and cleared only in the final Else,
                    ' where no payment rule applied.
                    If ReceiptOptions.PrintPaymentTitle Then
                        hasPaymentText = True
                        ' headerExtra is used only if something remains after removing every
                        ' occurrence of the string appended after it. Nothing, or a value made
                        ' only of that string, adds nothing.
                        If headerExtra IsNot Nothing AndAlso headerExtra.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") <> "" Then
                            If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                            headerLine &= headerExtra & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402)
                        End If
                        ' orderType 3 always adds one of two texts, chosen by whether any payment
                        ' matches the predicate; an absent payments array picks the second.
                        If orderType = 3 Then
                            If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                            If Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cef9faeda1bda1c2d02ecfb01051e12f6) > -1 Then
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(111)
                            Else
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(118)
                            End If

                        Else
                            ' For other order types the rules are tried in order and the first
                            ' match wins. Two payment predicates also require orderType 2, four
                            ' payment predicates apply to any order type, and orderType 4 is
                            ' checked alone last. Example: orderType 2 with a payment matching
                            ' only the third predicate skips the first two branches and gets the
                            ' third text. A Nothing payments array skips every payment branch.
                            If (Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cac76e965c307856c782cbf89184dd32c) > -1) And orderType = 2 Then
                                If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(112)
                            ElseIf (Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c989e6a046b3ac9aab5006e28d90e2240) > -1) And orderType = 2 Then
                                If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(113)
                            ElseIf (Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cc057ba05637e52320f365b712c5eaa29) > -1) Then
                                If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(114)
                            ElseIf (Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c707d3451a39c934ad0480a8c6321a2ed) > -1) Then
                                If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(115)
                            ElseIf (Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c324b386cd9796bdb810337b6e75c022d) > -1) Then
                                If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(116)
                            ElseIf (Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cbc12eef434993c92945ae9f908f869c6) > -1) Then
                                If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(117)
                            ElseIf orderType = 4 Then
                                If headerLine <> "" Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                                headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(120)
                            Else
                                ' No payment rule matched, so nothing was appended and the group
                                ' block uses the plain separator instead.
                                hasPaymentText = False
                            End If
                        End If
                    End If

                    ' Group text is added when any entry in the section list matches the predicate
                    ' or the InvoiceOptions flag is set. The separator before it depends on
                    ' hasPaymentText: one string after payment text, the usual separator when the
                    ' header has other text, none when the header is empty.
                    If (PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14 IsNot Nothing AndAlso PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14.ToList.FindAll(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c3ace10937a4d4b35d3c495df1c83eb37).Count > 0) Or InvoiceOptions.c682282da1b174aed346532f32295a6fb Then
                        hasGroupText = True
                        If hasPaymentText = True Then
                            headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850513)
                        ElseIf headerLine <> "" Then
                            headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        End If
                        ' groupCount counts the matching group entries, and groupIndex finds the
                        ' entry that matches this order through orderScope. A group name is added
                        ' only when more than one group matches.
                        Dim groupCount As Integer = PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb.ToList.FindAll(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cf71856dbdf2ce73852c3750c71585bbf).Count
                        Dim groupIndex As Integer = PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb.ToList.FindIndex(AddressOf orderScope.cc876ceb5c7f763e2425b8e338fbcdbe0)
                        ' Service types 1 to 5 each print the matched group's name, or a fallback
                        ' text of their own when nothing matched. Any other service type clears
                        ' hasGroupText. With groupCount 1 or less nothing is added here and
                        ' hasGroupText stays True.
                        If groupCount > 1 Then
                            If orderScope.c4210a748f375104a030261bf0c41f6b7 = 4 Then
                                If groupIndex > -1 Then
                                    headerLine &= PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(groupIndex).DisplayName
                                Else
                                    headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(121)
                                End If
                            ElseIf orderScope.c4210a748f375104a030261bf0c41f6b7 = 5 Then
                                If groupIndex > -1 Then
                                    headerLine &= PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(groupIndex).DisplayName
                                Else
                                    headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(301423)
                                End If
                            ElseIf orderScope.c4210a748f375104a030261bf0c41f6b7 = 3 Then
                                If groupIndex > -1 Then
                                    headerLine &= PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(groupIndex).DisplayName
                                Else
                                    headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(122)
                                End If
                            ElseIf orderScope.c4210a748f375104a030261bf0c41f6b7 = 2 Then
                                If groupIndex > -1 Then
                                    headerLine &= PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(groupIndex).DisplayName
                                Else
                                    headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(123)
                                End If
                            ElseIf orderScope.c4210a748f375104a030261bf0c41f6b7 = 1 Then
                                If groupIndex > -1 Then
                                    headerLine &= PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(groupIndex).DisplayName
                                Else
                                    headerLine &= c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(124)
                                End If
                            Else
                                hasGroupText = False
                            End If
                        End If
                        ' The section name is appended after the separator only when groupOption
                        ' is nonzero and more than one section entry matches. If no section
                        ' matches the order, nothing is added.
                        If orderScope.c55d15dc2cdba670bb41ac09898472d91 <> 0 AndAlso PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14 IsNot Nothing AndAlso PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14.ToList.FindAll(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c47e011d5305a62c577080692b2662b8b).Count > 1 Then
                            Dim sectionIndex As Integer = PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14.ToList.FindIndex(AddressOf orderScope.c69945be3aec6f93e89c7a3f8721d15c6)
                            If sectionIndex > -1 Then headerLine &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850513) & PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14(sectionIndex).DisplayName
                        End If
                        ' When no group text followed, the last two characters are cut off so the
                        ' header does not end with the separator appended at the start of this
                        ' block. A header shorter than two characters is kept as is.
                        If hasGroupText = False Then
                            If headerLine.Length >= 2 Then headerLine = headerLine.Substring(0, headerLine.Length - 2)
                        End If
                    End If

                    ' The border fill follows the receipt option on every call.
                    LanviRa.PrintDGV.FillRect_BorderRect = ReceiptOptions.FillBorderRect
                    'Set new font for header
                    LanviRa.PrintDGV.NewFontHeader = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(118482), 12, FontStyle.Bold)
                    ' Header and row fonts are set here for every receipt, which is why the Haram
                    ' row font set earlier does not reach the printout.
                    LanviRa.PrintDGV.NewFontRows = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(118482), 12, FontStyle.Regular)
                    ' The grid is placed on a new Form so that it has a binding context. Setting
                    ' DataSource then generates one column per table column, and the Contains
                    ' checks below depend on those columns.
                    Dim dgv As New DataGridView
                    dgv.RowHeadersVisible = False
                    Dim form As New Form
                    form.Controls.Add(dgv)
                    dgv.DataSource = table
                    ' Each known column gets a display header and a fixed width only if it exists,
                    ' so the same checks cover the optional discount and packing columns. The two
                    ' Haram columns keep their default header and width.
                    If dgv.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) Then
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)).HeaderText = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(125)
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)).Width = 100
                    End If

                    If dgv.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)) Then
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)).HeaderText = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(126)
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)).Width = 50
                    End If

                    If dgv.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) Then
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)).HeaderText = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(36)
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)).Width = 60
                    End If
                    If dgv.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)) Then
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)).HeaderText = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(5)
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)).Width = 60
                    End If
                    If dgv.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)) Then
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)).HeaderText = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(132)
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)).Width = 60
                    End If

                    If dgv.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) Then
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)).HeaderText = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(7)
                        dgv.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)).Width = 70
                    End If
                    ' MyName falls back to an empty string when the station has no name.
                    If PosDatabase.CurrentStation.Name IsNot Nothing Then
                        LanviRa.PrintDGV.MyName = PosDatabase.CurrentStation.Name
                    Else
                        LanviRa.PrintDGV.MyName = ""
                    End If
                    ' DeliveryTime is reset because the PrintDGV value persists between calls.
                    LanviRa.PrintDGV.DeliveryTime = ""
                    ' itemIndex is reused as the loop counter. Lines with zero or negative
                    ' delivery values leave maxDeliveryMinutes at 0.
                    For itemIndex = 0 To orderItems.Count - 1
                        If maxDeliveryMinutes < orderItems(itemIndex).c295db99fdd42f8cef6d5a64631b97641 Then maxDeliveryMinutes = orderItems(itemIndex).c295db99fdd42f8cef6d5a64631b97641
                    Next

                    ' Not binds tighter than And, which binds tighter than OrElse. So the text is
                    ' empty when both delivery options are off, and always empty for service type
                    ' 3 whatever the options say.
                    If Not ReceiptOptions.PrintDeliveryTime And Not ReceiptOptions.cd64817cc6d3e1c757b806d98d9ccd42c OrElse orderScope.c4210a748f375104a030261bf0c41f6b7 = 3 Then
                        LanviRa.PrintDGV.DeliveryTime = ""
                    Else
                        ' With only the other option on, the fixed text is printed when no line
                        ' has a delivery time and nothing otherwise. PrintDeliveryTime is checked
                        ' second, so when it is on its result replaces this one.
                        If ReceiptOptions.cd64817cc6d3e1c757b806d98d9ccd42c Then
                            If maxDeliveryMinutes = 0 Then
                                LanviRa.PrintDGV.DeliveryTime = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(138)
                            End If
                        End If
                        If ReceiptOptions.PrintDeliveryTime Then
                            If maxDeliveryMinutes = 0 Then
                                LanviRa.PrintDGV.DeliveryTime = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(138)
                            Else
                                ' The ready time is orderTime (hours × 100 + minutes) plus the
                                ' longest delivery, wrapped at 60 minutes and 24 hours. Example:
                                ' orderTime 1345 with 30 minutes gives minute (45 + 30) Mod 60 =
                                ' 15 and hour (13 + 1) Mod 24 = 14. orderTime 2350 with 20 minutes
                                ' gives hour 0 and minute 10.
                                Dim deliveryMinute As Integer = (orderTime Mod 100 + maxDeliveryMinutes) Mod 60
                                Dim deliveryHour As Integer = (Math.Floor(orderTime / 100) + Math.Floor((orderTime Mod 100 + maxDeliveryMinutes) / 60)) Mod 24
                                ' The hour is printed without padding and the minute always as two
                                ' digits, so 9:05 prints as 9, the separator and 05.
                                LanviRa.PrintDGV.DeliveryTime = deliveryHour & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & deliveryMinute.ToString("00")
                            End If
                        End If
                    End If

                    ' ColumnCount is set to one less than the table's column count. Summary rows
                    ' added later do not change the column count.
                    LanviRa.PrintDGV.ColumnCount = table.Columns.Count - 1
                    ' _PrinterName and PrinterName both receive the configured name that was
                    ' checked non-empty at the start.
                    LanviRa.PrintDGV._PrinterName = PosDatabase.c3edb50a06be11675a7364baef75dd2fd
                    LanviRa.PrintDGV.margins = PosDatabase.cfae45422557d01550e49591845eeedd8

                    ' pageNumber is "0" when no pager pattern matched.
                    LanviRa.PrintDGV.PagerNumber = pageNumber


                    ' With UseDailyNumber the printed number is dailyNumber, but it is blank when
                    ' no line has a delivery time. Otherwise orderNumber is printed. The barcode
                    ' always encodes orderNumber.
                    If ReceiptOptions.UseDailyNumber Then
                        If maxDeliveryMinutes = 0 Then
                            LanviRa.PrintDGV.PrintNumber = ""
                        Else
                            LanviRa.PrintDGV.PrintNumber = dailyNumber
                        End If
                    Else
                        LanviRa.PrintDGV.PrintNumber = orderNumber
                    End If

                    LanviRa.PrintDGV.BarcodeNumber = orderNumber

                    LanviRa.PrintDGV.PrintDateLock = orderDate.DateTimeSerial
                    LanviRa.PrintDGV.PrintDate = orderDate.DayOfWeekName & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & orderDate.DayText & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & orderDate.MonthTitle
                    ' PrintTime shows hours, the separator and two-digit minutes. orderTime 905
                    ' gives Floor(9.05) = 9, and (5 + 100).ToString = "105", whose Substring(1) is
                    ' "05".
                    LanviRa.PrintDGV.PrintTime = Math.Floor(orderTime / 100) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & (orderTime Mod 100 + 100).ToString.Substring(1)
                    ' The total comes from ComputeLinesTotal with zeros for all
                    ' the trailing amounts. It is converted with CStr rather than the format
                    ' string used elsewhere.
                    LanviRa.PrintDGV.TotalPrice = CStr(ComputeLinesTotal(orderItems, PosDatabase.CurrentStation.DefaultDiscountPercent, 0UL, 0UL, 0, 0, 0, 0, 0) / PosDatabase.AmountDivisor)
                    ' The remaining settings are copied from options and from the station, so each
                    ' receipt reflects the current configuration.
                    LanviRa.PrintDGV.FastPrint = PosDatabase.UseFastPrint
                    LanviRa.PrintDGV.HeaderText = headerLine
                    LanviRa.PrintDGV.OfficialPrint = officialPrint
                    LanviRa.PrintDGV.Logo = PosDatabase.CurrentStation.LogoImage
                    ' Waiting and guest counts print as 0 when their options are off.
                    LanviRa.PrintDGV.WaitingOnes = If(ReceiptOptions.PrintWaitingCount, waitingCount, 0)
                    LanviRa.PrintDGV.GuestNo = If(ReceiptOptions.PrintGuestCount, guestCount, 0)
                    ' UserOnlineName is cleared first so that a name from a previous receipt does
                    ' not carry over when the option is off.
                    LanviRa.PrintDGV.UserOnlineName = ""
                    If ReceiptOptions.PrintOnlineUser Then
                        LanviRa.PrintDGV.UserOnlineName = cf1ba40f93440b677e8a93a76e64cf086.c9360b7c89229d16590c1d62134467087
                    End If

                    ' The footer is rebuilt from empty on each call. The template path that
                    ' follows applies only when the current invoice has exactly one line and the
                    ' template is not blank after the filler string is removed.
                    LanviRa.PrintDGV.PrintFooter = ""
                    'Print Footer
                    If CurrentInvoice.InvoiceLines IsNot Nothing AndAlso CurrentInvoice.InvoiceLines.Count = 1 AndAlso InvoiceOptions.c132fd390bd3e0f3ef8373f46df63bf8e IsNot Nothing AndAlso InvoiceOptions.c132fd390bd3e0f3ef8373f46df63bf8e.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") <> "" Then
                        ' Each placeholder is replaced from the single invoice line, the invoice
                        ' or the station. Fields that are Nothing become empty text. Replace swaps
                        ' every occurrence, so a placeholder may appear several times in the
                        ' template.
                        LanviRa.PrintDGV.PrintFooter = InvoiceOptions.c132fd390bd3e0f3ef8373f46df63bf8e
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850518), CurrentInvoice.InvoiceLines(0).PriceAmount)
                        ' The date placeholder takes CurrentDateNumber formatted with its own
                        ' format string, not the order date passed in.
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850535), PosDatabase.CurrentDateNumber.ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(8171)))
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(270504), CurrentInvoice.InvoiceLines(0).RawQuantity)
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850548), CurrentInvoice.InvoiceLines(0).c9ae2838f73e16cb0b02f043610511556)
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850571), CurrentInvoice.InvoiceLines(0).DisplayName)
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(270548), If(CurrentInvoice.c9360b7c89229d16590c1d62134467087 Is Nothing, "", CurrentInvoice.c9360b7c89229d16590c1d62134467087))
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850586), If(CurrentInvoice.c394462c5e911b0ea3c31e91d281bdcd3 Is Nothing, "", CurrentInvoice.c394462c5e911b0ea3c31e91d281bdcd3))
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850611), If(CurrentInvoice.cbffce245ac34e21fcb14606499c80b9a Is Nothing, "", CurrentInvoice.cbffce245ac34e21fcb14606499c80b9a))
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850628), If(CurrentInvoice.NationalIdCode Is Nothing, "", CurrentInvoice.NationalIdCode))
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850651), If(CurrentInvoice.c301cfbb98a5076e0437573a6ac55f093 Is Nothing, "", CurrentInvoice.c301cfbb98a5076e0437573a6ac55f093))
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(270521), CurrentInvoice.PriceAmount)
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(270609), If(PosDatabase.CurrentStation.Name Is Nothing, "", PosDatabase.CurrentStation.Name))
                        ' The last placeholder takes the invoice field when it holds more than the
                        ' filler string, and PaymentKind otherwise.
                        LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(270582), CStr(If(CurrentInvoice.cd0c01da607b822f078af45dab7bac1db IsNot Nothing AndAlso CurrentInvoice.cd0c01da607b822f078af45dab7bac1db IsNot DBNull.Value AndAlso CurrentInvoice.cd0c01da607b822f078af45dab7bac1db.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") <> "", CurrentInvoice.cd0c01da607b822f078af45dab7bac1db, CurrentInvoice.PaymentKind)))
                    Else
                        ' Outside the template, the footer is assembled in this order: extra info
                        ' for orderType 3, the station's default footer when no description was
                        ' given, then the description block. Each piece ends with the separator.
                        If orderType = 3 AndAlso extraInfo <> "" Then LanviRa.PrintDGV.PrintFooter &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850676) & extraInfo & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)

                        ' The default footer needs an empty description and the description block
                        ' needs a non-empty one, so the two never appear together.
                        If PosDatabase.CurrentStation.DefaultFooterText <> "" And description = "" Then
                            LanviRa.PrintDGV.PrintFooter &= PosDatabase.CurrentStation.DefaultFooterText & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        End If
                        Dim hasDescription As Boolean = description <> ""
                        Dim isSpecialOrder As Boolean = orderType = 3 Or InvoiceOptions.c682282da1b174aed346532f32295a6fb
                        Dim hasSpecialPayment As Boolean = Not payments Is Nothing AndAlso payments.ToList.FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.ce4cbf3a4d0bb516204cabe845d2b666d) > -1

                        ' The description is printed, with the size-14 footer font, only for
                        ' orderType 3, when the InvoiceOptions flag is set, or when a payment
                        ' matches the predicate. In any other case a given description does not
                        ' reach the footer.
                        If hasDescription And (isSpecialOrder Or hasSpecialPayment) Then
                            LanviRa.PrintDGV.NewFontFooter = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(118482), 14, FontStyle.Regular)
                            LanviRa.PrintDGV.PrintFooter &= description & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103) & PosDatabase.CurrentStation.c61346be69d084295f0338688ef71b4a8 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        End If

                        ' Only the first of the four token kinds found in the footer is handled,
                        ' checked in this order, so a footer holding two kinds keeps the later one
                        ' as literal text. A token is replaced by one randomly chosen entry's two
                        ' fields, joined and closed by fixed strings, or removed when its list is
                        ' Nothing or empty.
                        If LanviRa.PrintDGV.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(143) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) Then
                            If c0568e821acb64518f4e55608fc6055b3 IsNot Nothing AndAlso c0568e821acb64518f4e55608fc6055b3.Length > 0 Then
                                ' Next(Count) gives the index into the list. Replace swaps every
                                ' copy of the token for the same chosen entry.
                                Dim sloganIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(c0568e821acb64518f4e55608fc6055b3.Count)
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(143) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), c0568e821acb64518f4e55608fc6055b3(sloganIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) & c0568e821acb64518f4e55608fc6055b3(sloganIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))
                            Else
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(143) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                            End If


                        ElseIf LanviRa.PrintDGV.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(144) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) Then
                            ' The second token kind uses its own list under the same
                            ' pick-or-remove rule.
                            If c8d736bb66eea6c8e6a5d5332234c3075 IsNot Nothing AndAlso c8d736bb66eea6c8e6a5d5332234c3075.Count > 0 Then
                                Dim brandIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(c8d736bb66eea6c8e6a5d5332234c3075.Count)
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(144) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), c8d736bb66eea6c8e6a5d5332234c3075(brandIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) & c8d736bb66eea6c8e6a5d5332234c3075(brandIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))
                            Else
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(144) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                            End If
                        ElseIf LanviRa.PrintDGV.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(145) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) Then
                            ' The third token kind follows the same pick-or-remove rule with its
                            ' list.
                            If ce0549525fe389296569cb47e20c19106 IsNot Nothing AndAlso ce0549525fe389296569cb47e20c19106.Count > 0 Then
                                Dim quoteIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(ce0549525fe389296569cb47e20c19106.Count)
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(145) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), ce0549525fe389296569cb47e20c19106(quoteIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) & ce0549525fe389296569cb47e20c19106(quoteIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))
                            Else
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(145) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                            End If
                        ElseIf LanviRa.PrintDGV.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(146) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) Then
                            ' The fourth token kind follows the same rule; the template path never
                            ' reaches this token handling.
                            If c834aedcf48a985e594d339cbba0195b6 IsNot Nothing AndAlso c834aedcf48a985e594d339cbba0195b6.Count > 0 Then
                                Dim tipIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(c834aedcf48a985e594d339cbba0195b6.Count)
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(146) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), c834aedcf48a985e594d339cbba0195b6(tipIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) & c834aedcf48a985e594d339cbba0195b6(tipIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))

                            Else
                                LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(146) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                            End If
                        End If


                    End If

                    ' One trailing separator is trimmed so the footer does not end with it. A
                    ' footer of two characters or fewer is kept unchanged.
                    If LanviRa.PrintDGV.PrintFooter.Length > 2 AndAlso LanviRa.PrintDGV.PrintFooter.Substring(LanviRa.PrintDGV.PrintFooter.Length - 2) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103) Then LanviRa.PrintDGV.PrintFooter = LanviRa.PrintDGV.PrintFooter.Substring(0, LanviRa.PrintDGV.PrintFooter.Length - 2)


                    ' Summary rows go below the item rows in a fixed order: item count, price sum,
                    ' service charge, gross, packing, discount, marketer, tax, final total.
                    ' TitleRowCount starts at 1 for the final total row and gains one for each
                    ' optional row added, so it equals the number of summary rows.
                    Dim summaryRow As DataRow

                    'Title Row
                    summaryRow = table.NewRow
                    LanviRa.PrintDGV.TitleRowCount = 1
                    ' PackingDisCount is reset here, then set from packingTotal below, and set
                    ' True again whenever the packing row is added.
                    LanviRa.PrintDGV.PackingDisCount = False
                    If ReceiptOptions.PrintItemCount Then
                        LanviRa.PrintDGV.TitleRowCount += 1
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(135)
                        ' rowCount is the number of item lines, not the sum of their quantities.
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = rowCount
                        table.Rows.Add(summaryRow)
                    End If

                    If ReceiptOptions.PrintPriceSum Then
                        LanviRa.PrintDGV.TitleRowCount += 1
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850717)
                        ' priceSum goes into the total column unscaled, as accumulated in the line
                        ' loop.
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = priceSum
                        table.Rows.Add(summaryRow)
                    End If
                    If packingTotal = Decimal.Zero Then LanviRa.PrintDGV.PackingDisCount = False Else LanviRa.PrintDGV.PackingDisCount = True
                    ' The service charge label depends on whether the station uses the Refahi
                    ' print type. The amount is scaled by AmountDivisor.
                    If serviceCharge > 0 Then
                        LanviRa.PrintDGV.TitleRowCount += 1
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = If(PosDatabase.CurrentStation.PrintType = PosDatabase.ReceiptPrintType.Refahi, c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(136), c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(137))
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = (serviceCharge / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                        table.Rows.Add(summaryRow)
                    End If


                    ' The gross row appears when there is tax or packing, and it shows grossTotal
                    ' plus the undiscounted packingTotal. Example: grossTotal 2000 and
                    ' packingTotal 60 print 2060 before division.
                    If CType(taxAmount, Decimal) > 0 Or packingTotal > 0 Then
                        LanviRa.PrintDGV.TitleRowCount += 1
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(134)
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = ((grossTotal + packingTotal) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                        table.Rows.Add(summaryRow)
                    End If


                    If packingTotal > Decimal.Zero Then
                        LanviRa.PrintDGV.TitleRowCount += 1
                        LanviRa.PrintDGV.PackingDisCount = True
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(132)
                        ' The packing row uses a format string different from the one used for the
                        ' other amounts.
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = (packingTotal / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850734))
                        table.Rows.Add(summaryRow)
                    End If


                    ' discountTotal includes the caller's starting value. A positive value passed
                    ' in therefore shows this row even when no line is discounted.
                    If discountTotal > 0 Then
                        LanviRa.PrintDGV.TitleRowCount += 1
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(5)
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = (discountTotal / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                        table.Rows.Add(summaryRow)
                    End If
                    If marketerAmount > 0 Then
                        LanviRa.PrintDGV.TitleRowCount += 1
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(130)
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = (marketerAmount / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                        table.Rows.Add(summaryRow)
                    End If
                    'tax
                    If taxAmount > 0 Then
                        ' taxAmount is a ULong, so this row appears for any nonzero tax.
                        LanviRa.PrintDGV.TitleRowCount += 1
                        summaryRow = table.NewRow
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(131)
                        summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = (taxAmount / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                        table.Rows.Add(summaryRow)
                    End If

                    ' The final total is grossTotal + serviceCharge + taxAmount − discountTotal −
                    ' marketerAmount, scaled and followed by the unit string; packingTotal is not
                    ' included. Example: gross 2000, service 100, tax 90, discount 200 and
                    ' marketer 0 give 1990 before division.
                    summaryRow = table.NewRow
                    summaryRow.Item(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(133)

                    Dim sumColumnName As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)
                    ' For the PaType print type the final total goes into the quantity column
                    ' instead of the total column.
                    If PosDatabase.CurrentStation.PrintType = PosDatabase.ReceiptPrintType.PaType Then
                        sumColumnName = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)
                    End If
                    summaryRow.Item(sumColumnName) = ((CDec(grossTotal) + serviceCharge + taxAmount - discountTotal - marketerAmount) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733)) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & PosDatabase.c998d76ccbe7ef771929c897be9ce89f5
                    table.Rows.Add(summaryRow)

                    ' DataSource is set again after the summary rows so that the grid handed to
                    ' PrintDGV is bound to the finished table.
                    dgv.DataSource = table
                    LanviRa.PrintDGV.NotPrintDateTime = ReceiptOptions.HideDateTime
                    LanviRa.PrintDGV.datagrid = dgv
                    LanviRa.PrintDGV._thePrintType = PosDatabase.CurrentStation.PrintType
                    LanviRa.PrintDGV.QR = ReceiptOptions.PrintQrCode
                    LanviRa.PrintDGV.Barcode = ReceiptOptions.Barcode
                    LanviRa.PrintDGV.BespokenShow = ReceiptOptions.PrintExtras
                    LanviRa.PrintDGV.MyStoreName = PosDatabase.CurrentStation.Name
                    LanviRa.PrintDGV.PrinterName = PosDatabase.c3edb50a06be11675a7364baef75dd2fd
                    LanviRa.PrintDGV.PriceUnitTopic = PosDatabase.c998d76ccbe7ef771929c897be9ce89f5

                    ' Customer fields are copied as they are, including Nothing, whereas the
                    ' footer template turns Nothing into empty text.
                    LanviRa.PrintDGV.FullName = CurrentInvoice.c9360b7c89229d16590c1d62134467087
                    LanviRa.PrintDGV.FatherName = CurrentInvoice.c394462c5e911b0ea3c31e91d281bdcd3
                    LanviRa.PrintDGV.CompanyName = CurrentInvoice.c301cfbb98a5076e0437573a6ac55f093
                    LanviRa.PrintDGV.MelliCode = CurrentInvoice.NationalIdCode
                    LanviRa.PrintDGV.Mobile = CurrentInvoice.cbffce245ac34e21fcb14606499c80b9a
                    ' Every PrintDGV setting above must be in place before this call, which does
                    ' the printing.
                    LanviRa.PrintDGV.Print_DataGridView()
                End If
                PrintReceipt = True
            Catch ex As Exception
                ' Any failure, including a missing place index or an overflow, is reported through
                ' WriteErrorLog and turns the result into False.
                ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850445)
                PosDatabase.WriteErrorLog(ex, True)
                PrintReceipt = False
            End Try

        End Function

    End Module
End Namespace
