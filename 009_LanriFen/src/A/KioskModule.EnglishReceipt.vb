' Prints an order receipt by copying basket lines into a DataTable, binding that table to a hidden
' DataGridView, and passing it to the shared PrintDGV_En printer object. Item rows are built
' first, along with running totals. The code then settles the printer place name, the heading, the
' delivery time and the footer. Summary rows and the final-amount row are appended last. Every
' PrintDGV_En property is assigned before Print_DataGridView is called, and the function returns
' True or False boxed as Object.
Imports LanriFen

Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' Returns False when the printer name is blank or any exception is raised, and True otherwise,
    ''' including when receiptLines is empty and nothing is printed. discountTotal is passed ByVal
    ''' and this function adds each line's discount to the caller's starting value, rounding to
    ''' Integer at each addition.
    ''' </summary>
    Function PrintEnglishReceipt(startPrintNumber As Integer, orderType As Integer, orderDate As DateRecord, orderTime As Integer, c2dd65e3922a64e30243368f67174a132 As String, orderKinds() As OrderKindFlags, receiptLines() As BasketLine, serviceType As Integer, orderText As String, discountTotal As Integer, c791cdca6f92f18bad1ef567d1fe4d4a6 As Integer, isMultiPortion As Boolean, c6eafc7d7fe8384eea25bc7d70ae763f9 As String, c3a0f61099ab732d4babc4309d272f492 As Integer, isOfficial As Boolean, isReception As Boolean, cdae587313ba8c5fad277be13506dedde As Integer, cb7bf461336307084cf8d2969068153b7 As String, taxesAndDuties As Integer, valueAdded As ULong, waitingCount As Integer, guestCount As Integer, orderNumber As Integer) As Object
        Try
            WriteLogLine(c2365ce7a35342e3934ec4f170c5176bb & "" & c261c1b32e895c552e7751329f5bb88ad & "" & startPrintNumber)
            ' The numeric 0 becomes the string "0", which is later handed to
            ' PrintDGV_En.PagerNumber unchanged.
            Dim pagerNumber As String = 0
            Dim PackingDis = False
            Dim hasdiscount As Boolean = False
            ' KK is incremented in the place loop, but the wait-time loop reuses it as its own
            ' counter.
            Dim KK As Integer = 0
            Dim MaxWaiting = 0
            Dim orderKindAdded = False

            ' Leaves before any table or printer state is touched, so PrintDGV_En keeps its
            ' earlier values.
            If PrinterName = "" Then
                Return False
            End If


            Dim SumOFFactorPrice As ULong = 0
            Dim SumOfFee As ULong = 0
            Dim packingPRice As Decimal = 0


            ' These two scans decide whether the optional discount and packing columns exist, so
            ' the writes to those columns later must stay guarded by the same flags.
            For Each item In receiptLines
                If item.DiscountRate <> 0 Then
                    hasdiscount = True : Exit For
                End If
            Next
            For Each item In receiptLines
                If item.PackingAmount <> 0 Then
                    PackingDis = True : Exit For
                End If
            Next


            ' Column order here sets print order: name, "فی", "تعداد", optional packing, optional
            ' discount, then "مبلغ کل".
            Dim dt_Order As New DataTable : dt_Order.Clear() : dt_Order.Columns.Clear()
            dt_Order.Columns.Add("نام‌کالا")
            dt_Order.Columns.Add("فی")
            dt_Order.Columns.Add("تعداد")
            If PackingDis Then
                dt_Order.Columns.Add("تخفیف بسته‌بندی")
            End If
            If hasdiscount Then
                dt_Order.Columns.Add("درصد تخفیف")
            End If
            dt_Order.Columns.Add("مبلغ کل")
            Dim i = 0
            For Each PrintedProduct In receiptLines
                Dim dr_OrderProduct As DataRow = dt_Order.NewRow
                dr_OrderProduct("نام‌کالا") = PrintedProduct.DisplayName
                ' Options are listed under the product name only when both switches are on and the
                ' line has options; each option goes on its own line, with its price after a tab
                ' when the price is non-zero.
                If SettingSwitches.c44f699fc82d4c3bf9e46bc152791b0a5 AndAlso ExtraSwitches.DifferenceList AndAlso PrintedProduct.OptionList IsNot Nothing AndAlso PrintedProduct.OptionList.Count > 0 Then
                    dr_OrderProduct("نام‌کالا") &= vbNewLine

                    For index = 0 To PrintedProduct.OptionList.Count - 1
                        ' Option prices are scaled like every other money cell, for example
                        ' UnitPrice 15000 with divider 10 prints "1500" followed by
                        ' PrintMoneyUnitName.
                        dr_OrderProduct("نام‌کالا") &= PrintedProduct.OptionList(index).DisplayName & (If(PrintedProduct.OptionList(index).UnitPrice <> 0, vbTab & (PrintedProduct.OptionList(index).UnitPrice * 1 / PrintMoneyUnitDivider).ToString("") & PrintMoneyUnitName, ""))
                        If index <> PrintedProduct.OptionList.Count - 1 Then dr_OrderProduct("نام‌کالا") &= vbNewLine
                    Next
                End If

                ' ExtraCharg stays 0, so every "+ ExtraCharg" below leaves the price unchanged.
                Dim ExtraCharg = 0
                ' The "تعداد" cell receives the scaled unit price.
                dr_OrderProduct("تعداد") = ((PrintedProduct.UnitPrice + ExtraCharg) / PrintMoneyUnitDivider).ToString("")

                ' The "فی" cell receives the item count, with packing expressed as a fraction of
                ' one unit; for example count 2, packing 250, unit price 500 gives 2.5. The
                ' UnitPrice > 0 test keeps the division from using zero.
                If PrintedProduct.PackingAmount <> 0 And PrintedProduct.UnitPrice > 0 Then
                    dr_OrderProduct("فی") = PrintedProduct.ItemCount + (PrintedProduct.PackingAmount / (PrintedProduct.UnitPrice + ExtraCharg))
                Else
                    dr_OrderProduct("فی") = PrintedProduct.ItemCount
                End If
                ' Despite the column name, this holds the discount amount, not the percentage.
                ' Example: quantity 2, fee 500, 10% gives 100 before division by PrintMoneyUnitDivider.
                If hasdiscount Then dr_OrderProduct("درصد تخفیف") = (Convert.ToDouble((PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount) * (PrintedProduct.DiscountRate / 100) / PrintMoneyUnitDivider).ToString("")
                ' Packing is reduced by the same discount rate; for example packing 200 at 10%
                ' gives 180 before division by PrintMoneyUnitDivider.
                If PackingDis Then dr_OrderProduct("تخفیف بسته‌بندی") = (Convert.ToDouble(PrintedProduct.PackingAmount) * (1 - (PrintedProduct.DiscountRate / 100)) / PrintMoneyUnitDivider).ToString("")
                ' Line total after the percentage discount. Example: 2 × 500 × (1 − 0.10) = 900
                ' before division by PrintMoneyUnitDivider.
                dr_OrderProduct("مبلغ کل") = (Convert.ToDouble((PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount) * (1 - (PrintedProduct.DiscountRate / 100)) / PrintMoneyUnitDivider).ToString("")
                ' Accumulated in raw money units, not divided; it drives the discount summary row
                ' and the final amount.
                discountTotal += Convert.ToDouble((PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount) * (PrintedProduct.DiscountRate / 100)
                ' The gross total before discount; Convert.ToUInt64 raises on a negative sum,
                ' which the Catch turns into False.
                SumOFFactorPrice = Convert.ToUInt64(SumOFFactorPrice + (PrintedProduct.UnitPrice + ExtraCharg) * PrintedProduct.ItemCount)
                ' Sums item counts, not prices; this total is what the goods-total summary row
                ' prints.
                SumOfFee = Convert.ToUInt64(SumOfFee + PrintedProduct.ItemCount)

                ' Raw packing sum, used for the packing summary rows and the PackingDisCount flag.
                packingPRice += PrintedProduct.PackingAmount

                dt_Order.Rows.Add(dr_OrderProduct)
                ' i ends equal to the number of item rows and is printed as the pack count.
                i = i + 1
            Next
            ' Everything that configures and prints runs only when at least one item row exists.
            If dt_Order.Rows.Count > 0 Then
                Dim PlaceId As Integer
                Dim AutoPlaceId As Integer
                ' Resolves one place for the whole order. The lookups read only module data, so
                ' each pass computes the same indices.
                For Each PrintItem In receiptLines
                    ' If no receipt group is titled "En", groupIndex is -1, the indexing below
                    ' raises, and the Catch returns False.
                    Dim groupIndex = ReceiptGroups.ToList.FindIndex(Function(q) q.GroupTitle = "En")
                    Dim productIndex = ReceiptGroupGoods(groupIndex).ToList.FindIndex(Function(q) q.c60025bbf1f8b47ddee8dc101872bcb69)
                    Dim printerIndex = -1
                    If productIndex > -1 Then
                        If ReceiptGroupGoods(groupIndex)(productIndex).PrintLocation IsNot Nothing AndAlso
                           ReceiptGroupGoods(groupIndex)(productIndex).PrintLocation.Length > 0 Then
                            printerIndex = PrinterSetting.ToList.FindIndex(Function(q) q.Location = ReceiptGroupGoods(groupIndex)(productIndex).PrintLocation)
                        End If
                    Else
                        ' When no product matches in the group, the first ungrouped entry with an
                        ' empty GroupTitle supplies the print location instead.
                        productIndex = UngroupedGoods.FindIndex(Function(q) q.GroupTitle = "")
                        printerIndex = If(productIndex > -1 AndAlso
                                          UngroupedGoods(productIndex).PrintLocation IsNot Nothing AndAlso
                                          UngroupedGoods(productIndex).PrintLocation.Length > 0,
                                          PrinterSetting.ToList.FindIndex(Function(q) q.Location = UngroupedGoods(productIndex).PrintLocation), -1)
                    End If
                    ' Only enabled printers count. Auto-print and manual printers are tracked
                    ' separately; the first RecordId seen is kept, and a different one resets to 0
                    ' and stops, for example ids 5, 5 keep 5 while 5, 7 give 0 and no place name.
                    If printerIndex > -1 AndAlso PrinterSetting(printerIndex).PrintAvility Then
                        If PrinterSetting(printerIndex).AutoPrint Then
                            If AutoPlaceId = 0 Or AutoPlaceId = PrinterSetting(printerIndex).RecordId Then
                                AutoPlaceId = PrinterSetting(printerIndex).RecordId
                            Else
                                AutoPlaceId = 0
                                Exit For
                            End If
                        Else
                            If PlaceId = 0 Or PlaceId = PrinterSetting(printerIndex).RecordId Then
                                PlaceId = PrinterSetting(printerIndex).RecordId
                            Else
                                PlaceId = 0
                                Exit For
                            End If
                        End If
                    End If
                    KK += 1
                Next
                PrintDGV_En.Place = ""
                ' A manual place wins over an auto-print place; a RecordId of 0 doubles as "none",
                ' and the FindIndex cannot miss because the id came from the same list.
                If SettingSwitches.PrintPlaceName And PlaceId <> 0 Then
                    Dim placeIndex = PrinterSetting.ToList.FindIndex(Function(q) q.RecordId = PlaceId)
                    PrintDGV_En.Place = PrinterSetting(placeIndex).Title
                ElseIf SettingSwitches.PrintPlaceName And AutoPlaceId <> 0 Then
                    Dim autoPlaceIndex = PrinterSetting.ToList.FindIndex(Function(q) q.RecordId = AutoPlaceId)
                    PrintDGV_En.Place = PrinterSetting(autoPlaceIndex).Title
                End If
                Dim heading = ""
                ' Heading parts are joined with " , ", which is added only when the heading is
                ' already non-empty.
                If isReception Then
                    heading &= "فاکتور پذیرایی: "
                Else
                    If isMultiPortion Then heading &= "فاکتور چند پرسی: "
                End If
                ' The own-dish marker is used only when DifferenceList is off, which is the
                ' opposite of the option listing in the item rows.
                If Not ExtraSwitches.DifferenceList AndAlso SettingSwitches.c44f699fc82d4c3bf9e46bc152791b0a5 AndAlso receiptLines.ToList.FindIndex(Function(q) q.InOwnDish = True) > -1 Then
                    If heading <> "" Then heading &= " , "
                    heading &= "ظرف "
                End If

                'سفارش شتابی
                If SettingSwitches.QuickOrder Then
                    ' orderKindAdded records whether a quick-order label was added, and it chooses
                    ' the separator used by the package section.
                    orderKindAdded = True
                    ' The first matching branch wins. When no branch matches, orderKindAdded goes back to
                    ' False, and the package section then joins with " , " instead of a new line.
                    If orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.c58d05eb2084be3d2e4f99d95161c4d51) > -1 And orderType = 3 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.ccfafd9cf75955a9f06518ded3d60fcf3) > -1 And orderType = 2 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.ccfafd9cf75955a9f06518ded3d60fcf3) > -1 And orderType = 2 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.cd2e0a45b647de6c1d397a9eaa0e47f36) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.cf6ad262b0b203ecb195916acd00b7eb0) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.cb4f4d3c32de86da34478a810ebd07e74) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.ce08ac4f16ba0fa8e5b522667a34bed4d) > -1 Then
                        If heading <> "" Then heading &= " , "
                        heading &= ""
                    ElseIf orderType = 3 Then
                        If heading <> "" Then heading &= " , "
                        heading &= "سرویس دهی "
                    ElseIf orderType = 4 Then
                        If heading <> "" Then heading &= " , "
                        heading &= "خودم می برم"
                    Else
                        orderKindAdded = False
                    End If
                End If
                'Specialpacks
                If OrderPackages IsNot Nothing AndAlso OrderPackages.ToList.FindAll(Function(q) q.IsSpecial).Count > 0 Or ExtraSwitches.cc27b354aeaeb5745c0bd13fdf073b656 Then
                    Dim isPack As Boolean = True

                    If orderKindAdded Then
                        heading &= vbNewLine
                    Else
                        If heading <> "" Then heading &= " , "
                    End If

                    ' A pack label is used only when more than one pack kind shares
                    ' OrderSavvalForList.PackKey. specialPackIndex must also match serviceType,
                    ' and PackLabel is preferred over the default text for service types 1 to 4.
                    Dim cntofpackages = PackKinds.ToList.FindAll(Function(q) q.PackKey = OrderSavvalForList.PackKey).Count
                    Dim specialPackIndex = PackKinds.ToList.FindIndex(Function(q) q.PackKey = OrderSavvalForList.PackKey AndAlso serviceType = q.PackServiceType)
                    If cntofpackages > 1 Then
                        If serviceType = 4 Then
                            If specialPackIndex > -1 AndAlso PackKinds(specialPackIndex).PackLabel IsNot Nothing Then
                                heading &= PackKinds(specialPackIndex).PackLabel
                            Else
                                heading &= "پست "
                            End If
                        ElseIf serviceType = 3 Then
                            If specialPackIndex > -1 AndAlso PackKinds(specialPackIndex).PackLabel IsNot Nothing Then
                                heading &= PackKinds(specialPackIndex).PackLabel
                            Else
                                heading &= "خودحافظ "
                            End If
                        ElseIf serviceType = 2 Then
                            If specialPackIndex > -1 AndAlso PackKinds(specialPackIndex).PackLabel IsNot Nothing Then
                                heading &= PackKinds(specialPackIndex).PackLabel
                            Else
                                heading &= "(سفارش آنلاین) "
                            End If
                        ElseIf serviceType = 1 Then
                            If specialPackIndex > -1 AndAlso PackKinds(specialPackIndex).PackLabel IsNot Nothing Then
                                heading &= PackKinds(specialPackIndex).PackLabel
                            Else
                                heading &= "پک "
                            End If
                        Else
                            isPack = False
                        End If
                    Else
                        isPack = False
                    End If

                    ' Without a pack label, the last two characters are dropped to undo the
                    ' separator. A vbNewLine goes completely, while "X , " becomes "X ".
                    If Not isPack Then
                        If heading.Length >= 2 Then heading = heading.Substring(0, heading.Length - 2)
                    End If

                    ' The special package name goes on its own line only when that argument is
                    ' non-zero and more than one package carries the flag; the matching package is
                    ' the one whose flag equals OrderSavvalForList's.
                    If c791cdca6f92f18bad1ef567d1fe4d4a6 <> 0 AndAlso OrderPackages.ToList.FindAll(Function(q) q.cbee744766510d79e45cb4c1468e5bfbd = True).Count > 1 Then
                        Dim specialPackIndex2 = OrderPackages.ToList.FindIndex(Function(q) q.cbee744766510d79e45cb4c1468e5bfbd = OrderSavvalForList.cbee744766510d79e45cb4c1468e5bfbd)
                        If specialPackIndex2 > -1 Then
                            heading = heading & vbNewLine & OrderPackages(specialPackIndex2).DisplayName
                        End If
                    End If
                End If

                PrintDGV_En.FillRect_BorderRect = SettingSwitches.FillHeaderRect

                ' Header rows use 12-point bold and item rows 10-point regular, both in the shop
                ' font.
                PrintDGV_En.NewFontHeader = New System.Drawing.Font(ShopSettings.FontName, 12, System.Drawing.FontStyle.Bold)
                PrintDGV_En.NewFontRows = New System.Drawing.Font(ShopSettings.FontName, 10, System.Drawing.FontStyle.Regular)
                Dim _datagridview As New System.Windows.Forms.DataGridView()
                ' The hidden form gives the grid the binding context it needs to generate columns
                ' from dt_Order.
                Dim temproatformhide As New System.Windows.Forms.Form
                temproatformhide.Controls.Add(_datagridview)
                _datagridview.DataSource = dt_Order
                ' Contains guards the optional columns; only the "فی" header gets the money unit
                ' name added.
                If _datagridview.Columns.Contains("نام‌کالا") Then _datagridview.Columns("نام‌کالا").HeaderText = "نام‌کالا" : _datagridview.Columns("نام‌کالا").Width = 100
                If _datagridview.Columns.Contains("فی") Then _datagridview.Columns("فی").HeaderText = "فی" & "(" & PrintMoneyUnitName & ")" : _datagridview.Columns("فی").Width = 50
                If _datagridview.Columns.Contains("تعداد") Then _datagridview.Columns("تعداد").HeaderText = "تعداد" : _datagridview.Columns("تعداد").Width = 60
                If _datagridview.Columns.Contains("درصد تخفیف") Then _datagridview.Columns("درصد تخفیف").HeaderText = "درصد تخفیف" : _datagridview.Columns("درصد تخفیف").Width = 60
                If _datagridview.Columns.Contains("تخفیف بسته‌بندی") Then _datagridview.Columns("تخفیف بسته‌بندی").HeaderText = "تخفیف بسته‌بندی" : _datagridview.Columns("تخفیف بسته‌بندی").Width = 60
                If _datagridview.Columns.Contains("مبلغ کل") Then _datagridview.Columns("مبلغ کل").HeaderText = "مبلغ‌کل" : _datagridview.Columns("مبلغ کل").Width = 70

                If ShopSettings.ShopName IsNot Nothing Then
                    PrintDGV_En.MyName = ShopSettings.ShopName
                Else
                    PrintDGV_En.MyName = ""
                End If

                PrintDGV_En.DeliveryTime = ""
                ' MaxWaiting becomes the longest WaitMinutes among the lines, and it drives the
                ' delivery time and the print-number choice.
                For KK = 0 To (receiptLines.Count - 1)
                    If MaxWaiting < receiptLines(KK).WaitMinutes Then
                        MaxWaiting = receiptLines(KK).WaitMinutes
                    End If
                Next
                ' VB binds And tighter than OrElse, so the time is left blank when both print
                ' switches are off or serviceType is 3.
                If Not SettingSwitches.PrintWaitTime And Not SettingSwitches.PrintReadyOnly OrElse serviceType = 3 Then
                    PrintDGV_En.DeliveryTime = ""
                Else
                    ' With ready-only printing alone, "حاضر" appears only when nothing has a wait,
                    ' and otherwise the time stays blank.
                    If SettingSwitches.PrintReadyOnly Then
                        If MaxWaiting = 0 Then PrintDGV_En.DeliveryTime = "حاضر"
                    End If
                    If SettingSwitches.PrintWaitTime Then
                        If MaxWaiting = 0 Then
                            PrintDGV_En.DeliveryTime = "حاضر"
                        Else
                            ' orderTime is read as HHMM. For example 1345 plus 30 minutes gives
                            ' minute (45+30) mod 60 = 15 and hour (13+1) mod 24 = 14, so "14:15";
                            ' a single-digit minute prints as-is, for example "14:5".
                            Dim minute = (orderTime Mod 100 + MaxWaiting) Mod 60
                            Dim Hour As Integer = (Math.Floor(orderTime / 100) + Math.Floor(((orderTime Mod 100) + MaxWaiting) / 60)) Mod 24
                            PrintDGV_En.DeliveryTime = Hour & ":" & minute
                        End If
                    End If
                End If

                ' The count handed to the printer is one less than the table's column count.
                PrintDGV_En.ColumnCount = dt_Order.Columns.Count - 1
                PrintDGV_En.PrinterName = PrinterName

                PrintDGV_En.margins = MarginPrinter
                PrintDGV_En.PagerNumber = pagerNumber

                ' With this switch on, the order number is printed only when some line has a wait,
                ' and otherwise it is left blank; with the switch off, startPrintNumber is used.
                If SettingSwitches.ca6feb612d860b5b5adb636a7292fcb06 Then
                    If MaxWaiting = 0 Then
                        PrintDGV_En.PrintNumber = ""
                    Else
                        PrintDGV_En.PrintNumber = orderNumber
                    End If
                Else
                    PrintDGV_En.PrintNumber = startPrintNumber
                End If

                PrintDGV_En.PrintDateLock = orderDate.ce8f11eb15926cbe9a9908f60b8d57ddd

                PrintDGV_En.PrintDate = orderDate.ReceiptDateText
                ' Adding 100 and dropping the first digit pads the minutes, for example 905 gives
                ' "9:05".
                PrintDGV_En.PrintTime = Math.Floor(orderTime / 100) & ":" & (orderTime Mod 100 + 100).ToString.Substring(1)

                ' TotalPrice comes from BasketTotal using the shop discount rate, separately from
                ' the sums built in this function.
                PrintDGV_En.TotalPrice = BasketTotal(receiptLines, ShopSettings.DiscountRate, 0, 0, 0, 0, 0, 0, 0) / PrintMoneyUnitDivider

                PrintDGV_En.FastPrint = SettingItems.AutoPrinter
                PrintDGV_En.HeaderText = heading
                PrintDGV_En.OfficialPrint = isOfficial
                PrintDGV_En.Logo = ShopSettings.LogoImage

                ' The waiting count and guest number print as 0 when their switches are off.
                PrintDGV_En.WaitingOnes = If(SettingSwitches.PrintWaitingCount, waitingCount, 0)
                PrintDGV_En.GuestNo = If(SettingSwitches.PrintGuestNumber, guestCount, 0)

                PrintDGV_En.UserOnlineName = ""

                If SettingSwitches.PrintOnlineUser Then
                    PrintDGV_En.UserOnlineName = OnlineUser.UserName
                End If

                PrintDGV_En.PrintFooter = ""

                ' The shop footer is used only when there is no order text; each footer piece ends
                ' with " , ".
                If ShopSettings.ShopFooter <> "" And orderText = "" Then
                    PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter & ShopSettings.ShopFooter & " , "
                End If

                ' Order text is printed, in a 14-point font, only for orderType 3, the extra
                ' switch, or an orderKinds flag.
                If orderText <> "" And (orderType = 3 Or ExtraSwitches.cc27b354aeaeb5745c0bd13fdf073b656 Or (orderKinds IsNot Nothing AndAlso orderKinds.ToList.FindIndex(Function(q) q.cb5dac7a082ba5e1a082af46259ce79cc) > -1)) Then
                    PrintDGV_En.NewFontFooter1 = New System.Drawing.Font(ShopSettings.FontName, 14, System.Drawing.FontStyle.Regular)
                    PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter & orderText & " , "
                End If

                ' Only the first placeholder present, checked from $1 to $4, is replaced, using a
                ' phrase from the matching list picked with r.Next over the list count and
                ' formatted as "text ( source ) ". An empty or missing list just removes the
                ' placeholder.
                If PrintDGV_En.PrintFooter.Contains("$1") Then
                    If InvoicePhrases IsNot Nothing AndAlso InvoicePhrases.Length > 0 Then
                        Dim indexOfPhrase = r.Next(InvoicePhrases.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$1", InvoicePhrases(indexOfPhrase).PhraseText & " ( " & InvoicePhrases(indexOfPhrase).PhraseSource & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$1", "")
                    End If
                ElseIf PrintDGV_En.PrintFooter.Contains("$2") Then
                    If InvoicePhrases2 IsNot Nothing AndAlso InvoicePhrases2.Count > 0 Then
                        Dim indexOfPhrase = r.Next(InvoicePhrases2.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$2", InvoicePhrases2(indexOfPhrase).PhraseText & " ( " & InvoicePhrases2(indexOfPhrase).PhraseSource & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$2", "")
                    End If
                ElseIf PrintDGV_En.PrintFooter.Contains("$3") Then
                    If InvoicePhrases3 IsNot Nothing AndAlso InvoicePhrases3.Count > 0 Then
                        Dim indexOfPhrase = r.Next(InvoicePhrases3.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$3", InvoicePhrases3(indexOfPhrase).PhraseText & " ( " & InvoicePhrases3(indexOfPhrase).PhraseSource & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$3", "")
                    End If
                ElseIf PrintDGV_En.PrintFooter.Contains("$4") Then
                    If InvoicePhrases4 IsNot Nothing AndAlso InvoicePhrases4.Count > 0 Then
                        Dim indexOfPhrase = r.Next(InvoicePhrases4.Count)
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$4", InvoicePhrases4(indexOfPhrase).PhraseText & " ( " & InvoicePhrases4(indexOfPhrase).PhraseSource & " ) ")
                    Else
                        PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Replace("$4", "")
                    End If
                End If

                If PrintDGV_En.PrintFooter.Length > 2 AndAlso PrintDGV_En.PrintFooter.Substring(PrintDGV_En.PrintFooter.Length - 2) = " , " Then
                    PrintDGV_En.PrintFooter = PrintDGV_En.PrintFooter.Substring(0, PrintDGV_En.PrintFooter.Length - 2)
                End If

                ' Summary rows are appended below the item rows; TitleRowCount starts at 1 for the
                ' final-amount row and grows with each summary row, for example pack count plus
                ' discount plus final gives 3.
                Dim drRow As DataRow = dt_Order.NewRow
                PrintDGV_En.TitleRowCount = 1
                PrintDGV_En.PackingDisCount = False
                If SettingSwitches.PrintPackCount Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "تعداد پک" : drRow("مبلغ کل") = i : dt_Order.Rows.Add(drRow)
                End If
                If SettingSwitches.PrintGoodsTotal Then
                    ' Prints SumOfFee, the total item count.
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "مجموع قیمت کالا ها" : drRow("مبلغ کل") = SumOfFee : dt_Order.Rows.Add(drRow)
                End If
                ' PackingDisCount is true whenever any line carries packing.
                If packingPRice = 0 Then
                    PrintDGV_En.PackingDisCount = False
                Else
                    PrintDGV_En.PackingDisCount = True
                End If
                If cdae587313ba8c5fad277be13506dedde > 0 Then
                    ' The label depends on the currency setting, and the amount is divided by
                    ' PrintMoneyUnitDivider like every other money cell.
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = If(ShopSettings.PromotionSetting = PromotionKind.HalfPrice, vbTab & " " & PrintMoneyUnitName & "مجموع قیمت کالا ها", vbTab & vbTab & " معادل دلاری" & "مجموع قیمت کالا ها") : drRow("مبلغ کل") = (cdae587313ba8c5fad277be13506dedde / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If

                ' Printed when there is value added or packing: the gross price plus packing,
                ' scaled.
                If (valueAdded > 0 Or packingPRice > 0) Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "جمع مبلغ کالا های تخفیف نخور" : drRow("مبلغ کل") = ((SumOFFactorPrice + packingPRice) / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                If packingPRice > 0 Then
                    PrintDGV_En.TitleRowCount += 1 : PrintDGV_En.PackingDisCount = True : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "تخفیف بسته‌بندی" : drRow("مبلغ کل") = (packingPRice / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                ' Includes the caller's starting discountTotal as well as the per-line discounts.
                If discountTotal > 0 Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "درصد تخفیف" : drRow("مبلغ کل") = (discountTotal / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                If taxesAndDuties > 0 Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "مجموع مالیات و عوارض" : drRow("مبلغ کل") = (taxesAndDuties / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If
                If (valueAdded > 0) Then
                    PrintDGV_En.TitleRowCount += 1 : drRow = dt_Order.NewRow : drRow("نام‌کالا") = "ارزش افزوده" : drRow("مبلغ کل") = (valueAdded / PrintMoneyUnitDivider).ToString("") : dt_Order.Rows.Add(drRow)
                End If

                ' The final row's label carries the money unit name.
                drRow = dt_Order.NewRow : drRow("نام‌کالا") = "مبلغ نهایی (" & PrintMoneyUnitName & " ) "
                Dim nameofprice As String = "مبلغ کل"
                ' Under this promotion setting, the final amount goes in the "تعداد" column
                ' instead of "مبلغ کل".
                If ShopSettings.PromotionSetting = PromotionKind.c749cf8ea5426d031d0a0e3017b33bf78 Then nameofprice = "تعداد"
                ' Final amount = gross + cdae587313ba8c5fad277be13506dedde +
                ' valueAdded − discount −
                ' taxesAndDuties. Example: 10000 + 0 + 900 − 1000 − 0 = 9900,
                ' then divided by PrintMoneyUnitDivider.
                drRow(nameofprice) = (((SumOFFactorPrice + cdae587313ba8c5fad277be13506dedde + valueAdded - discountTotal) - taxesAndDuties) / PrintMoneyUnitDivider).ToString("")
                dt_Order.Rows.Add(drRow)

                ' Assigns the table again after the summary and final rows have been added.
                _datagridview.DataSource = dt_Order

                PrintDGV_En.datagrid = _datagridview

                ' Must come last, since PrintDGV_En reads every property assigned above.
                PrintDGV_En.Print_DataGridView()
            End If

            Return True
        Catch ex As Exception
            ' Source is cleared before the exception is logged, and any failure reports False to
            ' the caller.
            ex.Source = ""
            LogError(ex, True)
            Return False
        End Try
    End Function
End Module
End Namespace
