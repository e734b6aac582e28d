' Prints kitchen tickets for one order and records on each order item which printers it was routed
' to. The header text is built once from the order's flags, the active service types and the
' table, and then shared by every ticket. A first loop prints a whole-order ticket on each enabled
' printer with PrintMode 1 whose service type matches. A routing pass then fills each item's
' PrinterTitles, PrinterGroups and NotPrinted, and later passes read those fields. These later
' passes print per-printer tickets for PrintMode 2 printers, either merged by printer path when
' GroupByPrinter is set or one per printer, with footers that list the items and categories
' printed elsewhere.
Imports LanriFen

Namespace A
Partial Module PrintModule
    ''' <summary>
    ''' Changes the passed order in place: each item's PrinterTitles, PrinterGroups and NotPrinted
    ''' are rebuilt on every call, so routing from an earlier call is discarded. Failures for a
    ''' single printer are logged and the loop moves on; any other failure is logged and ends the
    ''' method with a message box.
    ''' </summary>
    Sub PrintKitchenOrder(ByVal order As OrderData)
        ' Runs before the Try block, so an exception thrown here is not caught by the method's own
        ' handlers.
        Run_Scope(StationId & TextStore.GetText(36198) & TerminalId & TextStore.GetText(37764) & ActiveItem.Quantity)
        Try
            Dim itemIndex As Integer
            Dim TotalWeight As Integer
            Dim maxNumber As Integer
            ' maxNumber starts at 0 and keeps the highest PagerFlag of any item. For example,
            ' flags 0, 0 leave it at 0, and with UseQueueNumber the ticket number is then blank;
            ' flags 0, 3 give 3, and the order's QueueNumber is printed. Items with only negative
            ' flags also leave it at 0.
            For i As Integer = 0 To order.Items.Count - 1
                If (maxNumber < order.Items(i).PagerFlag) Then
                    maxNumber = order.Items(i).PagerFlag
                End If
            Next
            ' Assigned once and never changed in this method, so every ticket gets this same
            ' PagerNumber.
            Dim ClearType As String = 0
            ' Header segments are joined with the separator text, which is added only when the
            ' header is already non-empty, so the header never starts with a separator.
            Dim Result_String As String = ""
            If order.IsTakeAway Then
                Result_String &= TextStore.GetText(36475)
            ElseIf order.IsDelivery Then
                Result_String &= TextStore.GetText(36498)
            End If
            ' Adds this segment only when ShowBespoken is off and at least one item is accepted by
            ' HasHiddenExtras. When the extras are not printed on the ticket lines, the header
            ' carries this marker instead.
            If (Not KioskOptions.ShowBespoken) AndAlso (Linq.Enumerable.ToList(Of OrderItem)(order.Items).FindIndex(AddressOf HasHiddenExtras) > -1) Then
                If (Result_String <> "") Then Result_String &= TextStore.GetText(25998)
                Result_String &= TextStore.GetText(36515)
            End If
            ' A second, independent header segment, added only for OrderKind 2 orders when
            ' ShowSpecialHeader is enabled.
            If (PrintOptions.ShowSpecialHeader) AndAlso (order.OrderKind = 2) Then
                If (Result_String <> "") Then Result_String &= TextStore.GetText(25998)
                Result_String &= TextStore.GetText(37795)
            End If
            Dim defaultTypeIndex As Integer = Linq.Enumerable.ToList(Of ServiceTypeInfo)(ServiceTypes).FindIndex(AddressOf IsDefaultServiceType)
            Dim ClearType0 As String = TextStore.GetText(36814)
            If (defaultTypeIndex > -1) Then
                ClearType0 = ServiceTypes(defaultTypeIndex).Name
            End If
            ' Counts the service types accepted by IsActiveServiceType. The service-type label is
            ' added to the header only when more than one is active, so a site with a single
            ' service type never shows it.
            Dim serviceTypeCount As Integer = Linq.Enumerable.ToList(Of ServiceTypeInfo)(ServiceTypes).FindAll(AddressOf IsActiveServiceType).Count
            ' This finds the service type whose TypeCode equals the order's service type.
            Dim serviceTypeIndex As Integer = Linq.Enumerable.ToList(Of ServiceTypeInfo)(ServiceTypes).FindIndex(Function(x As ServiceTypeInfo) x.TypeCode = order.ServiceType)
            ' Service codes 1 to 4 use the configured name when a matching service type exists,
            ' and otherwise a fixed text per code. For any other code, the last two characters of
            ' the header are dropped; with a two-character separator, these are the ones just
            ' appended. When the header was empty, nothing was appended and nothing is removed.
            If (serviceTypeCount > 1) Then
                If (Result_String <> "") Then Result_String &= TextStore.GetText(25998)
                If (order.ServiceType = 4) Then
                    If (serviceTypeIndex > -1) Then
                        Result_String &= ServiceTypes(serviceTypeIndex).Name
                    Else
                        Result_String &= TextStore.GetText(36783)
                    End If
                ElseIf (order.ServiceType = 3) Then
                    If (serviceTypeIndex > -1) Then
                        Result_String &= ServiceTypes(serviceTypeIndex).Name
                    Else
                        Result_String &= TextStore.GetText(36790)
                    End If
                ElseIf (order.ServiceType = 2) Then
                    If (serviceTypeIndex > -1) Then
                        Result_String &= ServiceTypes(serviceTypeIndex).Name
                    Else
                        Result_String &= TextStore.GetText(36797)
                    End If
                ElseIf (order.ServiceType = 1) Then
                    If (serviceTypeIndex > -1) Then
                        Result_String &= ServiceTypes(serviceTypeIndex).Name
                    Else
                        Result_String &= TextStore.GetText(36814)
                    End If
                Else
                    If (Result_String <> "") Then Result_String = Result_String.Substring(0, Result_String.Length - 2)
                End If
            End If
            ' The table name is appended only when the order has a table number and more than one
            ' table is accepted by IsSameTable.
            If (order.TableNo <> 0) AndAlso (Linq.Enumerable.ToList(Of TableInfo)(Tables).FindAll(AddressOf IsSameTable).Count > 1) Then
                Dim tableIndex As Integer = Linq.Enumerable.ToList(Of TableInfo)(Tables).FindIndex(Function(x As TableInfo) (x.Number = order.TableNo) AndAlso (x.HallId = itemIndex))
                ' The table segment is appended with its own prefix text and does not use the
                ' header separator, so it goes on even after an empty header.
                If (tableIndex > -1) Then
                    Result_String = Result_String & TextStore.GetText(20421) & Tables(tableIndex).Name
                End If
            End If
            ' First pass: builds a ticket object for every printer, but prints only on printers
            ' with PrintMode 1 that are enabled and whose ServiceType is 0 or equal to the
            ' order's. Each printer has its own Try, so one failing printer does not stop the
            ' rest.
            For printerIndex As Integer = 0 To Printers.Length - 1
                Try
                    Dim NewClass As New Print_SubTotal
                    NewClass.PrintDate = order.OrderDate.DayText & TextStore.GetText(3630) & order.OrderDate.MonthText
                    ' Time is stored as an HHMM integer. For example, 1435 gives Floor(14.35) = 14
                    ' and 1435 Mod 100 = 35, so the output is 14, the separator, then 35. Minutes
                    ' are not zero-padded, so 905 prints as 9 and 5.
                    NewClass.PrintTime = Math.Floor(order.Time / 100) & TextStore.GetText(3624) & (order.Time Mod 100)
                    NewClass.FastPrint = FastPrintEnabled
                    ' With UseQueueNumber, the queue number is printed only if some item has a
                    ' positive PagerFlag, and is otherwise blank. Without it, the order number is
                    ' always printed.
                    If (PrintOptions.UseQueueNumber) Then
                        If (maxNumber = 0) Then
                            NewClass.PrintNumber = ""
                        Else
                            NewClass.PrintNumber = order.QueueNumber
                        End If
                    Else
                        NewClass.PrintNumber = order.OrderNumber
                    End If
                    NewClass.PagerNumber = ClearType
                    NewClass.MyName = ThisKiosk.DeviceName
                    NewClass.PrintDateLock = order.OrderDate.DateLock
                    ' Header fill is switched on only for service types 2 and 3, and only when
                    ' FillHeader is enabled.
                    If (PrintOptions.FillHeader) Then
                        If ((order.ServiceType = 2) Or (order.ServiceType = 3)) Then NewClass.Header_Fill = True
                    End If
                    If (Printers(printerIndex).PrintMode = 1) AndAlso (Printers(printerIndex).Enabled) AndAlso ((Printers(printerIndex).ServiceType = 0) OrElse (order.ServiceType = Printers(printerIndex).ServiceType)) Then
                        Try
                            Dim ListGroupStruct As New List(Of Print_SubTotal.GroupScopeStruct)
                            ' Every item in the order goes on this ticket, whatever its routing.
                            ' Extra names are attached only when ShowBespoken is on and the item
                            ' has an Extras list.
                            For Each z As OrderItem In order.Items
                                Dim NewGroupStruct As New Print_SubTotal.GroupScopeStruct
                                NewGroupStruct.Name = z.Name
                                NewGroupStruct.Number = z.Quantity
                                NewGroupStruct.LayoutIndex = z.LayoutIndex
                                If (KioskOptions.ShowBespoken) AndAlso (z.Extras IsNot Nothing) Then
                                    ReDim NewGroupStruct.Bespoken(z.Extras.Count - 1)
                                    For extraIdx As Integer = 0 To z.Extras.Count - 1
                                        NewGroupStruct.Bespoken(extraIdx) = z.Extras(extraIdx).Name
                                    Next
                                End If
                                Dim elementNumber As Int32 = If((z.Extras IsNot Nothing) AndAlso (z.Extras.Count <> 0), GetBespokenPrice(z.Extras.ToArray()), 0)
                                TotalWeight = CInt(TotalWeight + z.Quantity * (CDec(z.UnitPrice) + elementNumber) / PriceDivisor)
                                ListGroupStruct.Add(NewGroupStruct)
                            Next
                            If (ListGroupStruct.Count > 0) Then
                                ' Lines are ordered by CompareGroupScope. The ticket total is the
                                ' Calc_Sum result scaled down by PriceDivisor, the same divisor
                                ' used for stored prices elsewhere in this method.
                                ListGroupStruct.Sort(AddressOf CompareGroupScope)
                                NewClass.TotalPrice = Calc_Sum(order.Items, ThisKiosk.PriceMode, 0UL, 0UL, 0UL, 0, 0, 0, 0L) / PriceDivisor
                                NewClass.HeaderText = Result_String
                                NewClass.PrinterName = Printers(printerIndex).DeviceName
                                NewClass.PrinterMargin = Printers(printerIndex).Margin
                                ' With ShowPrinterTitle, the printer's title is put in front of
                                ' the shared header, joined by the separator. If the header is
                                ' empty, the title becomes the whole header.
                                If (PrintOptions.ShowPrinterTitle) Then
                                    If (NewClass.HeaderText <> "") Then
                                        NewClass.HeaderText = Printers(printerIndex).Title & TextStore.GetText(25998) & NewClass.HeaderText
                                    Else
                                        NewClass.HeaderText = Printers(printerIndex).Title
                                    End If
                                End If
                                NewClass.GroupScopeStructList = ListGroupStruct.ToArray
                                NewClass.PrintFooter = order.Footer
                                ' Looks up the printer whose PrinterPath equals this ticket's
                                ' DeviceName. The ticket is printed when no such printer exists or
                                ' when that printer is enabled, and is skipped only when a
                                ' matching printer is disabled.
                                Dim IndexOf_Code As Integer = Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) (x.PrinterPath = NewClass.PrinterName))
                                If (IndexOf_Code <= -1) OrElse (Printers(IndexOf_Code).Enabled) Then
                                    NewClass.Print_Goods()
                                End If
                            End If
                        Catch ex As Exception
                            ' Tags the exception with a source text so that log entries from this
                            ' pass can be told apart, then logs it and continues with the next
                            ' printer.
                            ex.Source = TextStore.GetText(37828)
                            LogError(ex, True)
                        End Try
                    End If
                Catch ex As Exception
                    ex.Source = TextStore.GetText(37857)
                    LogError(ex, True)
                End Try
            Next
            ' PN records whether any item is routed to an enabled non-main printer. SubHeaderText
            ' and BespokenWeight keep the title and group id of the last such routing, to be
            ' copied onto main-printer items later. BespokenWeight holds the group id as a string
            ' and is converted back when stored in the Integer list.
            Dim PN As Boolean
            Dim SubHeaderText As String = ""
            Dim BespokenWeight As String = 0
            ' itemIndex runs alongside the For Each so that the routing fields are written through
            ' order.Items by position.
            itemIndex = 0
            For Each z As OrderItem In order.Items
                Dim categoryIndex As Integer
                Dim productIndex As Integer
                order.Items(itemIndex).PrinterTitles = New List(Of String)
                order.Items(itemIndex).PrinterGroups = New List(Of Integer)
                ' An item's product is found in two steps: first the category whose Code equals
                ' the item's GroupCode, then a product with the same name inside that category's
                ' product list.
                categoryIndex = Linq.Enumerable.ToList(Of Category)(Categories).FindIndex(Function(x As Category) x.Code = z.GroupCode)
                productIndex = Linq.Enumerable.ToList(Of Product)(Products(categoryIndex)).FindIndex(Function(x As Product) x.Name = z.ProductName)
                Dim Layout_Object As Integer
                Dim PrinterFlag As New List(Of Integer)
                ' For a known product, the candidate printers are the ones matched by the
                ' product's PrinterCodes. A code with no matching printer adds -1, and the loops
                ' below skip it. Layout_Object is the printer that matches the item's own
                ' PrinterCode; it is used only for the service-printer check.
                If (productIndex > -1) Then
                    Layout_Object = Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) x.PrinterCode = z.PrinterCode)
                    If (PrinterFlag.Count = 0) Then
                        If (Products(categoryIndex)(productIndex).PrinterCodes IsNot Nothing) AndAlso (Products(categoryIndex)(productIndex).PrinterCodes.Length > 0) Then
                            For leng As Integer = 0 To Products(categoryIndex)(productIndex).PrinterCodes.Length - 1
                                PrinterFlag.Add(If(productIndex > -1, Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) x.PrinterCode = Products(categoryIndex)(productIndex).PrinterCodes(leng)), -1))
                            Next
                        End If
                    End If
                    If (Products(categoryIndex)(productIndex).PrinterCodes IsNot Nothing) AndAlso (Linq.Enumerable.ToList(Of Byte)(Products(categoryIndex)(productIndex).PrinterCodes).FindIndex(Function(x As Byte) If((x > 0), True, False)) > -1) AndAlso (order.Items(itemIndex).PrinterTitles.Count > 0) Then
                        order.Items(itemIndex).PrinterGroups(order.Items(itemIndex).PrinterTitles.Count - 1) = -1
                    End If
                Else
                    ' When the product is not found, the routing falls back to ExtraProducts,
                    ' matched by GroupCode. Here the service printer is matched on the item's
                    ' StationCode instead of its PrinterCode.
                    productIndex = ExtraProducts.FindIndex(Function(x As Product) x.GroupCode = z.GroupCode)
                    Layout_Object = If(productIndex > -1, Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) x.StationCode = z.StationCode), -1)
                    If (PrinterFlag.Count = 0) Then
                        If (productIndex > -1) AndAlso (ExtraProducts(productIndex).PrinterCodes IsNot Nothing) AndAlso (ExtraProducts(productIndex).PrinterCodes.Length > 0) Then
                            For leng As Integer = 0 To ExtraProducts(productIndex).PrinterCodes.Length - 1
                                PrinterFlag.Add(If(productIndex > -1, Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) x.PrinterCode = ExtraProducts(productIndex).PrinterCodes(leng)), -1))
                            Next
                        End If
                    End If
                    If (productIndex > -1) AndAlso (ExtraProducts(productIndex).PrinterCodes IsNot Nothing) AndAlso (Linq.Enumerable.ToList(Of Byte)(ExtraProducts(productIndex).PrinterCodes).FindIndex(Function(x As Byte) If((x > 0), True, False)) > -1) AndAlso (order.Items(itemIndex).PrinterTitles.Count > 0) Then
                        order.Items(itemIndex).PrinterGroups(order.Items(itemIndex).PrinterTitles.Count - 1) = -1
                    End If
                End If
                ' For OrderKind 2 orders that are not take-away, the item's service printer is
                ' added to its targets when that printer is enabled and PrintServicePrinter is
                ' set.
                If (order.OrderKind = 2) AndAlso (Layout_Object > -1) AndAlso (Printers(Layout_Object).Enabled) AndAlso (KioskOptions.PrintServicePrinter) AndAlso (Not order.IsTakeAway) Then
                    If (Layout_Object > -1) Then PrinterFlag.Add(Layout_Object)
                End If
                ' Title and group are appended together, so PrinterTitles and PrinterGroups stay
                ' parallel: the same index always refers to the same printer.
                If (PrinterFlag.Count > 0) Then
                    For flagIndex As Integer = 0 To PrinterFlag.Count - 1
                        If PrinterFlag(flagIndex) = -1 Then
                            Continue For
                        End If
                        order.Items(itemIndex).PrinterTitles.Add(Printers(PrinterFlag(flagIndex)).Title)
                        order.Items(itemIndex).PrinterGroups.Add(Printers(PrinterFlag(flagIndex)).GroupId)
                    Next
                End If
                ' When any target printer is enabled and not main, PN is set. The values copied
                ' are the item's last recorded title and group, whichever target triggered the
                ' match. Across the whole order, the last qualifying item wins.
                If PrinterFlag.Count > 0 Then
                    For flagIndex As Integer = 0 To PrinterFlag.Count - 1
                        If PrinterFlag(flagIndex) = -1 Then
                            Continue For
                        End If
                        If (Printers(PrinterFlag(flagIndex)).Enabled) And (Not Printers(PrinterFlag(flagIndex)).IsMain) Then
                            PN = True
                            SubHeaderText = order.Items(itemIndex).PrinterTitles(order.Items(itemIndex).PrinterTitles.Count - 1)
                            BespokenWeight = order.Items(itemIndex).PrinterGroups(order.Items(itemIndex).PrinterTitles.Count - 1)
                        End If
                    Next
                End If
                itemIndex += 1
            Next
            ' Second routing pass. Items with no printer titles are marked NotPrinted. For the
            ' others, printerFound is the first printer whose Title equals one of the item's
            ' titles, tried in order.
            itemIndex = 0
            For Each z As OrderItem In order.Items
                Dim printerFound As Integer = -1
                If (order.Items(itemIndex).PrinterTitles.Count = 0) Then
                    order.Items(itemIndex).NotPrinted = True
                Else
                    For k As Integer = 0 To order.Items(itemIndex).PrinterTitles.Count - 1
                        printerFound = Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) x.Title = order.Items(itemIndex).PrinterTitles(k))
                        If (printerFound > -1) Then Exit For
                    Next
                End If
                ' Applies only when the item's first resolved printer is a main printer and some
                ' item in the order goes to a non-main printer. With ShowOtherItems, the item's
                ' routing is cleared, so the per-printer passes list it among the other items.
                ' Otherwise its first title and group are replaced by the recorded non-main ones.
                ' For example, with main as A and sub-printer as B in group 5, an item routed to A
                ' is then treated as group 5.
                If (printerFound > -1) AndAlso (Printers(printerFound).IsMain) AndAlso (PN) Then
                    If (PrintOptions.ShowOtherItems) Then
                        order.Items(itemIndex).NotPrinted = False
                        order.Items(itemIndex).PrinterTitles = New List(Of String)
                        order.Items(itemIndex).PrinterGroups = New List(Of Integer)
                    Else
                        order.Items(itemIndex).PrinterTitles(0) = SubHeaderText
                        order.Items(itemIndex).PrinterGroups(0) = BespokenWeight
                    End If
                End If
                itemIndex += 1
            Next
            ' Collects one entry per extra per item, found in AllExtras by Id, with its quantity
            ' set to the item's quantity. The same extra on two items gives two entries. Extras
            ' with no match in AllExtras are dropped.
            Dim ExtrasList As New List(Of ExtraItem)
            For Each z As OrderItem In order.Items
                If (z.Extras IsNot Nothing) Then
                    For k As Integer = 0 To z.Extras.Count - 1
                        Dim extraIndex As Integer = Linq.Enumerable.ToList(Of ExtraItem)(AllExtras).FindIndex(Function(x As ExtraItem) x.Id = z.Extras(k).Id)
                        If (extraIndex > -1) Then
                            Dim newExtra As ExtraItem = AllExtras(extraIndex)
                            newExtra.Quantity = CInt(z.Quantity)
                            ExtrasList.Add(newExtra)
                        End If
                    Next
                End If
            Next
            ' GroupByPrinter merges printers that share a PrinterPath into one ticket. The list
            ' keeps the first printer for each path among those whose ServiceType is 0 or equal to
            ' the order's; PrintMode and Enabled are checked later.
            If (PrintOptions.GroupByPrinter) Then
                Dim NewPrinterFlagList As New List(Of PrinterInfo)
                For printerIndex As Integer = 0 To Printers.Length - 1
                    If (Printers(printerIndex).ServiceType = 0) OrElse (order.ServiceType = Printers(printerIndex).ServiceType) Then
                        Dim foundIndex As Integer = NewPrinterFlagList.FindIndex(Function(x As PrinterInfo) x.PrinterPath = Printers(printerIndex).PrinterPath)
                        If (foundIndex = -1) Then
                            NewPrinterFlagList.Add(Printers(printerIndex))
                        End If
                    End If
                Next

                ' Each merged ticket starts with the same date, time, number and header settings
                ' as the first pass.
                For flagIndex As Integer = 0 To NewPrinterFlagList.Count - 1
                    Dim NewClass As New Print_SubTotal
                    NewClass.PrintDate = order.OrderDate.DayText & TextStore.GetText(3630) & order.OrderDate.MonthText
                    NewClass.PrintTime = Math.Floor(order.Time / 100) & TextStore.GetText(3624) & (order.Time Mod 100)
                    NewClass.FastPrint = FastPrintEnabled
                    If (PrintOptions.UseQueueNumber) Then
                        If (maxNumber = 0) Then
                            NewClass.PrintNumber = ""
                        Else
                            NewClass.PrintNumber = order.QueueNumber
                        End If
                    Else
                        NewClass.PrintNumber = order.OrderNumber
                    End If
                    NewClass.PagerNumber = ClearType
                    NewClass.MyName = ThisKiosk.DeviceName
                    NewClass.PrintDateLock = order.OrderDate.DateLock
                    If (PrintOptions.FillHeader) Then
                        If ((order.ServiceType = 2) Or (order.ServiceType = 3)) Then NewClass.Header_Fill = True
                    End If

                    Dim ListGroupStruct As New List(Of Print_SubTotal.GroupScopeStruct)
                    Dim Code_Flag As New List(Of Category)
                    Dim name_box As String = ""
                    Dim name_box_no As String = ""
                    NewClass.PrintFooter = ""
                    ' Gathers lines from every printer whose DeviceName equals the merged entry's.
                    ' Only printers with PrintMode 2 contribute, so a merged entry with no such
                    ' printer prints nothing.
                    For printerIndex As Integer = 0 To Printers.Length - 1
                        If (Printers(printerIndex).DeviceName = NewPrinterFlagList(flagIndex).DeviceName) Then
                            If (Printers(printerIndex).PrintMode <> 2) Then Continue For
                            For Each z As OrderItem In order.Items
                                Dim Index As Integer = Linq.Enumerable.ToList(Of Category)(Categories).FindIndex(Function(x As Category) x.Code = z.GroupCode)
                                ' `And` and `Or` evaluate every operand, so the group lookup runs
                                ' for each item. The item goes on this ticket in three cases. The
                                ' first is when the printer's positive GroupId is among the item's
                                ' groups. The second is when the printer's positive Section equals
                                ' the item's Section. The third is when the item's GroupCode names
                                ' no known category.
                                If (Printers(printerIndex).Enabled) AndAlso (((Printers(printerIndex).GroupId > 0) And (z.PrinterGroups.FindIndex(Function(x As Integer) x = Printers(printerIndex).GroupId) > -1)) Or ((Printers(printerIndex).Section > 0) And (Printers(printerIndex).Section = z.Section)) Or (Index = -1)) Then
                                    Dim NewGroupStruct As New Print_SubTotal.GroupScopeStruct
                                    NewGroupStruct.Name = z.Name
                                    NewGroupStruct.Number = z.Quantity
                                    NewGroupStruct.LayoutIndex = z.LayoutIndex
                                    If (KioskOptions.ShowBespoken) Then
                                        If (z.Extras IsNot Nothing) Then
                                            ReDim NewGroupStruct.Bespoken(z.Extras.Count - 1)
                                            For extraIdx As Integer = 0 To z.Extras.Count - 1
                                                NewGroupStruct.Bespoken(extraIdx) = z.Extras(extraIdx).Name
                                            Next
                                        End If
                                    End If
                                    ListGroupStruct.Add(NewGroupStruct)
                                Else
                                    ' An item that is not on this ticket goes into the other-items
                                    ' list when it has no printer groups. Items marked NotPrinted
                                    ' are left out unless ShowOtherItems is on. Each entry is the
                                    ' item name, then its extras wrapped in the opening and
                                    ' closing texts when ShowBespoken is on, then the quantity
                                    ' between two texts.
                                    If (z.PrinterGroups.Count = 0) And Not (z.NotPrinted AndAlso Not PrintOptions.ShowOtherItems) Then
                                        name_box &= z.Name
                                        If (KioskOptions.ShowBespoken) Then
                                            If (z.Extras IsNot Nothing) Then
                                                For extraIdx As Integer = 0 To z.Extras.Count - 1
                                                    If (extraIdx = 0) Then name_box &= TextStore.GetText(18901)
                                                    name_box &= z.Extras(extraIdx).Name
                                                    If (extraIdx = z.Extras.Count - 1) Then name_box &= TextStore.GetText(18904)
                                                Next
                                            End If
                                        End If
                                        name_box &= TextStore.GetText(18901) & z.Quantity & TextStore.GetText(37884)
                                    End If
                                    ' For items routed elsewhere, the category name is added once
                                    ' per category, tracked by Code_Flag. Within that, one copy is
                                    ' added for each of the item's groups whose first printer is
                                    ' not a main printer.
                                    Dim IndexOf_Code As Integer = Code_Flag.FindIndex(Function(x As Category) x.Code = z.GroupCode)
                                    If (IndexOf_Code = -1) And (z.PrinterGroups.Count > 0) Then
                                        IndexOf_Code = Linq.Enumerable.ToList(Of Category)(Categories).FindIndex(Function(x As Category) x.Code = z.GroupCode)
                                        Code_Flag.Add(Categories(IndexOf_Code))
                                        For k As Integer = 0 To z.PrinterGroups.Count - 1
                                            Dim groupPrinter As Integer = Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) x.GroupId = z.PrinterGroups(k))
                                            If (groupPrinter > -1) AndAlso (Not Printers(groupPrinter).IsMain) Then
                                                name_box_no &= Categories(IndexOf_Code).Name & TextStore.GetText(37893)
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                            ' If the last three characters of the list contain the trailing text,
                            ' those three characters are removed before the list goes into the
                            ' footer. A list of two characters or fewer is left unchanged.
                            If (PrintOptions.ShowOtherItems) Then
                                If (name_box.Length > 2) AndAlso (name_box.Substring(name_box.Length - 3).Contains(TextStore.GetText(3621))) Then
                                    name_box = name_box.Substring(0, name_box.Length - 3)
                                End If
                                NewClass.PrintFooter &= TextStore.GetText(37900) & name_box
                            End If
                            ' The other-printers section is written only when its list is longer
                            ' than two characters. When the other-items section is also shown, a
                            ' separator is placed between the two sections.
                            If (PrintOptions.ShowOtherPrinters) AndAlso (name_box_no.Length > 2) Then
                                If (name_box_no.Length > 2) AndAlso (name_box_no.Substring(name_box_no.Length - 3).Contains(TextStore.GetText(3621))) Then
                                    name_box_no = name_box_no.Substring(0, name_box_no.Length - 3)
                                End If
                                If (PrintOptions.ShowOtherItems) Then
                                    NewClass.PrintFooter &= TextStore.GetText(25998)
                                End If
                                NewClass.PrintFooter &= TextStore.GetText(37911) & name_box_no
                            End If
                            ' Extras whose PrinterGroup equals this printer's positive GroupId are
                            ' added as separate lines carrying their quantity, apart from the item
                            ' they came with. This loop reuses itemIndex, which the routing passes
                            ' no longer need.
                            For itemIndex = 0 To ExtrasList.Count - 1
                                If (Printers(printerIndex).Enabled) AndAlso ((Printers(printerIndex).GroupId > 0) And (Printers(printerIndex).GroupId = ExtrasList(itemIndex).PrinterGroup)) Then
                                    Dim NewGroupStruct As New Print_SubTotal.GroupScopeStruct
                                    NewGroupStruct.Name = ExtrasList(itemIndex).Name
                                    NewGroupStruct.Number = CDec(ExtrasList(itemIndex).Quantity)
                                    ListGroupStruct.Add(NewGroupStruct)
                                End If
                            Next
                        End If
                    Next

                    ' A ticket is printed only when at least one line was gathered; footer text
                    ' alone does not cause a print. This branch has no Try for each ticket, so an
                    ' exception here goes to the outer handler and skips all remaining tickets.
                    If (ListGroupStruct.Count > 0) Then
                        ListGroupStruct.Sort(AddressOf ComparePrinterGroups)
                        NewClass.PrinterName = NewPrinterFlagList(flagIndex).DeviceName
                        NewClass.PrinterMargin = NewPrinterFlagList(flagIndex).Margin
                        NewClass.GroupScopeStructList = ListGroupStruct.ToArray
                        NewClass.HeaderText = Result_String

                        If (PrintOptions.ShowPrinterTitle) Then
                            If (NewClass.HeaderText <> "") Then
                                NewClass.HeaderText = NewPrinterFlagList(flagIndex).Title & TextStore.GetText(25998) & NewClass.HeaderText
                            Else
                                NewClass.HeaderText = NewPrinterFlagList(flagIndex).Title
                            End If
                        End If
                        NewClass.Print_Goods()
                    End If
                Next
            Else
                ' Without GroupByPrinter, there is one ticket per PrintMode 2 printer. The
                ' service-type check is looser than in the first pass: a printer or order type of
                ' zero or less matches everything.
                For printerIndex As Integer = 0 To Printers.Length - 1
                    If (Printers(printerIndex).PrintMode = 2) AndAlso ((Printers(printerIndex).ServiceType <= 0) OrElse (order.ServiceType <= 0) OrElse (order.ServiceType = Printers(printerIndex).ServiceType)) Then
                        Try
                            Dim NewClass As New Print_SubTotal
                            NewClass.PrintDate = order.OrderDate.DayText & TextStore.GetText(3630) & order.OrderDate.MonthText
                            NewClass.PrintTime = Math.Floor(order.Time / 100) & TextStore.GetText(3624) & (order.Time Mod 100)
                            NewClass.FastPrint = FastPrintEnabled
                            If (PrintOptions.UseQueueNumber) Then
                                If (maxNumber = 0) Then
                                    NewClass.PrintNumber = ""
                                Else
                                    NewClass.PrintNumber = order.QueueNumber
                                End If
                            Else
                                NewClass.PrintNumber = order.OrderNumber
                            End If
                            NewClass.PagerNumber = ClearType
                            NewClass.MyName = ThisKiosk.DeviceName
                            NewClass.PrintDateLock = order.OrderDate.DateLock
                            If (PrintOptions.FillHeader) Then
                                If ((order.ServiceType = 2) Or (order.ServiceType = 3)) Then NewClass.Header_Fill = True
                            End If

                            Dim ListGroupStruct As New List(Of Print_SubTotal.GroupScopeStruct)
                            Dim Code_Flag As New List(Of Category)
                            Dim name_box As String = ""
                            Dim name_box_no As String = ""
                            NewClass.PrintFooter = ""
                            For Each z As OrderItem In order.Items
                                Dim Index As Integer = Linq.Enumerable.ToList(Of Category)(Categories).FindIndex(Function(x As Category) x.Code = z.GroupCode)
                                ' Compared with the merged pass, an item is also excluded here
                                ' when any of its PrinterGroups is accepted by IsSkippedGroup.
                                ' Otherwise it uses the same three inclusion cases with
                                ' non-short-circuit And and Or.
                                If (Printers(printerIndex).Enabled) AndAlso ((z.PrinterGroups.FindIndex(AddressOf IsSkippedGroup) = -1) AndAlso (((Printers(printerIndex).GroupId > 0) And (z.PrinterGroups.FindIndex(Function(x As Integer) x = Printers(printerIndex).GroupId) > -1)) Or ((Printers(printerIndex).Section > 0) And (Printers(printerIndex).Section = z.Section)) Or (Index = -1))) Then
                                    Dim NewGroupStruct As New Print_SubTotal.GroupScopeStruct
                                    NewGroupStruct.Name = z.Name
                                    NewGroupStruct.Number = z.Quantity
                                    NewGroupStruct.LayoutIndex = z.LayoutIndex
                                    If (KioskOptions.ShowBespoken) Then
                                        If (z.Extras IsNot Nothing) Then
                                            ReDim NewGroupStruct.Bespoken(z.Extras.Count - 1)
                                            For extraIdx As Integer = 0 To z.Extras.Count - 1
                                                NewGroupStruct.Bespoken(extraIdx) = z.Extras(extraIdx).Name
                                                ' Adds each extra that IsMatchingExtra accepts to
                                                ' ExtrasList, unless an entry with the same Id is
                                                ' already there. ExtrasList is shared by all
                                                ' printers in this loop, so an extra added for one
                                                ' printer stays for the printers that follow.
                                                ' Because this happens before the extras loop, it
                                                ' can also print on this printer.
                                                Dim IndexOf As Integer = Linq.Enumerable.ToList(Of ExtraItem)(AllExtras).FindIndex(AddressOf IsMatchingExtra)
                                                If (IndexOf > -1) AndAlso (ExtrasList.FindIndex(Function(x As ExtraItem) x.Id = AllExtras(IndexOf).Id) = -1) Then ExtrasList.Add(AllExtras(IndexOf))
                                            Next
                                        End If
                                    End If
                                    ListGroupStruct.Add(NewGroupStruct)
                                Else
                                    If (z.PrinterGroups.Count = 0) And Not (z.NotPrinted AndAlso Not PrintOptions.ShowOtherItems) Then
                                        name_box &= z.Name
                                        If (KioskOptions.ShowBespoken) Then
                                            If (z.Extras IsNot Nothing) Then
                                                For extraIdx As Integer = 0 To z.Extras.Count - 1
                                                    If (extraIdx = 0) Then name_box &= TextStore.GetText(18901)
                                                    name_box &= z.Extras(extraIdx).Name
                                                    If (extraIdx = z.Extras.Count - 1) Then name_box &= TextStore.GetText(18904)
                                                Next
                                            End If
                                        End If
                                        name_box &= TextStore.GetText(18901) & z.Quantity & TextStore.GetText(37884)
                                    End If
                                    Dim IndexOf_Code As Integer = Code_Flag.FindIndex(Function(x As Category) x.Code = z.GroupCode)
                                    If (IndexOf_Code = -1) And (z.PrinterGroups.Count > 0) Then
                                        IndexOf_Code = Linq.Enumerable.ToList(Of Category)(Categories).FindIndex(Function(x As Category) x.Code = z.GroupCode)
                                        Code_Flag.Add(Categories(IndexOf_Code))
                                        For k As Integer = 0 To z.PrinterGroups.Count - 1
                                            Dim groupPrinter As Integer = Linq.Enumerable.ToList(Of PrinterInfo)(Printers).FindIndex(Function(x As PrinterInfo) x.GroupId = z.PrinterGroups(k))
                                            If (groupPrinter > -1) AndAlso (Not Printers(groupPrinter).IsMain) Then
                                                name_box_no &= Categories(IndexOf_Code).Name & TextStore.GetText(37893)
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                            ' Same extras rule as the merged pass: an extra is printed only on an
                            ' enabled printer whose positive GroupId equals the extra's
                            ' PrinterGroup.
                            For itemIndex = 0 To ExtrasList.Count - 1
                                If (Printers(printerIndex).Enabled) AndAlso ((Printers(printerIndex).GroupId > 0) And (Printers(printerIndex).GroupId = ExtrasList(itemIndex).PrinterGroup)) Then
                                    Dim NewGroupStruct As New Print_SubTotal.GroupScopeStruct
                                    NewGroupStruct.Name = ExtrasList(itemIndex).Name
                                    NewGroupStruct.Number = CDec(ExtrasList(itemIndex).Quantity)
                                    ListGroupStruct.Add(NewGroupStruct)
                                End If
                            Next
                            If (PrintOptions.ShowOtherItems) Then
                                If (name_box.Length > 2) AndAlso (name_box.Substring(name_box.Length - 3).Contains(TextStore.GetText(3621))) Then
                                    name_box = name_box.Substring(0, name_box.Length - 3)
                                End If
                                NewClass.PrintFooter &= TextStore.GetText(37900) & name_box
                            End If
                            If (PrintOptions.ShowOtherPrinters) AndAlso (name_box_no.Length > 2) Then
                                If (name_box_no.Length > 2) AndAlso (name_box_no.Substring(name_box_no.Length - 3).Contains(TextStore.GetText(3621))) Then
                                    name_box_no = name_box_no.Substring(0, name_box_no.Length - 3)
                                End If
                                If (PrintOptions.ShowOtherItems) Then
                                    NewClass.PrintFooter &= TextStore.GetText(25998)
                                End If
                                NewClass.PrintFooter &= TextStore.GetText(37911) & name_box_no
                            End If

                            ' Lines are ordered by CompareSectionGroups, a different comparer from
                            ' the ones used by the first and merged passes.
                            If (ListGroupStruct.Count > 0) Then
                                ListGroupStruct.Sort(AddressOf CompareSectionGroups)
                                NewClass.PrinterName = Printers(printerIndex).DeviceName
                                NewClass.PrinterMargin = Printers(printerIndex).Margin
                                NewClass.GroupScopeStructList = ListGroupStruct.ToArray
                                NewClass.HeaderText = Result_String

                                If (PrintOptions.ShowPrinterTitle) Then
                                    If (NewClass.HeaderText <> "") Then
                                        NewClass.HeaderText = Printers(printerIndex).Title & TextStore.GetText(25998) & NewClass.HeaderText
                                    Else
                                        NewClass.HeaderText = Printers(printerIndex).Title
                                    End If
                                End If
                                NewClass.Print_Goods()
                            End If
                        Catch ex As Exception
                            ' Logs the failure for this printer only, with its own source text,
                            ' and moves on to the next printer.
                            ex.Source = TextStore.GetText(37930)
                            LogError(ex, True)
                        End Try
                    End If
                Next
            End If
        Catch ex As Exception
            ' Reached for failures outside the per-printer handlers, including any in the merged
            ' pass. The error is logged and the message box shows the order number and time, and
            ' no further tickets are printed in this call.
            ex.Source = TextStore.GetText(37959)
            LogError(ex, True)
            MsgBox(TextStore.GetText(37988) & order.OrderNumber & TextStore.GetText(38013) & order.Time & TextStore.GetText(25998))
        End Try
    End Sub
End Module
End Namespace
