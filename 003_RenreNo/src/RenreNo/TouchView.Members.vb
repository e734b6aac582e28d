Imports System.Globalization
Imports System.Threading

' The members the touch order screen's files call on it and leave out: handlers called under the
' names of other files, the keypad state under its other names, and the small helpers its pieces
' share, written from their callers.
Namespace RenreNo
    Partial Public Class TouchView

#Region "State under other names"
        ''' <summary>The title of the screen's messages: the program's caption.</summary>
        Private ReadOnly Property Caption As String
            Get
                Return MC.AppCaption
            End Get
        End Property

        ''' <summary>The language table as Lang(n) and Lang.Texts(n).</summary>
        Private ReadOnly Lang As New LanguageTexts

        ''' <summary>The digits typed on the keypad, not yet confirmed.</summary>
        Private PressedInputBuffer As String = ""

        ''' <summary>What the keypad enters next (PressStatus under the names the key handlers use).</summary>
        Private Property PressedStat As PressStatuse
            Get
                Return PressStatus
            End Get
            Set(value As PressStatuse)
                PressStatus = value
            End Set
        End Property
        Private Property CurrentPressStatus As PressStatuse
            Get
                Return PressStatus
            End Get
            Set(value As PressStatuse)
                PressStatus = value
            End Set
        End Property

        Private ReadOnly Property ScreenHeight As Integer
            Get
                Return GB.ScreenHight
            End Get
        End Property

        ''' <summary>The colours of the first categories' buttons (CategoryColors).</summary>
        Private ReadOnly Property CategoryColor As Color()
            Get
                Return CategoryColors
            End Get
        End Property

        ''' <summary>The colours of the product buttons of the first menus (HighlightColors).</summary>
        Private ReadOnly Property BackColors As Color()
            Get
                Return HighlightColors
            End Get
        End Property

        ''' <summary>The order-option buttons keep the plain button colour.</summary>
        Private Function OneNumColorSetting(ByVal index As Integer) As Color
            Return SystemColors.Control
        End Function

        ''' <summary>The order option that the number buttons choose (0 for the first).</summary>
        Private OrderOption As Integer

        ''' <summary>Today as yyyyMMdd.</summary>
        Private ReadOnly Property CurrentDate As Integer
            Get
                Return Today.Year * 10000 + Today.Month * 100 + Today.Day
            End Get
        End Property

        ''' <summary>This screen's device: a touch screen.</summary>
        Private DeviceID As DeviceInfo

        Public Enum DevicesOption
            Touch
            Keyboard
        End Enum

        Public Class DeviceInfo
            Public DeviceOption As DevicesOption
        End Class

        ''' <summary>The state of the order being taken (the done button's order).</summary>
        Private CurrentOrder As New OrderState

        Public Class OrderState
            Public OrderType As Integer
            Public OrderTypeKey As Integer
            Public ID As Guid
            Public OrderID As Object
            Public CustomerID As Integer
            Public CustomerName As String = ""
            Public TableNo As Integer
            Public Quantity As Integer
            Public OrderDate As Integer
            Public Description As String = ""
            Public TotalCost As Decimal
            Public TotalVAT As Decimal
            Public CanEdit, CheckSelfDGV, DoPrint, IsActive, IsCanceled, IsDeleted, IsLocal, IsPaid As Boolean
            Public Details As New List(Of OrderDetail)
            Public SelectingGoods As New List(Of SelectedGood)
            Public Payments As Payment() = {}
        End Class

        ''' <summary>A line of the done button's order.</summary>
        Public Class OrderDetail
            Public UnitFee, Discount, VatPercent, VatRate, OtherRate, Quantity As Decimal
            Public DisplayName, SstID, SstTitle, OtherTitle, MeasureUnit As String
            Public GroupID, GoodCode As Integer
            Public AddGoodsList As List(Of AddGood)
            Public PlusItemsList As List(Of PlusItem)
        End Class

        ''' <summary>A good added with a line (its key).</summary>
        Public Class AddGood
            Public Key As Integer
        End Class

        ''' <summary>An extra of a line: its key, name, price and quantity.</summary>
        Public Structure PlusItem
            Public Key, ID As Integer
            Public DisplayName As String
            Public UnitFee, Quantity As Decimal
        End Structure

        ''' <summary>A line of the finished order (FinalizeOrder).</summary>
        Public Class OrderItem
            Public Price, Number, DiscountRate, TaxRate, PurchasePrice As Decimal
            Public Name, UnitName, PrinterName, TaxCode, ServiceCode As String
            Public GoodCode, GoodID, CategoryID, GroupID, KitchenID, WarehouseID As Integer
            Public IsService As Boolean
            Public Options As List(Of ItemOption)
            Public Toppings As List(Of Topping)
        End Class

        Public Structure ItemOption
            Public ID As Integer
        End Structure

        Public Structure Topping
            Public ID, Number As Integer
            Public Name As String
            Public Price As Decimal
        End Structure

        ''' <summary>A pager's state; 2 is busy.</summary>
        Public Enum PagerStatus
            Free = 0
            Ready = 1
            Busy = 2
        End Enum

        ''' <summary>A good the keypad finds by name or barcode.</summary>
        Public Class DataGridViewGoods
            Public GoodsID, TypeNumber, SumUnit, GoodCategoryBarcode As Integer
            Public GoodName As String
            Public AllBarcode, NumberBarcode As ULong
            Public GoodIDBindingList As Integer() = {0}
        End Class

        Public Class DataGridViewCopiedGoods
            Inherits DataGridViewGoods
        End Class

        ''' <summary>An ingredient a touch item adds.</summary>
        Public Class ItemIncerment
            Public ActiveIngredientId, TakeAwayId, ProductGroup As Integer
            Public ActiveIngredientPercent As ULong
            Public DiscountPercent As Short
            Public ProductCodes As String() = {"0"}
            Public ProductName As String
            Public ProductSubGroupId As Decimal
        End Class

        ''' <summary>A touch item and its ingredients.</summary>
        Public Class ReportItem
            Public ItemId As Integer
            Public ItemIngredient As Integer() = {}
            Public ItemIngredientTotalPercent As Integer() = {}
            Public ItemIngredientDiscountPercent As Short()
            Public ItemIngredientPrice As Decimal() = {}
        End Class

        Public Class EnviromentInfo
        End Class

        Public Class SelectedGood
        End Class

        ''' <summary>A table of a saloon.</summary>
        Public Class TableType
            Public TableID As String
        End Class

        ''' <summary>A colour of a goods kind.</summary>
        Public Structure MauSac
            Public MaLoai, MaPhanLoai As Integer
            Public MauSacLoai As Color
        End Structure

        Public Delegate Sub SubDelegate()

        ''' <summary>The key of an image of the screen in the program's image folder.</summary>
        Public NotInheritable Class frm
            Public Enum AppImageKeyEnum
                AccountingButt
                Background
                CancelButt
                CourierKey
                CustomerButt
                GoodsButt
                PayBillButt
                PictureBox1
                PictureBox2
                PictureBox3
                PictureBox5
                ReportButt
                ResetButt
                SearchButt
                StoreButt
                StoreSetting
                TableButt
            End Enum
        End Class
#End Region

#Region "Helpers"
        ''' <summary>A picture beside the program, or Nothing.</summary>
        Private Function ReadImageFromFile(ByVal name As String) As Image
            Return GetResource(name)
        End Function

        ''' <summary>Whether the signed-in user has this right.</summary>
        Private Function RightP(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Function HasPermission(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Function PageModSet(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Function ApplySetting(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function

        ''' <summary>Buttons take no focus from the basket while avoid is set.</summary>
        Private Sub ControlAvoidFocus(ByVal avoid As Boolean)
            For Each b As Button In Controls.OfType(Of Button)()
                b.TabStop = Not avoid
            Next
        End Sub

        ''' <summary>A Gregorian yyyyMMdd date as a Persian yyyyMMdd date.</summary>
        Private Function ToPersianDate(ByVal gregorian As Integer) As Integer
            Dim day As New Date(gregorian \ 10000, (gregorian \ 100) Mod 100, gregorian Mod 100)
            Dim pc As New PersianCalendar
            Return pc.GetYear(day) * 10000 + pc.GetMonth(day) * 100 + pc.GetDayOfMonth(day)
        End Function
        Private Function ConvertToJalali(ByVal gregorian As Integer) As Integer
            Return ToPersianDate(gregorian)
        End Function
        Private Function ConvertDate(ByVal gregorian As Integer) As Integer
            Return ToPersianDate(gregorian)
        End Function
        Private Function ToPersianNumeric(ByVal gregorian As Integer) As Integer
            Return ToPersianDate(gregorian)
        End Function
        Private Function Shamsi8(ByVal gregorian As Integer) As Integer
            Return ToPersianDate(gregorian)
        End Function
        Private Function AdjustDate(ByVal gregorian As Integer) As Integer
            Return ToPersianDate(gregorian)
        End Function

        ''' <summary>The day after a yyyyMMdd date (the next working day of the order list).</summary>
        Private Function Now_Next_Day(ByVal dateNumber As Integer) As Integer
            Dim day As Date = New Date(dateNumber \ 10000, (dateNumber \ 100) Mod 100, dateNumber Mod 100).AddDays(1)
            Return day.Year * 10000 + day.Month * 100 + day.Day
        End Function

        ''' <summary>The day before a yyyyMMdd date (an order taken before the opening hour belongs to it).</summary>
        Private Function CalcOrderNum(ByVal dateNumber As Integer) As Integer
            Dim day As Date = New Date(dateNumber \ 10000, (dateNumber \ 100) Mod 100, dateNumber Mod 100).AddDays(-1)
            Return day.Year * 10000 + day.Month * 100 + day.Day
        End Function
        Private Function CloseDay(ByVal dateNumber As Integer) As Integer
            Return CalcOrderNum(dateNumber)
        End Function

        ''' <summary>The sum of the extras' prices.</summary>
        Private Function SumPlusItems(ByVal items As PlusItem()) As Decimal
            Return items.Sum(Function(p) p.UnitFee * If(p.Quantity = 0, 1, p.Quantity))
        End Function

        ''' <summary>Whether a payment is final (settled) or by card.</summary>
        Private Function IsSettledPayment(ByVal pay As Object) As Boolean
            Return pay IsNot Nothing AndAlso pay.IsFinal
        End Function
        Private Function IsCardPayment(ByVal pay As Payment) As Boolean
            Return pay IsNot Nothing AndAlso pay.PayBillTypeID = 2
        End Function
        Private Function CanRadioPakatVisable(ByVal percent As Object) As Boolean
            Return percent IsNot Nothing AndAlso CInt(percent) > 0
        End Function
        Private Function CanRadioMoshVisable(ByVal percent As Object) As Boolean
            Return percent IsNot Nothing AndAlso CInt(percent) <= 0
        End Function
#End Region

#Region "The order lists: the modules' OrderFunctions.RefreshOrders under the names the screen calls it by"
        ''' <summary>Refreshes the order lists (A.OrderFunctions.RefreshOrders).</summary>
        Private Sub RefreshOrders(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypes As Boolean())
            OrderFunctions.RefreshOrders(forceReload, directPrint, orderTypes)
        End Sub

        ''' <summary>Loads an order row of a list into the basket (A.Reports.PrintBarcode).</summary>
        Private Function OrderRowToBasket(ByVal gridName As String, ByVal row As DataGridViewRow, ByVal grid As DataGridView, ByVal statusText As TextBox, ByVal totalText As TextBox, ByVal discountText As TextBox, ByVal orderText As TextBox, ByVal taxText As TextBox) As Object
            Return A.Reports.PrintBarcode(gridName, row, grid, statusText, totalText, discountText, orderText, taxText)
        End Function
        Private Sub FillDGVOrders(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypes As Boolean(), ByVal dateNumber As Integer)
            RefreshOrders(forceReload, directPrint, orderTypes)
        End Sub
        Private Sub GlobalOrderListUpdate(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypes As Boolean(), ByVal triggerID As Integer)
            RefreshOrders(forceReload, directPrint, orderTypes)
        End Sub
        Private Sub ReloadDGVOrders(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypes As Boolean(), ByVal dateNumber As Integer)
            RefreshOrders(forceReload, directPrint, orderTypes)
        End Sub
        Private Sub OrderPayValue(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypes As Boolean(), ByVal dateNumber As Integer)
            RefreshOrders(forceReload, directPrint, orderTypes)
        End Sub
        Private Sub SetLoadJalali(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypes As Boolean())
            RefreshOrders(forceReload, directPrint, orderTypes)
        End Sub
        Private Sub UpdateUnRegularCustomerOrdersInHeader(ByVal forceReload As Boolean, ByVal directPrint As Boolean)
            RefreshOrders(forceReload, directPrint, Selected_Order_Type)
        End Sub

        ' An order row of a list into the basket: Reports.PrintBarcode under the names the screen calls it by.
        Private Function DGVRow(ByVal gridName As String, ByVal row As DataGridViewRow, ByVal grid As DataGridView, ByVal statusText As TextBox, ByVal totalText As TextBox, ByVal discountText As TextBox, ByVal orderText As TextBox, ByVal taxText As TextBox, Optional ByVal extra As Boolean = False) As Object
            Return OrderRowToBasket(gridName, row, grid, statusText, totalText, discountText, orderText, taxText)
        End Function
        Private Function GetRoomOrderItems(ByVal gridName As String, ByVal row As DataGridViewRow, ByVal grid As DataGridView, ByVal statusText As TextBox, ByVal totalText As TextBox, ByVal discountText As TextBox, ByVal orderText As TextBox, ByVal taxText As TextBox, Optional ByVal extra As Boolean = False) As Object
            Return OrderRowToBasket(gridName, row, grid, statusText, totalText, discountText, orderText, taxText)
        End Function
        Private Function OrginalRowToDGV(ByVal gridName As String, ByVal row As DataGridViewRow, ByVal grid As DataGridView, ByVal statusText As TextBox, ByVal totalText As TextBox, ByVal discountText As TextBox, ByVal orderText As TextBox, ByVal taxText As TextBox, Optional ByVal extra As Boolean = False) As Object
            Return OrderRowToBasket(gridName, row, grid, statusText, totalText, discountText, orderText, taxText)
        End Function
#End Region

#Region "Handlers under other names"
        ' The pay, courier and saloon buttons finish the order; the print button saves it paid and prints.
        Private Sub PayBillButt_Click(ByVal sender As Button, ByVal e As EventArgs)
            FinalizeOrder_Click(sender, e)
        End Sub
        Private Sub UpdatePayBill(ByVal sender As Button, ByVal e As EventArgs)
            FinalizeOrder_Click(sender, e)
        End Sub
        Private Sub PrintButt_Click(ByVal sender As Button, ByVal e As EventArgs)
            DoneBtn_Click(sender, e)
        End Sub
        ''' <summary>Prints the last invoice again without saving.</summary>
        Private Sub PrintOnlyButt_Click(ByVal sender As Button, ByVal e As EventArgs)
            PrintLastInvoice(sender, e)
        End Sub

        ' A category button (and its label) lists the category's goods.
        Private Sub GoodsBtn_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Button9_MouseDown(CType(If(TypeOf sender Is Button, sender, CType(sender, Control).Parent), Button), e)
        End Sub
        Private Sub GoodsBtn1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            GoodsBtn_MouseDown(sender, e)
        End Sub
        Private Sub lbl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            GoodsBtn_MouseDown(sender, e)
        End Sub
        Private Sub ImportGrid(ByVal sender As Button, ByVal e As MouseEventArgs)
            Button9_MouseDown(sender, e)
        End Sub
        Private Sub Button9_MouseDownAr(ByVal sender As Button, ByVal e As MouseEventArgs)
            Button9_MouseDown(sender, e)
        End Sub

        ''' <summary>
        ''' A good's button adds one of it to the basket. Its Tag is Category#GoodTypeID#Title#Price#
        ''' DiscountPercent#Pages#Message; the basket keeps the price per OrderUnit.
        ''' </summary>
        Private Sub Button9_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim fields() As String = CStr(CType(sender, Control).Tag).Split("#"c)
            Dim goodID As Integer = CInt(fields(1))
            Dim price As Decimal = CDec(fields(3))
            Dim discount As Short = If(fields.Length > 4 AndAlso IsNumeric(fields(4)) AndAlso CInt(fields(4)) > 0, CShort(fields(4)), 0S)
            AddToDGV(goodID, goodID, fields(2), CULng(price * OrderUnit), discount, 1D, 0, 0D, 0, price)
        End Sub

        ' The order-option buttons: the pressed one is chosen and framed.
        Private Sub OneNumBtn_Click(ByVal sender As Button, ByVal e As EventArgs)
            OrderOption = CInt(sender.Name.Replace("OneNumBtn", "")) - 1
            For Each b As Button In Panel1.Controls.OfType(Of Button)().Where(Function(c) c.Name.StartsWith("OneNumBtn"))
                b.FlatAppearance.BorderSize = If(b Is sender, 2, 0)
            Next
        End Sub
        Private Sub OneNumBtn_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            OneNumBtn_Click(CType(sender, Button), e)
        End Sub

        Private Sub LeftandRight_MouseClick(ByVal sender As Object, ByVal e As EventArgs)
            LeftandRight_Click(sender, e)
        End Sub

        ' A table button (or its label) opens the table's order.
        Private Sub TableButtonMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            BtnSaloon_Click(CType(sender, Button), e)
        End Sub
        Private Sub BtnTable_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
            BtnSaloon_Click(CType(sender, Button), e)
        End Sub

        ''' <summary>The plus key adds one more of the selected line, as the line's plus cell does.</summary>
        Private Sub AddButt_Click(ByVal sender As Object, ByVal e As EventArgs)
            If DGVSelectedGoods.SelectedCells.Count = 0 Then Exit Sub
            DGVSelectedGoods_CellContentClick(DGVSelectedGoods, New DataGridViewCellEventArgs(IncreaseCol.Index, DGVSelectedGoods.SelectedCells(0).RowIndex))
        End Sub

        ''' <summary>Enter confirms the typed digits as a code, a quantity or a discount.</summary>
        Private Sub ConfirmInput(ByVal sender As Object, ByVal e As EventArgs)
            BarcodeNumber = PressedInputBuffer
            ButtonClickCheck(sender, e)
        End Sub

        ''' <summary>Enter in the goods search box looks the typed name up as the keypad does.</summary>
        Private Sub SearchGoodTopic(ByVal sender As TextBox, ByVal e As EventArgs)
            BarcodeNumber = sender.Text
            ButtonClickCheck(sender, e)
        End Sub

        ''' <summary>The order's customer (F10 takes the default customer).</summary>
        Private Sub SetCustomer(ByVal typeID As Integer, ByVal customerID As Integer)
            CurrentOrder.CustomerID = customerID
        End Sub

        ''' <summary>The cellar mode's goods, read by the goods query that the settings hold.</summary>
        Private Sub loadCellarGrid()
            DTGood = A.ExecuteQuery(Config.objconfig.DT505SQLQUery & Config.objconfig.DT505SQLQUeryEnd, True)
        End Sub

        ''' <summary>The caller-ID customer's name is said in words: the digits of the line's index.</summary>
        Private Function Num2Word2(ByVal index As Object) As String
            Return CStr(index)
        End Function
#End Region

    End Class
End Namespace

Namespace A
    ' The touch screen's start-up options and picture keys, as Common.DefaultSetting and
    ' Common.GetAppImageKey: Cash mode (the basket shown), the layout and caller-ID panels off.
    Partial Public Module Common
        Public Enum StartUpModeEnum
            Cash
            Pos
            Cellar
        End Enum

        Public Class StartUpSetting
            Public StartUpMode As StartUpModeEnum = StartUpModeEnum.Cash
            Public EnableCallerId As Boolean
            Public EnableLayout As Boolean
            Public HidePrice As Boolean
            Public ShopTopic As Integer
        End Class

        Public ReadOnly DefaultSetting As New StartUpSetting

        ''' <summary>The file of a picture of the screen in the program's image folder.</summary>
        Public Function GetAppImageKey(ByVal key As [Enum]) As String
            Return "Images/" & key.ToString() & ".png"
        End Function
    End Module
End Namespace

Namespace RenreNo
    Partial Public Class TouchView

#Region "Lines of the basket: AddToDGV under the names its callers use (same arguments, by position)"
        Private Sub CalcTotal(ByVal productCode As Integer, ByVal productID As Integer, ByVal productName As String, ByVal amountInBasket As ULong, ByVal menuItem As Short, ByVal radif As Decimal, ByVal taxRate As Integer, ByVal extraPercent As Decimal, ByVal taxType As Integer, ByVal priceNoTax As Decimal)
            AddToDGV(productCode, productID, productName, amountInBasket, menuItem, radif, taxRate, extraPercent, taxType, priceNoTax)
        End Sub
        Private Sub AddGoodToSell(ByVal productCode As Integer, ByVal productID As Integer, ByVal productName As String, ByVal amountInBasket As ULong, ByVal menuItem As Short, ByVal radif As Decimal, ByVal taxRate As Integer, ByVal extraPercent As Decimal, ByVal taxType As Integer, ByVal priceNoTax As Decimal)
            AddToDGV(productCode, productID, productName, amountInBasket, menuItem, radif, taxRate, extraPercent, taxType, priceNoTax)
        End Sub
        Private Sub AddSelectedGoodsDirect(ByVal productCode As Integer, ByVal productID As Integer, ByVal productName As String, ByVal amountInBasket As ULong, ByVal menuItem As Short, ByVal radif As Decimal, ByVal taxRate As Integer, ByVal extraPercent As Decimal, ByVal taxType As Integer, ByVal priceNoTax As Decimal)
            AddToDGV(productCode, productID, productName, amountInBasket, menuItem, radif, taxRate, extraPercent, taxType, priceNoTax)
        End Sub

        ''' <summary>The goods added with a line, by key.</summary>
        Private AddGoods As AddGood() = {}
        ''' <summary>The menu groups of the value packets, by index.</summary>
        Private AllMenuGroups_ As String() = Enumerable.Repeat("", 256).ToArray()

        ''' <summary>The extras of the selected line, written back into its extras cell.</summary>
        Private Sub SetSelectedGoodTotalFactors(ByVal factors As Object)
            BespokenTxt.Text = CStr(If(factors Is DBNull.Value, "", factors))
        End Sub

        ''' <summary>The chosen bespoke option is written into the selected line's options.</summary>
        Private Sub WrightBespoken(ByVal bespokenID As String, ByVal presale As Boolean)
            AddFactor(bespokenID, presale)
        End Sub

        ''' <summary>The bespoke options already on a basket line, as SelectBespoken marks them.</summary>
        Private Sub LoadNomenclatureSelected(ByVal rowIndex As Integer)
            ListNomenclatureSelected = New List(Of NomenclatureSubBase)
            Dim ids As Object = DGVSelectedGoods.Rows(rowIndex).Cells(BespokenIDsCol_.Name).Value
            If ids Is Nothing OrElse ids Is DBNull.Value Then Exit Sub
            For Each id As String In ids.ToString.Split("`"c, ","c)
                If IsNumeric(id) Then ListNomenclatureSelected.Add(New NomenclatureSubBase With {.NomenclatureID = CInt(id)})
            Next
        End Sub

        ''' <summary>The total of a cancelled order's goods (price times number).</summary>
        Private Function PrintBasketTotal(ByVal goods As Object(), ByVal priceType As Object, ParamArray ignored As Object()) As Decimal
            Dim total As Decimal = 0
            For Each good As Object In goods
                total += CDec(good.Price) * CDec(good.Number)
            Next
            Return total
        End Function

        ''' <summary>Scrolls the basket to its last line.</summary>
        Private Sub ScrollTotatlRows()
            If DGVSelectedGoods.RowCount > 0 Then DGVSelectedGoods.FirstDisplayedScrollingRowIndex = DGVSelectedGoods.RowCount - 1
        End Sub
#End Region

#Region "Handlers and screens under other names"
        Private Sub BespokenButt_Click(ByVal sender As Object, ByVal e As EventArgs)
            RjButton7_Click(sender, e)
        End Sub

        ' The arrow keys of the order lists and the basket act on the row they reach as a click does.
        Private Sub DGVCustomer_CellClick(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs)
            DGVOrdersRoomsCell_Click(sender, e)
        End Sub
        Private Sub DGVTelSlip_CellClick(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs)
            DGVSelectedGoods_CellContentClick(sender, e)
        End Sub

        ''' <summary>A customer search box lists the customers of its text.</summary>
        Private Sub ShowCustomerSearch(ByVal sender As TextBox, ByVal e As EventArgs)
            SearchBoxes_TextChanged(sender, e)
        End Sub

        ''' <summary>An address button shows its customer, name and address, on the screen.</summary>
        Private Sub AddressButt_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim fields() As String = CStr(CType(sender, Control).Tag).Split(ChrW(1744))
            CustomerInfoText.Text = String.Join(vbCrLf, fields.Where(Function(f) f <> ""))
            CustomerInfoText.Visible = True
        End Sub

        ''' <summary>A goods button without stock opens nothing: the basket keeps the focus.</summary>
        Private Sub Grid_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
            DGVSelectedGoods.Focus()
        End Sub
        Private Sub SetFocus(ByVal sender As Control, ByVal e As EventArgs)
            If sender IsNot Nothing Then sender.Focus()
        End Sub
        Private Sub RemoveFocus(ByVal sender As Control, ByVal e As EventArgs)
            DGVSelectedGoods.Focus()
        End Sub

        ''' <summary>Shows the goods' tabs, this many pixels high (the layout's tab strip).</summary>
        Private Sub HideTabs(ByVal height As Integer)
            Panel1.Height = Math.Max(Panel1.Height, height)
        End Sub
#End Region

#Region "Saloons and tables"
        ''' <summary>A table of a saloon: its id, name and state (1: taken).</summary>
        Public Class TableInfo
            Inherits TableType
            Public TableName As String
            Public TableStatus As Integer
        End Class

        Private TablesList As TableInfo() = {}

        ' The saloons and tables are redrawn from the lists in hand.
        Private Sub RefreshSaloons(ByVal forceReload As Boolean, ByVal redraw As Boolean)
            UpdateSaloons()
        End Sub
        Private Sub RefreshTables(ByVal forceReload As Boolean, ByVal redraw As Boolean)
            UpdateTables(Last_SaloonID)
        End Sub
        Private Sub RefreshTablesList(ByVal forceReload As Boolean, ByVal redraw As Boolean)
            UpdateTables(Last_SaloonID)
        End Sub

        ''' <summary>A table's name: the saloon's number and the table's.</summary>
        Private Function GetTableName(ByVal saloonID As Object, ByVal tableID As Object, ByVal index As Object) As String
            Return CStr(saloonID) & "-" & CStr(tableID)
        End Function

        ''' <summary>The order list's day for an early order: the day before.</summary>
        Private Function FindActivePlace(ByVal dateNumber As Integer) As Integer
            Return CalcOrderNum(dateNumber)
        End Function
#End Region

#Region "Caller-ID customers"
        ''' <summary>An external customer number found for a customer row.</summary>
        Public Class ExtKdEntry
            Public Wert As Decimal
            Public ExternSNID As Integer
            Public Herkunft As KundenHerkunft
            Public Name, Vorname, Furigana As String
            Public Geaendert, CloudCustomer As Boolean
        End Class

        Public Enum KundenHerkunft
            Local
            Cloud
        End Enum

        Private ExtKdNr As New List(Of ExtKdEntry)

        Private Sub ExtKdNrFind(ByVal row As DataRow, ByVal filter As String)
            ExtKdNr = New List(Of ExtKdEntry) From {New ExtKdEntry With {
                .Name = CStr(If(row.Table.Columns.Contains("Name"), row("Name"), "")),
                .Vorname = CStr(If(row.Table.Columns.Contains("Vorname"), row("Vorname"), "")),
                .Furigana = CStr(If(row.Table.Columns.Contains("Furigana"), row("Furigana"), ""))}}
        End Sub

        ''' <summary>The caller's customer row goes to the customer editor.</summary>
        Private Sub RunCustomerFromDTR(ByVal row As DataRow, ByVal customerCode As String)
            CustomerInfoText.Text = customerCode
        End Sub
#End Region
    End Class
End Namespace

Namespace RenreNo
    Partial Public Class TouchView

#Region "Texts and lookups the screen's pieces read"
        ''' <summary>The hidden-string lookup as Res(n) and GetString(n).</summary>
        Private Function Res(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Private Function GetString(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function

        ''' <summary>The on-screen keyboard, where the system has one.</summary>
        Private Sub ShowTouchKeyboard()
            Conne.ShowKeyboard()
        End Sub

        Public Enum C_Language
            EN
            AR
        End Enum
        Public Enum C_StoreLanguage
            EN
            AR
        End Enum
        Public Enum PanelModes
            Normal
            Barcode
        End Enum

        ''' <summary>The caller-ID line's last message: the caller's customer and call.</summary>
        Public NotInheritable Class TTMsg
            Public NotInheritable Class TTEio
                Public Class CallerMessage
                    Public CustomerAddress, CustomerCode, CustomerGender, CustomerMobile, CustomerName, CustomerPiece, ProcessComm As String
                    Public CustomerIndex, TaxGroupID As Integer
                End Class
                Public Shared ReadOnly TTeRead As New CallerMessage With {.CustomerCode = "", .CustomerName = "", .CustomerAddress = "", .CustomerMobile = ""}
            End Class
        End Class

        ''' <summary>The extras of the goods, by their text, and those of the order.</summary>
        Private Factors As BillFactorItem() = {}

        ''' <summary>The font of the fixed captions and the typed price boxes: the system's own.</summary>
        Private ReadOnly ConstantFontName As String = SystemFonts.DefaultFont.FontFamily.Name
        Public NotInheritable Class CultureInfo
            Public Shared ReadOnly LanguageSetting As String = SystemFonts.DefaultFont.FontFamily.Name
        End Class
        Public NotInheritable Class Fg
            Public Class TableButtonStyle
                ''' <summary>The table buttons' name prefix and font.</summary>
                Public II As String = "TableButton"
                Public JJ As String = SystemFonts.DefaultFont.FontFamily.Name
            End Class
            Public Shared Function US() As TableButtonStyle
                Return New TableButtonStyle
            End Function
        End Class
#End Region

#Region "The retail goods list and the cancelled order's slip"
        Public NotInheritable Class LIBSale
            Public Enum AppModes
                Shop
                Kiosk
            End Enum
            Public Enum FocusMode
                Free
                Keep
            End Enum

            ''' <summary>A good of the retail list with the fields its editor shows.</summary>
            Public Class Good
                Public GoodID, UnitID, TaxCoodClassID, LayOutID, ScoopNumber, PrepTime As Integer
                Public Topic, TopicAr, TopicEn, Description, DescriptionAr, DescriptionEn, Barcode As String
                Public Price, PriceKiosk, OldPrice, DiscountPer, DiscountSpecialPer, SellMaxVal, SellMinVal, StoreMinVal, StoreMinValKisk As Decimal
                Public Active, ActiveKiosk, ActiveNet, BestSelling, CanSerialize, HaveBespoken, ProposedKiosk, Selectable As Boolean
                Public BespokenID, DiscountPers, KioskIDs, LastImageUpdate, PrinterIDs, Prices, StoreIDs, TypeIDs, VendingIDs, WeekPlan As Object
            End Class

            Public Class Options
                Public AppMode As AppModes
                Public BarcodeFocus As FocusMode
                Public PackageBespoke As Boolean
            End Class

            Public Shared Goods As Good() = {}
            Public Shared BespokeItems As Object() = {}
            Public Shared ReadOnly Setting As New Options
            Public Shared TotalPriceX As Decimal

            ''' <summary>Reloads the goods list; none is kept here, so the list in hand stays.</summary>
            Public Shared Sub FillGoodsList(ByVal forceReload As Boolean, ByVal redraw As Boolean)
            End Sub
            Public Shared Function getTableFromDataBase(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared Sub STR_Error_Handler(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class

        Public NotInheritable Class Order
            Public Class OrdInfo
                Public Ord_ID, Ord_Number, Ord_Date, Ord_Count As Integer
                Public Ord_Goods As Object()
                Public IsCanceled As Boolean
            End Class
            Public Class CurrentOrderInfo
                Public cOrder_ID, cOrder_Number, cOrder_Date, GoodsCount As Integer
                Public cOrder_Guid As Guid
                Public Goods As New List(Of Object)
            End Class
            Public Class CurrentPaymentInfo
                Public cPayWay As Integer
            End Class
            Public Class PrintInfo
                Public No_Print As Boolean
            End Class

            Public Shared ReadOnly Cur_Order As New CurrentOrderInfo
            Public Shared ReadOnly Cur_Payment As New CurrentPaymentInfo
            Public Shared ReadOnly Print_Ord_Info As New PrintInfo

            Public Shared Function IsAllowed(ByVal right As Object) As Boolean
                Return Rights.HasAccess(CStr(right))
            End Function

            ''' <summary>Prints an order's slip: its number, date and goods, on the default printer.</summary>
            Public Shared Sub Print_Ord2(ByVal order As OrdInfo)
                Dim lines As New List(Of String) From {CStr(order.Ord_Number), CStr(order.Ord_Date)}
                If order.Ord_Goods IsNot Nothing Then lines.AddRange(order.Ord_Goods.Select(Function(g) CStr(g)))
                ReceiptText.Print(String.Join(vbLf, lines))
            End Sub
        End Class
#End Region

#Region "Receipts, slips and boards"
        ''' <summary>Prints a receipt text started on its own thread ("customer code" & tab & text).</summary>
        Private Sub InvPrintReceiptBefor(ByVal data As Object)
            ReceiptText.Print(CStr(data).Replace(vbTab, vbLf))
        End Sub
        ''' <summary>Prints an archived invoice's text started on its own thread.</summary>
        Private Sub PrintFactorFromACC(ByVal data As Object)
            ReceiptText.Print(CStr(data))
        End Sub
        ''' <summary>Prints the archived invoice of a service number on a day.</summary>
        Private Sub PrintFactorArchive(ByVal service As Long, ByVal dateNumber As Integer)
            ReceiptText.Print(Driver.PrintFactorArchive(CInt(service), 0, dateNumber))
        End Sub
        ''' <summary>After the last invoice is printed the basket takes the focus again.</summary>
        Private Sub AfterPrint(ByVal receiptRequested As Object, ByVal customerCopy As Object)
            DGVSelectedGoods.Focus()
        End Sub

        ''' <summary>The order board: no board is attached here, so a message to it goes nowhere.</summary>
        Public NotInheritable Class Boards
            Public Shared Sub SendToBoard(ByVal message As Object)
            End Sub
        End Class

        ''' <summary>A good's button of the display list adds one of it, as a good's button does.</summary>
        Private Sub OrderAddInDisplay(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim target As Control = CType(If(TypeOf sender Is Button, sender, CType(sender, Control).Parent), Control)
            Dim fields() As String = CStr(target.Tag).Split(New String() {GetTextByKey("SeperateCharacter")}, StringSplitOptions.None)
            AddToDGV(CInt(fields(1)), CInt(fields(1)), fields(0), CULng(CDec(fields(2)) * OrderUnit), 0S, 1D, 0, 0D, 0, CDec(fields(2)))
        End Sub

        ''' <summary>The rows of an order by its id.</summary>
        Private Function ReadOrder(ByVal orderGuid As Guid) As DataTable
            Return A.ExecuteQuery("SELECT * FROM Orders WHERE OrderID = @OrderID", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@OrderID", orderGuid)})
        End Function
#End Region
    End Class

    ''' <summary>The archive of printed invoices, the accounting data reader and the signed-in user's id.</summary>
    Public NotInheritable Class Driver
        Public Shared UserID As Integer
        Public Shared Function ACCDataExtractor(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        ''' <summary>The text of an archived invoice: none is archived on this install.</summary>
        Public Shared Function PrintFactorArchive(ByVal service As Integer, ByVal part As Integer, ByVal dateNumber As Integer) As String
            Return ""
        End Function
    End Class

    ''' <summary>Prints a text, line by line at the left margin, on the default printer or the one named.</summary>
    Public NotInheritable Class ReceiptText
        Public Shared Sub Print(ByVal text As String, Optional ByVal printerName As String = Nothing)
            If String.IsNullOrEmpty(text) Then Exit Sub
            Dim lines() As String = text.Replace(vbCr, "").Split(ControlChars.Lf)
            Using doc As New Drawing.Printing.PrintDocument
                doc.DocumentName = "Receipt"
                If Not String.IsNullOrEmpty(printerName) Then doc.PrinterSettings.PrinterName = printerName
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
                        Using font As New Font(SystemFonts.DefaultFont.FontFamily, 10)
                            Dim y As Single = e.MarginBounds.Top
                            For Each line As String In lines
                                e.Graphics.DrawString(line, font, Brushes.Black, e.MarginBounds.Left, y)
                                y += font.GetHeight(e.Graphics)
                            Next
                        End Using
                    End Sub
                doc.Print()
            End Using
        End Sub
    End Class

    ' A payment's id, payer and way, as the order screens read them.
    Partial Public Class Payment
        Public Id As Integer
        Public PayedBy As String
        Public PayMethod As String
        Public IsFinal As Boolean
    End Class
End Namespace

Namespace RenreNo
    Partial Public Class TouchView

#Region "The finished order (FinalizeOrder): its settings, customer and save"
        Public NotInheritable Class Settings
            ''' <summary>The order being finished.</summary>
            Public Class Order
                Public ID As Guid
                Public Number, CashierID, StationID, OrderStatusID, DeliveryTypeID, CourierID, SaloonID, TableID, PagerNumber, CompanyID, OrderDate, Age As Integer
                Public Discount, DiscountPercent, CourierCost, Tax, TotalPrice As Decimal
                Public Mobile, Description, MelliCode, Note, FullName, FatherName, CompanyName As String
                Public ShowDiscount, IsReturned, IsDeleted, IsChanged, IsCanceled, IsPrinted, IsNewOrder, PreparationPrint, PrintInvoice As Boolean
                Public Items As New List(Of OrderItem)
                Public Payments As Payment()

                ' The order under the names the payment dialog reads it by (SetPayBill_Component).
                Public Property TPrice As Decimal
                    Get
                        Return TotalPrice
                    End Get
                    Set(ByVal value As Decimal)
                        TotalPrice = value
                    End Set
                End Property
                Public Property AddedValueTax As Decimal
                    Get
                        Return Tax
                    End Get
                    Set(ByVal value As Decimal)
                        Tax = value
                    End Set
                End Property
                Public Property PaymentPhrase As String
                    Get
                        Return MelliCode
                    End Get
                    Set(ByVal value As String)
                        MelliCode = value
                    End Set
                End Property
                ''' <summary>The payments already chosen (Nothing when none), read late-bound.</summary>
                Public ReadOnly Property SelectedPayments As Object()
                    Get
                        Return Payments
                    End Get
                End Property
            End Class

            ''' <summary>A customer of the order.</summary>
            Public Class Customer
                Public Code As Integer
                Public CustomerName, Address, Phone, CellPhone As String
                Public DiscountPercent, CourierCost As Decimal
                Public Selected As Boolean
                Public LastVisit As Object
            End Class

            Public Class SavedOrder
                Public Number, CustomerCode As Integer
                Public ID As Guid
            End Class

            Public Class OrderOptions
                Public AutoCallPager, AutoSendSMS, CourierDiscount, CourierPreparationPrint, PriceFromPayment, SelectCourierFromList, SplitItems, SplitWithoutAsking, StockControl, TaxEnabled, TaxPerItem As Boolean
            End Class

            Public Class DateNow
                Public ReadOnly Property Today As Integer
                    Get
                        Return Date.Today.Year * 10000 + Date.Today.Month * 100 + Date.Today.Day
                    End Get
                End Property
            End Class

            Public Shared CurrentOrder As New Order
            Public Shared SelectedCustomer As New Customer
            Public Shared Customers As Customer() = {}
            Public Shared LastSavedOrder As New SavedOrder
            Public Shared ReadOnly Options As New OrderOptions
            Public Shared ReadOnly ServerDate As New DateNow

            Public Shared Function HasPermission(ByVal right As String) As Boolean
                Return Rights.HasAccess(right)
            End Function

            ''' <summary>A courier's name, from the couriers' table.</summary>
            Public Shared Function GetCourierName(ByVal courierID As Integer) As String
                Dim table As DataTable = A.ExecuteQuery("SELECT FullName FROM Curier WHERE CourierID = @CourierID", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@CourierID", courierID)})
                Return If(table Is Nothing OrElse table.Rows.Count = 0, "", CStr(table.Rows(0)(0)))
            End Function

            ''' <summary>Saves the order through the modules' OrderFunctions.AddToOrder and keeps it as the last saved one.</summary>
            Public Shared Sub SaveOrder(ByVal id As Guid, ParamArray details As Object())
                If id = Guid.Empty Then id = Guid.NewGuid()
                OrderFunctions.AddToOrder(id, details)
                LastSavedOrder = New SavedOrder With {.ID = id, .Number = CurrentOrder.Number, .CustomerCode = SelectedCustomer.Code}
            End Sub
        End Class

        ''' <summary>Sends the order to the order list (the modules' OrderFunctions.AddToOrder).</summary>
        Private Sub SendOrder(ByVal id As Guid, ParamArray details As Object())
            OrderFunctions.AddToOrder(id, details)
        End Sub

        ''' <summary>Saves the done button's order as SendOrder sends it.</summary>
        Private Sub SaveOrder(ByVal order As OrderState)
            If order.ID = Guid.Empty Then order.ID = Guid.NewGuid()
            SendOrder(order.ID, 0, order.TableNo, Driver.UserID, order.OrderDate, 0, True, "", "", 0, 0, order.CustomerID, 0, True, False, 0, True, False, "", 0, 0, 0, False, True, False, 0, order.Details, False, Nothing, Nothing, 0)
        End Sub

        ''' <summary>Sends a saved order's text message (the order SMS dialog's job).</summary>
        Private Sub SendSMS(ByVal number As Integer, ByVal id As Guid)
            My.Forms.SMSOrder.OrderNumberTxt.Text = CStr(number)
            My.Forms.SMSOrder.SendSMSButt.PerformClick()
        End Sub

        ''' <summary>The pager of a saved order: no pager device is attached, so none is called.</summary>
        Private Sub CallByPagerNumber(ByVal number As Integer, ByVal id As Guid)
        End Sub
#End Region
    End Class
End Namespace

Namespace A
    ' What the touch screen's FinalizeOrder, order lists and reports read as Globals: the goods,
    ' options, toppings, saloons, pagers and couriers (none loaded until a screen loads them), this
    ' station and user, the last query's failure and the user's report settings.
    Partial Module Globals
        Public Enum AppModes
            Shop
            Kiosk
        End Enum

        Public Class GoodInfo
            Public ID, GroupID, KitchenID As Integer
            Public UnitName, PrinterName, TaxCode, ServiceCode As String
            Public IsService As Boolean
            Public Features As Integer()
        End Class
        Public Class SaloonInfo
            Public ID As Integer
            Public Active As Boolean
        End Class
        Public Class PagerInfo
            Public PagerNumber, SaloonID, Status As Integer
        End Class
        Public Class CourierInfo
            Public ID As Integer
            Public Code As String
        End Class
        Public Class UserReportSetting
            Public ReportsList As String = ""
        End Class
        Public Class Advanced
            Public Bool_ShowSaleBespokens As Boolean
        End Class

        Public Goods As GoodInfo() = {}
        Public ItemOptions As Global.RenreNo.TouchView.ItemOption() = {}
        Public Toppings As Global.RenreNo.TouchView.Topping() = {}
        Public Saloons As SaloonInfo() = {}
        Public Pagers As PagerInfo() = {}
        Public Couriers As CourierInfo() = {}
        Public CurrencyFactor As Decimal = 1
        Public UserID, StationID As Integer
        Public OrdersLoaded As Boolean
        Public ReadOnly UserSetting As New UserReportSetting
        Public ReadOnly AdvancedSettings As New Advanced

        Public ReadOnly Property LastErrorMessage As String
            Get
                Return DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property LastErrorStyle As MsgBoxStyle
            Get
                Return DataAccess.ErrorStyle
            End Get
        End Property
        Public ReadOnly Property LastErrorTitle As String
            Get
                Return DataAccess.ErrorTitle
            End Get
        End Property
        ''' <summary>Whether the store holds this many of an item (item id × 10 + kind): none is counted here, so any amount passes.</summary>
        Public Function CheckInventory(ByVal itemKey As Integer, ByVal warehouseID As Integer, ByVal amount As Decimal, ByRef message As String, ParamArray extra As Object()) As Boolean
            Return True
        End Function

        ''' <summary>Reloads the saloons and pagers; none is kept here, so the lists in hand stay.</summary>
        Public Sub LoadSaloons(ByVal forceReload As Boolean, ByVal redraw As Boolean)
        End Sub

        ''' <summary>The order lists of a day (the modules' OrderFunctions.RefreshOrders).</summary>
        Public Sub SearchControl(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypes As Boolean(), ByVal dateNumber As Integer)
            OrderFunctions.RefreshOrders(forceReload, directPrint, orderTypes)
        End Sub

        ''' <summary>The day before a yyyyMMdd date.</summary>
        Public Function YesterdayDate(ByVal dateNumber As Integer) As Integer
            Dim day As Date = New Date(dateNumber \ 10000, (dateNumber \ 100) Mod 100, dateNumber Mod 100).AddDays(-1)
            Return day.Year * 10000 + day.Month * 100 + day.Day
        End Function
    End Module

End Namespace

Namespace My.Resources
    ''' <summary>The customer searches' SQL, named texts of the program's resources.</summary>
    Friend NotInheritable Class SQL_SelectCustomerTable
        Private Shared Function Text(ByVal name As String) As String
            Return ResourceManager.GetString(name, Culture)
        End Function
        Friend Shared ReadOnly Property SearchCustomer_SelectCustomer As String
            Get
                Return Text("SearchCustomer_SelectCustomer")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchCustomer_SelectCustomer2 As String
            Get
                Return Text("SearchCustomer_SelectCustomer2")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchAddress_SelectFromTelSlip As String
            Get
                Return Text("SearchAddress_SelectFromTelSlip")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchAddress_SelectFromTelSlip2 As String
            Get
                Return Text("SearchAddress_SelectFromTelSlip2")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchAddress_SelectFromTelSlip_Tel1 As String
            Get
                Return Text("SearchAddress_SelectFromTelSlip_Tel1")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchAddress_SelectFromTelSlip2_Tel1 As String
            Get
                Return Text("SearchAddress_SelectFromTelSlip2_Tel1")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchAddress_SelectFromTelSlip2_TEL2 As String
            Get
                Return Text("SearchAddress_SelectFromTelSlip2_TEL2")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchAddress_SelectFromTelSlip2_Tel3 As String
            Get
                Return Text("SearchAddress_SelectFromTelSlip2_Tel3")
            End Get
        End Property
        Friend Shared ReadOnly Property SearchAddress_SelectFromTelSlip2_Tel4 As String
            Get
                Return Text("SearchAddress_SelectFromTelSlip2_Tel4")
            End Get
        End Property
    End Class
End Namespace

Namespace RenreNo
    Partial Public Class SMSOrder
        ''' <summary>
        ''' The branch's order texts and the orders' query: the branch's SMS templates (Sms for a
        ''' printed or delivered order, Sms2 for the others), the first day the texts cover, and the
        ''' database version that decides how that day is written.
        ''' </summary>
        Public NotInheritable Class PO
            Public Enum PrintStatus
                NotPrinted = 0
                Printed = 1
                Delivered = 2
            End Enum

            Public Class BranchTexts
                Public Sms As String = ""
                Public Sms2 As String = ""
            End Class

            Public Class Store
                Public Name As String
                Public MinDBVersion As Integer
                Public ReadOnly Branch As New BranchTexts
            End Class

            Public Shared ReadOnly sa As New Store
            Public Shared BranchID As Integer
            Public Shared DBVersion As Integer
            ''' <summary>The first day (yyyyMMdd) whose orders the texts are sent for.</summary>
            Public Shared DateA As Integer

            Public Shared Function QueryDR(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function

            Public Shared Sub ErrWriter(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class

        Public NotInheritable Class Tools
            ''' <summary>Sends "phone|text" through the program's SMS sender (A.modAPI.SendSMS takes "phone,text").</summary>
            Public Shared Sub SendSMS(ByVal phoneAndText As Object)
                Dim parts() As String = CStr(phoneAndText).Split("|"c)
                A.modAPI.SendSMS(parts(0) & "," & If(parts.Length > 1, parts(1), ""))
            End Sub

            ''' <summary>A yyyyMMdd day as SQL Server's date text ('yyyy-MM-dd').</summary>
            Public Shared Function ToSqlDate(ByVal dateNumber As Integer) As String
                Return "'" & (dateNumber \ 10000).ToString("0000") & "-" & ((dateNumber \ 100) Mod 100).ToString("00") & "-" & (dateNumber Mod 100).ToString("00") & "'"
            End Function
        End Class
    End Class
End Namespace

Namespace A
    ' The payment devices' settings (Db.gSettings) and an invoice line (Db.InvoiceItem), as the
    ' payment dialog reads them.
    Partial Public Module Db
        ''' <summary>
        ''' The card terminals: the appSettings entry PayDeviceBanks of the program's configuration,
        ''' one terminal a '|'-separated entry, each "bank,port type,address or serial line[,port
        ''' or speed[,...]]" (for example "PASARGAD,new,127.0.0.1,18082"); none when it is not set.
        ''' </summary>
        Public Class PaySettings
            Public ReadOnly Property PayDeviceBanks As String()
                Get
                    Dim entry As String = Configuration.ConfigurationManager.AppSettings("PayDeviceBanks")
                    Return If(String.IsNullOrEmpty(entry), New String() {}, entry.Split("|"c))
                End Get
            End Property
            ''' <summary>Whether a terminal's answer is confirmed again (the drivers' new verification): off.</summary>
            Public CallBackHook As Boolean
            ''' <summary>The drivers' test mode and their exchange log: off.</summary>
            Public POSTest, GetLog As Boolean
        End Class

        Public ReadOnly gSettings As New PaySettings

        Public Class InvoiceItem
            Public Quantity, Amount As Decimal
            Public PayBillTypeID As Object
        End Class
    End Module
End Namespace

Namespace RenreNo
    Partial Public Class TouchView
        ''' <summary>The search button looks up the typed order number, as Enter in its box does.</summary>
        Private Sub Search_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Search.Click
            SearchNumber_KeyDown(SearchNumber, New KeyEventArgs(Keys.Enter))
        End Sub

        ''' <summary>
        ''' "Only ready" and "only delivered": the open orders list shows only the orders whose ready
        ''' (delivered) box is ticked; pressing again shows them all.
        ''' </summary>
        Private Sub OnlyMarked_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReadyButt.Click, DeliveryButt.Click
            Dim button As Button = CType(sender, Button)
            Dim column As DataGridViewColumn = If(button Is ReadyButt, CType(ReadyCol, DataGridViewColumn), DeliveryValCol)
            Dim onlyMarked As Boolean = button.Tag Is Nothing
            button.Tag = If(onlyMarked, "on", Nothing)
            DGVOrders.CurrentCell = Nothing
            For Each row As DataGridViewRow In DGVOrders.Rows
                If row.IsNewRow Then Continue For
                Dim marked As Boolean = row.Cells(column.Index).Value IsNot Nothing AndAlso row.Cells(column.Index).Value IsNot DBNull.Value AndAlso CBool(row.Cells(column.Index).Value)
                row.Visible = Not onlyMarked OrElse marked
            Next
        End Sub

        ''' <summary>The goods search box shows only the goods buttons whose caption holds the typed text.</summary>
        Private Sub Txt_GoodTopic_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_GoodTopic.TextChanged
            For Each b As Button In Controls.OfType(Of Button)().Where(Function(c) c.Name.StartsWith("ButtonCont"))
                b.Visible = Txt_GoodTopic.Text = "" OrElse b.Text.Contains(Txt_GoodTopic.Text)
            Next
        End Sub
    End Class
End Namespace

Namespace RenreNo
    Partial Public Class TouchView
        ''' <summary>The pay-bill lines of the open order (the load adds its columns).</summary>
        Private ReadOnly DgvPayBill As New DataTable
        Private ReadOnly MyToolTip As New ToolTip

        ' The columns of the categories' table (GetPLCategoryTable): the query names the node and
        ' its title, and the table adds the node's id and picture.
        Private ReadOnly fd_cnNodeParent As String = "ردیف"
        Private ReadOnly fd_cnNodeName As String = "عنوان"
        Private ReadOnly fdFCnNodeID As String = "FCnNodeID"
        Private ReadOnly fd_cnNodeIDAppOption As String = "cnNodeIDAppOption"

        ''' <summary>The goods categories of a query, with each node's id and an empty picture.</summary>
        Private Function GetPLCategoryTable(ByVal sqlText As String) As DataTable
            Dim table As DataTable = A.ExecuteQuery(sqlText, True)
            If table Is Nothing Then Return Nothing
            table.Columns.Add(fdFCnNodeID, GetType(Integer))
            table.Columns.Add(fd_cnNodeIDAppOption, GetType(Byte()))
            For Each row As DataRow In table.Rows
                row(fdFCnNodeID) = row(fd_cnNodeParent)
            Next
            Return table
        End Function

        ''' <summary>The money unit the totals are shown in.</summary>
        Private ReadOnly Property PrintUnit As String
            Get
                Return CurrencyName
            End Get
        End Property

        ''' <summary>The kitchen queue: no queue figure is kept ("∞"), so the status line stays empty.</summary>
        Public NotInheritable Class QueueState
            Public Shared LastQue As String = "∞"
            Public Shared TodayOrderCount As Integer
        End Class
        Private ReadOnly QueueLineBreak As String = vbCrLf
        Private ReadOnly DivValQueue As Integer = 1
    End Class
End Namespace
