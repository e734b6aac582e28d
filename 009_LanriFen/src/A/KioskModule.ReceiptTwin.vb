' Prints an order receipt. SendToPrint turns the product array into a DataTable with one row per
' product, working out per-row prices, discounts and running totals as it goes. It then composes
' the header, the place, the delivery time and the footer text, and appends summary rows such as
' packing, service charge, discount and net cost. The table is bound to a DataGridView and handed
' to PrintDGV, whose properties are set one by one before Print_DataGridView is called, so any new
' PrintDGV setting must be assigned before that call. The function returns False when no printer
' name is set or when an exception is caught, and True otherwise.
Imports LanriFen

Namespace A
    Partial Module KioskModule

        ''' <summary>
        ''' Money values arrive as integers scaled by cPrecision and are divided by it only for
        ''' display. orderTime is read as hhmm, with the hour taken as orderTime/100 and the minute
        ''' as orderTime Mod 100. discountTotal is a starting value that the product loop adds to.
        ''' The result is a Boolean boxed as Object.
        ''' </summary>
        Public Function SendToPrint(ByVal startPrintNumber As Integer, ByVal orderType As Integer,
                                    ByVal printDate As PrintType, ByVal orderTime As Integer,
                                    ByVal footerText As String, ByVal observerRules() As ObserverRuleOposition,
                                    ByVal products() As tProduct, ByVal serviceType As Integer,
                                    ByVal webFooter As String, ByVal discountTotal As Integer,
                                    ByVal salesPointId As Integer, ByVal isCopy As Boolean,
                                    ByVal extraText As String, ByVal extraValue As Integer,
                                    ByVal isOfficial As Boolean, ByVal isReprint As Boolean,
                                    ByVal serviceCharge As Integer, ByVal headerNote As String,
                                    ByVal charges As Integer, ByVal packing As UInt64,
                                    ByVal waitingCount As Integer, ByVal guestCount As Integer,
                                    ByVal orderNumber As Integer) As Object

            Try
                ' Logs the print mode, the official flag and the starting print number before any
                ' other work is done.
                SetLog(PrintMode & "," & OfficialPrint & "," & startPrintNumber)

                Dim vverifyNo As String = 0

                ' With no printer configured, the function returns before building anything, so
                ' nothing is printed or logged as an error.
                If cPrinterName = "" Then
                    Return False
                End If

                Dim ccount As UInt64 = 0
                Dim cOff As UInt64 = 0
                Dim packingSum As Decimal

                Dim FlagShowUnit = False
                Dim FlagShowPrice = False


                ' The discount column is added only if at least one product has a nonzero
                ' ctiDiscount, and the loop stops at the first such product.
                For Each fpr As tProduct In products
                    If fpr.ctiDiscount <> 0 Then
                        FlagShowUnit = True
                        Exit For
                    End If
                Next

                ' In the same way, the gcCellPrice_80 column exists only if some product has a
                ' nonzero cvePrice.
                For Each fpr As tProduct In products
                    If fpr.cvePrice <> 0 Then
                        FlagShowPrice = True
                        Exit For
                    End If
                Next


                ' Sets the column order of the table. The two optional columns exist only when the
                ' flags above are set, so later code must check Columns.Contains before touching
                ' them. The commodity column is added last.
                Dim dsTmp As New DataTable
                dsTmp.Clear()
                dsTmp.Columns.Clear()
                dsTmp.Columns.Add(cSystem.gcCellPrice)
                If FlagShowUnit = True Then dsTmp.Columns.Add(cSystem.gcCellUnitPrice)
                If FlagShowPrice = True Then dsTmp.Columns.Add(cSystem.gcCellPrice_80)
                dsTmp.Columns.Add(cSystem.gcCellQty)
                dsTmp.Columns.Add(cSystem.gcCellSumPrice)
                dsTmp.Columns.Add(cSystem.gcCellCommodity)
                ' Counts the product rows. The count is shown later in the gcOneprice summary row.
                Dim IndexRow = 0


                For Each Row As tProduct In products
                    Dim dr As DataRow = dsTmp.NewRow()
                    dr(cSystem.gcCellCommodity) = Row.cmName

                    ' When additions are enabled both in cOptions and in cRunTime.UserConfigVal,
                    ' sub-product names are written inline after the product name. Each name
                    ' carries its own cost when that cost is nonzero, and the names are separated
                    ' by gcSepratorProduct2. When inline listing is off, the gcHeaderAddition
                    ' header line below is used instead.
                    If cOptions.AddAdditionProduct = True AndAlso cRunTime.UserConfigVal = True AndAlso Row.cProducts IsNot Nothing AndAlso Row.cProducts.Count > 0 Then
                        dr(cSystem.gcCellCommodity) = dr(cSystem.gcCellCommodity) & ":("

                        For index = 0 To Row.cProducts.Count - 1

                            dr(cSystem.gcCellCommodity) &= Row.cProducts(index).cmName & If(Row.cProducts(index).cOtherCost <> 0, cSystem.gcTaxChar & (Row.cProducts(index).cOtherCost * 1 / cPrecision).ToString(gcPriceShowPrint) & gcToman, "")

                            If index <> Row.cProducts.Count - 1 Then
                                dr(cSystem.gcCellCommodity) = dr(cSystem.gcCellCommodity) & cSystem.gcSepratorProduct2
                            End If

                        Next

                    End If

                    ' The per-unit cost of a row is cOtherCost plus the summed sub-product cost. A
                    ' row with no sub-products adds 0.
                    Dim subCost As Integer = If(Row.cProducts IsNot Nothing AndAlso Row.cProducts.Count <> 0, SumSubProducts(Row.cProducts.ToArray()), 0)

                    ' The gcCellQty column shows this per-unit cost divided by cPrecision, and not
                    ' the multiplier cmPriceUnitListNumber.
                    dr(cSystem.gcCellQty) = ((CDec(Row.cOtherCost) + subCost) / cPrecision).ToString(gcPriceShowPrint)

                    ' When cvePrice is nonzero and the cost is positive, cvePrice divided by the
                    ' unit cost is added to cmPriceUnitListNumber. For example, 2 + 300/1200 gives
                    ' 2.25. Otherwise the plain cmPriceUnitListNumber is stored. The positive-cost
                    ' check avoids dividing by a zero cost.
                    If Row.cvePrice <> 0 And CDec(Row.cOtherCost) > 0 Then
                        dr(cSystem.gcCellSumPrice) = Row.cmPriceUnitListNumber + Row.cvePrice / (CDec(Row.cOtherCost) + subCost)
                    Else
                        dr(cSystem.gcCellSumPrice) = Row.cmPriceUnitListNumber
                    End If

                    If FlagShowUnit = True Then
                        ' Shows the discount amount for the row. For example, a unit cost of 1200
                        ' times 2 with a 10 percent discount gives 240, which is then divided by
                        ' cPrecision.
                        dr(cSystem.gcCellUnitPrice) = (Convert.ToDouble((CDec(Row.cOtherCost) + subCost) * Row.cmPriceUnitListNumber) * (Row.ctiDiscount / 100) / cPrecision).ToString(gcPriceShowPrint)
                    End If
                    If FlagShowPrice = True Then
                        dr(cSystem.gcCellPrice_80) = (Convert.ToDouble(Row.cvePrice) * (1 - Row.ctiDiscount / 100) / cPrecision).ToString(gcPriceShowPrint)
                    End If

                    ' Row price after discount. With the same numbers, 2400 × (1 − 0.10) = 2160
                    ' before scaling by cPrecision.
                    dr(cSystem.gcCellPrice) = (Convert.ToDouble((CDec(Row.cOtherCost) + subCost) * Row.cmPriceUnitListNumber) * (1 - Row.ctiDiscount / 100) / cPrecision).ToString(gcPriceShowPrint)

                    ' Adds the unscaled discount (240 in the example) to discountTotal. Because
                    ' the parameter is an Integer, each addition is rounded when it is stored.
                    discountTotal += Convert.ToDouble((CDec(Row.cOtherCost) + subCost) * Row.cmPriceUnitListNumber) * (Row.ctiDiscount / 100)

                    ' ccount collects the gross amount (2400 in the example) before any discount.
                    ' It feeds both the subtotal row and the net-cost row.
                    ccount += (CDec(Row.cOtherCost) + subCost) * Row.cmPriceUnitListNumber

                    ' cOff sums the multipliers of all rows for the gctaK summary row. packingSum
                    ' sums cvePrice for the packing rows.
                    cOff += Row.cmPriceUnitListNumber

                    packingSum += Row.cvePrice

                    dsTmp.Rows.Add(dr)
                    IndexRow += 1


                Next

                ' Everything that follows, including the actual print, runs only when at least one
                ' product row exists. An empty product array therefore prints nothing and still
                ' returns True.
                If dsTmp.Rows.Count > 0 Then
                    Dim takeawayPlace As Integer
                    Dim dineInPlace As Integer
                    Dim indexProduct As Integer

                    ' Looks for one common active place of each kind. The first product sets the
                    ' place ID. A product pointing to a different active place of the same kind
                    ' resets that ID to 0 and stops the scan, so an ID of 0 means no single place.
                    ' Products without a found place are ignored.
                    For Each product As tProduct In products
                        ' The product must belong to a group. If groupIndex is -1, the cGroupItems
                        ' lookup throws and control goes to the Catch.
                        Dim groupIndex As Integer = cGroups.ToList.FindIndex(Function(group) IsGroupOfProduct(group, product))
                        Dim itemIndex As Integer = cGroupItems(groupIndex).ToList.FindIndex(Function(item) IsItemOfProduct(item, product))
                        Dim placeIndex As Integer = -1

                        If itemIndex > -1 Then
                            If cGroupItems(groupIndex)(itemIndex).cPlaceIDs IsNot Nothing AndAlso cGroupItems(groupIndex)(itemIndex).cPlaceIDs.Length > 0 Then placeIndex = cPlaces.ToList.FindIndex(Function(place) IsPlaceOfItem(place, cGroupItems(groupIndex)(itemIndex)))
                        Else
                            ' A product that is not found among its group's items is looked up in
                            ' the flat cItems list instead. Its place is searched for only if that
                            ' item has place IDs.
                            itemIndex = cItems.FindIndex(Function(item) IsItemOfProduct(item, product))
                            placeIndex = If(itemIndex > -1 AndAlso cItems(itemIndex).cPlaceIDs IsNot Nothing AndAlso cItems(itemIndex).cPlaceIDs.Length > 0, cPlaces.ToList.FindIndex(Function(place) IsPlaceOfItem(place, cItems(itemIndex))), -1)
                        End If

                        If placeIndex > -1 AndAlso cPlaces(placeIndex).cActive Then
                            If cPlaces(placeIndex).cTakeaway Then
                                If takeawayPlace = 0 Or takeawayPlace = cPlaces(placeIndex).cID Then
                                    takeawayPlace = cPlaces(placeIndex).cID
                                Else
                                    takeawayPlace = 0
                                    Exit For
                                End If
                            Else
                                If dineInPlace = 0 Or dineInPlace = cPlaces(placeIndex).cID Then
                                    dineInPlace = cPlaces(placeIndex).cID
                                Else
                                    dineInPlace = 0
                                    Exit For
                                End If
                            End If
                        End If

                        indexProduct += 1
                    Next

                    PrintDGV.Place = ""
                    ' Only when ShowPlace is on, a single dine-in place takes priority over a
                    ' single takeaway place. Its name is looked up again by ID.
                    If cOptions.ShowPlace And dineInPlace <> 0 Then
                        Dim dineInPlaceIndex As Integer = cPlaces.ToList.FindIndex(Function(place) place.cID = dineInPlace)
                        PrintDGV.Place = cPlaces(dineInPlaceIndex).cName
                    ElseIf cOptions.ShowPlace And takeawayPlace <> 0 Then
                        Dim takeawayPlaceIndex As Integer = cPlaces.ToList.FindIndex(Function(place) place.cID = takeawayPlace)
                        PrintDGV.Place = cPlaces(takeawayPlaceIndex).cName
                    End If

                    Dim headerText As String = ""
                    ' A reprint marker takes priority over a copy marker, so at most one of the
                    ' two appears.
                    If isReprint Then
                        headerText &= gcHeaderReprint
                    ElseIf isCopy Then
                        headerText &= gcHeaderCopy
                    End If

                    ' The additions header line is added only when additions are enabled, inline
                    ' listing (UserConfigVal) is off, and at least one product has an addition.
                    ' Each header part is joined to the previous one with gcEnter only when
                    ' headerText is already non-empty.
                    If Not cRunTime.UserConfigVal AndAlso cOptions.AddAdditionProduct AndAlso products.ToList.FindIndex(AddressOf HasAdditionProduct) > -1 Then
                        If headerText <> "" Then headerText &= gcEnter
                        headerText &= gcHeaderAddition
                    End If

                    Dim orderTypeInHeader As Boolean
                    ' A headerNote made only of gcTaxChar characters is skipped. Otherwise it is
                    ' written with one gcTaxChar appended.
                    If cOptions.ShowOrderTypeInHeader Then
                        orderTypeInHeader = True

                        If headerNote IsNot Nothing AndAlso headerNote.Replace(cSystem.gcTaxChar, "") <> "" Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText = headerText & headerNote & cSystem.gcTaxChar
                        End If

                        ' Only the first matching branch of this chain adds text. Rule 1 applies
                        ' only when orderType is 3, and rules 2 and 3 only when orderType is 2.
                        ' The orderType fallbacks come last, and if nothing matches,
                        ' orderTypeInHeader is cleared.
                        If (observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(AddressOf IsHeaderRule1) > -1) And orderType = 3 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderRule1
                        ElseIf (observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(AddressOf IsHeaderRule2) > -1) And orderType = 2 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderRule2
                        ElseIf (observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(AddressOf IsHeaderRule3) > -1) And orderType = 2 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderRule3
                        ElseIf observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(AddressOf IsHeaderRule4) > -1 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderRule4
                        ElseIf observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(AddressOf IsHeaderRule5) > -1 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderRule5
                        ElseIf observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(AddressOf IsHeaderRule6) > -1 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderRule6
                        ElseIf observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(AddressOf IsHeaderRule7) > -1 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderRule7
                        ElseIf orderType = 3 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderOrderType3
                        ElseIf orderType = 4 Then
                            If headerText <> "" Then headerText &= gcEnter
                            headerText &= gcHeaderOrderType4
                        Else
                            orderTypeInHeader = False
                        End If
                    End If

                    ' The service type and sales point are shown only when some sales point is
                    ' active or the runtime is online. The service part is joined with
                    ' gcSepratorProduct2 after an order-type text, and with gcEnter after other
                    ' header text.
                    If (cSalesPoints IsNot Nothing AndAlso cSalesPoints.ToList.FindAll(AddressOf IsSalesPointActive).Count > 0) Or cRunTime.Online Then
                        Dim serviceTypeInHeader As Boolean = True
                        If orderTypeInHeader Then
                            headerText &= cSystem.gcSepratorProduct2
                        ElseIf headerText <> "" Then
                            headerText &= gcEnter
                        End If

                        Dim serviceCount As Integer = cServiceTypes.ToList.FindAll(AddressOf IsServiceTypeActive).Count
                        Dim serviceIndex As Integer = cServiceTypes.ToList.FindIndex(Function(service) IsServiceTypeOf(service, serviceType))

                        ' A service name is printed only when more than one service type is
                        ' active. It prefers the configured cmName and falls back to the
                        ' gcServiceType1 to gcServiceType4 constants. Any serviceType outside 1 to
                        ' 4 prints nothing.
                        If serviceCount > 1 Then
                            If serviceType = 4 Then
                                If serviceIndex > -1 Then
                                    headerText &= cServiceTypes(serviceIndex).cmName
                                Else
                                    headerText &= gcServiceType4
                                End If
                            ElseIf serviceType = 3 Then
                                If serviceIndex > -1 Then
                                    headerText &= cServiceTypes(serviceIndex).cmName
                                Else
                                    headerText &= gcServiceType3
                                End If
                            ElseIf serviceType = 2 Then
                                If serviceIndex > -1 Then
                                    headerText &= cServiceTypes(serviceIndex).cmName
                                Else
                                    headerText &= gcServiceType2
                                End If
                            ElseIf serviceType = 1 Then
                                If serviceIndex > -1 Then
                                    headerText &= cServiceTypes(serviceIndex).cmName
                                Else
                                    headerText &= gcServiceType1
                                End If
                            Else
                                serviceTypeInHeader = False
                            End If
                        Else
                            serviceTypeInHeader = False
                        End If

                        If Not serviceTypeInHeader Then
                            ' When no service name follows, the last two characters are removed to
                            ' take back the separator appended above. This relies on that
                            ' separator being two characters long.
                            If headerText.Length >= 2 Then headerText = headerText.Substring(0, headerText.Length - 2)
                        End If

                        ' The sales point name is appended only for a nonzero ID when more than
                        ' one sales point is visible and the ID is found.
                        If salesPointId <> 0 AndAlso cSalesPoints IsNot Nothing AndAlso cSalesPoints.ToList.FindAll(AddressOf IsSalesPointVisible).Count > 1 Then
                            Dim salesPointIndex As Integer = cSalesPoints.ToList.FindIndex(Function(salesPoint) IsSalesPointOf(salesPoint, salesPointId))
                            If salesPointIndex > -1 Then headerText = headerText & cSystem.gcSepratorProduct2 & cSalesPoints(salesPointIndex).cmName
                        End If
                    End If

                    PrintDGV.FillRect_BorderRect = cOptions.FillRectBorderRect
                    PrintDGV.NewFontHeader = New System.Drawing.Font(cProgramConfig.cDefultFontFamily, 12, System.Drawing.FontStyle.Bold)
                    PrintDGV.NewFontRows = New System.Drawing.Font(cProgramConfig.cDefultFontFamily, 12, System.Drawing.FontStyle.Regular)

                    ' Adding the grid to a Form gives it a BindingContext. That lets binding to
                    ' dsTmp generate the columns, which the Contains checks below then look up.
                    Dim sDataGRidView As New System.Windows.Forms.DataGridView
                    Dim frm As New System.Windows.Forms.Form
                    frm.Controls.Add(sDataGRidView)
                    sDataGRidView.DataSource = dsTmp

                    If sDataGRidView.Columns.Contains(cSystem.gcCellCommodity) Then
                        sDataGRidView.Columns(cSystem.gcCellCommodity).HeaderText = cSystem.gcPaginationCaptionPrints
                        sDataGRidView.Columns(cSystem.gcCellCommodity).Width = 100
                    End If

                    If sDataGRidView.Columns.Contains(cSystem.gcCellSumPrice) Then
                        sDataGRidView.Columns(cSystem.gcCellSumPrice).HeaderText = gcSumPriceShow
                        sDataGRidView.Columns(cSystem.gcCellSumPrice).Width = 50
                    End If

                    If sDataGRidView.Columns.Contains(cSystem.gcCellQty) Then
                        sDataGRidView.Columns(cSystem.gcCellQty).HeaderText = cSystem.gcTedad
                        sDataGRidView.Columns(cSystem.gcCellQty).Width = 60
                    End If

                    If sDataGRidView.Columns.Contains(cSystem.gcCellUnitPrice) Then
                        sDataGRidView.Columns(cSystem.gcCellUnitPrice).HeaderText = gcVatTotal
                        sDataGRidView.Columns(cSystem.gcCellUnitPrice).Width = 60
                    End If

                    If sDataGRidView.Columns.Contains(cSystem.gcCellPrice_80) Then
                        sDataGRidView.Columns(cSystem.gcCellPrice_80).HeaderText = cSystem.gcSumPriceSabt
                        sDataGRidView.Columns(cSystem.gcCellPrice_80).Width = 60
                    End If

                    If sDataGRidView.Columns.Contains(cSystem.gcCellPrice) Then
                        sDataGRidView.Columns(cSystem.gcCellPrice).HeaderText = cSystem.gcPriceShowPrint80Bilit
                        sDataGRidView.Columns(cSystem.gcCellPrice).Width = 70
                    End If

                    If Not cProgramConfig.cOwnerName Is Nothing Then
                        PrintDGV.MyName = cProgramConfig.cOwnerName
                    Else
                        PrintDGV.MyName = ""
                    End If

                    PrintDGV.DeliveryTime = ""
                    Dim DeliveryMinute As Integer
                    ' DeliveryMinute is the largest cbtDeliveryMinute of all products. A value of
                    ' 0 means no product asked for a delay.
                    For indexProduct = 0 To products.Count - 1
                        If DeliveryMinute < products(indexProduct).cbtDeliveryMinute Then DeliveryMinute = products(indexProduct).cbtDeliveryMinute
                    Next

                    ' No delivery time is printed when neither AllowTafkiki nor AllowQuick is set,
                    ' or when serviceType is 3.
                    If (Not cOptions.AllowTafkiki And Not cOptions.AllowQuick) OrElse serviceType = 3 Then
                        PrintDGV.DeliveryTime = ""
                    Else

                        If cOptions.AllowQuick Then
                            If DeliveryMinute = 0 Then
                                PrintDGV.DeliveryTime = gcAsap
                            End If
                        End If

                        ' With AllowTafkiki, a nonzero delay is added to orderTime, wrapping the
                        ' minutes at 60 and the hours at 24. For example, 1350 plus 25 gives
                        ' minute 75 Mod 60 = 15 and hour 13 + 1 = 14, so "14:15". The minute is
                        ' padded by formatting Minute + 100 and dropping the first digit.
                        If cOptions.AllowTafkiki Then

                            If DeliveryMinute = 0 Then
                                PrintDGV.DeliveryTime = gcAsap
                            Else
                                Dim Minute As Integer = (orderTime Mod 100 + DeliveryMinute) Mod 60
                                Dim hour As Integer = (Math.Floor(orderTime / 100) + Math.Floor((orderTime Mod 100 + DeliveryMinute) / 60)) Mod 24
                                PrintDGV.DeliveryTime = hour & ":" & (Minute + 100).ToString.Substring(1)
                            End If

                        End If

                    End If

                    PrintDGV.ColumnCount = dsTmp.Columns.Count - 1

                    PrintDGV._PrinterName = cPrinterName

                    PrintDGV.margins = cMargins

                    PrintDGV.PagerNumber = vverifyNo

                    ' With PrintOrderNumber on, the orderNumber is printed only when there is a
                    ' delivery delay and is blank otherwise. With it off, startPrintNumber is
                    ' printed.
                    If cOptions.PrintOrderNumber Then
                        If DeliveryMinute = 0 Then
                            PrintDGV.PrintNumber = ""
                        Else
                            PrintDGV.PrintNumber = orderNumber
                        End If
                    Else
                        PrintDGV.PrintNumber = startPrintNumber
                    End If
                    PrintDGV.PrintDateLock = printDate._Lock
                    PrintDGV.PrintDate = printDate._Hour & cSystem.gcTaxChar & printDate._minute & cSystem.gcTaxChar & printDate._second
                    ' Time formatting works the same way: 905 gives "9:05". The hour is not
                    ' padded.
                    PrintDGV.PrintTime = Math.Floor(orderTime / 100) & ":" & (orderTime Mod 100 + 100).ToString.Substring(1)

                    ' Computes the total separately through CalcTotalPrice with the configured
                    ' discount and every other argument set to zero, then scales it by cPrecision.
                    PrintDGV.TotalPrice = CalcTotalPrice(products, cProgramConfig.ctiDiscount, 0, 0, 0, 0, 0, 0, 0) / cPrecision

                    PrintDGV.FastPrint = FastPrint
                    PrintDGV.HeaderText = headerText
                    PrintDGV.OfficialPrint = isOfficial
                    PrintDGV.Logo = cProgramConfig.cLogo
                    ' The waiting count and guest count are printed only when their options are
                    ' enabled, and 0 otherwise.
                    PrintDGV.WaitingOnes = If(cOptions.ClickWaiting, waitingCount, 0)
                    PrintDGV.GuestNo = If(cOptions.OpenGuestCount, guestCount, 0)
                    PrintDGV.UserOnlineName = ""
                    If cOptions.lblNameSalesManInFooter Then PrintDGV.UserOnlineName = cAuth.UserOnlineName

                    PrintDGV.PrintFooter = ""

                    If footerText <> "" Then
                    End If


                    ' The configured footer is used only when no webFooter was passed in. Each
                    ' footer part ends with gcEnter.
                    If cProgramConfig.cPrintFooter <> "" And webFooter = "" Then
                        PrintDGV.PrintFooter = PrintDGV.PrintFooter & cProgramConfig.cPrintFooter & gcEnter
                    End If


                    Dim fl = webFooter <> ""
                    ' The webFooter is added, with a larger 14-point footer font, only when
                    ' orderType is 3, the runtime is online, or an observer rule asks for it.
                    If fl And (orderType = 3 Or cRunTime.Online Or (observerRules IsNot Nothing AndAlso observerRules.ToList.FindIndex(Function(po) po.cr = ObserverRuleOpositionColumn.ShowGetProductInWeb + cObserverRuleOpositionColumnStart) > -1)) Then
                        PrintDGV.NewFontFooter1 = New System.Drawing.Font(cProgramConfig.cDefultFontFamily, 14, System.Drawing.FontStyle.Regular)

                        PrintDGV.PrintFooter = PrintDGV.PrintFooter & webFooter & gcEnter
                    End If


                    ' Only the first kind of random-footer placeholder found is replaced, because
                    ' the checks are an ElseIf chain. cRandom.Next(count) picks an index from 0 to
                    ' count − 1, and the entry's text and cRReserve replace every occurrence of
                    ' that placeholder. An empty list simply removes the placeholder.
                    If PrintDGV.PrintFooter.Contains(gcRandomFooter) Then

                        If cRandomFooters IsNot Nothing AndAlso cRandomFooters.Length > 0 Then
                            Dim RandomPrintFooter As Integer = cRandom.Next(cRandomFooters.Count)

                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooter, cRandomFooters(RandomPrintFooter).cFooterText & gcSepratorOrderInFoter & cRandomFooters(RandomPrintFooter).cRReserve & gcGodRa)
                        Else
                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooter, "")
                        End If

                    ElseIf PrintDGV.PrintFooter.Contains(gcRandomFooterMosamam) Then

                        If cRandomFootersMosamam IsNot Nothing AndAlso cRandomFootersMosamam.Count > 0 Then
                            Dim RandomPrintFooterMosamam As Integer = cRandom.Next(cRandomFootersMosamam.Count)

                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooterMosamam, cRandomFootersMosamam(RandomPrintFooterMosamam).cFooterText & gcSepratorOrderInFoter & cRandomFootersMosamam(RandomPrintFooterMosamam).cRReserve & gcGodRa)
                        Else
                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooterMosamam, "")
                        End If

                    ElseIf PrintDGV.PrintFooter.Contains(gcRandomFooterEtelaa) Then

                        If cRandomFootersEtelaa IsNot Nothing AndAlso cRandomFootersEtelaa.Count > 0 Then
                            Dim RandomPrintFooterEtelaa As Integer = cRandom.Next(cRandomFootersEtelaa.Count)

                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooterEtelaa, cRandomFootersEtelaa(RandomPrintFooterEtelaa).cFooterText & gcSepratorOrderInFoter & cRandomFootersEtelaa(RandomPrintFooterEtelaa).cRReserve & gcGodRa)
                        Else
                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooterEtelaa, "")
                        End If

                    ElseIf PrintDGV.PrintFooter.Contains(gcRandomFooterBracelet) Then

                        If cRandomFootersBracelet IsNot Nothing AndAlso cRandomFootersBracelet.Count > 0 Then
                            Dim RandomPrintFooterBracelet As Integer = cRandom.Next(cRandomFootersBracelet.Count)

                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooterBracelet, cRandomFootersBracelet(RandomPrintFooterBracelet).cFooterText & gcSepratorOrderInFoter & cRandomFootersBracelet(RandomPrintFooterBracelet).cRReserve & gcGodRa)
                        Else
                            PrintDGV.PrintFooter = PrintDGV.PrintFooter.Replace(gcRandomFooterBracelet, "")
                        End If
                    End If

                    ' Removes one trailing gcEnter. A footer that is exactly gcEnter (two
                    ' characters) is left as it is, because the check requires more than two
                    ' characters.
                    If PrintDGV.PrintFooter.Length > 2 AndAlso PrintDGV.PrintFooter.Substring(PrintDGV.PrintFooter.Length - 2) = gcEnter Then PrintDGV.PrintFooter = PrintDGV.PrintFooter.Substring(0, PrintDGV.PrintFooter.Length - 2)

                    Dim dr2 As DataRow
                    dr2 = dsTmp.NewRow()

                    ' TitleRowCount counts the summary rows appended after the product rows. It
                    ' starts at 1 for the net-cost row added last, and each optional row below
                    ' adds one.
                    PrintDGV.TitleRowCount = 1
                    PrintDGV.PackingDisCount = False

                    If cOptions.ShowPriceOffForOnePrice Then
                        PrintDGV.TitleRowCount += 1

                        dr2 = dsTmp.NewRow()
                        dr2(cSystem.gcCellCommodity) = gcOneprice
                        dr2(cSystem.gcCellPrice) = IndexRow
                        dsTmp.Rows.Add(dr2)

                    End If
                    If cOptions.ShowSumUnitPrice Then
                        PrintDGV.TitleRowCount += 1

                        dr2 = dsTmp.NewRow()
                        dr2(cSystem.gcCellCommodity) = gctaK
                        dr2(cSystem.gcCellPrice) = cOff
                        dsTmp.Rows.Add(dr2)

                    End If
                    If serviceCharge > 0 Then
                        PrintDGV.TitleRowCount += 1

                        dr2 = dsTmp.NewRow()
                        ' The label of the service-charge row depends on whether cuCash is the
                        ' Costumer pay type.
                        dr2(cSystem.gcCellCommodity) = If(cProgramConfig.cuCash = PayType.Costumer, gcServicePercentage, gcSendPercentage)
                        dr2(cSystem.gcCellPrice) = (serviceCharge / cPrecision).ToString(gcPriceShowPrint)
                        dsTmp.Rows.Add(dr2)

                    End If
                    If packingSum = 0 Then
                        PrintDGV.PackingDisCount = False
                    Else
                        PrintDGV.PackingDisCount = True
                    End If


                    ' The subtotal row shows ccount plus packingSum. It appears when either the
                    ' packing parameter or the summed cvePrice is positive.
                    If packing > 0 Or packingSum > 0 Then
                        PrintDGV.TitleRowCount += 1

                        dr2 = dsTmp.NewRow()
                        dr2(cSystem.gcCellCommodity) = gcHaminGoods

                        dr2(cSystem.gcCellPrice) = ((ccount + packingSum) / cPrecision).ToString(gcPriceShowPrint)
                        dsTmp.Rows.Add(dr2)

                    End If

                    If packingSum > 0 Then
                        PrintDGV.TitleRowCount += 1
                        PrintDGV.PackingDisCount = True

                        dr2 = dsTmp.NewRow()
                        dr2(cSystem.gcCellCommodity) = gcPackingForOut
                        ' The packing amount uses the unit-price format with the currency text
                        ' cCurrency removed.
                        dr2(cSystem.gcCellPrice) = (packingSum / cPrecision).ToString(cSystem.gcUnitPriceShowPrint80.Replace(cCurrency, ""))
                        dsTmp.Rows.Add(dr2)

                    End If

                    If discountTotal > 0 Then
                        PrintDGV.TitleRowCount += 1

                        dr2 = dsTmp.NewRow()
                        dr2(cSystem.gcCellCommodity) = gcVatTotal
                        dr2(cSystem.gcCellPrice) = (discountTotal / cPrecision).ToString(gcPriceShowPrint)
                        dsTmp.Rows.Add(dr2)

                    End If
                    If charges > 0 Then
                        PrintDGV.TitleRowCount += 1

                        dr2 = dsTmp.NewRow()
                        dr2(cSystem.gcCellCommodity) = gcChargesTotal
                        dr2(cSystem.gcCellPrice) = (charges / cPrecision).ToString(gcPriceShowPrint)
                        dsTmp.Rows.Add(dr2)

                    End If
                    If packing > 0 Then
                        PrintDGV.TitleRowCount += 1

                        dr2 = dsTmp.NewRow()
                        dr2(cSystem.gcCellCommodity) = gcpacking
                        dr2(cSystem.gcCellPrice) = (packing / cPrecision).ToString(gcPriceShowPrint)
                        dsTmp.Rows.Add(dr2)

                    End If

                    dr2 = dsTmp.NewRow()
                    dr2(cSystem.gcCellCommodity) = gcNetCostEndPrint
                    Dim fldName As String = cSystem.gcCellPrice
                    ' For the Driver pay type, the net amount is written to the gcCellQty column
                    ' instead of the price column.
                    If cProgramConfig.cuCash = PayType.Driver Then
                        fldName = cSystem.gcCellQty
                    End If
                    ' Net amount = ccount + serviceCharge + packing − discountTotal − charges. For
                    ' example, 2400 + 100 + 50 − 240 − 0 = 2310, which is then scaled by
                    ' cPrecision and followed by the currency text.
                    dr2(fldName) = ((ccount + serviceCharge + packing - discountTotal - charges) / cPrecision).ToString(gcPriceShowPrint) & cSystem.gcTaxChar & gcToman
                    dsTmp.Rows.Add(dr2)


                    ' Binds the table again so the grid includes the summary rows added after the
                    ' first binding.
                    sDataGRidView.DataSource = dsTmp


                    PrintDGV.datagrid = sDataGRidView
                    PrintDGV.Print_DataGridView()
                End If

            Catch ex As Exception
                ' Any failure in building or printing is tagged with this source, reported through
                ' ShowError, and turned into a False result.
                ex.Source = gcErrSrcFname1 & ":c37305d5e78dc1217ff6dc7284aa61855:Public Function SendToPrint"
                Call ShowError(ex, True)
                Return False
            End Try

            Return True
        End Function


    End Module
End Namespace
