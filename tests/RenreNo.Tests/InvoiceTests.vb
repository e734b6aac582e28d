Imports System.Reflection
Imports RenreNo

''' <summary>The invoice screens: the list, the registration, the payment dialogs, the cost list.</summary>
Public Class InvoiceTests

    Private Shared Sub Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object)
        target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    Private ReadOnly Id As Integer = New Random().Next(1000, 1000000)

    Public Sub New()
        GB.CurrentUser = New GB.UserInfo With {.UserName = "admin", .UserP = "all", .AccessLevel = 0, .PersonalID = 7}
        GB.LoginOK = True
    End Sub

    ''' <summary>A sale of two goods as the editor's save fills the invoice (MainFacture) before it registers it.</summary>
    Private Function Sale() As FactureBasket
        Scalar("INSERT INTO DetailAccounts (ID, Name, Type) SELECT @p0, @p1, 2 WHERE NOT EXISTS (SELECT 1 FROM DetailAccounts WHERE ID = @p0)", Id, "Buyer " & Id)
        Dim f As New FactureBasket With {.FactureTypeID = 1, .FactureTopicID = 5, .FactureDate = PersianDateNow, .TPrice = 3700, .Discount = 100, .Courier = 500, .PTax = 90,
            .F_Consumer = New ConsumerStandard With {.ConsumerID = Id * 10}, .F_PayList = {New Payment With {.PayBillTypeID = 0, .Amount = 4190}}}
        f.Selected_Cus_OP_List.Add(New Cus_OP With {.StuffID = 10, .Count = 2, .UnitPrice = 1500, .FUnitPrice = 3000})
        f.Selected_Cus_OP_List.Add(New Cus_OP With {.StuffID = 20, .Count = 1, .UnitPrice = 700, .FUnitPrice = 700})
        Return f
    End Function

    <Fact>
    Public Sub A_registered_sale_is_listed_by_the_invoice_list_with_its_rows_and_totals()
        Dim saved As DataTable = FS_BuyID(Sale())
        Dim number As Integer = CInt(saved.Rows(0)(0))
        Dim items As DataTable = ReadTable("SELECT StuffID, Number, Price FROM FactureItems WHERE FactureID = @p0 ORDER BY Radif", saved.Rows(0)(1))
        Assert.Equal({"10 2 1500", "20 1 700"}, items.Rows.Cast(Of DataRow).Select(Function(x) String.Format("{0} {1:0} {2:0}", x(0), x(1), x(2))))
        ' The next sale of the year takes the next number.
        Assert.Equal(number + 1, CInt(FS_BuyID(Sale()).Rows(0)(0)))

        Using frm As New FactureForm
            MessageBoxes.Answer(Sub() frm.Show())
            frm.FactureNumberTxt.Text = number.ToString
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.RBOrder.Checked = True)
            Assert.Empty(shown)
            Dim row As DataGridViewRow = Assert.Single(frm.DGVFacture.Rows.Cast(Of DataGridViewRow))
            Assert.Equal(Id * 10, row.Cells(frm.CustomerNameCol.Name).Value)
            Assert.Equal({"3700.00", "100", "4190.00", "90"}, {row.Cells(frm.TPriceCol.Name).FormattedValue, row.Cells(frm.DiscountCol.Name).Value.ToString, row.Cells(frm.PayBillCostCol.Name).FormattedValue, row.Cells(frm.TaxCol.Name).Value.ToString})
            ' The purchases don't list a sale.
            frm.RBPurchase.Checked = True
            Assert.Empty(frm.DGVFacture.Rows)
        End Using
    End Sub

    <Fact>
    Public Sub An_unsettled_sale_is_deleted_from_the_invoice_list_after_its_two_prompts()
        Dim saved As DataTable = FS_BuyID(Sale())
        Using frm As New FactureForm
            MessageBoxes.Answer(Sub() frm.Show())
            frm.FactureNumberTxt.Text = saved.Rows(0)(0).ToString
            MessageBoxes.Answer(Sub() frm.RBOrder.Checked = True)
            Assert.Single(frm.DGVFacture.Rows)
            Assert.Equal(2, MessageBoxes.Answer(Sub() Invoke(frm, "DGVFacture_CellClick", frm.DGVFacture, New DataGridViewCellEventArgs(frm.DelCol.Index, 0)), True).Count)
            Assert.Empty(frm.DGVFacture.Rows)
        End Using
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Factures WHERE FactureID = @p0", saved.Rows(0)(1))))
    End Sub

    <Fact>
    Public Sub Paying_a_registered_sale_in_cash_settles_it()
        Scalar("INSERT INTO DetailAccounts (ID, Name, Type) VALUES (@p0, @p1, 1)", Id + 1, "Cash box " & Id)
        MainFacture = Sale()
        Dim saved As DataTable = FS_BuyID(MainFacture)
        Assert.Equal(4190L, CLng(Scalar("SELECT RestCost FROM Factures WHERE FactureID = @p0", saved.Rows(0)(1))))
        ' Reopened and paid: the pay dialog takes the basket's totals and writes its payments.
        MainFacture.RowID = CType(saved.Rows(0)(1), Guid)
        MainFacture.InvoiceNumber = CLng(saved.Rows(0)(0))
        Using pay As New SetPayBillFacture
            MessageBoxes.Answer(Sub() pay.Show())
            Assert.Equal("4,190", pay.PayPriceTxt.Text)
            Invoke(pay, "OrderItemsPayBillEvent", New ToolStripMenuItem With {.Name = "1", .Tag = Id + 1}, EventArgs.Empty)
            Assert.Equal(DialogResult.OK, pay.DialogResult)
        End Using
        Assert.Equal({"1:500:1", "1:90:2", "1:4190:" & (Id + 1)}, BillFactureBasketItem.Payments.Select(Function(p) p.PayBillTypeID & ":" & p.Amount & ":" & p.AccountID))
        FS_BuyID(MainFacture)
        Dim facture As DataRow = ReadTable("SELECT RestCost, FactureDetails, PayBillTypeID FROM Factures WHERE FactureID = @p0", MainFacture.RowID).Rows(0)
        Assert.Equal(0L, CLng(facture("RestCost")))
        Assert.Equal(1, CInt(facture("PayBillTypeID")))
        Assert.Equal(3, ReadPayments(facture("FactureDetails")).Length)
    End Sub

    <Fact>
    Public Sub Pay_dialog_refuses_a_negative_payment()
        MainFacture = Sale()
        MainFacture.F_PayList = {New Payment With {.PayBillTypeID = 1, .Amount = -10}}
        Using pay As New SetPayBillFacture
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() pay.Show())
            Assert.Single(shown)
            Assert.Equal(0L, MainFacture.F_PayList(0).Amount)
        End Using
    End Sub

    <Fact>
    Public Sub Split_payment_must_balance_the_total_and_adds_the_tax_row()
        Scalar("INSERT INTO DetailAccounts (ID, Name, Type) VALUES (@p0, @p1, 1)", Id + 1, "Cash box " & Id)
        Scalar("INSERT INTO PayBillTypes (PayBillTypeID, Name, DocumentTypeID) SELECT 1, 'Cash', 1 WHERE NOT EXISTS (SELECT 1 FROM PayBillTypes WHERE PayBillTypeID = 1)")
        Scalar("INSERT INTO PayBillTypes (PayBillTypeID, Name, DocumentTypeID) SELECT 5, 'Credit', 1 WHERE NOT EXISTS (SELECT 1 FROM PayBillTypes WHERE PayBillTypeID = 5)")
        MainFacture = Sale()
        MainFacture.F_PayList = Nothing
        Using split As New ComplexPayBillFacture With {.AddedValueTax = 90}
            split.TPriceTxt.Text = "4,100"
            MessageBoxes.Answer(Sub() split.Show())
            split.DGVPayBills.Rows.Add(1L, Nothing, 2000L, Nothing, CLng(Id + 1))
            split.DGVPayBills.Rows.Add(5L, Nothing, 1000L, 14051001L)
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() split.PayComplex.PerformClick())
            Assert.Single(shown)
            Assert.Equal(DialogResult.None, split.DialogResult)
            split.DGVPayBills.Rows(1).Cells(split.AmountCol.Name).Value = 2100L
            MessageBoxes.Answer(Sub() split.PayComplex.PerformClick())
            Assert.Equal(DialogResult.OK, split.DialogResult)
        End Using
        Assert.Equal({"1:2000:" & (Id + 1), "1:90:2", "5:2100:0"}, BillFactureBasketItem.Payments.Select(Function(p) p.PayBillTypeID & ":" & p.Amount & ":" & p.AccountID))
    End Sub

    <Fact>
    Public Sub Split_payment_saves_a_balance_row_of_no_account_on_a_type_14_invoice()
        Scalar("INSERT INTO PayBillTypes (PayBillTypeID, Name, DocumentTypeID) SELECT 6, 'Balance', 1 WHERE NOT EXISTS (SELECT 1 FROM PayBillTypes WHERE PayBillTypeID = 6)")
        MainFacture = Sale()
        MainFacture.F_PayList = Nothing
        ' Without the bank permit the grid gives a type 14 invoice's balance row account 0.
        Using split As New ComplexPayBillFacture With {.FactureTypeID = 14}
            split.TPriceTxt.Text = "4,100"
            MessageBoxes.Answer(Sub() split.Show())
            split.DGVPayBills.Rows.Add(6L, Nothing, 4100L, 14051001L, 0L, "123")
            Assert.Empty(MessageBoxes.Answer(Sub() split.PayComplex.PerformClick()))
            Assert.Equal(DialogResult.OK, split.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub Cost_list_totals_merges_by_ingredient_and_prints()
        Dim facture As Guid = Guid.NewGuid
        Scalar("INSERT INTO Inventory_Ingredient (ID, Topic) VALUES (@p0, 'Flour')", Id)
        Scalar("INSERT INTO Withdrawal_Ingredient (ID, FactureID, IngredientID, Topic, Price, Quantity, TPrice, RecieveDate_Farsi) VALUES (@p0, @p1, @p2, 'Flour', 100, 2, 200, 14050101), (@p3, @p1, @p2, 'Flour', 200, 3, 600, 14050101)", Id, facture, Id, Id + 1)
        Using cost As New SelectedFactureCost With {.FactureID = facture, ._FactureNumber = 12}
            MessageBoxes.Answer(Sub() cost.Show())
            ' The two withdrawals, then the total row.
            Assert.Equal(3, cost.DGVCost.Rows.Count)
            Assert.EndsWith("800", cost.Lb_Total.Text)
            cost.CB_Group.Checked = True
            Assert.Empty(MessageBoxes.Answer(Sub() cost.CB_BaseIntegration.Checked = True))
            ' One merged row at the weighted price with both amounts summed, then the total row.
            Assert.Equal(2, cost.DGVCost.Rows.Count)
            Assert.Equal({"160", "5", "800"}, {CDec(cost.DGVCost.Rows(0).Cells(cost.PriceCol.Name).Value).ToString("0"), CDec(cost.DGVCost.Rows(0).Cells(cost.QuantityCol.Name).Value).ToString("0"), CDec(cost.DGVCost.Rows(0).Cells(cost.TPriceCol.Name).Value).ToString("0")})
            ' The export writes the shown rows tab-separated; the print goes to the printer.
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "cost-" & Id & ".xlsx")
            Answering(file, Sub() cost.Butt_ExcelExport.PerformClick())
            Assert.Contains("Flour" & vbTab, IO.File.ReadAllText(file, Text.Encoding.Unicode))
            Dim before As HashSet(Of String) = PdfPrinter.Existing()
            Answering(file, Sub() cost.But_Print.PerformClick())
            Assert.NotNull(PdfPrinter.PrintedPdf(before, timeoutSeconds:=120))
        End Using
    End Sub
End Class
