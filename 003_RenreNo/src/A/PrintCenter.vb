' Prints the goods slips for one order serial on the store's configured printers, reading settings
' from PosData, PrintOptions and AppMode. A header text is built first from the order's flags,
' takeout marker, kiosk set type, seat and guest appellation, and every slip reuses it. Printers
' of PrintKind 1 each get a slip listing every order line. Next, each line is routed to printers
' through the GoodsPrinters mapping, and its PrinterNames, PrinterIds and NoPrinter fields are
' rewritten. Printers of PrintKind 2 then get per-printer slips, merged by device name when
' MergePrint is set, and these read the routing fields, so the routing passes must run before
' them.
Imports System.Drawing.Printing, System.IO, LanviRa
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports OnBarcode.Barcode.ASPNET
Imports System.Drawing.Drawing2D
Imports System.Text
Namespace A
Partial Module PrintCenter
	''' <summary>
	''' Sends every slip for theSerial through Print_SubTotal.Print_Goods. A failure on one printer
	''' is logged and that printer is skipped. A failure anywhere else ends the whole method after
	''' logging and a message box.
	''' </summary>
	Public Sub PrintGoodsByPrinter(theSerial As PrintSerial)
		' Largest PageCount over all lines. It is used only to blank PrintNumber when
		' NotShowReadyforDeliveryOrderNo is set. For example, page counts 0, 2, 1 give 2 and the
		' number prints, while all zeros give 0 and the number is left empty.
		Dim MaxPageCount As Integer
		' Becomes True once any line resolves to an enabled printer that is not Secondary. The
		' reassignment pass uses it to decide whether lines that land on a Secondary printer are
		' redirected.
		Dim ThereAreU As Boolean
		Dim Test As Integer
		For I = 0 To theSerial.PRTOrders.Count - 1
			If MaxPageCount < theSerial.PRTOrders(I).PageCount Then MaxPageCount = theSerial.PRTOrders(I).PageCount
		Next

		Try
			' Defaults to the text "0". It is replaced by the Name of the first pager whose
			' OrderGuid matches this serial.
			Dim PagerNumber As String = CStr(0)
			If PosData.Pagers IsNot Nothing Then
				Dim PagerIndex = PosData.Pagers.ToList.FindIndex(Function(x) x.OrderGuid = theSerial.OrderGuid)
				If PagerIndex > -1 Then PagerNumber = PosData.Pagers(PagerIndex).Name
			End If
			' Header text shared by every slip in this call. Parts are joined with two spaces, and
			' a separator is added only when the text is already non-empty, so it never starts
			' with spaces. Expr wins over Food because of the ElseIf.
			Dim SubTotal = ""
			If theSerial.Expr Then
				SubTotal += Str_Language_Txt(108)
			ElseIf theSerial.Food Then
				SubTotal += Str_Language_Txt(109)
			End If
			' The takeout label is added only outside Detailed mode, and only when at least one
			' line has exactly this literal table name.
			If Not AppMode.Detailed AndAlso theSerial.PRTOrders.ToList.FindIndex(Function(x) x.tableName = "外帶") > -1 Then
				If SubTotal <> "" Then SubTotal += "  "
				SubTotal += Str_Language_Txt(110)
			End If
			' FullSet values 2 and 3 map to two different kiosk labels. Any other value adds
			' nothing, and nothing is added at all unless HeaderKioskOrder is on.
			If PrintOptions.HeaderKioskOrder Then
				If theSerial.FullSet = 2 Then
					If SubTotal <> "" Then SubTotal += "  "
					SubTotal += Str_Language_Txt(119)
				ElseIf theSerial.FullSet = 3 Then
					If SubTotal <> "" Then SubTotal += "  "
					SubTotal += Str_Language_Txt(118)
				End If
			End If
			' Seats whose Seat field equals language text 124 are counted. The seat part of the
			' header appears only when more than one such seat exists.
			Dim SeatIndex = PosData.Seats.ToList.FindIndex(Function(x) x.Seat = Str_Language_Txt(124))
			Dim SeatName As String = Str_Language_Txt(124)
			If SeatIndex > -1 Then SeatName = PosData.Seats(SeatIndex).Name
			Dim TotalSeat = PosData.Seats.ToList.FindAll(Function(x) x.Seat = Str_Language_Txt(124)).Count
			' The seat bound to this order by OrderGuid. Its Name is used for any
			' BillDisplayOptions value from 1 to 5; each value has its own fallback text when no
			' seat is bound.
			Dim SeatIndex_Sub = PosData.Seats.ToList.FindIndex(Function(x) x.OrderGuid = theSerial.OrderGuid)
			If TotalSeat > 1 Then
				' The separator is appended before the option is known, so it must be removed
				' again for option values outside 1 to 5.
				If SubTotal <> "" Then SubTotal += "  "
				If theSerial.BillDisplayOptions = 4 Then
					If SeatIndex_Sub > -1 Then
						SubTotal += PosData.Seats(SeatIndex_Sub).Name
					Else
						SubTotal += Str_Language_Txt(121)
					End If
				ElseIf theSerial.BillDisplayOptions = 5 Then
					If SeatIndex_Sub > -1 Then
						SubTotal += PosData.Seats(SeatIndex_Sub).Name
					Else
						SubTotal += "無適當菜單單號"
					End If
				ElseIf theSerial.BillDisplayOptions = 3 Then
					If SeatIndex_Sub > -1 Then
						SubTotal += PosData.Seats(SeatIndex_Sub).Name
					Else
						SubTotal += Str_Language_Txt(122)
					End If
				ElseIf theSerial.BillDisplayOptions = 2 Then
					If SeatIndex_Sub > -1 Then
						SubTotal += PosData.Seats(SeatIndex_Sub).Name
					Else
						SubTotal += Str_Language_Txt(123)
					End If
				ElseIf theSerial.BillDisplayOptions = 1 Then
					If SeatIndex_Sub > -1 Then
						SubTotal += PosData.Seats(SeatIndex_Sub).Name
					Else
						SubTotal += Str_Language_Txt(124)
					End If
				Else
					' Removes the two-space separator added just above. For example, "X" becomes
					' "X  ", then option 0 turns it back into "X". An empty SubTotal got no
					' separator, so nothing is cut.
					If SubTotal <> "" Then SubTotal = SubTotal.Substring(0, SubTotal.Length - 2)
				End If
			End If
			' The appellation is appended only when the serial names a nonzero appellation and
			' more than one appellation is enabled, so with a single choice it is never shown.
			If theSerial.AppellationId <> 0 AndAlso PosData.GuestAppellations.ToList.FindAll(Function(x) x.Enable).Count > 1 Then
				Dim AppellationIndex = PosData.GuestAppellations.ToList.FindIndex(Function(x) x.Id = theSerial.AppellationId)
				If AppellationIndex > -1 Then SubTotal = SubTotal & StringPool.GetString(850513) & PosData.GuestAppellations(AppellationIndex).Name
			End If

			' First pass: whole-order slips. Each printer gets its own Print_SubTotal, so settings
			' and groups never leak between printers.
			For PrinterIndex = 0 To PosData.Printers.Length - 1
				Try
					Dim theSerialSub As New Print_SubTotal
					' Every PrintOptions flag is copied onto the slip's print type so that
					' Print_Goods can read them from the instance.
					theSerialSub.thePrintType.Barcode = PrintOptions.Barcode
					theSerialSub.thePrintType.BarcodeforReadyPlace = PrintOptions.BarcodeforReadyPlace
					theSerialSub.thePrintType.BespokenShow = PrintOptions.BespokenShow
					theSerialSub.thePrintType.CashierNameShow = PrintOptions.CashierNameShow
					theSerialSub.thePrintType.DiffDelivery = PrintOptions.DiffDelivery
					theSerialSub.thePrintType.ElseGoodTypeShow = PrintOptions.ElseGoodTypeShow
					theSerialSub.thePrintType.FillRect_BorderRect = PrintOptions.FillRect_BorderRect
					theSerialSub.thePrintType.GuestNo = PrintOptions.GuestNo
					theSerialSub.thePrintType.HeaderKioskOrder = PrintOptions.HeaderKioskOrder
					theSerialSub.thePrintType.ItemsNumber = PrintOptions.ItemsNumber
					theSerialSub.thePrintType.Landscape = PrintOptions.Landscape
					theSerialSub.thePrintType.MergePrint = PrintOptions.MergePrint
					theSerialSub.thePrintType.NotPrintDateTime = PrintOptions.NotPrintDateTime
					theSerialSub.thePrintType.NotShowReadyforDeliveryOrderNo = PrintOptions.NotShowReadyforDeliveryOrderNo
					theSerialSub.thePrintType.PayBillShow = PrintOptions.PayBillShow
					theSerialSub.thePrintType.PlaceShow = PrintOptions.PlaceShow
					theSerialSub.thePrintType.QR = PrintOptions.QR
					theSerialSub.thePrintType.ReadyforDelivery = PrintOptions.ReadyforDelivery
					theSerialSub.thePrintType.ShowChildasSubtitle = PrintOptions.ShowChildasSubtitle
					theSerialSub.thePrintType.ShowPrinterName = PrintOptions.ShowPrinterName
					theSerialSub.thePrintType.TableHeader = PrintOptions.TableHeader
					theSerialSub.thePrintType.TotalNumber = PrintOptions.TotalNumber
					theSerialSub.thePrintType.WaitingOnes = PrintOptions.WaitingOnes
					theSerialSub.thePrintType.WaitingTimeShow = PrintOptions.WaitingTimeShow
					' The date is the date text and weekday text joined by a pooled separator
					' string.
					theSerialSub.PrintDate = theSerial.OrderDate.DateText & StringPool.GetString(3402) & theSerial.OrderDate.WeekText
					' OrderTime is read as hours times 100 plus minutes. For example, 1305 gives
					' Floor(13.05) = 13 and 1305 Mod 100 = 5, formatted "05", so the text is "13",
					' the separator, then "05".
					theSerialSub.PrintTime = Math.Floor(theSerial.OrderTime / 100) & StringPool.GetString(135191) & (theSerial.OrderTime Mod 100).ToString("00")
					theSerialSub.FastPrint = PosData.FastPrint
					' The order number is blanked only when the option is on and no line has a
					' page count. In every other case it is printed.
					If PrintOptions.NotShowReadyforDeliveryOrderNo Then
						If MaxPageCount = 0 Then
							theSerialSub.PrintNumber = ""
						Else
							theSerialSub.PrintNumber = CStr(theSerial.Number)
						End If
					Else
						theSerialSub.PrintNumber = CStr(theSerial.Number)
					End If
					theSerialSub.PagerNumber = PagerNumber
					theSerialSub.MyName = PosData.StoreSettings.DeviceName
					theSerialSub.PrintDateLock = theSerial.OrderDate.DateLock
					' Header_Fill is set only for BillDisplayOptions 2 or 3, and only when
					' DiffDelivery is on.
					If PrintOptions.DiffDelivery AndAlso (theSerial.BillDisplayOptions = 2 Or theSerial.BillDisplayOptions = 3) Then theSerialSub.Header_Fill = True
					' Only enabled PrintKind 1 printers print here. OrderType 0 accepts every
					' order, and any other OrderType must equal the serial's BillDisplayOptions.
					If PosData.Printers(PrinterIndex).PrintKind = 1 AndAlso PosData.Printers(PrinterIndex).Enable AndAlso (PosData.Printers(PrinterIndex).OrderType = 0 OrElse theSerial.BillDisplayOptions = PosData.Printers(PrinterIndex).OrderType) Then
						Try
							' Every line of the order becomes one group, whichever printer it is
							' routed to. The Dish name is looked up by GoodsGuid, Scoops are
							' always copied, and Choices are copied only in Detailed mode.
							Dim grouplist As New List(Of Print_SubTotal.GroupScopeStruct)
							For Each theItem In theSerial.PRTOrders
								Dim tmp As New Print_SubTotal.GroupScopeStruct
								tmp.Name = theItem.Name
								tmp.Number = theItem.Number
								tmp.LayoutIndex = theItem.LayoutIndex
								If PosData.Dishes IsNot Nothing Then
									Dim dishIndex = PosData.Dishes.ToList.FindIndex(Function(v) v.GoodsGuid = theItem.GoodsGuid)
									If dishIndex > -1 Then tmp.Dish = PosData.Dishes(dishIndex).Name
								End If
								If theItem.Scoops IsNot Nothing Then
									' ReDim with Count - 1 as the upper bound gives an array of
									' exactly Count elements, so scoop k lands at index k.
									ReDim tmp.Scoop(theItem.Scoops.Count - 1)
									For k = 0 To theItem.Scoops.Count - 1
										tmp.Scoop(k) = theItem.Scoops(k).Name
									Next
								End If
								If AppMode.Detailed AndAlso theItem.Choices IsNot Nothing Then
									ReDim tmp.Bespoken(theItem.Choices.Count - 1)
									For k = 0 To theItem.Choices.Count - 1
										tmp.Bespoken(k) = theItem.Choices(k).Name
									Next
								End If
								Test += theItem.Number * (theItem.Price + If(theItem.Choices Is Nothing OrElse theItem.Choices.Count = 0, 0, SumChoicePrice(theItem.Choices.ToArray))) / PosData.DecimalPoint
								grouplist.Add(tmp)
							Next
							If grouplist.Count > 0 Then
								' Groups are ordered by LayoutIndex rather than by entry order.
								' List.Sort is not stable, so lines with equal LayoutIndex may
								' swap.
								grouplist.Sort(Function(a, b) a.LayoutIndex.CompareTo(b.LayoutIndex))
								' The total comes from ComputeTotalPrice with the store tax mode
								' and zero for every other argument, then is scaled by
								' DecimalPoint. For example, with a divisor of 100 a computed
								' 12345 prints as 123.45.
								theSerialSub.TotalPrice = CStr(ComputeTotalPrice(theSerial.PRTOrders, PosData.StoreSettings.TaxMode, 0, 0, 0, 0, 0, 0, 0) / PosData.DecimalPoint)
								theSerialSub.HeaderText = SubTotal
								theSerialSub.PrinterName = PosData.Printers(PrinterIndex).DeviceName
								theSerialSub.PrinterMargin = PosData.Printers(PrinterIndex).Margin
								' With ShowPrinterName set, the printer Title leads the header
								' with a two-space separator. When the header is empty, the Title
								' stands alone.
								If PrintOptions.ShowPrinterName Then
									If theSerialSub.HeaderText <> "" Then
										theSerialSub.HeaderText = PosData.Printers(PrinterIndex).Title & "  " & theSerialSub.HeaderText
									Else
										theSerialSub.HeaderText = PosData.Printers(PrinterIndex).Title
									End If
								End If
								theSerialSub.GroupScopeStructList = grouplist.ToArray
								theSerialSub.PrintFooter = theSerial.PrintFooter
								Dim theFindIndex = PosData.Printers.ToList.FindIndex(Function(x) x.DeviceName = theSerialSub.PrinterName)
								If theFindIndex > -1 OrElse Not PosData.Printers(theFindIndex).Enable Then theSerialSub.Print_Goods()
							End If
						Catch ex As Exception
							' Errors are caught per printer, so the loop goes on to the next
							' printer after logging.
							ex.Source = "Print_Goods.vb"
							LogError(ex, True)
						End Try
					End If
				Catch ex As Exception
					ex.Source = StringPool.GetString(851376)
					LogError(ex, True)
				End Try
			Next

			' These two values remember the last enabled, non-Secondary printer title and id found
			' over all lines. The reassignment pass copies them into lines that land on a
			' Secondary printer. The id is kept as text and converted back with CInt.
			Dim ofoodNameECEQ = ""
			Dim ScoopECEQ As String = CStr(0)
			Dim Index As Integer = 0
			For Each theItem In theSerial.PRTOrders
				' Each line's routing lists are rebuilt from scratch, so results from earlier
				' calls never remain. Lines are written through PRTOrders(Index), with Index kept
				' in step with the For Each.
				theSerial.PRTOrders(Index).PrinterNames = New List(Of String)
				theSerial.PRTOrders(Index).PrinterIds = New List(Of Integer)
				Dim theGoodsIndex = PosData.GoodsPrinters.ToList.FindIndex(Function(x) x.GoodsGuid = theItem.GoodsGuid)
				Dim thePrinterIndex = If(theGoodsIndex > -1, PosData.Printers.ToList.FindIndex(Function(x) x.Id = PosData.GoodsPrinters(theGoodsIndex).PrinterId), -1)
				Dim SubTotalPrinter As New List(Of Integer)
				' Split dine-in case. For a FullSet 2 order that is not Expr, with SplitDineIn on
				' and the goods' single PrinterId pointing to an enabled printer, only that
				' printer is used, and the PrinterIds list below is skipped.
				If theSerial.FullSet = 2 AndAlso thePrinterIndex > -1 AndAlso PosData.Printers(thePrinterIndex).Enable AndAlso AppMode.SplitDineIn AndAlso Not theSerial.Expr Then
					If thePrinterIndex > -1 Then SubTotalPrinter.Add(thePrinterIndex)
				End If
				' Otherwise every id in the goods' PrinterIds is resolved to a printer index. Ids
				' with no matching printer become -1 and are skipped when names and ids are
				' copied.
				If theGoodsIndex > -1 AndAlso SubTotalPrinter.Count = 0 Then
					If PosData.GoodsPrinters(theGoodsIndex).PrinterIds IsNot Nothing AndAlso PosData.GoodsPrinters(theGoodsIndex).PrinterIds.Length > 0 Then
						For k = 0 To PosData.GoodsPrinters(theGoodsIndex).PrinterIds.Length - 1
							SubTotalPrinter.Add(If(theGoodsIndex > -1, PosData.Printers.ToList.FindIndex(Function(x) x.Id = PosData.GoodsPrinters(theGoodsIndex).PrinterIds(k)), -1))
						Next
					End If
				End If
				If SubTotalPrinter.Count > 0 Then
					For k = 0 To SubTotalPrinter.Count - 1
						If SubTotalPrinter(k) = -1 Then
							Continue For
						End If
						theSerial.PRTOrders(Index).PrinterNames.Add(PosData.Printers(SubTotalPrinter(k)).Title)
						theSerial.PRTOrders(Index).PrinterIds.Add(PosData.Printers(SubTotalPrinter(k)).Id)
					Next
				End If
				If SubTotalPrinter.Count > 0 Then
					For k = 0 To SubTotalPrinter.Count - 1
						If SubTotalPrinter(k) = -1 Then
							Continue For
						End If
						' Only enabled, non-Secondary targets count. They record the line's most
						' recently added name and id as the replacement for Secondary routing.
						If PosData.Printers(SubTotalPrinter(k)).Enable And Not PosData.Printers(SubTotalPrinter(k)).Secondary Then
							ThereAreU = True
							ofoodNameECEQ = theSerial.PRTOrders(Index).PrinterNames(theSerial.PRTOrders(Index).PrinterNames.Count - 1)
							ScoopECEQ = CStr(theSerial.PRTOrders(Index).PrinterIds(theSerial.PRTOrders(Index).PrinterNames.Count - 1))
						End If
					Next
				End If
				' An id of 0 in the goods mapping turns the line's last stored PrinterId into -1.
				' The non-merged PrintKind 2 pass rejects any line whose PrinterIds contains -1.
				' For example, ids {3, 0}, with only 3 matching a printer, store names [title of
				' 3] and ids [-1].
				If theGoodsIndex > -1 AndAlso theSerial.PRTOrders(Index).PrinterNames.Count > 0 AndAlso PosData.GoodsPrinters(theGoodsIndex).PrinterIds IsNot Nothing AndAlso PosData.GoodsPrinters(theGoodsIndex).PrinterIds.ToList.FindIndex(Function(x) x = 0) > -1 Then
					theSerial.PRTOrders(Index).PrinterIds(theSerial.PRTOrders(Index).PrinterNames.Count - 1) = -1
				End If
				Index += 1
			Next

			' Second pass, which needs ThereAreU from the full first pass. A line with no printer
			' is marked NoPrinter. Otherwise the first of its names that matches a printer Title
			' decides what happens next.
			Index = 0
			For Each theOrder In theSerial.PRTOrders
				Dim thePrinterFound = -1
				If theSerial.PRTOrders(Index).PrinterNames.Count = 0 Then
					theSerial.PRTOrders(Index).NoPrinter = True
				Else
					For k = 0 To theSerial.PRTOrders(Index).PrinterNames.Count - 1
						thePrinterFound = PosData.Printers.ToList.FindIndex(Function(x) x.Title = theSerial.PRTOrders(Index).PrinterNames(k))
						If thePrinterFound > -1 Then
							Exit For
						End If
					Next
				End If
				' The line's first matched printer is Secondary and some line reached a primary
				' printer. With ShowChildasSubtitle, the routing is cleared and NoPrinter is
				' reset, so the line appears in footer text instead. Without it, the first entry
				' is redirected to the remembered primary printer.
				If thePrinterFound > -1 AndAlso PosData.Printers(thePrinterFound).Secondary AndAlso ThereAreU Then
					If PrintOptions.ShowChildasSubtitle Then
						theSerial.PRTOrders(Index).NoPrinter = False
						theSerial.PRTOrders(Index).PrinterNames = New List(Of String)
						theSerial.PRTOrders(Index).PrinterIds = New List(Of Integer)
					Else
						theSerial.PRTOrders(Index).PrinterNames(0) = ofoodNameECEQ
						theSerial.PRTOrders(Index).PrinterIds(0) = CInt(ScoopECEQ)
					End If
				End If
				Index += 1
			Next

			' Catalogue choices matching each line's choices are collected, with Number set to the
			' line's quantity. The same choice on two lines is added twice. The PrintKind 2 passes
			' print them on the printer given by their own PrinterId.
			Dim ChoiceList As New List(Of PosData.ChoiceItem)
			For Each theItem In theSerial.PRTOrders
				If theItem.Choices IsNot Nothing Then
					For k = 0 To theItem.Choices.Count - 1
						Dim ChoiceIndex = PosData.Choices.ToList.FindIndex(Function(x) x.Guid = theItem.Choices(k).Guid)
						If ChoiceIndex > -1 Then
							Dim theChoice = PosData.Choices(ChoiceIndex)
							theChoice.Number = CInt(theItem.Number)
							ChoiceList.Add(theChoice)
						End If
					Next
				End If
			Next

			' Merged mode sends one slip per distinct DeviceName among printers that accept this
			' order type. All PrintKind 2 printers sharing that device add their items to the same
			' slip.
			If PrintOptions.MergePrint Then
				Dim MergePrinters As New List(Of PosData.PrinterItem)
				For PrinterIndex = 0 To PosData.Printers.Length - 1
					If PosData.Printers(PrinterIndex).OrderType = 0 OrElse theSerial.BillDisplayOptions = PosData.Printers(PrinterIndex).OrderType Then
						' The first printer with a given DeviceName is kept. Its Margin and Title
						' are used for the merged slip.
						Dim theMergeIndex = MergePrinters.FindIndex(Function(x) x.DeviceName = PosData.Printers(PrinterIndex).DeviceName)
						If theMergeIndex = -1 Then MergePrinters.Add(PosData.Printers(PrinterIndex))
					End If
				Next
				For MergeIndex = 0 To MergePrinters.Count - 1
					Dim thePrint As New Print_SubTotal
					thePrint.thePrintType.BarcodeforReadyPlace = PrintOptions.BarcodeforReadyPlace
					thePrint.thePrintType.BespokenShow = PrintOptions.BespokenShow
					thePrint.thePrintType.CashierNameShow = PrintOptions.CashierNameShow
					thePrint.thePrintType.DiffDelivery = PrintOptions.DiffDelivery
					thePrint.thePrintType.ElseGoodTypeShow = PrintOptions.ElseGoodTypeShow
					thePrint.thePrintType.FillRect_BorderRect = PrintOptions.FillRect_BorderRect
					thePrint.thePrintType.GuestNo = PrintOptions.GuestNo
					thePrint.thePrintType.HeaderKioskOrder = PrintOptions.HeaderKioskOrder
					thePrint.thePrintType.ItemsNumber = PrintOptions.ItemsNumber
					thePrint.thePrintType.Landscape = PrintOptions.Landscape
					thePrint.thePrintType.MergePrint = PrintOptions.MergePrint
					thePrint.thePrintType.NotPrintDateTime = PrintOptions.NotPrintDateTime
					thePrint.thePrintType.NotShowReadyforDeliveryOrderNo = PrintOptions.NotShowReadyforDeliveryOrderNo
					thePrint.thePrintType.PayBillShow = PrintOptions.PayBillShow
					thePrint.thePrintType.PlaceShow = PrintOptions.PlaceShow
					thePrint.thePrintType.QR = PrintOptions.QR
					thePrint.thePrintType.ReadyforDelivery = PrintOptions.ReadyforDelivery
					thePrint.thePrintType.ShowChildasSubtitle = PrintOptions.ShowChildasSubtitle
					thePrint.thePrintType.ShowPrinterName = PrintOptions.ShowPrinterName
					thePrint.thePrintType.TableHeader = PrintOptions.TableHeader
					thePrint.thePrintType.TotalNumber = PrintOptions.TotalNumber
					thePrint.thePrintType.WaitingOnes = PrintOptions.WaitingOnes
					thePrint.thePrintType.WaitingTimeShow = PrintOptions.WaitingTimeShow
					thePrint.PrintDate = theSerial.OrderDate.DateText & StringPool.GetString(3402) & theSerial.OrderDate.WeekText
					thePrint.PrintTime = Math.Floor(theSerial.OrderTime / 100) & StringPool.GetString(135191) & (theSerial.OrderTime Mod 100).ToString("00")
					thePrint.FastPrint = PosData.FastPrint
					If PrintOptions.NotShowReadyforDeliveryOrderNo Then
						If MaxPageCount = 0 Then
							thePrint.PrintNumber = ""
						Else
							thePrint.PrintNumber = CStr(theSerial.Number)
						End If
					Else
						thePrint.PrintNumber = CStr(theSerial.Number)
					End If
					thePrint.PagerNumber = PagerNumber
					thePrint.MyName = PosData.StoreSettings.DeviceName
					thePrint.PrintDateLock = theSerial.OrderDate.DateLock
					If PrintOptions.DiffDelivery AndAlso (theSerial.BillDisplayOptions = 2 Or theSerial.BillDisplayOptions = 3) Then thePrint.Header_Fill = True
					' These per-slip buffers collect, in turn, the printed groups, the good types
					' already listed, the footer text for child items, and the text for items sent
					' to other printers.
					Dim GroupList As New List(Of Print_SubTotal.GroupScopeStruct)
					Dim GoodTypeList As New List(Of PosData.GoodTypeItem)
					Dim ChildText = ""
					Dim ElseTypeText = ""
					thePrint.PrintFooter = ""
					For PrinterIndex = 0 To PosData.Printers.Length - 1
						If PosData.Printers(PrinterIndex).DeviceName <> MergePrinters(MergeIndex).DeviceName Then
							Continue For
						End If
						' Only PrintKind 2 printers on this device contribute groups. PrintKind 1
						' printers were handled in the first pass.
						If Not (PosData.Printers(PrinterIndex).PrintKind = 2) Then
							Continue For
						End If
						For Each theItem In theSerial.PRTOrders
							Dim theTypeIndex = PosData.GoodTypes.ToList.FindIndex(Function(x) x.Id = theItem.GoodType AndAlso x.PrinterId = PosData.Printers(PrinterIndex).Id)
							' And binds tighter than Or here. An item is printed when the printer
							' is enabled and one of three things holds: the printer's positive Id
							' is in the item's PrinterIds, the printer's positive GoodType equals
							' the item's, or a GoodTypes entry ties the item's type to this
							' printer.
							If PosData.Printers(PrinterIndex).Enable AndAlso (PosData.Printers(PrinterIndex).Id > 0 And theItem.PrinterIds.FindIndex(Function(x) x = PosData.Printers(PrinterIndex).Id) > -1 Or PosData.Printers(PrinterIndex).GoodType > 0 And PosData.Printers(PrinterIndex).GoodType = theItem.GoodType Or theTypeIndex > -1) Then
								Dim tmp As New Print_SubTotal.GroupScopeStruct
								tmp.Name = theItem.Name
								tmp.Number = theItem.Number
								tmp.LayoutIndex = theItem.LayoutIndex
								If AppMode.Detailed Then
									If theItem.Scoops IsNot Nothing Then
										ReDim tmp.Scoop(theItem.Scoops.Count - 1)
										For k = 0 To theItem.Scoops.Count - 1
											tmp.Scoop(k) = theItem.Scoops(k).Name
										Next
									End If
									If theItem.Choices IsNot Nothing Then
										ReDim tmp.Bespoken(theItem.Choices.Count - 1)
										For k = 0 To theItem.Choices.Count - 1
											tmp.Bespoken(k) = theItem.Choices(k).Name
										Next
									End If
								End If
								GroupList.Add(tmp)
							Else
								' An item not printed here goes into the footer child text only
								' when it has no printer ids, and either it is not flagged
								' NoPrinter or ShowChildasSubtitle is on. The text is the name,
								' any choices between pooled delimiters in Detailed mode, then the
								' quantity and a terminator.
								If theItem.PrinterIds.Count = 0 And (Not theItem.NoPrinter OrElse PrintOptions.ShowChildasSubtitle) Then
									ChildText += theItem.Name
									If AppMode.Detailed Then
										If theItem.Choices IsNot Nothing Then
											For k = 0 To theItem.Choices.Count - 1
												If k = 0 Then ChildText += StringPool.GetString(120148)
												ChildText += theItem.Choices(k).Name
												If k = theItem.Choices.Count - 1 Then ChildText += StringPool.GetString(13310)
											Next
										End If
									End If
									ChildText = ChildText & StringPool.GetString(120148) & theItem.Number & StringPool.GetString(851403)
								End If
								' GoodTypeList keeps each good type from being listed more than
								' once per slip. A type is added once for each non-Secondary
								' printer in the item's id list.
								theTypeIndex = GoodTypeList.FindIndex(Function(x) x.Id = theItem.GoodType)
								If theTypeIndex = -1 And theItem.PrinterIds.Count > 0 Then
									theTypeIndex = PosData.GoodTypes.ToList.FindIndex(Function(x) x.Id = theItem.GoodType)
									GoodTypeList.Add(PosData.GoodTypes(theTypeIndex))
									For k = 0 To theItem.PrinterIds.Count - 1
										Dim theOtherIndex = PosData.Printers.ToList.FindIndex(Function(x) x.Id = theItem.PrinterIds(k))
										If theOtherIndex > -1 Then
											If Not PosData.Printers(theOtherIndex).Secondary Then ElseTypeText = ElseTypeText & PosData.GoodTypes(theTypeIndex).Name & StringPool.GetString(125255)
										End If
									Next
								End If
							End If
						Next
						' If the last three characters contain the pooled separator, the trailing
						' separator is cut. The footer is then a pooled prefix plus the child
						' text.
						If PrintOptions.ShowChildasSubtitle Then
							If ChildText.Length > 2 AndAlso ChildText.Substring(ChildText.Length - 3).Contains(StringPool.GetString(11942)) Then ChildText = ChildText.Substring(0, ChildText.Length - 3)
							thePrint.PrintFooter = StringPool.GetString(851412) & ChildText
							ChildText = ""
						End If
						' The other-type list joins the footer after two spaces when child text is
						' also shown. Otherwise it starts the footer on its own.
						If PrintOptions.ElseGoodTypeShow AndAlso ElseTypeText.Length > 2 Then
							If ElseTypeText.Length > 2 AndAlso ElseTypeText.Substring(ElseTypeText.Length - 3).Contains(StringPool.GetString(11942)) Then ElseTypeText = ElseTypeText.Substring(0, ElseTypeText.Length - 3)
							If PrintOptions.ShowChildasSubtitle Then
								thePrint.PrintFooter &= "  "
							End If
							thePrint.PrintFooter &= StringPool.GetString(851423) & ElseTypeText
						End If
						' Choice items whose PrinterId equals this enabled printer's positive Id
						' are added as extra groups with their name and count.
						For Index = 0 To ChoiceList.Count - 1
							If PosData.Printers(PrinterIndex).Enable AndAlso (PosData.Printers(PrinterIndex).Id > 0 And PosData.Printers(PrinterIndex).Id = ChoiceList(Index).PrinterId) Then
								Dim tmpChoice As New Print_SubTotal.GroupScopeStruct
								tmpChoice.Name = ChoiceList(Index).Name
								tmpChoice.Number = ChoiceList(Index).Number
								GroupList.Add(tmpChoice)
							End If
						Next
					Next
					' A slip with no groups is not printed, even when footer text was built.
					If GroupList.Count > 0 Then
						GroupList.Sort(Function(a, b) a.LayoutIndex.CompareTo(b.LayoutIndex))
						thePrint.PrinterName = MergePrinters(MergeIndex).DeviceName
						thePrint.PrinterMargin = MergePrinters(MergeIndex).Margin
						thePrint.GroupScopeStructList = GroupList.ToArray
						thePrint.HeaderText = SubTotal
						If PrintOptions.ShowPrinterName Then
							If thePrint.HeaderText <> "" Then
								thePrint.HeaderText = MergePrinters(MergeIndex).Title & "  " & thePrint.HeaderText
							Else
								thePrint.HeaderText = MergePrinters(MergeIndex).Title
							End If
						End If
						thePrint.Print_Goods()
					End If
				Next
			Else
				' Non-merged mode gives each PrintKind 2 printer its own slip. Because OrElse
				' binds looser than AndAlso, a printer is skipped only when it is not PrintKind 2,
				' or when it and the order both have a positive type and the types differ.
				For PrinterIndex = 0 To PosData.Printers.Length - 1
					If PosData.Printers(PrinterIndex).PrintKind <> 2 OrElse PosData.Printers(PrinterIndex).OrderType > 0 AndAlso theSerial.BillDisplayOptions > 0 AndAlso Not (theSerial.BillDisplayOptions = PosData.Printers(PrinterIndex).OrderType) Then
						Continue For
					End If
					Try
						Dim thePrint As New Print_SubTotal
						thePrint.thePrintType.BarcodeforReadyPlace = PrintOptions.BarcodeforReadyPlace
						thePrint.thePrintType.BespokenShow = PrintOptions.BespokenShow
						thePrint.thePrintType.CashierNameShow = PrintOptions.CashierNameShow
						thePrint.thePrintType.DiffDelivery = PrintOptions.DiffDelivery
						thePrint.thePrintType.ElseGoodTypeShow = PrintOptions.ElseGoodTypeShow
						thePrint.thePrintType.FillRect_BorderRect = PrintOptions.FillRect_BorderRect
						thePrint.thePrintType.GuestNo = PrintOptions.GuestNo
						thePrint.thePrintType.HeaderKioskOrder = PrintOptions.HeaderKioskOrder
						thePrint.thePrintType.ItemsNumber = PrintOptions.ItemsNumber
						thePrint.thePrintType.Landscape = PrintOptions.Landscape
						thePrint.thePrintType.MergePrint = PrintOptions.MergePrint
						thePrint.thePrintType.NotPrintDateTime = PrintOptions.NotPrintDateTime
						thePrint.thePrintType.NotShowReadyforDeliveryOrderNo = PrintOptions.NotShowReadyforDeliveryOrderNo
						thePrint.thePrintType.PayBillShow = PrintOptions.PayBillShow
						thePrint.thePrintType.PlaceShow = PrintOptions.PlaceShow
						thePrint.thePrintType.QR = PrintOptions.QR
						thePrint.thePrintType.ReadyforDelivery = PrintOptions.ReadyforDelivery
						thePrint.thePrintType.ShowChildasSubtitle = PrintOptions.ShowChildasSubtitle
						thePrint.thePrintType.ShowPrinterName = PrintOptions.ShowPrinterName
						thePrint.thePrintType.TableHeader = PrintOptions.TableHeader
						thePrint.thePrintType.TotalNumber = PrintOptions.TotalNumber
						thePrint.thePrintType.WaitingOnes = PrintOptions.WaitingOnes
						thePrint.thePrintType.WaitingTimeShow = PrintOptions.WaitingTimeShow
						thePrint.PrintDate = theSerial.OrderDate.DateText & StringPool.GetString(3402) & theSerial.OrderDate.WeekText
						thePrint.PrintTime = Math.Floor(theSerial.OrderTime / 100) & StringPool.GetString(135191) & (theSerial.OrderTime Mod 100).ToString("00")
						thePrint.FastPrint = PosData.FastPrint
						If PrintOptions.NotShowReadyforDeliveryOrderNo Then
							If MaxPageCount = 0 Then
								thePrint.PrintNumber = ""
							Else
								thePrint.PrintNumber = CStr(theSerial.Number)
							End If
						Else
							thePrint.PrintNumber = CStr(theSerial.Number)
						End If
						thePrint.PagerNumber = PagerNumber
						thePrint.MyName = PosData.StoreSettings.DeviceName
						thePrint.PrintDateLock = theSerial.OrderDate.DateLock
						If PrintOptions.DiffDelivery AndAlso (theSerial.BillDisplayOptions = 2 Or theSerial.BillDisplayOptions = 3) Then thePrint.Header_Fill = True
						Dim GroupList As New List(Of Print_SubTotal.GroupScopeStruct)
						Dim GoodTypeList As New List(Of PosData.GoodTypeItem)
						Dim ChildText = ""
						Dim ElseTypeText = ""
						' Unlike merged mode, the footer starts empty and is appended with &=.
						' Each printer gets a fresh Print_SubTotal, so the footer text is never
						' shared between slips.
						thePrint.PrintFooter = ""
						For Each theItem In theSerial.PRTOrders
							Dim theTypeIndex = PosData.GoodTypes.ToList.FindIndex(Function(x) x.Id = theItem.GoodType AndAlso x.PrinterId = PosData.Printers(PrinterIndex).Id)
							' Same match rule as in merged mode, with one more condition. An item
							' whose PrinterIds contains -1 is never printed here.
							If PosData.Printers(PrinterIndex).Enable AndAlso theItem.PrinterIds.FindIndex(Function(x) x = -1) = -1 AndAlso (PosData.Printers(PrinterIndex).Id > 0 And theItem.PrinterIds.FindIndex(Function(x) x = PosData.Printers(PrinterIndex).Id) > -1 Or PosData.Printers(PrinterIndex).GoodType > 0 And PosData.Printers(PrinterIndex).GoodType = theItem.GoodType Or theTypeIndex > -1) Then
								Dim tmp As New Print_SubTotal.GroupScopeStruct
								tmp.Name = theItem.Name
								tmp.Number = theItem.Number
								tmp.LayoutIndex = theItem.LayoutIndex
								If AppMode.Detailed Then
									If theItem.Scoops IsNot Nothing Then
										ReDim tmp.Scoop(theItem.Scoops.Count - 1)
										For k = 0 To theItem.Scoops.Count - 1
											tmp.Scoop(k) = theItem.Scoops(k).Name
										Next
									End If
									If theItem.Choices IsNot Nothing Then
										ReDim tmp.Bespoken(theItem.Choices.Count - 1)
										For k = 0 To theItem.Choices.Count - 1
											tmp.Bespoken(k) = theItem.Choices(k).Name
											' In Detailed mode, choices whose catalogue entry has
											' a positive PrinterId are added to ChoiceList once
											' per Guid, taken as stored in the catalogue. The
											' choice loop just below can then print them on their
											' own printer.
											Dim ChoiceIndex = PosData.Choices.ToList.FindIndex(Function(x) x.PrinterId > 0 AndAlso x.Guid = theItem.Choices(k).Guid)
											If ChoiceIndex > -1 AndAlso ChoiceList.FindIndex(Function(x) x.Guid = PosData.Choices(ChoiceIndex).Guid) = -1 Then ChoiceList.Add(PosData.Choices(ChoiceIndex))
										Next
									End If
								End If
								GroupList.Add(tmp)
							Else
								If theItem.PrinterIds.Count = 0 And (Not theItem.NoPrinter OrElse PrintOptions.ShowChildasSubtitle) Then
									ChildText += theItem.Name
									If AppMode.Detailed Then
										If theItem.Choices IsNot Nothing Then
											For k = 0 To theItem.Choices.Count - 1
												If k = 0 Then ChildText += StringPool.GetString(120148)
												ChildText += theItem.Choices(k).Name
												If k = theItem.Choices.Count - 1 Then ChildText += StringPool.GetString(13310)
											Next
										End If
									End If
									ChildText = ChildText & StringPool.GetString(120148) & theItem.Number & StringPool.GetString(851403)
								End If
								theTypeIndex = GoodTypeList.FindIndex(Function(x) x.Id = theItem.GoodType)
								If theTypeIndex = -1 And theItem.PrinterIds.Count > 0 Then
									theTypeIndex = PosData.GoodTypes.ToList.FindIndex(Function(x) x.Id = theItem.GoodType)
									GoodTypeList.Add(PosData.GoodTypes(theTypeIndex))
									For k = 0 To theItem.PrinterIds.Count - 1
										Dim theOtherIndex = PosData.Printers.ToList.FindIndex(Function(x) x.Id = theItem.PrinterIds(k))
										If theOtherIndex > -1 Then
											If Not PosData.Printers(theOtherIndex).Secondary Then ElseTypeText = ElseTypeText & PosData.GoodTypes(theTypeIndex).Name & StringPool.GetString(125255)
										End If
									Next
								End If
							End If
						Next
						' Choice groups are added after the items and before the footer is
						' finished. Because they are added to GroupList, a printer can print a
						' slip even when it only has choice items.
						For Index = 0 To ChoiceList.Count - 1
							If PosData.Printers(PrinterIndex).Enable AndAlso (PosData.Printers(PrinterIndex).Id > 0 And PosData.Printers(PrinterIndex).Id = ChoiceList(Index).PrinterId) Then
								Dim tmpChoice As New Print_SubTotal.GroupScopeStruct
								tmpChoice.Name = ChoiceList(Index).Name
								tmpChoice.Number = ChoiceList(Index).Number
								GroupList.Add(tmpChoice)
							End If
						Next
						If PrintOptions.ShowChildasSubtitle Then
							If ChildText.Length > 2 AndAlso ChildText.Substring(ChildText.Length - 3).Contains(StringPool.GetString(11942)) Then ChildText = ChildText.Substring(0, ChildText.Length - 3)
							thePrint.PrintFooter &= StringPool.GetString(851412) & ChildText
						End If
						If PrintOptions.ElseGoodTypeShow AndAlso ElseTypeText.Length > 2 Then
							If ElseTypeText.Length > 2 AndAlso ElseTypeText.Substring(ElseTypeText.Length - 3).Contains(StringPool.GetString(11942)) Then ElseTypeText = ElseTypeText.Substring(0, ElseTypeText.Length - 3)
							If PrintOptions.ShowChildasSubtitle Then
								thePrint.PrintFooter &= "  "
							End If
							thePrint.PrintFooter &= StringPool.GetString(851423) & ElseTypeText
						End If
						' The slip is printed only when at least one group exists. Its header
						' follows the same rule as the other passes.
						If GroupList.Count > 0 Then
							GroupList.Sort(Function(a, b) a.LayoutIndex.CompareTo(b.LayoutIndex))
							thePrint.PrinterName = PosData.Printers(PrinterIndex).DeviceName
							thePrint.PrinterMargin = PosData.Printers(PrinterIndex).Margin
							thePrint.GroupScopeStructList = GroupList.ToArray
							thePrint.HeaderText = SubTotal
							If PrintOptions.ShowPrinterName Then
								If thePrint.HeaderText <> "" Then
									thePrint.HeaderText = PosData.Printers(PrinterIndex).Title & "  " & thePrint.HeaderText
								Else
									thePrint.HeaderText = PosData.Printers(PrinterIndex).Title
								End If
							End If
							thePrint.Print_Goods()
						End If
					Catch ex As Exception
						' Per-printer catch, so one bad printer does not stop the rest.
						ex.Source = StringPool.GetString(851442)
						LogError(ex, True)
					End Try
				Next
			End If

		Catch ex As Exception
			' Reached when anything outside the per-printer blocks fails, for example a lookup in
			' the header or routing passes. The error is logged, and a message box shows the
			' serial number and order time. No further slips are printed for this serial.
			ex.Source = StringPool.GetString(851471)
			LogError(ex, True)
			MsgBox("VBONLY 出單數量過多，請重新登入在試一次" & theSerial.Number & "," & theSerial.OrderTime & "  ")
		End Try

	End Sub
End Module
End Namespace
