' Sends one order to the printers in three passes that share the order's lines and the PosDatabase
' printer table. First, each ready printer with KindCode 1 whose value accepts the order gets a
' ticket whose number and total come from the current invoice. Then each order line is given at
' most one printer, taken from its goods group's printer list or, under the group-printer
' conditions, from the group's own printer. Lines bound for secondary printers are then cleared or
' moved to the last main printer. Last, each KindCode 2 printer prints a subtotal of the lines
' that qualify for it, and one print log line is appended.
Namespace A
Partial Module SaleInvoices
    ''' <summary>
    ''' Each printer's failure is caught and logged inside its own loop, so one failing printer does
    ''' not stop the others; only an error outside those inner blocks reaches the final catch, which
    ''' logs it and shows a message.
    ''' </summary>
    Public Sub PrintOrderTickets(order As TicketOrder)
        Try
            For i As Integer = 0 To PosDatabase.PrinterEntries.Length - 1
                Try
                    Dim printJob As New RenreNo.CancelPrint()
                    ' A printer gets the ticket only when KindCode is 1, cac5... is set, and its
                    ' c2e456... is 0 (any order) or equals the order's c915....
                    If PosDatabase.PrinterEntries(i).KindCode = 1 AndAlso PosDatabase.PrinterEntries(i).IsReadyFlag AndAlso (PosDatabase.PrinterEntries(i).c2e456b3d1c0f62e7346a8229792c9a09 = 0 OrElse order.c915ef25497d65f39d81d339ff9d8822e = PosDatabase.PrinterEntries(i).c2e456b3d1c0f62e7346a8229792c9a09) Then
                        Try
                            ' An order with no lines sends no ticket, though the loop still visits
                            ' every printer.
                            If order.OrderLines.Length > 0 Then
                                If Not PosDatabase.CurrentStation.Name Is Nothing Then printJob.MyName = PosDatabase.CurrentStation.Name
                                ' The ticket's number and total come from CurrentInvoice, not from
                                ' the order passed in, so that invoice must be the current one
                                ' when this runs.
                                printJob.PrintNumber = CurrentInvoice.PriceAmount
                                printJob.PrintDate = PosDatabase.TodayPersianDate.DayOfWeekName & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & PosDatabase.TodayPersianDate.DayText & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & PosDatabase.TodayPersianDate.MonthTitle
                                ' Time is held as hours*100+minutes: 1435 gives Floor(14.35)=14
                                ' and 35, and 905 gives 9 and "05", joined by a looked-up
                                ' separator.
                                printJob.PrintTime = Math.Floor(PosDatabase.CurrentTimeNumber / 100) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & (PosDatabase.CurrentTimeNumber Mod 100).ToString("00")
                                ' The total is computed over all current invoice lines with the
                                ' station's default discount percent and zero for the remaining
                                ' seven arguments.
                                printJob.TotalPrice = ComputeLinesTotal(CurrentInvoice.InvoiceLines.ToArray, PosDatabase.CurrentStation.DefaultDiscountPercent, 0, 0, 0, 0, 0, 0, 0)
                                printJob.FastPrint = PosDatabase.UseFastPrint
                                printJob.PrinterMargin = PosDatabase.PrinterEntries(i).PrintMargin
                                printJob.PrinterName = PosDatabase.PrinterEntries(i).Name
                                printJob.FillRect_BorderRect = ReceiptOptions.FillBorderRect
                                ' Printing starts only after every property above is set; the
                                ' subtotal pass below fills the same properties the same way.
                                printJob.Print_DataGridView()
                            End If
                        Catch ex As Exception
                            ' An error while building or printing this ticket is logged with a
                            ' looked-up source, and the loop moves on to the next printer.
                            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851589)
                            PosDatabase.WriteErrorLog(ex, True)
                        End Try
                    End If
                Catch ex As Exception
                    ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851630)
                    PosDatabase.WriteErrorLog(ex, True)
                End Try
            Next

            ' hasMainPrinter, lastPrinterName and lastPrinterValue carry results from the
            ' assignment pass into the rebinding pass below.
            Dim hasMainPrinter As Boolean
            Dim lastPrinterName As String = ""
            Dim lastPrinterValue As String = 0
            Dim itemIndex As Integer = 0
            ' itemIndex follows orderItem's position so each write goes through
            ' order.OrderLines(itemIndex) rather than through the loop variable.
            For Each orderItem In order.OrderLines
                ' Fresh lists on each call discard any earlier printer assignment on the line;
                ' each line leaves this pass with zero or one printer.
                order.OrderLines(itemIndex).PrinterNames = New List(Of String)
                order.OrderLines(itemIndex).PrinterIds = New List(Of Integer)
                ' Takes the first goods group whose MatchesGroupLine accepts the line, or -1 when
                ' none does.
                Dim groupIndex = PosDatabase.GoodsGroups.ToList.FindIndex(Function(n) n.MatchesGroupLine(orderItem))
                ' The group's position in GoodsGroups is passed to HasPrinterId, and the first
                ' printer that accepts it becomes the candidate group printer.
                Dim groupPrinterIndex = If(groupIndex > -1, PosDatabase.PrinterEntries.ToList.FindIndex(Function(n) n.HasPrinterId(groupIndex)), -1)
                Dim targetPrinterIndex = -1
                If Not PosDatabase.GoodsGroups(groupIndex).GroupPrinterIds Is Nothing AndAlso PosDatabase.GoodsGroups(groupIndex).GroupPrinterIds.Length > 0 Then
                    For j As Integer = 0 To PosDatabase.GoodsGroups(groupIndex).GroupPrinterIds.Length - 1
                        ' The group's printer ids are tried in list order and the first one some
                        ' printer accepts wins; with ids {7, 4}, if no printer accepts 7 and the
                        ' printer at index 2 accepts 4, the target is 2.
                        targetPrinterIndex = If(groupIndex > -1, PosDatabase.PrinterEntries.ToList.FindIndex(Function(n) n.HasPrinterId(PosDatabase.GoodsGroups(groupIndex).GroupPrinterIds(j))), -1)
                        If targetPrinterIndex > -1 Then Exit For
                    Next
                End If
                ' The group printer replaces the list choice only when all five tests hold;
                ' otherwise the list choice, possibly -1, stands.
                If order.c35d6e6f3535e88aa00216cd4111b82cd = 2 AndAlso groupPrinterIndex > -1 AndAlso PosDatabase.PrinterEntries(groupPrinterIndex).IsReadyFlag AndAlso InvoiceOptions.UseGroupPrinter AndAlso Not order.caa00313cd65b27c1d9cc14814d2faf15 Then
                    If groupPrinterIndex > -1 Then targetPrinterIndex = groupPrinterIndex
                End If
                ' A line with no target keeps empty lists here and is marked HasNoPrinter in the
                ' next pass.
                If targetPrinterIndex > -1 Then
                    order.OrderLines(itemIndex).PrinterNames.Add(PosDatabase.PrinterEntries(targetPrinterIndex).PlaceName)
                    order.OrderLines(itemIndex).PrinterIds.Add(PosDatabase.PrinterEntries(targetPrinterIndex).EntryId)
                End If
                ' Only a printer with cac5... set and IsSecondaryPrinter clear counts as a main printer. The
                ' name and value of the last such item are kept for the second pass.
                If targetPrinterIndex > -1 AndAlso (PosDatabase.PrinterEntries(targetPrinterIndex).IsReadyFlag And Not PosDatabase.PrinterEntries(targetPrinterIndex).IsSecondaryPrinter) Then
                    hasMainPrinter = True
                    lastPrinterName = order.OrderLines(itemIndex).PrinterNames(order.OrderLines(itemIndex).PrinterNames.Count - 1)
                    ' PrinterNames and PrinterIds grow together, so the names count also indexes
                    ' the matching id; since each line gets at most one printer, that index is 0.
                    lastPrinterValue = order.OrderLines(itemIndex).PrinterIds(order.OrderLines(itemIndex).PrinterNames.Count - 1)
                End If
                ' When the group's list contains NoSubtotalPrinterId, the item's last printer value is set
                ' to -1, and the subtotal loop tests values against -1. Indexing with Count - 1
                ' needs a printer given above, so an item without one is left alone.
                If order.OrderLines(itemIndex).PrinterNames.Count > 0 AndAlso Not PosDatabase.GoodsGroups(groupIndex).GroupPrinterIds Is Nothing AndAlso PosDatabase.GoodsGroups(groupIndex).GroupPrinterIds.ToList.FindIndex(Function(n2) n2 = NoSubtotalPrinterId) > -1 Then order.OrderLines(itemIndex).PrinterIds(order.OrderLines(itemIndex).PrinterNames.Count - 1) = -1
                itemIndex += 1
            Next
            itemIndex = 0
            ' Runs only after every line has been assigned, so lastPrinterName is the one from the
            ' last main-printer line in the whole order.
            For Each item In order.OrderLines
                Dim assignedPrinterIndex = -1
                If order.OrderLines(itemIndex).PrinterNames.Count = 0 Then order.OrderLines(itemIndex).HasNoPrinter = True
                For k As Integer = 0 To order.OrderLines(itemIndex).PrinterNames.Count - 1
                    ' Printers are found again by PlaceName, so when two share a place name the
                    ' first in the table is used.
                    assignedPrinterIndex = PosDatabase.PrinterEntries.ToList.FindIndex(Function(n) n.PlaceName = order.OrderLines(itemIndex).PrinterNames(k))
                    If assignedPrinterIndex > -1 Then Exit For
                Next
                ' An item whose printer has IsSecondaryPrinter set is either cleared, with caa05... reset to
                ' False, or moved to the last main printer, depending on ClearSecondaryPrinterLines. This happens
                ' only when some item reached a main printer.
                If assignedPrinterIndex > -1 AndAlso PosDatabase.PrinterEntries(assignedPrinterIndex).IsSecondaryPrinter AndAlso hasMainPrinter Then
                    If ReceiptOptions.ClearSecondaryPrinterLines Then
                        order.OrderLines(itemIndex).HasNoPrinter = False
                        order.OrderLines(itemIndex).PrinterNames = New List(Of String)
                        order.OrderLines(itemIndex).PrinterIds = New List(Of Integer)
                    Else
                        ' Only the first entry is replaced, which is the line's only entry after
                        ' the pass above.
                        order.OrderLines(itemIndex).PrinterNames(0) = lastPrinterName
                        order.OrderLines(itemIndex).PrinterIds(0) = lastPrinterValue
                    End If
                End If
                itemIndex += 1
            Next

            For p As Integer = 0 To PosDatabase.PrinterEntries.Length - 1
                ' OrElse binds looser than AndAlso. A printer is skipped when KindCode is not 2, or
                ' when it and the order both carry a nonzero c2e456... and the two differ. Unlike
                ' the ticket loop, an order value of 0 passes here. For example, printer 3 with
                ' order 0 prints, and printer 3 with order 5 is skipped.
                If PosDatabase.PrinterEntries(p).KindCode <> 2 OrElse PosDatabase.PrinterEntries(p).c2e456b3d1c0f62e7346a8229792c9a09 > 0 AndAlso order.c915ef25497d65f39d81d339ff9d8822e > 0 AndAlso Not order.c915ef25497d65f39d81d339ff9d8822e = PosDatabase.PrinterEntries(p).c2e456b3d1c0f62e7346a8229792c9a09 Then Continue For
                Try
                    Dim subtotalJob As New RenreNo.CancelPrint
                    ' Collects one entry per qualifying line, with its display name, price and
                    ' layout index, for this printer only.
                    Dim groupScopes As New List(Of LanviRa.Print_SubTotal.GroupScopeStruct)
                    For Each orderItem In order.OrderLines
                        ' extraIndex is -1 unless the line matches an entry in SubtotalGoods.
                        Dim extraIndex = PosDatabase.SubtotalGoods.ToList.FindIndex(Function(n) n.MatchesLineCode(orderItem))
                        ' And binds tighter than Or here. The value test (a printer value other
                        ' than -1) is paired with EntryId > 0, and the cf7a... test with its own
                        ' nonzero check. An item also qualifies when it matches an entry in
                        ' SubtotalGoods.
                        If PosDatabase.PrinterEntries(p).IsReadyFlag AndAlso (PosDatabase.PrinterEntries(p).EntryId > 0 And orderItem.PrinterIds.FindIndex(Function(a) Not a = If(PosDatabase.PrinterEntries(p).EntryId > 0, -1, 0)) > -1 Or (PosDatabase.PrinterEntries(p).cf7a6366434bf996f0c01b7c276b8a1e1 > 0 And PosDatabase.PrinterEntries(p).cf7a6366434bf996f0c01b7c276b8a1e1 = orderItem.cf7a6366434bf996f0c01b7c276b8a1e1) Or extraIndex > -1) Then
                            ' For a ready printer with EntryId 5, a line whose PrinterIds is {3}
                            ' qualifies, while one with {-1} or no ids qualifies only through the
                            ' cf7a... value or SubtotalGoods; a printer without IsReadyFlag never
                            ' collects a line.
                            Dim groupScope As New LanviRa.Print_SubTotal.GroupScopeStruct With {.Name = orderItem.DisplayName, .Number = orderItem.PriceAmount, .LayoutIndex = orderItem.SubtotalLayoutIndex}
                            groupScopes.Add(groupScope)
                        End If
                    Next
                    ' A printer with no qualifying lines prints nothing; otherwise the header
                    ' fields are filled just as for the ticket.
                    If groupScopes.Count > 0 Then
                        If Not PosDatabase.CurrentStation.Name Is Nothing Then subtotalJob.MyName = PosDatabase.CurrentStation.Name
                        subtotalJob.PrintNumber = CurrentInvoice.PriceAmount
                        subtotalJob.PrintDate = PosDatabase.TodayPersianDate.DayOfWeekName & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & PosDatabase.TodayPersianDate.DayText & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402) & PosDatabase.TodayPersianDate.MonthTitle
                        subtotalJob.PrintTime = Math.Floor(PosDatabase.CurrentTimeNumber / 100) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & (PosDatabase.CurrentTimeNumber Mod 100).ToString("00")
                        subtotalJob.TotalPrice = ComputeLinesTotal(CurrentInvoice.InvoiceLines.ToArray, PosDatabase.CurrentStation.DefaultDiscountPercent, 0, 0, 0, 0, 0, 0, 0)
                        subtotalJob.FastPrint = PosDatabase.UseFastPrint
                        subtotalJob.PrinterMargin = PosDatabase.PrinterEntries(p).PrintMargin
                        subtotalJob.PrinterName = PosDatabase.PrinterEntries(p).Name
                        subtotalJob.FillRect_BorderRect = ReceiptOptions.FillBorderRect
                        subtotalJob.Print_DataGridView()
                    End If
                Catch ex As Exception
                    ' Logged with the same looked-up source as a ticket failure, then the next
                    ' printer is tried.
                    ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851589)
                    PosDatabase.WriteErrorLog(ex, True)
                End Try
            Next
            ' Written after all passes, even when single printers failed, since their errors were
            ' caught inside the loops; it joins the date number, time number and the invoice's
            ' price amount with looked-up separators.
            PosDatabase.AppendPrintLog(PosDatabase.CurrentDateNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(70375) & PosDatabase.CurrentTimeNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851669) & CurrentInvoice.PriceAmount)
        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851696)
            PosDatabase.WriteErrorLog(ex, True)
            ' Reached only for errors outside the per-printer blocks, such as during line
            ' assignment; the message is built from looked-up text around the invoice number and
            ' order time.
            MsgBox(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851500) & order.InvoiceNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(851525) & order.OrderTime & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(61103))
        End Try
    End Sub
End Module
End Namespace
