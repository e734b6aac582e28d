' Prints one order's receipt. It fills a DataTable with one row per ordered line, appends summary
' rows, binds the table to an off-screen DataGridView and hands that grid to LanviRa.PrintDGV_En.
' Between the item rows and the summary rows it works out a place name from
' PosDatabase.GoodsGroups and PosDatabase.PrinterEntries. It builds a header from the reprint and
' edit flags, payments, service type and salon, and a footer from customer names and placeholder
' tokens. All output settings are assigned one by one as properties of LanviRa.PrintDGV_En, and
' every one must be set before Print_DataGridView runs. Options are read from ReceiptOptions,
' InvoiceOptions and PosDatabase.CurrentStation as they stand at call time.
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports NS.TAX.Library
Imports LanviRa
Imports System.Security.Cryptography
Imports com.google.zxing
Imports com.google.zxing.common
Imports com.google.zxing.qrcode
Imports System.Web.Script.Serialization
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Printing

Imports Newtonsoft.Json
Namespace A
Partial Module SaleInvoices

    ''' <summary>
    ''' Builds a table of the ordered items plus summary rows and copies it into the
    ''' LanviRa.PrintDGV_En settings. It also sets the header, footer, times and numbers, then
    ''' prints. Money and quantities stay raw while being summed; they are divided by
    ''' PosDatabase.AmountDivisor only when formatted.
    ''' Returns False when no printer name is set or anything throws. Returns True after printing,
    ''' and also for an empty item list, which prints nothing.
    ''' </summary>
    Public Function PrintTurkishReceipt(ByVal factorNumber As Int32, ByVal orderType As Int32,
                                               ByVal factorDate As PosDatabase.c41148d6ff14d4defc473532f5fc0bf7c,
                                               ByVal orderTime As Int32, ByVal footerText As String,
                                               ByVal payments As RenreNo.Payment(), ByVal items As PosDatabase.OrderLine(),
                                               ByVal serviceType As Int32, ByVal customerName As String,
                                               ByVal discountTotal As Int32, ByVal salonId As Int32,
                                               ByVal isEdited As Boolean, ByVal note As String,
                                               ByVal tableNumber As Int32,
                                               ByVal officialPrint As Boolean, ByVal isReprint As Boolean,
                                               ByVal serviceCharge As Int32, ByVal description As String,
                                               ByVal extraDiscount As Int32, ByVal taxAmount As UInt64,
                                               ByVal waitingCount As Integer,
                                               ByVal guestCount As Int32,
                                               ByVal dailyNumber As Int32) As Object
        ' packingTotal adds up the raw, undiscounted packing amount of every item. It decides
        ' whether the subtotal and packing summary rows appear, and it sets PackingDisCount.
        Dim packingTotal As Decimal
        ' hasDiscount and hasPacking are set by the two scans below, and they decide whether the
        ' optional discount and packing columns exist for the whole table.
        Dim hasDiscount As Boolean
        Dim hasPacking As Boolean
        Dim counter As Int32
        ' Records whether a payment or order-type title went into the header; that later picks
        ' which separator comes before the service-type title.
        Dim hasPaymentTitle As Boolean
        ' Holds the largest per-item delivery value. It starts at 0, so items with zero or
        ' negative values never raise it, and it drives both the delivery-time text and whether
        ' the daily number is printed.
        Dim maxDeliveryMinutes As Int32
        ' serviceClosure carries serviceType and salonId. Its methods are the predicates for the
        ' service-type and salon lookups in the header section, and the service-type branches read
        ' the type back from it rather than from the parameter.
        Dim serviceClosure As New c7182a0f4a2bce77d314353649d11e70e()
        serviceClosure.c4210a748f375104a030261bf0c41f6b7 = serviceType
        serviceClosure.c55d15dc2cdba670bb41ac09898472d91 = salonId
        Try
            Dim pageNumber As String
            pageNumber = 0

            ' An empty printer name ends the call with False before any table work, and nothing is
            ' logged because the Catch is never reached.
            If PosDatabase.c3edb50a06be11675a7364baef75dd2fd = "" Then Return False

            ' grossTotal sums quantity times price over all items in raw units. It is taken before
            ' discounts, packing, service charge or tax.
            Dim grossTotal As UInt64
            grossTotal = 0
            ' One item with a nonzero DiscountRate is enough to add the discount column for every
            ' row. An empty item list adds neither optional column.
            For Each item In items
                If item.DiscountRate <> 0 Then
                    hasDiscount = True
                    Exit For
                End If
            Next
            ' The same rule applies to packing: a single nonzero packing amount adds the packing
            ' column, and rows without packing then show a formatted zero there.
            For Each item In items
                If item.cb3343436f61ca2d62fbea7f317221074 <> 0 Then
                    hasPacking = True
                    Exit For
                End If
            Next
            Dim table As New DataTable
            table.Clear()
            table.Columns.Clear()

            ' The table's columns, the row cells and the grid's columns are all addressed by the
            ' same lookup calls, so a key used to add a column here must match the one used when
            ' writing cells and setting grid headers below.
            Dim nameColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565))
            Dim priceColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703))
            Dim countColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855))
            If hasPacking = True Then
                Dim packingColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444))
            End If
            If hasDiscount = True Then
                Dim discountColumn As DataColumn = table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482))
            End If
            ' The total column is always added last, giving the order name, price, count, optional
            ' packing, optional discount, total: between four and six columns.
            table.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726))

            ' rowCount counts item rows, one per entry in items whatever its quantity. priceSum
            ' adds each item's raw PriceAmount once, not multiplied by quantity. Both feed
            ' optional summary rows further down.
            Dim rowCount As Integer = 0
            Dim priceSum As Integer = 0
            For Each item In items
                Dim itemRow As DataRow = table.NewRow()
                itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = item.DisplayName

                ' Extras go into the name cell only when PrintExtras is on and
                ' ExtrasBesideItemName is set. With PrintExtras on and the other setting off,
                ' nothing is added here; the header instead gets a note when an item matches the
                ' predicate checked there.
                If ReceiptOptions.PrintExtras = True Then
                    If InvoiceOptions.ExtrasBesideItemName Then
                        ' A LineExtras that is Nothing or empty leaves the name cell as the plain
                        ' DisplayName.
                        If item.LineExtras IsNot Nothing Then
                            If item.LineExtras.Count > 0 Then
                                itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) &=
                                c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(198637)
                                ' Each extra adds its DisplayName. When its raw quantity is
                                ' nonzero, it also adds a string, that quantity divided by
                                ' AmountDivisor and formatted, and
                                ' PosDatabase.c1a8c79fc52f8a5d0861e3f6ce6851abf. Example: two
                                ' extras with quantities 0 and 2000 give the first name bare and
                                ' the second followed by its scaled quantity.
                                For i = 0 To item.LineExtras.Count - 1
                                    itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) &=
                                    item.LineExtras(i).DisplayName &
                                        If(item.LineExtras(i).RawQuantity <> 0, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) &
                                    (CType(item.LineExtras(i).RawQuantity * 1, Double) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733)) &
                                    PosDatabase.c1a8c79fc52f8a5d0861e3f6ce6851abf, "")
                                    ' The separator goes between extras but not after the last
                                    ' one, so a single extra gets no separator at all.
                                    If i <> item.LineExtras.Count - 1 Then
                                        itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) &=
                                        c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850513)
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If

                Dim extraCount As Int32 = 0
                ' The count cell shows the raw quantity scaled down. With a divisor of 1000, a
                ' RawQuantity of 2500 prints as 2.5, using the same format string as the other
                ' scaled values.
                itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) = ((item.RawQuantity + extraCount) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))


                ' Packing is spread into the unit price only when the packing amount is nonzero
                ' and the quantity is positive, which also keeps a zero quantity from being a
                ' divisor. Example: price 5000, packing 1000 and quantity 2000 give 5000 + 1000 /
                ' 2000 = 5000.5. The price cell holds this raw value, not divided by
                ' AmountDivisor.
                If item.cb3343436f61ca2d62fbea7f317221074 <> 0 And item.RawQuantity > 0 Then
                    itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)) =
                        (item.PriceAmount + (item.cb3343436f61ca2d62fbea7f317221074 / (item.RawQuantity + extraCount)))

                Else
                    ' Without packing, or with a quantity of zero or less, the raw PriceAmount
                    ' goes into the price cell as it is.
                    itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)) = item.PriceAmount
                End If

                If hasDiscount = True Then
                    ' The discount cell is quantity times price times rate over 100, then scaled.
                    ' Example: 2000 × 3000 × 0.1 = 600000 before the division by AmountDivisor.
                    itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)) = (((item.RawQuantity + extraCount) * item.PriceAmount) * (item.DiscountRate / 100) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                End If
                If hasPacking = True Then
                    ' The packing cell is reduced by the line's own discount rate: 1000 at 10
                    ' percent becomes 900 before the divisor. packingTotal, by contrast, adds the
                    ' undiscounted amount.
                    itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)) =
                        (item.cb3343436f61ca2d62fbea7f317221074 * (1 - (item.DiscountRate / 100)) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                End If
                ' The line total is quantity times price less the line discount, then scaled, and
                ' packing is not part of it. Example: 2000 × 3000 × 0.9 = 5400000 before the
                ' divisor.
                itemRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = (((item.RawQuantity + extraCount) * item.PriceAmount) * (1 - (item.DiscountRate / 100)) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))

                ' discountTotal starts from the value the caller passed (ByVal, so the caller's
                ' variable is untouched) and gains each line's discount. The Double result is
                ' converted to Int32 on assignment, which rounds to the nearest whole number with
                ' halves going to even.
                discountTotal = discountTotal + (((item.RawQuantity + extraCount) * item.PriceAmount) * (item.DiscountRate / 100))
                grossTotal = grossTotal + ((item.RawQuantity + extraCount) * item.PriceAmount)
                ' packingTotal is a Decimal, so fractional packing amounts are kept while summing.
                packingTotal = packingTotal + item.cb3343436f61ca2d62fbea7f317221074
                priceSum = priceSum + item.PriceAmount
                table.Rows.Add(itemRow)
                rowCount = rowCount + 1
            Next
            ' With an empty item list no rows exist, so this call assigns none of the
            ' LanviRa.PrintDGV_En settings and prints nothing.
            If table.Rows.Count > 0 Then
                Dim placeClosure As New c802ca4bfd020e36ee86c98a7ef5d1db5()
                ' This loop settles on one place for the whole order. An item counts only when its
                ' entry in PosDatabase.GoodsGroups has
                ' a non-empty GroupPrinterIds and the matching place has
                ' IsReadyFlag set. Then IsSecondaryPrinter
                ' decides which of the two ids on placeClosure it feeds. An id holds only while
                ' every counted item agrees on it. The first disagreement resets that id to 0, and
                ' Exit For ends the whole loop, so the other id keeps whatever it had reached. An
                ' id of 0 means no place or conflicting places.
                For Each orderedItem In items
                    ' Fresh closure objects are made for every item. itemClosure carries the
                    ' current item for the GoodsGroups search; indexClosure carries the group
                    ' index found, and its method then serves as the predicate for the
                    ' PrinterEntries search.
                    Dim itemClosure As New c698f722b25c109a770f0f599ce2bf390()
                    itemClosure.c0b6bf600ae4416185adb066ed93fa057 = orderedItem
                    Dim indexClosure As New c94a80035786102fafe4afd94858da510()
                    Dim groupIndex As Integer = PosDatabase.SubtotalGoods.ToList().FindIndex(AddressOf itemClosure.MatchesRemainder)
                    indexClosure.cbe31346e36b8a1b352a85d205e92336b = PosDatabase.GoodsGroups.ToList().FindIndex(AddressOf itemClosure.ce9a47d3dad26c646a4aa3b5952e736dd)
                    Dim placeIndex As Integer = -1
                    If PosDatabase.GoodsGroups(indexClosure.cbe31346e36b8a1b352a85d205e92336b).GroupPrinterIds IsNot Nothing Then
                        If PosDatabase.GoodsGroups(indexClosure.cbe31346e36b8a1b352a85d205e92336b).GroupPrinterIds.Length > 0 Then
                            placeIndex = If(indexClosure.cbe31346e36b8a1b352a85d205e92336b > -1, PosDatabase.PrinterEntries.ToList().FindIndex(AddressOf indexClosure.c96f1302e6748ab18920bdf130b6498e1), -1)
                        End If
                    End If
                    If placeIndex > -1 Then
                        If PosDatabase.PrinterEntries(placeIndex).IsReadyFlag Then
                            If PosDatabase.PrinterEntries(placeIndex).IsSecondaryPrinter Then
                                ' Worked case for the primary id: items whose places are 7, 7 and
                                ' 9 move it from 0 to 7, keep 7, then reset it to 0 at 9 and end
                                ' the loop. Or evaluates both sides here, but both are plain
                                ' comparisons.
                                If placeClosure.cc0009d08d7d9cf516b9eae6e7fb1399f = 0 Or placeClosure.cc0009d08d7d9cf516b9eae6e7fb1399f = PosDatabase.PrinterEntries(placeIndex).EntryId Then
                                    placeClosure.cc0009d08d7d9cf516b9eae6e7fb1399f = PosDatabase.PrinterEntries(placeIndex).EntryId
                                Else
                                    placeClosure.cc0009d08d7d9cf516b9eae6e7fb1399f = 0
                                    Exit For
                                End If
                            Else
                                If placeClosure.c949f495256286928eb6e1150efe78634 = 0 Or placeClosure.c949f495256286928eb6e1150efe78634 = PosDatabase.PrinterEntries(placeIndex).EntryId Then
                                    placeClosure.c949f495256286928eb6e1150efe78634 = PosDatabase.PrinterEntries(placeIndex).EntryId
                                Else
                                    placeClosure.c949f495256286928eb6e1150efe78634 = 0
                                    Exit For
                                End If
                            End If
                        End If
                    End If

                    counter = counter + 1
                Next

                ' Place is cleared on every call that has items, so a place set by an earlier
                ' receipt is not reused when this order resolves to none or PrintPlace is off.
                LanviRa.PrintDGV_En.Place = ""
                ' The primary id wins; the secondary id is used only when the primary is 0. Both
                ' branches search PrinterEntries again, using predicates on placeClosure.
                If ReceiptOptions.PrintPlace = True And placeClosure.c949f495256286928eb6e1150efe78634 <> 0 Then
                    Dim placeRowIndex As Int32
                    placeRowIndex = PosDatabase.PrinterEntries.ToList().FindIndex(AddressOf placeClosure.cd2656d703361c54afa51a1d09231b9d6)
                    LanviRa.PrintDGV_En.Place = PosDatabase.PrinterEntries(placeRowIndex).PlaceName
                ElseIf ReceiptOptions.PrintPlace = True And placeClosure.cc0009d08d7d9cf516b9eae6e7fb1399f <> 0 Then
                    Dim vipPlaceRowIndex As Int32
                    vipPlaceRowIndex = PosDatabase.PrinterEntries.ToList().FindIndex(AddressOf placeClosure.c3a4e9af1ed71deb824698dea942c9a98)
                    LanviRa.PrintDGV_En.Place = PosDatabase.PrinterEntries(vipPlaceRowIndex).PlaceName
                End If

                Dim headerText As String
                headerText = ""

                ' A reprint takes precedence over the edited flag, so at most one of those two
                ' texts starts the header.
                If isReprint = True Then
                    headerText &=
                        c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850751)
                ElseIf isEdited = True Then
                    headerText &=
                        c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850776)
                End If
                Dim showBespoken As Boolean
                ' showBespoken is False whenever ExtrasBesideItemName is set, because the extras
                ' are then already in the name cells. Otherwise it follows PrintExtras.
                showBespoken = If(InvoiceOptions.ExtrasBesideItemName, False, ReceiptOptions.PrintExtras)
                If showBespoken AndAlso items.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cc4c0de024de0cd138f636c76d38935b1) > -1 Then
                    ' This pattern repeats for every header part: a separator is added only when
                    ' headerText already has text, so the header never begins with one.
                    If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                    headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(90190)
                End If
                ' The branches are tried in order and only the first match adds a title. The first
                ' three also require orderType 3, 2 and 2; the next four depend only on payments;
                ' then orderType 3 or 4 alone. When payments is Nothing, only those last two can
                ' match. If nothing matches, hasPaymentTitle falls back to False.
                If ReceiptOptions.PrintPaymentTitle = True Then
                    hasPaymentTitle = True
                    ' This groups as ((payments IsNot Nothing AndAlso a match) And orderType = 3),
                    ' since And and AndAlso share a precedence level and bind left to right. The
                    ' null check still runs before FindIndex.
                    If (payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cd7250028c4b0e18daf7783cce80025d7) > -1) And orderType = 3 Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850791)
                    ElseIf (payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.ce998e307bde938699cabd0eb534870fd) > -1) And orderType = 2 Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850808)
                    ElseIf (payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c0c04484005d355f3adb3a4534d569fa2) > -1) And orderType = 2 Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850845)
                    ElseIf (payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c63d2cbda6312fb96757632d7ffbdeed7) > -1) Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850880)
                    ElseIf (payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cc4a9c4b3948847b28a3a0fbf2d0616cd) > -1) Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850903)
                    ElseIf (payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c48b80ea94f4635f4325e9fce31da8d47) > -1) Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850924)
                    ElseIf (payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.cf71a9912da2f0b5989ced503cba6a911) > -1) Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850951)
                    ElseIf orderType = 3 Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850974)
                    ElseIf orderType = 4 Then
                        If headerText <> "" Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850993)
                    Else
                        hasPaymentTitle = False
                    End If

                End If


                ' And and AndAlso bind tighter than Or, so this reads as (salon list present
                ' AndAlso some entry matches) Or InvoiceOptions.c682282da1b174aed346532f32295a6fb.
                ' The option alone is enough to enter, and the null check still guards the list.
                If PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14 IsNot Nothing AndAlso (PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14.ToList.FindAll(AddressOf z.cb2e69da77236bd99063a3897d65adebd.ce2c1e40407f7d7cbbacaa6ceae599a97).Count > 0) Or InvoiceOptions.c682282da1b174aed346532f32295a6fb Then
                    Dim serviceTitleShown As Boolean = True
                    ' After a payment title the service section opens with one separator string,
                    ' and after other header text with the usual one. An empty header gets none.
                    If hasPaymentTitle = True Then
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850513)
                    ElseIf headerText <> "" Then
                        headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                    End If
                    ' serviceTypeCount counts entries matching one predicate, and serviceTypeIndex
                    ' finds this order's service type through serviceClosure. A title is added
                    ' only when the count exceeds one. With one entry or none, nothing is added
                    ' and serviceTitleShown stays True.
                    Dim serviceTypeCount As Int32 = PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb.ToList().FindAll(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c4391781c4b06fcf201325668c1372922).Count
                    Dim serviceTypeIndex As Int32 = PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb.ToList().FindIndex(AddressOf serviceClosure.cc876ceb5c7f763e2425b8e338fbcdbe0)
                    If serviceTypeCount > 1 Then
                        ' For types 1 to 5, the entry's configured name is used when the entry
                        ' exists and that name is not Nothing; otherwise a fixed text for that
                        ' type is used. Any other type value sets serviceTitleShown to False.
                        If serviceClosure.c4210a748f375104a030261bf0c41f6b7 = 4 Then
                            If serviceTypeIndex > -1 AndAlso Not PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91 Is Nothing Then
                                headerText &=
                                        PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91
                            Else
                                headerText &=
                                    c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851006)
                            End If
                        ElseIf serviceClosure.c4210a748f375104a030261bf0c41f6b7 = 5 Then
                            If serviceTypeIndex > -1 AndAlso Not PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91 Is Nothing Then
                                headerText &=
                                         PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91
                            Else
                                headerText &=
                                    c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851015)
                            End If
                        ElseIf serviceClosure.c4210a748f375104a030261bf0c41f6b7 = 3 Then
                            If serviceTypeIndex > -1 AndAlso Not PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91 Is Nothing Then
                                headerText &=
                                         PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91
                            Else
                                headerText &=
                                    c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851026)
                            End If
                        ElseIf serviceClosure.c4210a748f375104a030261bf0c41f6b7 = 2 Then
                            If serviceTypeIndex > -1 AndAlso Not PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91 Is Nothing Then
                                headerText &=
                                         PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91
                            Else
                                headerText &=
                                    c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851041)
                            End If
                        ElseIf serviceClosure.c4210a748f375104a030261bf0c41f6b7 = 1 Then
                            If serviceTypeIndex > -1 AndAlso Not PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91 Is Nothing Then
                                headerText &=
                                         PosDatabase.cb007d6c93636b5ddc3f2f60077d6c6bb(serviceTypeIndex).c025351e073487378184bd98384932b91
                            Else
                                headerText &=
                                    c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851060)
                            End If
                        Else
                            serviceTitleShown = False
                        End If
                    End If
                    ' The salon name is appended only for a nonzero salonId, and only when more
                    ' than one salon entry matches the predicate. A salonId with no matching entry
                    ' adds nothing.
                    If serviceClosure.c55d15dc2cdba670bb41ac09898472d91 <> 0 AndAlso PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14 IsNot Nothing AndAlso (PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14.ToList.FindAll(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c15ed347b824c79b0d89b12e0fdd86abc).Count > 1) Then
                        Dim salonIndex As Int32 = PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14.ToList.FindIndex(AddressOf serviceClosure.c69945be3aec6f93e89c7a3f8721d15c6)
                        If salonIndex > -1 Then headerText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850513) & PosDatabase.cb45c0e6f2ccbcc82ac45152ff9f69c14(salonIndex).DisplayName
                    End If

                    If serviceTitleShown = False Then
                        ' When no service title was added, the last two characters are cut from
                        ' the header. A header shorter than two characters is left as it is.
                        If headerText.Length >= 2 Then headerText = headerText.Substring(0, headerText.Length - 2)
                    End If
                End If

                LanviRa.PrintDGV_En.FillRect_BorderRect = ReceiptOptions.FillBorderRect
                ' The header and row fonts share one family name from the string table, at 12
                ' point bold and 10 point regular.
                LanviRa.PrintDGV_En.NewFontHeader = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851077), 12, FontStyle.Bold)
                LanviRa.PrintDGV_En.NewFontRows = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851077), 10, FontStyle.Regular)

                ' The grid sits on a Form that is never shown. A DataGridView gets its
                ' BindingContext from its parent form and does not build columns from the
                ' DataTable until it has one, so the Columns.Contains checks below depend on this
                ' step.
                Dim grid As New DataGridView()
                grid.RowHeadersVisible = False
                Dim hostForm As New Form
                hostForm.Controls.Add(grid)
                grid.DataSource = table

                ' Each grid column is configured only if the table has it, because the packing and
                ' discount columns are optional. Widths are 100, 50, 60, 60, 60 and 70 for name,
                ' price, count, discount, packing and total.
                If grid.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) Then
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)).HeaderText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)).Width = 100
                End If
                If grid.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)) Then
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)).HeaderText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851098)
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(55703)).Width = 50
                End If
                If grid.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) Then
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)).HeaderText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)).Width = 60
                End If
                If grid.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)) Then
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)).HeaderText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)).Width = 60
                End If
                If grid.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)) Then
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)).HeaderText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851105)
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(232444)).Width = 60
                End If
                If grid.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) Then
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)).HeaderText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(104265)
                    grid.Columns(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)).Width = 70
                End If

                ' MyName becomes empty when ShopPrintName is Nothing.
                LanviRa.PrintDGV_En.MyName = If(PosDatabase.CurrentStation.ShopPrintName IsNot Nothing,
                                PosDatabase.CurrentStation.ShopPrintName, "")

                LanviRa.PrintDGV_En.DeliveryTime = ""

                Dim lastIndex As Int32 = items.Count - 1
                ' counter is reused here as the loop variable, so whatever the place loop left in
                ' it is overwritten.
                For counter = 0 To lastIndex
                    If maxDeliveryMinutes < items(counter).c295db99fdd42f8cef6d5a64631b97641 Then
                        maxDeliveryMinutes =
                                                items(counter).c295db99fdd42f8cef6d5a64631b97641
                    End If
                Next
                ' And binds tighter than Or, so the text stays blank when both options are off,
                ' and also whenever the service type is 3, whatever the options say.
                If ReceiptOptions.PrintDeliveryTime = False And ReceiptOptions.cd64817cc6d3e1c757b806d98d9ccd42c = False Or serviceClosure.c4210a748f375104a030261bf0c41f6b7 = 3 Then
                    LanviRa.PrintDGV_En.DeliveryTime = ""
                Else
                    ' This option writes the fixed text only when no item has delivery minutes.
                    ' With minutes present it leaves the field empty, unless PrintDeliveryTime
                    ' then writes a clock time, which overrides it.
                    If ReceiptOptions.cd64817cc6d3e1c757b806d98d9ccd42c = True Then
                        If maxDeliveryMinutes = 0 Then
                            LanviRa.PrintDGV_En.DeliveryTime = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851136)
                        End If
                    End If
                    If ReceiptOptions.PrintDeliveryTime = True Then
                        If maxDeliveryMinutes = 0 Then
                            LanviRa.PrintDGV_En.DeliveryTime = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851136)
                        Else
                            ' orderTime is read as hours times 100 plus minutes. Example: 1345
                            ' plus 30 gives (45 + 30) Mod 60 = 15 and hours 13 + Int(75 / 60) =
                            ' 14. 2350 plus 20 gives minute 10 and hour 24 Mod 24 = 0. Minutes are
                            ' not zero-padded here, so 5 prints as 5.
                            Dim deliveryMinutes As Int32 = ((orderTime Mod 100 + maxDeliveryMinutes) Mod 60)
                            Dim deliveryHours As Int32 = (Int(orderTime / 100) + Int((orderTime Mod 100 + maxDeliveryMinutes) / 60)) Mod 24
                            LanviRa.PrintDGV_En.DeliveryTime = deliveryHours & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & deliveryMinutes
                        End If
                    End If
                End If
                ' ColumnCount is one less than the table's column count: 3 without optional
                ' columns, 5 with both.
                LanviRa.PrintDGV_En.ColumnCount = table.Columns.Count - 1

                LanviRa.PrintDGV_En._PrinterName = PosDatabase.c3edb50a06be11675a7364baef75dd2fd
                LanviRa.PrintDGV_En.margins = PosDatabase.cfae45422557d01550e49591845eeedd8

                ' pageNumber still holds the 0 it was given at the start.
                LanviRa.PrintDGV_En.PagerNumber = pageNumber
                ' With UseDailyNumber, the daily number prints only when some item has delivery
                ' minutes; otherwise the number is blank. Without that option, factorNumber
                ' prints, and the barcode always carries factorNumber.
                If ReceiptOptions.UseDailyNumber = True Then
                    If maxDeliveryMinutes = 0 Then
                        LanviRa.PrintDGV_En.PrintNumber = ""
                    Else
                        LanviRa.PrintDGV_En.PrintNumber = dailyNumber
                    End If
                Else
                    LanviRa.PrintDGV_En.PrintNumber = factorNumber
                End If
                LanviRa.PrintDGV_En.BarcodeNumber = factorNumber
                LanviRa.PrintDGV_En.PrintDateLock = factorDate.DateTimeSerial

                LanviRa.PrintDGV_En.PrintDate = factorDate.SequenceNumber

                ' Minutes are zero-padded by adding 100 and dropping the first character: 5
                ' becomes "105" and then "05", and 45 stays "45". Hours are Int(orderTime / 100),
                ' so 905 gives 9.
                LanviRa.PrintDGV_En.PrintTime = Int(orderTime / 100) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & (orderTime Mod 100 + 100).ToString().Substring(1)

                ' TotalPrice is computed apart from the sums in this method. ComputeLinesTotal
                ' runs over the same items with the station's default discount and zeros for the
                ' other seven arguments, and the result is then divided by AmountDivisor.
                LanviRa.PrintDGV_En.TotalPrice = ComputeLinesTotal(items,
                    PosDatabase.CurrentStation.DefaultDiscountPercent, 0, 0, 0, 0, 0, 0, 0) / PosDatabase.AmountDivisor

                LanviRa.PrintDGV_En.FastPrint = PosDatabase.UseFastPrint

                LanviRa.PrintDGV_En.HeaderText = headerText

                LanviRa.PrintDGV_En.OfficialPrint = officialPrint

                LanviRa.PrintDGV_En.Logo = PosDatabase.CurrentStation.LogoImage

                ' Waiting and guest counts go out as 0 when their options are off, not as the
                ' passed values.
                LanviRa.PrintDGV_En.WaitingOnes = If(ReceiptOptions.PrintWaitingCount,
                                          waitingCount, 0)
                LanviRa.PrintDGV_En.GuestNo = If(ReceiptOptions.PrintGuestCount,
                                          guestCount, 0)


                ' Reset on each call, so a name from an earlier receipt is not kept when
                ' PrintOnlineUser is off.
                LanviRa.PrintDGV_En.UserOnlineName = ""
                If ReceiptOptions.PrintOnlineUser = True Then
                    LanviRa.PrintDGV_En.UserOnlineName =
                        cf1ba40f93440b677e8a93a76e64cf086.c9360b7c89229d16590c1d62134467087
                End If

                ' The footer is rebuilt from scratch on each call; the separator is appended after
                ' each part and trimmed at the end.
                LanviRa.PrintDGV_En.PrintFooter = ""


                ' The default customer name goes in only when customerName is empty, and
                ' customerName only when it is non-empty, so at most one of the two appears.
                If PosDatabase.CurrentStation.DefaultCustomerName <> "" And customerName = "" Then
                    LanviRa.PrintDGV_En.PrintFooter &=
                        PosDatabase.CurrentStation.DefaultCustomerName &
                        c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                End If
                Dim CafeName As Boolean = False
                CafeName = customerName <> ""
                Dim showCafeName As Boolean = False
                showCafeName = (orderType = 3 Or InvoiceOptions.c682282da1b174aed346532f32295a6fb)

                ' customerName is added when orderType is 3, when the InvoiceOptions flag is set,
                ' or when some payment matches the predicate. NewFontFooter1 is changed only in
                ' this branch, so in other cases it keeps whatever value it already had.
                If CafeName = True And (showCafeName = True Or ((payments IsNot Nothing) AndAlso (payments.ToList().FindIndex(AddressOf z.cb2e69da77236bd99063a3897d65adebd.c57676bdda2395dd41e65663a2f21db9a) > -1))) Then
                    LanviRa.PrintDGV_En.NewFontFooter1 = New Font(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851077), 14, FontStyle.Regular)
                    LanviRa.PrintDGV_En.PrintFooter &= customerName & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103)
                End If

                ' Four placeholder tokens are built from the same two outer strings around
                ' different inner pieces. Only the first token found is handled, and
                ' String.Replace swaps every occurrence of it for the same picked entry. Any other
                ' token kinds stay in the footer unchanged.
                If LanviRa.PrintDGV_En.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(143) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) = True Then
                    If c0568e821acb64518f4e55608fc6055b3 IsNot Nothing AndAlso c0568e821acb64518f4e55608fc6055b3.Length > 0 Then
                        ' The entry index comes from c94c0b40b07c3e1ae678b1dcd15764234.Next called
                        ' with the list's count. The chosen entry contributes two of its fields,
                        ' joined and closed by strings from the table.
                        Dim wordIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(c0568e821acb64518f4e55608fc6055b3.Count())
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(143) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191),
                                                c0568e821acb64518f4e55608fc6055b3(wordIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) &
                                                 c0568e821acb64518f4e55608fc6055b3(wordIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))
                    Else
                        ' With the list Nothing or empty, the token is removed instead of
                        ' replaced.
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(143) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                    End If
                ElseIf LanviRa.PrintDGV_En.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(144) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) = True Then
                    If c8d736bb66eea6c8e6a5d5332234c3075 IsNot Nothing AndAlso c8d736bb66eea6c8e6a5d5332234c3075.Count > 0 Then
                        Dim wordIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(c8d736bb66eea6c8e6a5d5332234c3075.Count)
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(144) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191),
                                                c8d736bb66eea6c8e6a5d5332234c3075(wordIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) &
                                                 c8d736bb66eea6c8e6a5d5332234c3075(wordIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))
                    Else
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(144) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                    End If
                ElseIf LanviRa.PrintDGV_En.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(145) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) = True Then
                    If ce0549525fe389296569cb47e20c19106 IsNot Nothing AndAlso ce0549525fe389296569cb47e20c19106.Count > 0 Then
                        Dim wordIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(ce0549525fe389296569cb47e20c19106.Count)
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(145) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191),
                                                ce0549525fe389296569cb47e20c19106(wordIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) &
                                                 ce0549525fe389296569cb47e20c19106(wordIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))
                    Else
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(145) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                    End If
                ElseIf LanviRa.PrintDGV_En.PrintFooter.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(146) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) = True Then
                    If c834aedcf48a985e594d339cbba0195b6 IsNot Nothing AndAlso c834aedcf48a985e594d339cbba0195b6.Count > 0 Then
                        Dim wordIndex As Integer = c94c0b40b07c3e1ae678b1dcd15764234.Next(c834aedcf48a985e594d339cbba0195b6.Count)
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(146) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191),
                                                c834aedcf48a985e594d339cbba0195b6(wordIndex).c969f2950ea5a11b0db332067e2cc3386 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(220708) &
                                                 c834aedcf48a985e594d339cbba0195b6(wordIndex).c29273977f81e509f6533fd60d95ca171 & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310))
                    Else
                        LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) & c2e7db8cac82932e361f38cfa86975096.c18a3c294013f10c3dd1e98ed1991f6a4(146) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191), "")
                    End If
                End If
                ' Footers longer than two characters lose a trailing separator. A footer of
                ' exactly two characters is left alone, even if it is the separator.
                If LanviRa.PrintDGV_En.PrintFooter.Length > 2 Then
                    If LanviRa.PrintDGV_En.PrintFooter.Substring(LanviRa.PrintDGV_En.PrintFooter.Length - 2) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103) Then LanviRa.PrintDGV_En.PrintFooter = LanviRa.PrintDGV_En.PrintFooter.Substring(0, LanviRa.PrintDGV_En.PrintFooter.Length - 2)
                End If
                ' TitleRowCount starts at 1 for the amount-due row added last, and each optional
                ' summary row adds 1. It therefore always equals the number of rows added after
                ' the items. Example: the item-count row and a tax row give 3.
                Dim summaryRow As DataRow = table.NewRow()
                LanviRa.PrintDGV_En.TitleRowCount = 1

                LanviRa.PrintDGV_En.PackingDisCount = False
                If ReceiptOptions.PrintItemCount = True Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1
                    summaryRow = table.NewRow()
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851173)
                    ' The count row holds rowCount as a plain number, not scaled by AmountDivisor.
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = rowCount
                    table.Rows.Add(summaryRow)
                End If
                If ReceiptOptions.PrintPriceSum = True Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1
                    summaryRow = table.NewRow()
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851188)
                    ' priceSum is raw and unscaled, unlike the other money rows: items priced 3000
                    ' and 5000 give 8000.
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = priceSum
                    table.Rows.Add(summaryRow)
                End If

                ' PackingDisCount follows whether any packing amount was summed, whatever its
                ' sign.
                If packingTotal = 0 Then
                    LanviRa.PrintDGV_En.PackingDisCount = False
                Else
                    LanviRa.PrintDGV_En.PackingDisCount = True
                End If
                ' A serviceCharge of zero or below adds no row.
                If serviceCharge > 0 Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1
                    summaryRow = table.NewRow()
                    ' The service charge label depends on whether
                    ' PrintType equals Refahi.
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = If(PosDatabase.CurrentStation.PrintType = PosDatabase.ReceiptPrintType.Refahi,
                                        c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851205), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(194094))
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) =
                        (serviceCharge / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    table.Rows.Add(summaryRow)
                End If

                ' This subtotal shows gross plus undiscounted packing, before discounts, service
                ' charge and tax. It appears when either tax or packing is positive. Example:
                ' gross 10000 and packing 1000 give 11000 before the divisor.
                If taxAmount > 0 Or packingTotal > 0 Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1
                    summaryRow = table.NewRow()
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851220)
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = ((grossTotal + packingTotal) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    table.Rows.Add(summaryRow)
                End If
                If packingTotal > 0 Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1

                    LanviRa.PrintDGV_En.PackingDisCount = True
                    summaryRow = table.NewRow()
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851105)
                    ' The packing row uses a different format string from the other money rows.
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) = (packingTotal / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(850734))
                    table.Rows.Add(summaryRow)
                End If
                ' discountTotal here holds the caller's starting value plus the per-line
                ' discounts. Zero or below adds no row.
                If discountTotal > 0 Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1
                    summaryRow = table.NewRow()
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(49482)
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) =
                        (discountTotal / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    table.Rows.Add(summaryRow)
                End If
                ' extraDiscount gets its own row and is never added into discountTotal; both are
                ' subtracted separately in the amount due.
                If extraDiscount > 0 Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1
                    summaryRow = table.NewRow()
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851245)
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) =
                        (extraDiscount / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    table.Rows.Add(summaryRow)
                End If
                ' taxAmount is unsigned, so any nonzero value adds a row.
                If taxAmount > 0 Then
                    LanviRa.PrintDGV_En.TitleRowCount = LanviRa.PrintDGV_En.TitleRowCount + 1
                    summaryRow = table.NewRow()
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851280)
                    summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)) =
                        (taxAmount / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                    table.Rows.Add(summaryRow)
                End If

                ' The amount-due row is always added, whatever options are set, and its label ends
                ' with PosDatabase.c1a8c79fc52f8a5d0861e3f6ce6851abf.
                summaryRow = table.NewRow()
                summaryRow(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851289) &
                                       PosDatabase.c1a8c79fc52f8a5d0861e3f6ce6851abf & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310)
                Dim totalColumn As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144726)
                ' When this setting equals PaType, the amount due goes
                ' into the count column instead of the total column.
                If PosDatabase.CurrentStation.PrintType = PosDatabase.ReceiptPrintType.PaType Then
                    totalColumn = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)
                End If
                ' The amount due is gross plus service charge plus tax, less line discounts and
                ' the extra discount; packingTotal is not part of it. Example: gross 10000,
                ' service 500, tax 900, discounts 1000 and extra 0 give 10400 before the divisor.
                summaryRow(totalColumn) =
                        ((grossTotal + serviceCharge + taxAmount - discountTotal - extraDiscount) / PosDatabase.AmountDivisor).ToString(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3733))
                table.Rows.Add(summaryRow)

                ' Rebinds the grid to the table, which now holds both the item rows and the
                ' summary rows.
                grid.DataSource = table

                ' The grid is handed over with hostForm still its parent. The QR, barcode and
                ' extras flags are copied straight from ReceiptOptions.
                LanviRa.PrintDGV_En.datagrid = grid
                LanviRa.PrintDGV_En.QR = ReceiptOptions.PrintQrCode
                LanviRa.PrintDGV_En.Barcode = ReceiptOptions.Barcode
                LanviRa.PrintDGV_En.BespokenShow = ReceiptOptions.PrintExtras

                LanviRa.PrintDGV_En.MyStoreName = PosDatabase.CurrentStation.Name
                ' PrinterName receives the same value as _PrinterName assigned earlier.
                LanviRa.PrintDGV_En.PrinterName = PosDatabase.c3edb50a06be11675a7364baef75dd2fd
                LanviRa.PrintDGV_En.PriceUnitTopic = PosDatabase.c998d76ccbe7ef771929c897be9ce89f5

                ' Print_DataGridView works from the settings assigned above, so any new setting
                ' has to be assigned before this call.
                LanviRa.PrintDGV_En.Print_DataGridView()
            End If

            ' This is reached both after printing and when the item list produced no rows.
            Return True

        Catch ex As Exception
            ' Every failure ends here. The exception's Source is tagged, it is passed with True to
            ' WriteErrorLog, and False is returned.
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851322)
            PosDatabase.WriteErrorLog(ex, True)
            Return False
        End Try

    End Function

End Module
End Namespace
