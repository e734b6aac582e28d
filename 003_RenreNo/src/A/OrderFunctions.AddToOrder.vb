' Saves a group of order items and then prints and refreshes the order screen for them. The items
' are sorted and flattened into ten parallel text lines (names, codes, prices, counts and so on),
' which Common.DoAddToOrder receives together with payment and customer data; the rows it returns
' update the shared selectedOrderID and lastPrintedOrder state. On a new member the order date is
' rebuilt from orderHallID, then customer and kitchen slips may be printed, the kitchen slip on a
' background thread. A check-in finally reloads the saloons and may reset the form's selection.
' Any exception is recorded in Common.LastError and shown through Common.ShowErrorList.
Imports RenreNo

Namespace A
    Partial Module OrderFunctions

        Public Sub AddToOrder(
                             orderID As Guid,
                             ByVal customerID As Integer,
                             ByVal Payments As Payment(),
                             ByVal orderHallID As Integer,
                             ByVal tableID As Integer,
                             ByVal TableCount As Integer,
                             ByVal IsNewMember As Boolean,
                             ByVal FirstName As String,
                             ByVal LastName As String,
                             ByVal roleSaloonID As Integer,
                             ByVal orderSaloonID As Integer,
                             ByVal newSerialNo As Long,
                             ByVal totalPersons As Integer,
                             ByVal payAsRole As Boolean,
                             ByVal foodsPrinted As Boolean,
                             ByVal customerMemberNo As Integer,
                             ByVal pushAfterFinish As Boolean,
                             ByVal isCheckOut As Boolean,
                             ByVal discountCode As String,
                             ByVal contactNo As Integer,
                             ByVal roleContactClub As Integer,
                             ByVal orderContactClub As Integer,
                             ByVal isFirstCheckout As Boolean, ByVal isCheckin As Boolean,
                             ByVal contactClubChange As Boolean, ByVal isCourseExit As Integer, ByVal GroupItemList As List(Of Common.OrderItem),
                             ByVal SimpleCheck As Boolean, ByVal pos As String, ByVal posterminalNo As String, ByVal bClubServiceID As UShort)
            Dim hallNo As Integer
            Dim saloonNo, parentNo As Integer
            Dim branchCode As String
            Dim isUnpaid As Boolean
            Dim cashAmount, posAmount As ULong
            Dim rowOrderNo As Integer
            Dim addedUnits As Integer
            Dim foundPayment As Payment
            Dim myOrderInfo As DataTable
            Try
                ' Clearing the shared error first means any message shown later comes from this
                ' call and not from an earlier one.
                Common.LastError = ""
                ' A missing item list ends the call with only LastError set; nothing is saved,
                ' printed or shown to the user.
                If GroupItemList Is Nothing Then
                    Common.LastError = Texts.GTL(858107)
                    Exit Sub
                End If
                ' Sorting before the lines are built fixes the item order, so position N in every
                ' parallel line refers to the same item.
                GroupItemList.Sort(AddressOf SortOrders)
                ' With customerID 0 the current branch code is used; otherwise the first branch
                ' marked Selected is used, and if none is selected branchCode stays Nothing and is
                ' passed that way to the printers.
                If customerID = 0 Then
                    branchCode = CurrentBranch.Code
                Else
                    Dim ind = Branches.ToList.FindIndex(Function(c) c.Selected)
                    If ind > -1 Then branchCode = Branches(ind).Code
                End If
                ' All ten lines start with the same prefix and receive exactly one entry per item,
                ' so the server can split them in step.
                Dim priceLine As String = Texts.GTL(161194)
                Dim nameLine As String = Texts.GTL(161194)
                Dim codeLine As String = Texts.GTL(161194)
                Dim countLine As String = Texts.GTL(161194)
                Dim remarkLine As String = Texts.GTL(161194)
                Dim subItemLine As String = Texts.GTL(161194)
                Dim optionLine As String = Texts.GTL(161194)
                Dim printerLine As String = Texts.GTL(161194)
                Dim discountLine As String = Texts.GTL(161194)
                Dim taxLine As String = Texts.GTL(161194)
                Dim Fori As Integer = 0
                Dim totalPayments As Integer = 0
                Dim clubName As String = ""
                ' The club name is looked up by roleContactClub for the printed slip; it stays
                ' empty when the club list is Nothing or has no matching ID.
                If Common.ContactClubs IsNot Nothing Then
                    Dim clubIndex = Common.ContactClubs.ToList.FindIndex(Function(club) club.ID = roleContactClub)
                    If clubIndex > -1 Then clubName = Common.ContactClubs(clubIndex).Name
                End If
                For Each MyOrder In GroupItemList
                    ' The separator goes before every item except the first, so three items give
                    ' "a|b|c" style lines with two separators.
                    If Fori <> 0 Then
                        nameLine &= Texts.GTL(3485)
                        codeLine &= Texts.GTL(3485)
                        priceLine &= Texts.GTL(3485)
                        countLine &= Texts.GTL(3485)
                        remarkLine &= Texts.GTL(3485)
                        subItemLine &= Texts.GTL(3485)
                        optionLine &= Texts.GTL(3485)
                        printerLine &= Texts.GTL(3485)
                        discountLine &= Texts.GTL(3485)
                        taxLine &= Texts.GTL(3485)
                    End If
                    nameLine &= MyOrder.FoodName
                    codeLine &= CStr(MyOrder.FoodCode)
                    priceLine &= CStr(MyOrder.Price)
                    ' Sub-item IDs for one item share that item's slot, joined by their own inner
                    ' separator, which is not added after the last ID.
                    If MyOrder.SubItems IsNot Nothing Then
                        For iSubItem As Integer = 0 To MyOrder.SubItems.Count - 1
                            subItemLine &= CStr(MyOrder.SubItems(iSubItem).ID)
                            If iSubItem < MyOrder.SubItems.Count - 1 Then subItemLine &= Texts.GTL(165130)
                        Next
                    End If
                    ' The count is written as a decimal sum, so a fractional count keeps its
                    ' fraction in the text.
                    countLine &= CStr(CDec(MyOrder.Count) + addedUnits)
                    remarkLine &= MyOrder.Remark
                    If MyOrder.Options IsNot Nothing Then
                        For iOption As Integer = 0 To MyOrder.Options.Count - 1
                            ' An option with ID 0 is free text and is sent as its text; any other
                            ' option is encoded as one number.
                            If MyOrder.Options(iOption).ID = 0 Then
                                optionLine &= MyOrder.Options(iOption).Text
                            Else
                                ' The price is packed above the ID: ID 7 with price 25 gives 7 +
                                ' 25 * 1000000 = 25000007.
                                optionLine &= CStr(MyOrder.Options(iOption).ID + MyOrder.Options(iOption).Price * 1000000)
                            End If
                            If iOption < MyOrder.Options.Count - 1 Then optionLine &= Texts.GTL(165130)
                        Next
                    End If
                    printerLine &= MyOrder.Printer
                    discountLine &= CStr(MyOrder.Discount)
                    taxLine &= CStr(MyOrder.Tax)
                    totalPayments += (CDec(MyOrder.Count) + addedUnits) * MyOrder.Price
                    Fori += 1
                Next

                ' Every line gets the same closing text after the last item, including lines whose
                ' item entries are empty.
                priceLine &= Texts.GTL(161191)
                nameLine &= Texts.GTL(161191)
                codeLine &= Texts.GTL(161191)
                countLine &= Texts.GTL(161191)
                remarkLine &= Texts.GTL(161191)
                subItemLine &= Texts.GTL(161191)
                optionLine &= Texts.GTL(161191)
                printerLine &= Texts.GTL(161191)
                discountLine &= Texts.GTL(161191)
                taxLine &= Texts.GTL(161191)
                ' The order counts as paid only if at least one payment has a positive amount; a
                ' Nothing or all-zero payment list marks it unpaid.
                If Payments IsNot Nothing AndAlso Payments.ToList.FindIndex(Function(pay) pay.Amount > 0) > -1 Then
                    isUnpaid = False
                Else
                    isUnpaid = True
                End If
                If Payments IsNot Nothing Then
                    ' Find returns the first payment with code "1", so only one cash entry is
                    ' counted; with no match the amount is 0.
                    foundPayment = Payments.ToList.Find(Function(pay) pay.MarceCode = "1")
                    If foundPayment Is Nothing Then cashAmount = 0 Else cashAmount = CULng(foundPayment.Amount)
                    foundPayment = Payments.ToList.Find(Function(pay) pay.MarceCode = "2")
                    ' The card amount is used only when the POS mode is Connected; otherwise it is
                    ' 0 even if a code "2" payment exists. With Payments Nothing both amounts stay
                    ' at 0.
                    If Common.Settings.PosMode <> Common.PosModes.Connected OrElse foundPayment Is Nothing Then posAmount = 0 Else posAmount = CULng(foundPayment.Amount)
                End If

                ' With payAsRole the order is not saved and no rows are read back; control goes
                ' straight to the printing steps.
                If Not payAsRole Then
                    ' The given first name replaces the one on the selected order only when that
                    ' order has no member number.
                    If selectedOrderTemp.MemberNo = 0 AndAlso FirstName IsNot Nothing Then selectedOrderTemp.FirstName = FirstName
                    If pos IsNot Nothing Then selectedOrderTemp.Name = pos
                    ' The terminal number is appended after a separator; when pos is Nothing it is
                    ' appended to the name already on selectedOrderTemp.
                    If posterminalNo IsNot Nothing Then selectedOrderTemp.Name &= Texts.GTL(3485) & posterminalNo
                    If bClubServiceID > 0 Then selectedOrderTemp.ServiceID = bClubServiceID
                    ' A checkout or a zero TableCount sends 1 as the count, and a checkout or a
                    ' zero orderContactClub sends the current branch ID as the club.
                    myOrderInfo = Common.DoAddToOrder(orderID, priceLine, codeLine, nameLine, countLine, isUnpaid, Payments, customerID,
                                                      If(isCheckOut Or TableCount = 0, 1, TableCount),
                                                      orderSaloonID, 0, selectedOrderTemp, roleSaloonID, newSerialNo, totalPersons,
                                                      printerLine, optionLine, subItemLine, discountLine,
                                                      If(isCheckOut Or orderContactClub = 0, CurrentBranch.ID, orderContactClub),
                                                      customerMemberNo, discountCode, contactNo, roleContactClub, remarkLine, taxLine,
                                                      0L, 0, 0L, Nothing, contactClubChange, PrinterSetting.StationID, isCourseExit, 0, Common.Settings.Remark)
                    ' A Nothing result means the save failed: the stored error is shown, cleared,
                    ' and the call ends before any printing or form reset.
                    If myOrderInfo Is Nothing Then
                        MsgBox(Common.LastError, ModUtils.MsgStyle, Common.AppTitle)
                        Common.LastError = ""
                        Exit Sub
                    End If
                    ' A single-column result is taken as a message from the server and shown as
                    ' is; no order fields are updated.
                    If myOrderInfo.Columns.Count = 1 Then
                        Dim rst = MsgBox(myOrderInfo.Rows(0).Item(0), ModUtils.MsgStyle, Common.AppTitle)
                    Else
                        ' Each row overwrites the same shared fields, so with several rows the
                        ' last non-null values win.
                        For Each dr As DataRow In myOrderInfo.Rows
                            If Not dr(0) Is DBNull.Value Then
                                ' Column 0 is stored both as customerID, which later goes to the
                                ' printers and the kitchen slip, and as the order's AdmnNo.
                                customerID = CInt(dr(0))
                                selectedOrderID.AdmnNo = CLng(dr(0))
                                selectedOrderID.OrderID = CType(dr(2), Guid)
                                selectedOrderID.ClubChanged = contactClubChange
                                lastPrintedOrder = Nothing
                                ' The record is cleared first so that fields not set here keep no
                                ' values from an earlier print.
                                lastPrintedOrder.State = 2
                                lastPrintedOrder.AdmnNo = selectedOrderID.AdmnNo
                                lastPrintedOrder.Serial = selectedOrderID.Serial
                                lastPrintedOrder.OrderID = selectedOrderID.OrderID
                                lastPrintedOrder.MemberNo = selectedOrderTemp.MemberNo
                            End If
                            If Not dr(0) Is DBNull.Value Then rowOrderNo = CInt(dr(0))
                            If Not dr(1) Is DBNull.Value Then tableID = CInt(dr(1))
                            ' Column 4 replaces orderHallID, which later code reads as an
                            ' eight-digit year-month-day number.
                            If Not dr(4) Is DBNull.Value Then orderHallID = CInt(dr(4))
                            If Not dr(5) Is DBNull.Value Then hallNo = CInt(dr(5))
                            If Not dr(6) Is DBNull.Value Then selectedOrderID.SerialNumber = CInt(dr(6))
                            If Not dr(7) Is DBNull.Value Then saloonNo = CInt(dr(7))
                            If Not dr(8) Is DBNull.Value Then
                                parentNo = CInt(dr(8))
                                selectedOrderID.ParentNo = CInt(dr(8))
                            End If
                        Next
                    End If

                    ' A check-in reloads the saloons for a date: today's number, or the previous
                    ' day while BillOff is before the close time, or the date picked in the three
                    ' combos.
                    If isCheckin Then
                        Dim desiredDate As Integer
                        If FrmOrders.CBNowDate.Checked Then
                            desiredDate = CInt(If(Common.BillOff < Common.Settings.CloseTime * 100, PreviousDay(orderHallID), orderHallID))
                        Else
                            ' The date is built by concatenating the selected year, month and day
                            ' texts, so the combos must hold padded values such as "1402", "03"
                            ' and "15" to give 14020315.
                            desiredDate = CInt(FrmOrders.YEARCOMBOS.SelectedItem & FrmOrders.MONTHCOMBOS.SelectedItem & FrmOrders.DAYCOMBOS.SelectedItem)
                        End If
                        LoadSaloons(True, isFirstCheckout, FrmOrders.Selected_Order_Type, desiredDate)
                        If Common.Settings.IsProgramming Then
                            Common.LoadTables(True, True)
                            FrmOrders.UpdateTables(FrmOrders.Last_SaloonID)
                        End If
                    End If
                End If

                ' Every printing step below runs only for a new member.
                If IsNewMember Then
                    GroupItemList.Sort(AddressOf SortOrders)
                    Dim orderDate As New Common.DateParts
                    ' orderHallID is split by position: 14020315 gives year "1402", month "03" and
                    ' day "15"; fewer than eight digits would throw and land in the Catch.
                    orderDate.Year = orderHallID.ToString.Substring(0, 4)
                    orderDate.Month = orderHallID.ToString.Substring(4, 2)
                    orderDate.Day = orderHallID.ToString.Substring(6, 2)
                    orderDate.MonthName = Functions.MonthNames(orderDate.Month - 1)
                    orderDate.Description = CStr(orderHallID) & tableID.ToString(Texts.GTL(65327))
                    Dim p As New Globalization.PersianCalendar
                    ' The date parts are read as a Persian calendar date to find its weekday.
                    Dim d As New DateTime(CInt(orderDate.Year), CInt(orderDate.Month), CInt(orderDate.Day), p)
                    ' Adding 1 modulo 7 shifts the .NET weekday so Saturday (6) maps to index 0
                    ' and Sunday (0) to index 1 of WeekDayNames.
                    orderDate.WeekDayName = Common.WeekDayNames((p.GetDayOfWeek(d) + 1) Mod 7)
                    Dim printAnswer As DialogResult
                    ' Printing defaults to Yes; the user is asked only when AskBeforePrint is on
                    ' and the selected order has status 1, with right-to-left styles when the
                    ' setting asks for them.
                    If SimpleCheck Or PrinterSetting.PrintAlways Or payAsRole Then
                        printAnswer = DialogResult.Yes
                        If PrinterSetting.AskBeforePrint AndAlso selectedOrderID.Status = 1 Then
                            If Common.Settings.RightToLeft Then printAnswer = MsgBox(Messages.Items(96), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Messages.Items(163))
                            If Not Common.Settings.RightToLeft Then printAnswer = MsgBox(Messages.Items(96), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Messages.Items(163))
                        End If
                        If printAnswer = DialogResult.Yes Then
                            If Common.Settings.Language = Common.Language.Tu Then
                                PrintOrderSalonTu(customerID, TableCount, orderDate, tableID, FirstName, Payments, GroupItemList.ToArray, roleSaloonID, LastName, CInt(newSerialNo), totalPersons, foodsPrinted, branchCode, customerMemberNo, pushAfterFinish, isCheckOut And Not SimpleCheck, contactNo, clubName, CInt(posAmount), cashAmount, saloonNo, isCourseExit, parentNo)
                            Else
                                PrintOrderSalon(customerID, TableCount, orderDate, tableID, FirstName, Payments, GroupItemList.ToArray, roleSaloonID, LastName, CInt(newSerialNo), totalPersons, foodsPrinted, branchCode, customerMemberNo, pushAfterFinish, isCheckOut And Not SimpleCheck, contactNo, clubName, CInt(posAmount), cashAmount, saloonNo, isCourseExit, parentNo)
                            End If
                        End If
                        ' This second print needs auto-print (all, or payments with TableCount 3),
                        ' roleSaloonID 3, a paid order and no payAsRole, so the slip may be
                        ' printed twice.
                        If Not payAsRole AndAlso (PrinterSetting.AutoPrintAll Or (PrinterSetting.AutoPrintPayment AndAlso TableCount = 3)) AndAlso roleSaloonID = 3 AndAlso Not isUnpaid Then
                            If Common.Settings.Language = Common.Language.Tu Then
                                Dim printResult = PrintOrderSalonTu(customerID, TableCount, orderDate, tableID, FirstName, Payments, GroupItemList.ToArray, roleSaloonID, LastName, CInt(newSerialNo), totalPersons, foodsPrinted, branchCode, customerMemberNo, pushAfterFinish, isCheckOut And Not SimpleCheck, contactNo, clubName, CInt(posAmount), cashAmount, saloonNo, isCourseExit, parentNo)
                            Else
                                PrintOrderSalon(customerID, TableCount, orderDate, tableID, FirstName, Payments, GroupItemList.ToArray, roleSaloonID, LastName, CInt(newSerialNo), totalPersons, foodsPrinted, branchCode, customerMemberNo, pushAfterFinish, isCheckOut And Not SimpleCheck, contactNo, clubName, CInt(posAmount), cashAmount, saloonNo, isCourseExit, parentNo)
                            End If
                        End If
                    End If

                    Dim kitchenData As PrintPOSFCAData
                    Dim kitchenThread As Threading.Thread
                    ' Card auto-print needs at least one configured printer, the
                    ' AutoPrintKitchenOnCard setting, and a payment with code "22".
                    Dim autoKitchen As Boolean = Common.PrinterList IsNot Nothing AndAlso Common.PrinterList.Length > 0 AndAlso (PrinterSetting.AutoPrintKitchenOnCard And (Payments IsNot Nothing AndAlso Payments.ToList.FindAll(Function(c) c.MarceCode = "22").Count > 0))
                    ' Because And binds tighter than Or, this reads autoKitchen Or (Not
                    ' SimpleCheck And (foodsPrinted Or payAsRole Or isCheckOut)).
                    If autoKitchen Or Not SimpleCheck And (foodsPrinted Or payAsRole Or isCheckOut) Then
                        ' Kitchen printing happens without a question only for roleSaloonID 3 with
                        ' AutoPrintKitchen and no payAsRole; every other case asks the user first.
                        If (PrinterSetting.AutoPrintKitchen AndAlso roleSaloonID = 3) And Not payAsRole OrElse MsgBox(Messages.Items(98), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, Messages.Items(101)) = MsgBoxResult.Yes Then
                            kitchenData.OrderNo = customerID
                            ' With no parent order the order's own number is used as the main
                            ' order number.
                            kitchenData.MainOrderNo = If(parentNo = 0, customerID, parentNo)
                            kitchenData.TableID = tableID
                            kitchenData.OrderDate = orderDate
                            kitchenData.Items = GroupItemList.ToArray
                            kitchenData.TableCount = TableCount
                            kitchenData.Payments = Payments
                            kitchenData.RoleSaloonID = roleSaloonID
                            kitchenData.TotalPersons = totalPersons
                            ' Only the text before the first carriage return of LastName goes to
                            ' the kitchen slip.
                            kitchenData.LastName = If(LastName Is Nothing, "", LastName.Split(ControlChars.Cr)(0))
                            kitchenData.FoodsPrinted = foodsPrinted
                            kitchenData.CustomerMemberNo = customerMemberNo
                            kitchenData.IsCheckOut = isCheckOut And Not SimpleCheck
                            kitchenThread = Nothing
                            ' The kitchen slip prints on its own thread; the order is marked
                            ' printed right after Start, without waiting for the print to finish.
                            kitchenThread = New Threading.Thread(AddressOf PrintPOSKitchenOrAFCA)
                            kitchenThread.Start(kitchenData)
                            Dim markResult = Common.SetOrderPrinted(selectedOrderID.OrderID)
                        End If
                    End If
                    ' The grid row holding the selected order ID gets its printed flag set; only
                    ' the first match is updated.
                    For i As Integer = 0 To FrmOrders.DGVOrders.Rows.Count - 1
                        If CType(FrmOrders.DGVOrders.Rows(i).Cells(FrmOrders.OrderIDCol.Name).Value, Guid) = selectedOrderID.OrderID Then
                            FrmOrders.DGVOrders.Rows(i).Cells(FrmOrders.PrintValCol.Name).Value = True
                            Exit For
                        End If
                    Next
                End If
                ' A check-in clears the selection and resets the form unless SimpleCheck, a
                ' non-empty orderID and KeepSelection are all true.
                If isCheckin AndAlso Not (SimpleCheck And orderID <> Nothing And Common.Settings.KeepSelection) Then
                    selectedOrderTemp = New SelectedOrder
                    FrmOrders._Reset_Click()
                End If
            Catch ex As Exception
                ' The full exception text is kept in LastError, so callers that check it after the
                ' call still see the failure.
                Common.LastError = ex.ToString
                ex.Source = Texts.GTL(855221)
                Common.ShowErrorList(ex, True)
            End Try
        End Sub
    End Module
End Namespace
