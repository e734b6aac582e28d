Imports A
Imports RenreNo

''' <summary>
''' The modules' Reports.PrintBarcode: an order row of the touch screen's lists read into
''' the order in hand, as the order view (SelectedOrder) and the touch screen call it.
''' </summary>
Public Class OrderRowTests

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
    End Sub

    ''' <summary>
    ''' The row's id, amounts, code and its payments ("type:amount:rrn:account[:due]" entries) come
    ''' into the order in hand, and its code shows under the order-items title; the goods are read
    ''' by hidden column names, so the reading stops there, logged, with no goods table. The order
    ''' view names no list; the touch screen names the row's list, and the row is then read into a
    ''' row of the paid list's table.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("DGVPayBillOrders")>
    Public Sub An_order_row_brings_its_payments_amounts_and_code_and_stops_at_its_goods(ByVal list As String)
        Dim paidList As New DataTable
        For Each name As String In {"ordBarcode", "ordCheckPayedAmount", "ordPropertyOrderManualCount", "ordReferencePhone", "ordNoQuality",
                                    "ProdfldReferenceNumber", "prdProductsCount", "ordDiscount", "ordHasDiscountCode", "ordHasFreeShipping", "ordWrittenOffPriceInfo"}
            paidList.Columns.Add(name)
        Next
        SalesForms.OrdersForm.DGVPayBillOrders.DataSource = paidList
        Reports.CurrentOrder = New Reports.OrderInHand
        Using frm As New Form, grid As New DataGridView
            frm.Controls.Add(grid)
            For Each name As String In {"ordBarcode", "ordCheckPayedAmount", "ordPropertyOrderManualCount", "ordHasFreeShipping",
                                        "ordHasDiscountCodeAmount", "ProdfldReferenceNumberIND", "ordcount", "prdBrand", "resID",
                                        "ordUserID", "ordPayBillID", "ordDiscount", "ordPrice", "ordDescription",
                                        "ordWrittenOffPriceInfo", "offID"}
                grid.Columns.Add(name, name)
            Next
            grid.Rows.Add(False, True, 0, 0, "A12", 2, 3, 0, 4711, 9, "1:5000:R1:7,5:20000::3:14030105", "1500ع", "26500", "no onions", "12:40", DBNull.Value)
            Dim status As New TextBox, total As New TextBox, discount As New TextBox, code As New TextBox, tax As New TextBox

            Dim items As DataTable = Nothing
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() items = Reports.PrintBarcode(list, grid.Rows(0), grid, status, total, discount, code, tax))

            Assert.Equal(4711, CInt(Reports.CurrentOrder.OrderID))
            Assert.Equal(1500, Reports.CurrentOrder.Discount)
            Assert.Equal(26500, Reports.CurrentOrder.Price)
            Assert.Equal({1, 5}, Reports.CurrentOrder.Payments.Select(Function(p) p.PayBillTypeID))
            Assert.Equal({5000L, 20000L}, Reports.CurrentOrder.Payments.Select(Function(p) p.Amount))
            Assert.Equal("R1", Reports.CurrentOrder.Payments(0).RRN)
            Assert.Equal(14030105, Reports.CurrentOrder.Payments(1).DueDate)
            Assert.Equal(0, Reports.CurrentOffer.OfferID)
            Assert.Equal(Str_Language_Txt(157) & vbCrLf & "کد سفارش:A12 ", code.Text)
            Assert.Equal("12:40", SalesForms.OrdersForm.OrderTimeTxt.Text)
            Assert.Null(items)
            Assert.Single(shown)
        End Using
    End Sub
End Class
