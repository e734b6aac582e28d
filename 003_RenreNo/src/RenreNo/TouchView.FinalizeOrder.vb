' Finalizes the order on the touch screen when the pay, courier or saloon button is pressed. It
' rebuilds Settings.CurrentOrder.Items and the totals from the DGVSelectedGoods rows, checking
' stock through Globals.CheckInventory as it goes. It then opens the SetPayBill dialog and copies
' the payments, delivery details and customer data it returns into the shared
' Settings.CurrentOrder and Settings.SelectedCustomer. Courier orders next pick a courier through
' SelectCourier, and the order goes to Settings.SaveOrder, whole or split into one-unit orders,
' followed by an optional pager call or SMS for Settings.LastSavedOrder. Rejections show a
' localized message and leave through Exit Sub, several after Reset_Click.
Namespace RenreNo
Partial Public Class TouchView

    ''' <summary>
    ''' The sender's Name decides delivery type, discount display and the follow-up steps. Later
    ''' checks also compare it with a pooled name outside the three handled buttons, so a direct
    ''' call with another Button can take the pay path.
    ''' </summary>
    Private Sub FinalizeOrder_Click(ByVal sender As Button, ByVal e As EventArgs) Handles PayBillButt.Click, Courier.Click, SaloonButt.Click
        Try
            ' This flag becomes the order's PreparationPrint value and is passed to SetPayBill. It
            ' starts True and changes only for the pooled sender name or the courier button.
            Dim showDeliveryTypeError As Boolean = True

            ' An empty grid means there is nothing to finalize, so the method warns and leaves
            ' before any order state is touched. Each message in this method picks right-to-left
            ' reading and a different icon when Config.IsRtl is set.
            If DGVSelectedGoods.Rows.Count = 0 Then
                If Config.IsRtl Then MsgBox(Language.Texts(65), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                If Not Config.IsRtl Then MsgBox(Language.Texts(65), MsgBoxStyle.Exclamation, Language.Texts(102))
                Exit Sub
            End If

            If (Settings.CurrentOrder.Payments IsNot Nothing AndAlso (Settings.CurrentOrder.Payments.Length <> 1 OrElse (Not (Settings.CurrentOrder.Payments(0).PayBillTypeID = 0 And Not Settings.CurrentOrder.Payments(0).AccountID = 1 And Not Settings.CurrentOrder.Payments(0).AccountID = 2)))) And sender.Name = Courier.Name Then
            End If

            ' When the orders grid index matches the first pooled value and the loaded order has
            ' unsaved changes, only a user holding the pooled permission may continue, and only
            ' after answering Yes. Anyone else leaves silently. The second pooled value blocks
            ' finalizing outright with a warning.
            If DGVOrdersIndex = StringPool.Value(25083) And Settings.CurrentOrder.IsChanged Then
                If Settings.HasPermission(StringPool.Value(203394)) Then
                    Dim r As MsgBoxResult
                    If Config.IsRtl Then r = MsgBox(Language.Texts(66), MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.YesNo, Language.Texts(101))
                    If Not Config.IsRtl Then r = MsgBox(Language.Texts(66), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Language.Texts(101))
                    If Not r = MsgBoxResult.Yes Then Exit Sub
                Else
                    Exit Sub
                End If
            ElseIf DGVOrdersIndex = StringPool.Value(168231) Then
                If Config.IsRtl Then MsgBox(Language.Texts(73), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                If Not Config.IsRtl Then MsgBox(Language.Texts(73), MsgBoxStyle.Exclamation, Language.Texts(102))
                Exit Sub
            End If

            Dim showDiscountControl As Boolean = False
            ' Holds a pager's previous status once the pager query below runs, so it can be
            ' written back if the payment dialog is cancelled. Its default of 0 means there is
            ' nothing to restore.
            Dim pagerStatus As PagerStatus

            Try
                ' Items and TotalPrice are rebuilt from the grid on every press. Tax is only added
                ' to below and is not cleared here.
                Settings.CurrentOrder.Items = New List(Of OrderItem)
                Settings.CurrentOrder.TotalPrice = 0
                For Each row As DataGridViewRow In DGVSelectedGoods.Rows
                    ' Each row is converted inside its own Try, so a bad row is logged, shown and
                    ' skipped while the loop goes on with the remaining rows.
                    Try
                        Dim oS As New OrderItem
                        ' Price is the grid value times Globals.CurrencyFactor. It is 0 when the
                        ' cell is DBNull or blank once StringPool.Value(3402) is removed. For
                        ' example, 120 with a factor of 10 gives 1200.
                        oS.Price = If(row.Cells(StringPool.Value(232255)).Value IsNot DBNull.Value AndAlso row.Cells(StringPool.Value(232255)).Value.ToString.Replace(StringPool.Value(3402), "") <> "", row.Cells(StringPool.Value(232255)).Value * Globals.CurrencyFactor, 0)

                        If Not row.Cells(StringPool.Value(232001)).Value Is DBNull.Value Then oS.Name = row.Cells(StringPool.Value(232001)).Value

                        If Not row.Cells(StringPool.Value(232043)).Value Is DBNull.Value Then oS.GoodCode = row.Cells(StringPool.Value(232043)).Value

                        If Not row.Cells(StringPool.Value(232274)).Value Is DBNull.Value Then oS.Number = row.Cells(StringPool.Value(232274)).Value

                        If Not row.Cells(StringPool.Value(231980)).Value Is DBNull.Value Then oS.GoodID = row.Cells(StringPool.Value(231980)).Value

                        If Not row.Cells(StringPool.Value(232335)).Value Is DBNull.Value Then oS.CategoryID = row.Cells(StringPool.Value(232335)).Value

                        If Not row.Cells(StringPool.Value(232566)).Value Is DBNull.Value Then oS.DiscountRate = row.Cells(StringPool.Value(232566)).Value

                        If Not row.Cells(StringPool.Value(232597)).Value Is DBNull.Value Then oS.TaxRate = row.Cells(StringPool.Value(232597)).Value

                        ' The options cell holds option IDs separated by backticks. Blank pieces
                        ' are skipped, and each remaining piece is converted to an Integer and
                        ' looked up in Globals.ItemOptions.
                        If row.Cells(StringPool.Value(877073)).Value IsNot DBNull.Value AndAlso row.Cells(StringPool.Value(877073)).Value IsNot Nothing Then
                            oS.Options = New List(Of ItemOption)
                            For f = 0 To row.Cells(StringPool.Value(877073)).Value.ToString.Split("`").Length - 1
                                If row.Cells(StringPool.Value(877073)).Value.ToString.Split("`")(f).Replace(StringPool.Value(3402), "") = "" Then Continue For

                                Dim optionIndex As Integer
                                Try
                                    Dim optionID As Integer = row.Cells(StringPool.Value(877073)).Value.ToString.Split("`")(f)
                                    optionIndex = Globals.ItemOptions.ToList.FindIndex(Function(p) p.ID = optionID)
                                Catch ex As Exception
                                    optionIndex = -1
                                End Try
                                If optionIndex > -1 Then oS.Options.Add(Globals.ItemOptions(optionIndex))
                            Next
                        End If
                        ' Toppings use the same backtick list, but each code packs a count and an
                        ' ID: code Mod 1000000 is the topping ID and code \ 1000000 is the count.
                        ' For example, 3000045 means three of topping 45.
                        If row.Cells(StringPool.Value(232362)).Value IsNot DBNull.Value AndAlso row.Cells(StringPool.Value(232362)).Value IsNot Nothing Then
                            oS.Toppings = New List(Of Topping)
                            For f1 = 0 To row.Cells(StringPool.Value(232362)).Value.ToString.Split("`").Length - 1
                                Dim toppingCode As Integer
                                If row.Cells(StringPool.Value(232362)).Value.ToString.Split("`")(f1).Replace(StringPool.Value(3402), "") = "" Then Continue For

                                Dim toppingIndex As Integer
                                Try
                                    toppingCode = row.Cells(StringPool.Value(232362)).Value.ToString.Split("`")(f1)
                                    toppingIndex = Globals.Toppings.ToList.FindIndex(Function(p) p.ID = toppingCode Mod 1000000)
                                Catch ex2 As Exception
                                    toppingIndex = -1
                                End Try

                                ' A piece that cannot be converted or matched is still kept, as a
                                ' topping named by the raw text with ID 0 and price 0, so
                                ' free-text toppings stay in the order.
                                If toppingIndex = -1 Then
                                    Dim newTopping As Topping
                                    newTopping.Name = row.Cells(StringPool.Value(232362)).Value.ToString.Split("`")(f1)
                                    newTopping.ID = 0
                                    newTopping.Price = 0
                                    oS.Toppings.Add(newTopping)
                                Else
                                    Dim foundTopping As Topping = Globals.Toppings(toppingIndex)
                                    foundTopping.Number = toppingCode \ 1000000
                                    oS.Toppings.Add(foundTopping)
                                End If
                            Next
                        End If

                        ' Purchase price gets the same currency scaling as the sale price.
                        If Not row.Cells(StringPool.Value(232506)).Value Is DBNull.Value Then oS.PurchasePrice = row.Cells(StringPool.Value(232506)).Value * Globals.CurrencyFactor

                        ' Unit, group, printer, kitchen, tax and service data come from the cached
                        ' Globals.Goods entry. When the good is not found these stay unset, and
                        ' stock checking still applies.
                        Dim goodIndex As Integer = Globals.Goods.ToList.FindIndex(Function(p) p.ID = oS.GoodID)

                        Dim stockCheckNeeded As Boolean = True
                        If goodIndex > -1 Then
                            oS.UnitName = Globals.Goods(goodIndex).UnitName
                            oS.GroupID = Globals.Goods(goodIndex).GroupID
                            oS.PrinterName = Globals.Goods(goodIndex).PrinterName
                            oS.KitchenID = Globals.Goods(goodIndex).KitchenID
                            oS.TaxCode = Globals.Goods(goodIndex).TaxCode
                            oS.ServiceCode = Globals.Goods(goodIndex).ServiceCode
                            oS.IsService = Globals.Goods(goodIndex).IsService

                            ' Goods whose Features contain 1 skip stock control and are marked
                            ' with warehouse -1. All other found goods are tied to the configured
                            ' Config.WarehouseID.
                            If Globals.Goods(goodIndex).Features IsNot Nothing AndAlso Globals.Goods(goodIndex).Features.ToList.Exists(Function(p) p = 1) Then
                                stockCheckNeeded = False
                                oS.WarehouseID = -1
                            Else
                                oS.WarehouseID = Config.WarehouseID
                            End If
                        End If

                        Dim extraErrMsg = ""
                        ' Stock checks run only when the good allows them and the StockControl
                        ' option is on. A failure here leaves through Exit Sub, abandoning the
                        ' whole finalization with Items holding just the rows converted so far.
                        If stockCheckNeeded AndAlso Settings.Options.StockControl Then
                            If oS.WarehouseID > 0 AndAlso Config.WarehouseID = 0 Then
                                If Config.IsRtl Then MsgBox(Language.Texts(67), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                                If Not Config.IsRtl Then MsgBox(Language.Texts(67), MsgBoxStyle.Exclamation, Language.Texts(102))
                                Exit Sub
                            End If

                            ' The quantity checked includes units of the same good already added
                            ' from earlier rows. For example, earlier rows of 2 and 1 plus this
                            ' row's 2 check 5 units. Later rows are not yet in Items, so only the
                            ' last duplicate row sees the full total.
                            Dim selectedOrders() As OrderItem = Settings.CurrentOrder.Items.FindAll(Function(p) p.GoodID = oS.GoodID).ToArray
                            Dim CantityCount As Integer = 0
                            If selectedOrders IsNot Nothing AndAlso selectedOrders.Length > 0 Then
                                For f = 0 To selectedOrders.Length - 1
                                    CantityCount += selectedOrders(f).Number
                                Next
                            End If
                            ' Inventory keys are the ID times 10 plus a kind digit, 1 for goods
                            ' and 2 for toppings. So good 57 is checked as 571 and topping 45 as
                            ' 452, both against Config.WarehouseID.
                            If Globals.CheckInventory(oS.GoodID * 10 + 1, Config.WarehouseID, oS.Number + CantityCount, extraErrMsg, 0, 0, 0) = False Then
                                If Config.IsRtl Then MsgBox(Language.Texts(169) & StringPool.Value(3402) & oS.Name & StringPool.Value(3402) & Language.Texts(170) & StringPool.Value(3402) & oS.Number + CantityCount & StringPool.Value(3402) & Language.Texts(171), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                                If Not Config.IsRtl Then MsgBox(Language.Texts(169) & StringPool.Value(3402) & oS.Name & StringPool.Value(3402) & Language.Texts(170) & StringPool.Value(3402) & oS.Number + CantityCount & StringPool.Value(3402) & Language.Texts(171), MsgBoxStyle.Exclamation, Language.Texts(102))
                                Exit Sub
                            End If
                            ' Each topping of this row is checked too, with the row's Number plus
                            ' a count gathered from earlier items carrying the same topping ID.
                            ' This check repeats the StockControl test on its own.
                            If oS.Toppings IsNot Nothing AndAlso oS.Toppings.Count > 0 Then
                                For f2 = 0 To oS.Toppings.Count - 1
                                    CantityCount = 0
                                    For f = 0 To Settings.CurrentOrder.Items.Count - 1
                                        If Settings.CurrentOrder.Items(f).Toppings Is Nothing Then Continue For

                                        Dim selectedOrders2() As Topping = Settings.CurrentOrder.Items(f).Toppings.FindAll(Function(p) p.ID = oS.Toppings(f2).ID).ToArray

                                        CantityCount = 0
                                        If selectedOrders2 IsNot Nothing AndAlso selectedOrders2.Length > 0 Then
                                            For f3 = 0 To selectedOrders2.Length - 1
                                                CantityCount += oS.Number
                                            Next
                                        End If
                                    Next
                                    If Settings.Options.StockControl AndAlso Globals.CheckInventory(oS.Toppings(f2).ID * 10 + 2, Config.WarehouseID, oS.Number + CantityCount, extraErrMsg, 0, 0, 0) = False Then
                                        If Config.IsRtl Then
                                            MsgBox(Language.Texts(110) & oS.Toppings(f2).Name & StringPool.Value(3402) & Language.Texts(170) & StringPool.Value(3402) & oS.Number & StringPool.Value(3402) & Language.Texts(171), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                                        End If
                                        If Not Config.IsRtl Then
                                            MsgBox(Language.Texts(110) & oS.Toppings(f2).Name & StringPool.Value(3402) & Language.Texts(170) & StringPool.Value(3402) & oS.Number & StringPool.Value(3402) & Language.Texts(171), MsgBoxStyle.Exclamation, Language.Texts(102))
                                        End If
                                        Exit Sub
                                    End If
                                Next
                            End If
                        End If

                        Dim extraPrice As Integer
                        Settings.CurrentOrder.Items.Add(oS)
                        ' The line total is price times quantity less the item's discount percent.
                        ' For example, price 100, quantity 2 and 10 percent give 180.
                        Settings.CurrentOrder.TotalPrice += (oS.Price + extraPrice) * oS.Number * (1 - (oS.DiscountRate / 100))
                        ' With per-item tax on, tax is the discounted line total times the item's
                        ' TaxRate, so the 180 above at rate 9 adds 16.2.
                        If Settings.Options.TaxEnabled And Settings.Options.TaxPerItem Then
                            Settings.CurrentOrder.Tax += ((oS.Price * oS.Number) * (1 - (oS.DiscountRate / 100))) * oS.TaxRate / 100
                        End If
                    Catch ex3 As Exception
                        ' The error is logged with False as the second argument, unlike the outer
                        ' handlers. The row's price, name, quantity and ID cells are then shown so
                        ' the user can see which row was dropped.
                        ex3.Source = StringPool.Value(883229)
                        LogError(ex3, False)
                        MsgBox(StringPool.Value(883266) & row.Cells(StringPool.Value(232255)).Value & vbNewLine & StringPool.Value(883287) & row.Cells(StringPool.Value(232001)).Value & vbNewLine & StringPool.Value(883308) & row.Cells(StringPool.Value(232274)).Value & vbNewLine & StringPool.Value(883331) & row.Cells(StringPool.Value(231980)).Value)
                    End Try
                Next

                Settings.CurrentOrder.TotalPrice = Settings.CurrentOrder.TotalPrice
                ' Without per-item tax, tax is one percentage of the whole total, converted by
                ' CInt. A total of 1000 at Config.TaxPercent 9 gives 90, and CInt rounds halves to
                ' even, so 90.5 becomes 90.
                If Settings.Options.TaxEnabled And Not Settings.Options.TaxPerItem Then
                    Settings.CurrentOrder.Tax = CInt((Settings.CurrentOrder.TotalPrice * Config.TaxPercent) / 100)
                End If
                ' Number 0 marks an order not yet saved. Only then are cashier, station, status 1
                ' and the default discount stamped, so reopened orders keep their original values.
                If Settings.CurrentOrder.Number = 0 Then
                    Settings.CurrentOrder.CashierID = Globals.UserID
                    Settings.CurrentOrder.StationID = Globals.StationID
                    Settings.CurrentOrder.OrderStatusID = 1
                    Settings.CurrentOrder.DiscountPercent = Config.DefaultDiscountPercent
                End If

                ' A selected customer's non-zero courier cost replaces the order's. The customer's
                ' discount applies only when it is larger than the current one.
                If Settings.SelectedCustomer.Selected Then
                    If Settings.SelectedCustomer.CourierCost <> 0 Then
                        Settings.CurrentOrder.CourierCost = Settings.SelectedCustomer.CourierCost
                    End If

                    If Settings.SelectedCustomer.DiscountPercent > Settings.CurrentOrder.DiscountPercent Then Settings.CurrentOrder.DiscountPercent = Settings.SelectedCustomer.DiscountPercent
                End If

                ' Courier orders need a customer and saloon orders need a pager number; lacking
                ' either, the screen is reset and nothing is saved. The pay button and the pooled
                ' sender name turn on the discount display, while courier turns it on only when
                ' the CourierDiscount option is set.
                If Not IsNothing(sender) AndAlso Settings.SelectedCustomer.Code = 0 And sender.Name = Courier.Name Then
                    If Config.IsRtl Then MsgBox(Language.Texts(77), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                    If Not Config.IsRtl Then MsgBox(Language.Texts(77), MsgBoxStyle.Exclamation, Language.Texts(102))

                    Reset_Click()
                    Exit Sub
                ElseIf Not IsNothing(sender) AndAlso Settings.CurrentOrder.PagerNumber = 0 And sender.Name = SaloonButt.Name Then
                    If Config.IsRtl Then MsgBox(Language.Texts(79), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                    If Not Config.IsRtl Then MsgBox(Language.Texts(79), MsgBoxStyle.Exclamation, Language.Texts(102))

                    Reset_Click()
                    Exit Sub
                ElseIf sender.Name = PayBillButt.Name Or sender.Name = StringPool.Value(879777) Then
                    showDiscountControl = True
                    If sender.Name = StringPool.Value(879777) Then showDeliveryTypeError = False
                ElseIf sender.Name = Courier.Name Then
                    showDeliveryTypeError = Settings.Options.CourierPreparationPrint
                    If Settings.Options.CourierDiscount Then showDiscountControl = True

                ElseIf sender.Name = SaloonButt.Name Then
                    showDiscountControl = True
                End If
                Settings.CurrentOrder.ShowDiscount = showDiscountControl

                Settings.CurrentOrder.IsCanceled = False
                ' The payment dialog opens only for users with either pooled permission or for new
                ' orders. Otherwise the method leaves without saving.
                If Settings.HasPermission(StringPool.Value(203394)) Or Settings.HasPermission(StringPool.Value(564331)) Or Settings.CurrentOrder.Number = 0 Then
                    ' The dialog's default instance is closed before being configured for this
                    ' order.
                    My.Forms.SetPayBill.Close()
                    My.Forms.SetPayBill._PreparationPrint = showDeliveryTypeError
                    My.Forms.SetPayBill.NewOrder = If(Settings.CurrentOrder.Number = 0, 1, 0)

                    ' Courier forces delivery type 3 and saloon forces 1, and both restrict the
                    ' dialog with OnlyCourier. For other senders, an unset type becomes 2 when
                    ' there are no active saloons and 1 otherwise, and an existing type is kept.
                    If sender.Name = Courier.Name Then
                        Settings.CurrentOrder.DeliveryTypeID = 3
                        My.Forms.SetPayBill.OnlyCourier = True
                    ElseIf sender.Name = SaloonButt.Name Then
                        Settings.CurrentOrder.DeliveryTypeID = 1
                        My.Forms.SetPayBill.OnlyCourier = True
                    ElseIf Settings.CurrentOrder.DeliveryTypeID = 0 Then
                        If Globals.Saloons Is Nothing OrElse Globals.Saloons.ToList.FindAll(Function(p) p.Active).Count = 0 Then
                            Settings.CurrentOrder.DeliveryTypeID = 2

                        Else
                            Settings.CurrentOrder.DeliveryTypeID = 1
                        End If
                    End If
                    ' For saloon delivery with a pager, the saloon comes from the pager's entry in
                    ' Globals.Pagers and is set on both the dialog and the order. An unknown pager
                    ' leaves both unchanged.
                    If Settings.CurrentOrder.DeliveryTypeID = 1 And Settings.CurrentOrder.PagerNumber > 0 Then
                        Dim salonID As Integer = Globals.Pagers.ToList.FindIndex(Function(p) p.PagerNumber = Settings.CurrentOrder.PagerNumber)
                        If salonID > -1 Then
                            My.Forms.SetPayBill.SaloonID = Globals.Pagers(salonID).SaloonID
                            Settings.CurrentOrder.SaloonID = Globals.Pagers(salonID).SaloonID
                        End If
                    End If

                    ' New pager orders reload the saloons first so the pager status is current.
                    ' Status 2 rejects the pager, and so does a pager number that is not found.
                    ' Any other status is remembered in pagerStatus before the pager query runs,
                    ' so a cancelled dialog can put it back.
                    If Settings.CurrentOrder.Number = 0 AndAlso Settings.CurrentOrder.PagerNumber > 0 Then
                        Globals.LoadSaloons(True, True)
                        Dim pagerIndex = Globals.Pagers.ToList.FindIndex(Function(p) p.PagerNumber = Settings.CurrentOrder.PagerNumber)

                        If pagerIndex > -1 Then
                            If Globals.Pagers(pagerIndex).Status = 2 Then
                                If Config.IsRtl Then MsgBox(Language.Texts(78), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                                If Not Config.IsRtl Then MsgBox(Language.Texts(78), MsgBoxStyle.Exclamation, Language.Texts(102))
                                Reset_Click()
                                Exit Sub
                            Else
                                pagerStatus = CType(Globals.Pagers(pagerIndex).Status, PagerStatus)
                                ExecuteQuery(StringPool.Value(883354) & Settings.CurrentOrder.PagerNumber, True, True, True, 30UI, False, True)
                            End If
                        Else
                            If Config.IsRtl Then MsgBox(Language.Texts(80), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                            If Not Config.IsRtl Then MsgBox(Language.Texts(80), MsgBoxStyle.Exclamation, Language.Texts(102))
                            Reset_Click()
                            Exit Sub
                        End If
                    End If

                    ' A courier code is asked for up front only when config enables it, couriers
                    ' are not chosen from a list, codes are not disabled and at least one courier
                    ' exists. An unmatched code stops here, while cancelling the prompt just
                    ' continues without a courier.
                    If Config.AskCourierCode AndAlso Not Settings.Options.SelectCourierFromList AndAlso Not Config.CourierCodeDisabled AndAlso Globals.Couriers IsNot Nothing AndAlso Globals.Couriers.Length > 0 Then
                        My.Forms.InputDialog.Close()
                        My.Forms.InputDialog.Text = Language.Texts(12)
                        My.Forms.InputDialog.InputLb.Text = Language.Texts(11) & StringPool.Value(135191)
                        My.Forms.InputDialog.InputTxt.MaxLength = 50
                        My.Forms.InputDialog.EnterActive = True
                        My.Forms.InputDialog.InputTxt.TextAlign = HorizontalAlignment.Center
                        If My.Forms.InputDialog.ShowDialog() = DialogResult.OK Then
                            Dim newCourierCode As String = My.Forms.InputDialog.InputTxt.Text
                            Dim courierIndex As Integer = Globals.Couriers.ToList.FindIndex(Function(p) p.Code = newCourierCode)
                            If courierIndex > -1 Then
                                My.Forms.SelectCourier.CourierID = Globals.Couriers(courierIndex).ID
                                Settings.CurrentOrder.CourierID = My.Forms.SelectCourier.CourierID
                            Else
                                If Config.IsRtl Then MsgBox(Language.Texts(68), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                                If Not Config.IsRtl Then MsgBox(Language.Texts(68), MsgBoxStyle.Exclamation, Language.Texts(102))
                                Exit Sub
                            End If
                        End If
                    End If

                    ' After OK, the dialog's results are copied back into Settings.CurrentOrder.
                    ' Any other result undoes the pager change and leaves.
                    Dim res As DialogResult = My.Forms.SetPayBill.ShowDialog(Me)
                    If res = Windows.Forms.DialogResult.OK Then
                        ' A change in discount or courier cost marks an already saved, not yet
                        ' printed order as changed, so the save carries the edit.
                        If Settings.CurrentOrder.Discount <> My.Forms.SetPayBill.Discount Then
                            Settings.CurrentOrder.Discount = My.Forms.SetPayBill.Discount
                            If Settings.CurrentOrder.Number <> 0 And Not Settings.CurrentOrder.IsPrinted Then Settings.CurrentOrder.IsChanged = True
                        End If

                        If My.Forms.SetPayBill.FullNameTxt.Text IsNot Nothing Then Settings.CurrentOrder.FullName = My.Forms.SetPayBill.FullNameTxt.Text
                        If My.Forms.SetPayBill.FatherNameTxt.Text IsNot Nothing Then Settings.CurrentOrder.FatherName = My.Forms.SetPayBill.FatherNameTxt.Text
                        ' Age is copied only when positive. Saloon, delivery type and pager are
                        ' taken from the dialog unconditionally, overriding the values set before
                        ' it opened.
                        If My.Forms.SetPayBill.NUD_Age.Value > 0 Then Settings.CurrentOrder.Age = My.Forms.SetPayBill.NUD_Age.Value
                        Settings.CurrentOrder.SaloonID = My.Forms.SetPayBill.SaloonID
                        Settings.CurrentOrder.DeliveryTypeID = My.Forms.SetPayBill.DeliveryTypeID
                        Settings.CurrentOrder.PagerNumber = My.Forms.SetPayBill.PagerNumber

                        If Settings.CurrentOrder.CourierCost <> My.Forms.SetPayBill.CourierCost Then
                            Settings.CurrentOrder.CourierCost = My.Forms.SetPayBill.CourierCost
                            If Settings.CurrentOrder.Number <> 0 And Not Settings.CurrentOrder.IsPrinted Then Settings.CurrentOrder.IsChanged = True
                        End If

                        Settings.CurrentOrder.MelliCode = My.Forms.SetPayBill.MelliCode
                        Settings.CurrentOrder.Mobile = My.Forms.SetPayBill.Mobile
                        Settings.CurrentOrder.CompanyID = My.Forms.SetPayBill.CompanyID
                        Settings.CurrentOrder.CompanyName = My.Forms.SetPayBill.CompanyName
                        Dim paysStr As String = ""
                        My.Forms.SetPayBill._Payment.Sort(Function(x, y) x.PayBillTypeID.CompareTo(y.PayBillTypeID))
                        For i = 0 To My.Forms.SetPayBill._Payment.Count - 1
                            If i > 0 Then paysStr &= StringPool.Value(3485)
                            paysStr &= My.Forms.SetPayBill._Payment(i).PayBillTypeID
                            paysStr &= StringPool.Value(135191) & My.Forms.SetPayBill._Payment(i).Amount
                        Next
                        ' Old and new payments are each sorted by PayBillTypeID and compared by
                        ' amount, position by position, over the old list. A shorter new list or
                        ' any differing amount marks a saved order as changed.
                        Dim PaysIsSame As Boolean = True
                        If Settings.CurrentOrder.Number <> 0 AndAlso Settings.CurrentOrder.Payments IsNot Nothing Then
                            Dim paysCopyList As List(Of Payment) = Settings.CurrentOrder.Payments.ToList
                            paysCopyList.Sort(Function(x, y) x.PayBillTypeID.CompareTo(y.PayBillTypeID))
                            For i = 0 To paysCopyList.Count - 1
                                If My.Forms.SetPayBill._Payment.Count <= i OrElse Not paysCopyList(i).Amount = My.Forms.SetPayBill._Payment(i).Amount Then
                                    PaysIsSame = False
                                    Exit For
                                End If
                            Next
                        End If
                        If Settings.CurrentOrder.Number <> 0 AndAlso Settings.CurrentOrder.Payments IsNot Nothing AndAlso PaysIsSame = False Then Settings.CurrentOrder.IsChanged = True
                        ' Payments are replaced by the dialog's list, which was already sorted by
                        ' PayBillTypeID above.
                        Settings.CurrentOrder.Payments = My.Forms.SetPayBill._Payment.ToArray
                        ' With PriceFromPayment on, the first item's price becomes the amount of
                        ' the payment with the lowest PayBillTypeID.
                        If Settings.Options.PriceFromPayment Then Settings.CurrentOrder.Items(0).Price = Settings.CurrentOrder.Payments(0).Amount

                        ' The selected customer is rebuilt from just the code the dialog returns,
                        ' discarding earlier customer data. A courier order without a code is then
                        ' rejected the same way as before the dialog.
                        Settings.SelectedCustomer = New Settings.Customer
                        Settings.SelectedCustomer.Code = My.Forms.SetPayBill.CustomerCode

                        If Not IsNothing(sender) AndAlso Settings.SelectedCustomer.Code = 0 And sender.Name = Courier.Name Then
                            If Config.IsRtl Then MsgBox(Language.Texts(77), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Language.Texts(102))
                            If Not Config.IsRtl Then MsgBox(Language.Texts(77), MsgBoxStyle.Exclamation, Language.Texts(102))

                            Reset_Click()
                            Exit Sub
                        ElseIf Settings.SelectedCustomer.Code <> 0 Then
                            Dim customerTable As DataTable
                            customerTable = ExecuteQuery(StringPool.Value(883451) & Settings.SelectedCustomer.Code, True, True, True, 30UI, False, True)
                            If customerTable Is Nothing And Not Globals.LastErrorMessage = "" Then
                                MsgBox(Globals.LastErrorMessage, Globals.LastErrorStyle, Globals.LastErrorTitle)
                            ElseIf Not customerTable Is Nothing AndAlso customerTable.Rows.Count > 0 Then
                                Settings.SelectedCustomer.CustomerName = If(customerTable.Rows(0)(StringPool.Value(15464)) Is DBNull.Value, "", customerTable.Rows(0)(StringPool.Value(15464)))
                                Settings.SelectedCustomer.Address = If(customerTable.Rows(0)(StringPool.Value(21700)) Is DBNull.Value, "", customerTable.Rows(0)(StringPool.Value(21700)))
                                Settings.SelectedCustomer.DiscountPercent = If(customerTable.Rows(0)(StringPool.Value(21763)) Is DBNull.Value OrElse (customerTable.Rows(0)(StringPool.Value(21763)).ToString.Replace(StringPool.Value(3402), "") = ""), 0, customerTable.Rows(0)(StringPool.Value(21763)))
                                Settings.SelectedCustomer.Phone = If(customerTable.Rows(0)(StringPool.Value(8896)) Is DBNull.Value, "", customerTable.Rows(0)(StringPool.Value(8896)))
                                Settings.SelectedCustomer.CourierCost = If(customerTable.Rows(0)(StringPool.Value(21740)) Is DBNull.Value, 0, customerTable.Rows(0)(StringPool.Value(21740)))

                                ' The cell phone comes from the first of two columns that is
                                ' neither DBNull nor empty. If both are empty, the field keeps the
                                ' value the new Customer started with.
                                If customerTable.Rows(0)(StringPool.Value(406)) IsNot Nothing AndAlso Not customerTable.Rows(0)(StringPool.Value(406)) Is DBNull.Value AndAlso customerTable.Rows(0)(StringPool.Value(406)) <> "" Then
                                    Settings.SelectedCustomer.CellPhone = customerTable.Rows(0)(StringPool.Value(406))
                                ElseIf customerTable.Rows(0)(StringPool.Value(21794)) IsNot Nothing AndAlso Not customerTable.Rows(0)(StringPool.Value(21794)) Is DBNull.Value AndAlso customerTable.Rows(0)(StringPool.Value(21794)) <> "" Then
                                    Settings.SelectedCustomer.CellPhone = customerTable.Rows(0)(StringPool.Value(21794))
                                End If
                            End If
                            ' The order description lists name, code, cell phone and address with
                            ' localized labels, and the order's Mobile follows the customer's cell
                            ' phone.
                            Settings.CurrentOrder.Description = Language.Texts(148) & StringPool.Value(198637) & Settings.SelectedCustomer.CustomerName & StringPool.Value(61103) & Language.Texts(149) & StringPool.Value(198637) & Settings.SelectedCustomer.Code & StringPool.Value(61103) & Language.Texts(150) & StringPool.Value(198637) & Settings.SelectedCustomer.CellPhone & StringPool.Value(61103) & Language.Texts(151) & StringPool.Value(198637) & Settings.SelectedCustomer.Address
                            Settings.CurrentOrder.Mobile = Settings.SelectedCustomer.CellPhone
                            If Settings.SelectedCustomer.DiscountPercent > Settings.CurrentOrder.DiscountPercent Then Settings.CurrentOrder.DiscountPercent = Settings.SelectedCustomer.DiscountPercent

                        End If

                        Dim payerName As String
                        payerName = My.Forms.SetPayBill.FullName
                        ' The first payment with an RRN above 0 replaces the description built
                        ' above. The new text holds the payer name, the card holder when the card
                        ' query returns a row, and the RRN.
                        Dim payI = Settings.CurrentOrder.Payments.ToList.FindIndex(Function(p) p.RRN > 0)
                        If payI > -1 Then
                            Dim cardHolderText As String = ""
                            Dim cardTable As DataTable = ExecuteQuery(StringPool.Value(854277) & CLng(Settings.CurrentOrder.Payments(payI).RRN) & StringPool.Value(3647), True, True, True, 30UI, False, True)
                            If cardTable IsNot Nothing AndAlso cardTable.Rows.Count > 0 Then
                                cardHolderText = Language.Texts(153) & StringPool.Value(198637) & cardTable.Rows(0)(StringPool.Value(4394)) & vbNewLine
                            End If
                            Settings.CurrentOrder.Description = Language.Texts(147) & StringPool.Value(198637) & payerName & StringPool.Value(61103) & cardHolderText & Language.Texts(155) & StringPool.Value(198637) & Settings.CurrentOrder.Payments(payI).RRN & StringPool.Value(61103) & Language.Texts(156)
                        End If
                    Else
                        ' On the cancel path, a kiosk resets its screen, and a remembered pager
                        ' status is written back before the saloon tables are refreshed.
                        If Config.AppMode = Globals.AppModes.Kiosk Then
                            Reset_Click()
                        End If
                        If pagerStatus > 0 Then
                            ExecuteQuery(StringPool.Value(883931) & pagerStatus & StringPool.Value(883996) & Settings.CurrentOrder.PagerNumber, True, True, True, 30UI, False, True)
                            pagerStatus = 0
                            Globals.LoadSaloons(True, True)
                            UpdateTables(Me.Last_SaloonID)
                        End If

                        ' Abort also exits the payment form. Every non-OK result leaves without
                        ' saving.
                        If res = DialogResult.Abort Then
                            My.Forms.PaymentForm.Exit_But_Click(Nothing, Nothing)
                            Exit Sub
                        End If
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Catch ex As Exception
                ex.Source = StringPool.Value(884027)
                LogError(ex, True)
            End Try
            ' Courier orders pick the courier after the payment dialog. A courier ID of 0 means
            ' none was chosen, which resets the screen, selects the first order row and leaves
            ' without saving. A chosen courier clears the saloon and appends its name to the
            ' description.
            If sender.Name = Courier.Name Then
                showDeliveryTypeError = Settings.Options.CourierPreparationPrint
                My.Forms.SelectCourier.Close()
                My.Forms.SelectCourier.ShowDialog()
                If My.Forms.SelectCourier.CourierID = 0 Then
                    If Config.IsRtl Then MsgBox(Language.Texts(81), MsgBoxStyle.Exclamation, Language.Texts(102))
                    If Not Config.IsRtl Then MsgBox(Language.Texts(81), MsgBoxStyle.Exclamation, Language.Texts(102))
                    Reset_Click()
                    If Me.DGVOrders.Rows.Count > 0 Then Me.DGVOrders.Rows(0).Selected = True
                    Exit Sub
                Else
                    Settings.CurrentOrder.CourierID = My.Forms.SelectCourier.CourierID
                    Settings.CurrentOrder.SaloonID = 0
                    Settings.CurrentOrder.Description &= StringPool.Value(61103) & Language.Texts(152) & StringPool.Value(198637) & Settings.GetCourierName(My.Forms.SelectCourier.CourierID)

                End If
            End If
            ' These flags are set the same way before every save: not printed, returned or
            ' deleted, invoice printing on, and PreparationPrint taken from the sender-driven
            ' flag.
            Settings.CurrentOrder.IsPrinted = False
            Settings.CurrentOrder.IsReturned = False
            Settings.CurrentOrder.IsDeleted = False
            Settings.CurrentOrder.PrintInvoice = True
            Settings.CurrentOrder.PreparationPrint = showDeliveryTypeError

            If Settings.CurrentOrder.Number = 0 Then
                Settings.CurrentOrder.IsNewOrder = True
            End If
            ' IsCanceled was cleared before the dialog opened, so the reset branch runs only if it
            ' was set true again in between.
            If Not Settings.CurrentOrder.IsCanceled Then
                Dim result As Boolean = False
                ' Splitting saves each unit as its own one-unit order, asking first unless
                ' SplitWithoutAsking is on.
                If Settings.Options.SplitItems And Not Settings.Options.SplitWithoutAsking Then
                    Dim g = MsgBox(StringPool.Value(266404), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.YesNo, StringPool.Value(22715))
                    If g = MsgBoxResult.Yes Then result = True
                ElseIf Settings.Options.SplitItems And Settings.Options.SplitWithoutAsking Then
                    result = True
                End If
                If result Then
                    For Each l7 In Settings.CurrentOrder.Items
                        ' The loop runs from 0 to Number - 1. So Number 3 gives three saves, 2.5
                        ' gives two (0 and 1), and 0 gives none.
                        Dim lastUnit As Decimal = l7.Number - 1

                        For s As Decimal = 0 To lastUnit
                            Dim splitItem As OrderItem = l7
                            splitItem.Number = 1

                            Dim splitItemList As New List(Of OrderItem)
                            splitItemList.Add(splitItem)

                            ' For a new order, Number and ID are cleared before each save, so
                            ' every one-unit save starts from Number 0 and an empty ID.
                            If Settings.CurrentOrder.IsNewOrder Then
                                Settings.CurrentOrder.Number = 0
                                Settings.CurrentOrder.ID = Nothing
                            End If
                            Settings.SaveOrder(Settings.CurrentOrder.ID, Settings.CurrentOrder.Number, Settings.CurrentOrder.Payments, Settings.CurrentOrder.CashierID, Settings.CurrentOrder.StationID, Settings.CurrentOrder.OrderStatusID, Settings.CurrentOrder.ShowDiscount, Settings.CurrentOrder.Mobile, Settings.CurrentOrder.Description, Settings.CurrentOrder.DeliveryTypeID, Settings.CurrentOrder.CourierID, Settings.CurrentOrder.Discount, Settings.CurrentOrder.SaloonID, Settings.CurrentOrder.IsReturned, Settings.CurrentOrder.TableID, Settings.CurrentOrder.PagerNumber, Settings.CurrentOrder.IsDeleted, Settings.CurrentOrder.IsChanged, Settings.CurrentOrder.MelliCode, Settings.CurrentOrder.CourierCost, Settings.CurrentOrder.CompanyID, Settings.CurrentOrder.Note, Settings.CurrentOrder.PreparationPrint, Settings.CurrentOrder.PrintInvoice, Settings.CurrentOrder.IsPrinted, Settings.CurrentOrder.OrderDate, splitItemList, Settings.CurrentOrder.IsNewOrder, Settings.CurrentOrder.FullName, Settings.CurrentOrder.FatherName, Settings.CurrentOrder.Age)
                        Next
                    Next
                Else
                    ' Without splitting, the whole item list is saved in one call.
                    Settings.SaveOrder(Settings.CurrentOrder.ID, Settings.CurrentOrder.Number, Settings.CurrentOrder.Payments, Settings.CurrentOrder.CashierID, Settings.CurrentOrder.StationID, Settings.CurrentOrder.OrderStatusID, Settings.CurrentOrder.ShowDiscount, Settings.CurrentOrder.Mobile, Settings.CurrentOrder.Description, Settings.CurrentOrder.DeliveryTypeID, Settings.CurrentOrder.CourierID, Settings.CurrentOrder.Discount, Settings.CurrentOrder.SaloonID, Settings.CurrentOrder.IsReturned, Settings.CurrentOrder.TableID, Settings.CurrentOrder.PagerNumber, Settings.CurrentOrder.IsDeleted, Settings.CurrentOrder.IsChanged, Settings.CurrentOrder.MelliCode, Settings.CurrentOrder.CourierCost, Settings.CurrentOrder.CompanyID, Settings.CurrentOrder.Note, Settings.CurrentOrder.PreparationPrint, Settings.CurrentOrder.PrintInvoice, Settings.CurrentOrder.IsPrinted, Settings.CurrentOrder.OrderDate, Settings.CurrentOrder.Items, Settings.CurrentOrder.IsNewOrder, Settings.CurrentOrder.FullName, Settings.CurrentOrder.FatherName, Settings.CurrentOrder.Age)
                End If


            Else
                _Reset_Click()
            End If

            ' After saving, courier orders may call the saved order's pager and pay orders may
            ' send an SMS. Both happen only when NotifyCustomer is on and the last saved order has
            ' a number, and the Auto options skip the Yes/No prompt.
            If sender.Name = Courier.Name Then
                If Config.NotifyCustomer Then
                    If Not Settings.LastSavedOrder.Number = 0 Then
                        If Settings.Options.AutoCallPager Then
                            CallByPagerNumber(Settings.LastSavedOrder.Number, Settings.LastSavedOrder.ID)
                        Else
                            Dim r As MsgBoxResult
                            If Config.IsRtl Then r = MsgBox(Language.Texts(69), MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.YesNo, Language.Texts(101))
                            If Not Config.IsRtl Then r = MsgBox(Language.Texts(69), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Language.Texts(101))
                            If r = MsgBoxResult.Yes Then CallByPagerNumber(Settings.LastSavedOrder.Number, Settings.LastSavedOrder.ID)
                        End If

                    End If
                End If
            ElseIf sender.Name = PayBillButt.Name Then
                If Config.NotifyCustomer Then
                    If Not Settings.LastSavedOrder.Number = 0 Then
                        ' An SMS needs an 11-character mobile number; any other length skips it
                        ' silently.
                        If Not Settings.CurrentOrder.Mobile Is Nothing AndAlso Settings.CurrentOrder.Mobile.Length = 11 Then
                            If Settings.Options.AutoSendSMS Then
                                SendSMS(Settings.LastSavedOrder.Number, Settings.LastSavedOrder.ID)
                            Else
                                Dim r As MsgBoxResult
                                If Config.IsRtl Then r = MsgBox(Language.Texts(69), MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.YesNo, Language.Texts(101))
                                If Not Config.IsRtl Then r = MsgBox(Language.Texts(69), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Language.Texts(101))
                                If r = MsgBoxResult.Yes Then SendSMS(Settings.LastSavedOrder.Number, Settings.LastSavedOrder.ID)
                            End If
                        End If
                    End If
                End If
            End If
            ' The customer whose code matches the last saved order is marked selected, with
            ' today's server date as the last visit. Only the first match is updated, and errors
            ' here are logged without undoing the save.
            Try
                For i = 0 To Settings.Customers.Length - 1
                    If Settings.LastSavedOrder.CustomerCode = Settings.Customers(i).Code Then
                        Settings.Customers(i).Selected = True
                        Settings.Customers(i).LastVisit = Settings.ServerDate.Today
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ex.Source = StringPool.Value(884064)
                LogError(ex, True)
            End Try
        Catch ex As Exception
            ex.Source = StringPool.Value(884101)
            LogError(ex, True)
        End Try

    End Sub

End Class
End Namespace
