Imports System.Data.SqlClient
Imports A

Public Class ModulesTests

    <Fact>
    Public Sub Price_total_counts_each_line_once_more_per_level()
        Dim lines As Db.LineItem() = {
            New Db.LineItem With {.Quantity = 2, .Level = 0},
            New Db.LineItem With {.Quantity = 3, .Level = 1}}
        Assert.Equal(2 + 3 * 2, MainModule.CalculateTotal(lines))
    End Sub

    <Fact>
    Public Sub Branch_closing_is_the_voucher_of_that_branch_and_register()
        ' Branch 1 register 2 and branch 12 register 1 of one year: the first is asked for.
        Dim year As Integer = New Random().Next(1, Integer.MaxValue)
        Using cn As New SqlConnection(Global.My.MySettings.Default.ConnectionString)
            cn.Open()
            Dim cmd As New SqlCommand("INSERT INTO cSystem (SystemId, BranchId, RegisterNo, YearId, Voucher) VALUES (@Id1, 12, 1, @Year, N'branch 12'), (@Id2, 1, 2, @Year, N'branch 1 register 2')", cn)
            cmd.Parameters.AddWithValue("@Id1", Guid.NewGuid())
            cmd.Parameters.AddWithValue("@Id2", Guid.NewGuid())
            cmd.Parameters.AddWithValue("@Year", year)
            cmd.ExecuteNonQuery()
        End Using
        Assert.Equal("branch 1 register 2", cDatabase.GetBranchClosingBytes(year, 2, 1))
    End Sub

    <Fact>
    Public Sub Order_total_takes_line_and_order_discounts_and_adds_tax_on_the_rest()
        Dim line = Function(quantity As Long, price As Decimal, discount As Decimal) New PosDatabase.OrderLine With {
            .RawQuantity = quantity, .PriceAmount = price, .DiscountRate = discount}
        Dim lines = {line(2, 1000, 10), line(1, 500, 0)}
        ' 2 x 1000 less 10% and 500, then 10% off the order: 2070; with 9% tax on that: 2070 + 186.
        Assert.Equal(2070D, SaleInvoices.ComputeLinesTotal(lines, 10))
        SaleInvoices.InvoiceOptions.TaxEnabled = True
        PosDatabase.CurrentStation.VatPercent = 9
        Try
            Dim tax As ULong
            Assert.Equal(2256D, SaleInvoices.ComputeLinesTotal(lines, 10, tax))
            Assert.Equal(186UL, tax)
        Finally
            SaleInvoices.InvoiceOptions.TaxEnabled = False
        End Try
    End Sub

    <Fact>
    Public Sub Per_item_tax_is_taken_on_the_line_after_its_own_discount()
        ' 2 x 1000 less 10% is 1800; 9% tax of the line is 162 (not 180, on the price before the discount).
        Dim lines = {New PosDatabase.OrderLine With {.RawQuantity = 2, .PriceAmount = 1000, .DiscountRate = 10, .TaxRate = 9}}
        SaleInvoices.InvoiceOptions.TaxEnabled = True
        SaleInvoices.InvoiceOptions.TaxPerItem = True
        Try
            Dim tax As ULong
            Assert.Equal(1962D, SaleInvoices.ComputeLinesTotal(lines, 0, tax))
            Assert.Equal(162UL, tax)
        Finally
            SaleInvoices.InvoiceOptions.TaxEnabled = False
            SaleInvoices.InvoiceOptions.TaxPerItem = False
        End Try
    End Sub

    <Fact>
    Public Sub Previous_Persian_day_steps_back_across_months_and_leap_years()
        Assert.Equal(14020314, Utilities.GetPreviousDay(14020315))
        Assert.Equal(14020131, Utilities.GetPreviousDay(14020201))
        Assert.Equal(14020730, Utilities.GetPreviousDay(14020801))
        Assert.Equal(14011229, Utilities.GetPreviousDay(14020101))
        Assert.Equal(14031230, Utilities.GetPreviousDay(14040101))
    End Sub

    <Fact>
    Public Sub An_item_is_saved_new_and_then_updated_by_its_record()
        Dim code As Integer = New Random().Next(1, Integer.MaxValue)
        Dim save = Function(name As String, record As Integer, group As Object) DerivativeModule.saveItem("", "123", name, "", 1UL, 2UL, 5000UL, 7, code, Nothing, 3, 1, 1, 0, 0, Nothing, True, False, False, False, True, 1UL, 1UL, group, 0, Nothing, "1403/01/01", Nothing, Nothing, Nothing, False, False, False, Nothing, 0, Nothing, -1, -1, 0, 1, record, "", "", "", -1, Nothing, Nothing, Nothing, Nothing)
        Assert.True(save("Tea", 0, 4))
        Dim saved As DataRow = ReadTable("SELECT * FROM Item WHERE item_code = @p0", code & "/3").Rows(0)
        Assert.Equal("Tea", saved("itemName"))
        Assert.Equal(4, saved("ig_id"))
        Assert.True(save("Green tea", saved("record_id"), 4))
        Assert.Equal("Green tea", ReadTable("SELECT * FROM Item WHERE record_id = @p0", saved("record_id")).Rows(0)("itemName"))
        ' A new item of no group is saved with none.
        MessageBoxes.Answer(Sub() Assert.True(save("Water", 0, DBNull.Value)))
        Assert.True(IsDBNull(ReadTable("SELECT * FROM Item WHERE item_code = @p0 AND itemName = @p1", code & "/3", "Water").Rows(0)("ig_id")))
    End Sub

    <Fact>
    Public Sub A_sale_s_bills_go_as_enclosed_lists_and_a_credit_payment_leaves_it_unpaid()
        Dim sale As New Sales.SaleObject With {.ctBill_ID = Guid.NewGuid(), .Number = 6, .Description = "sale",
            .Payments = {New Global.RenreNo.Payment With {.PayBillTypeID = 5, .Amount = 350, .RRN = "r1", .AccountID = 7}}}
        sale.Bills.Add(New Sales.SaleBill With {.InvoiceNum = "A1", .Quantity = 1, .Amount = 100, .RRN = "x"})
        sale.Bills.Add(New Sales.SaleBill With {.InvoiceNum = "A2", .Quantity = 2, .Amount = 250, .RRN = "y"})
        Dim saved As DataRow = modDB.SetBillAmountOfSale(sale).Rows(0)
        Assert.Equal("|A1|A2|", saved("InvoiceNum"))
        Assert.Equal("|100|250|", saved("Amount"))
        Assert.Equal("5,350,r1,7,0,,0", saved("Payments"))
        Assert.False(CBool(saved("Paid")))
        ' A sale without payments is saved too, with none listed.
        sale.ctBill_ID = Guid.NewGuid() : sale.Payments = Nothing
        MessageBoxes.Answer(Sub() saved = modDB.SetBillAmountOfSale(sale).Rows(0))
        Assert.Equal("", saved("Payments"))
    End Sub

    <Fact>
    Public Sub A_refund_s_bills_go_negated_with_their_pay_types_as_records()
        Dim request As New PayService.PayRequest With {.TransID = Guid.NewGuid(), .Category = 6,
            .BillTypes = {New Global.RenreNo.Payment With {.PayBillTypeID = 2, .Amount = 350, .RRN = "r", .AccountID = 7, .DueDate = 14030101}}}
        request.Bills.Add(New PosDatabase.BillItem With {.PayType = 1, .Amount = 100, .BatchNo = 1})
        request.Bills.Add(New PosDatabase.BillItem With {.PayType = 2, .Amount = 250, .BatchNo = 1})
        Dim saved As DataRow = Globals.InsertPayTransBill(request).Rows(0)
        Assert.Equal("1,2'", saved("PayType"))
        Assert.Equal("-100,-250'", saved("InvoiceNo"))
        Assert.Equal("2#350#r#7#14030101##0", saved("BillTypeID"))
        Assert.True(IsDBNull(saved("PayTypeID")))
    End Sub

    <Fact>
    Public Sub A_bill_s_payment_goes_with_its_lines_and_payments_listed()
        Dim bill As New SaleInvoices.InvoiceRecord With {.PriceAmount = 350,
            .InvoiceCustomer = New SaleInvoices.CallerCustomer With {.CustomerNumber = 9},
            .InvoicePayments = {New Global.RenreNo.Payment With {.PayBillTypeID = 1, .Amount = 350, .RRN = "r", .AccountID = 7}}}
        bill.InvoiceLines.Add(New PosDatabase.OrderLine With {.GoodsCode = 11, .PriceAmount = 100, .RawQuantity = 1})
        bill.InvoiceLines.Add(New PosDatabase.OrderLine With {.GoodsCode = 12, .PriceAmount = 250, .RawQuantity = 1})
        Dim saved As DataRow = PosDatabase.SavePaymentBill(bill).Rows(0)
        Assert.Equal("11,12", saved("RRNs"))
        Assert.Equal("100,250", saved("DueDates"))
        Assert.Equal("1|350|r|7|0||0", saved("Payments"))
        Assert.Equal(9, saved("UserID"))
    End Sub

    <Fact>
    Public Sub A_bill_s_instalments_go_in_order_of_their_due_dates()
        Dim bill As New SaleInvoices.InvoiceRecord With {.PriceAmount = 350,
            .InvoiceCustomer = New SaleInvoices.CallerCustomer With {.CustomerNumber = 9}}
        bill.InvoiceLines.Add(New PosDatabase.OrderLine With {.GoodsCode = 12, .PriceAmount = 250, .RawQuantity = 1})
        bill.InvoiceLines.Add(New PosDatabase.OrderLine With {.GoodsCode = 11, .PriceAmount = 100, .RawQuantity = 1})
        Dim saved As DataRow = PosDatabase.SavePaymentBill(bill).Rows(0)
        Assert.Equal("100,250", saved("DueDates"))
        Assert.Equal("11,12", saved("RRNs"))
    End Sub
End Class
