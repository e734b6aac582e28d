Imports System.Data.SqlClient
Imports System.Reflection
Imports RenreNo

''' <summary>The invoice screens (issue 6): the list, the registration, the payment dialogs, the cost list.</summary>
Public Class InvoiceTests

    Private Shared Function Sql(ByVal text As String, ParamArray values() As Object) As DataTable
        Using cn As New SqlConnection(Global.My.MySettings.Default.ConnectionString)
            cn.Open()
            Dim cmd As New SqlCommand(text, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim t As New DataTable
            t.Load(cmd.ExecuteReader())
            Return t
        End Using
    End Function

    Private Shared Sub Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object)
        target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' Runs a step and answers what it opens: message boxes are closed, a print preview prints its
    ''' page (its print button), a save dialog (the one with a file name box) saves
    ''' as file.
    ''' </summary>
    Private Shared Sub Answering(ByVal file As String, ByVal action As Action)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If TypeOf f Is PrintPreviewDialog Then
                                                answer.Stop()
                                                With CType(f, PrintPreviewDialog).Document
                                                    .PrintController = New Drawing.Printing.StandardPrintController
                                                    .Print()
                                                End With
                                                f.Close() : answer.Start()
                                            ElseIf f.GetType().Name.Contains("MessageBox") Then
                                                f.Close()
                                            ElseIf f.Modal AndAlso Controls(f).OfType(Of ComboBox)().Any(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown) Then
                                                Controls(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                f.AcceptButton.PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            action()
        End Using
    End Sub

    Private Shared Function Controls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>The PDFs the printer stand-in has written (its queue's folders).</summary>
    Private Shared Function Pdfs() As String()
        Dim folders As New List(Of String) From {"/var/spool/cups-pdf/ANONYMOUS", IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")}
        Return folders.Where(AddressOf IO.Directory.Exists).SelectMany(Function(d) IO.Directory.GetFiles(d, "*.pdf")).ToArray
    End Function

    Private ReadOnly Id As Integer = New Random().Next(1000, 1000000)

    Public Sub New()
        GB.CurrentUser = New GB.UserInfo With {.UserName = "admin", .UserP = "all", .AccessLevel = 0, .PersonalID = 7}
        GB.LoginOK = True
    End Sub

    ''' <summary>A sale of two goods as the editor's save fills the invoice (MainFacture) before it registers it.</summary>
    Private Function Sale() As FactureBasket
        Sql("INSERT INTO DetailAccounts (ID, Name, Type) SELECT @p0, @p1, 2 WHERE NOT EXISTS (SELECT 1 FROM DetailAccounts WHERE ID = @p0)", Id, "Buyer " & Id)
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
        Dim items As DataTable = Sql("SELECT StuffID, Number, Price FROM FactureItems WHERE FactureID = @p0 ORDER BY Radif", saved.Rows(0)(1))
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
    Public Sub Paying_a_registered_sale_in_cash_settles_it()
        Sql("INSERT INTO DetailAccounts (ID, Name, Type) VALUES (@p0, @p1, 1)", Id + 1, "Cash box " & Id)
        MainFacture = Sale()
        Dim saved As DataTable = FS_BuyID(MainFacture)
        Assert.Equal(4190L, CLng(Sql("SELECT RestCost FROM Factures WHERE FactureID = @p0", saved.Rows(0)(1)).Rows(0)(0)))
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
        Dim facture As DataRow = Sql("SELECT RestCost, FactureDetails, PayBillTypeID FROM Factures WHERE FactureID = @p0", MainFacture.RowID).Rows(0)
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
        Sql("INSERT INTO DetailAccounts (ID, Name, Type) VALUES (@p0, @p1, 1)", Id + 1, "Cash box " & Id)
        Sql("INSERT INTO PayBillTypes (PayBillTypeID, Name, DocumentTypeID) SELECT 1, 'Cash', 1 WHERE NOT EXISTS (SELECT 1 FROM PayBillTypes WHERE PayBillTypeID = 1)")
        Sql("INSERT INTO PayBillTypes (PayBillTypeID, Name, DocumentTypeID) SELECT 5, 'Credit', 1 WHERE NOT EXISTS (SELECT 1 FROM PayBillTypes WHERE PayBillTypeID = 5)")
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
    Public Sub Cost_list_totals_merges_by_ingredient_and_prints()
        Dim facture As Guid = Guid.NewGuid
        Sql("INSERT INTO Inventory_Ingredient (ID, Topic) VALUES (@p0, 'Flour')", Id)
        Sql("INSERT INTO Withdrawal_Ingredient (ID, FactureID, IngredientID, Topic, Price, Quantity, TPrice, RecieveDate_Farsi) VALUES (@p0, @p1, @p2, 'Flour', 100, 2, 200, 14050101), (@p3, @p1, @p2, 'Flour', 200, 3, 600, 14050101)", Id, facture, Id, Id + 1)
        Using cost As New SelectedFactureCost With {.FactureID = facture, ._FactureNumber = 12}
            MessageBoxes.Answer(Sub() cost.Show())
            Assert.Equal(2, cost.DGVCost.Rows.Count)
            Assert.EndsWith("800", cost.Lb_Total.Text)
            cost.CB_Group.Checked = True
            Assert.Empty(MessageBoxes.Answer(Sub() cost.CB_BaseIntegration.Checked = True))
            ' One merged row at the weighted price, then the total row.
            Assert.Equal(2, cost.DGVCost.Rows.Count)
            Assert.Equal({"160", "5"}, {CDec(cost.DGVCost.Rows(0).Cells(cost.PriceCol.Name).Value).ToString("0"), CDec(cost.DGVCost.Rows(0).Cells(cost.QuantityCol.Name).Value).ToString("0")})
            ' The export writes the shown rows tab-separated; the print goes to the printer.
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "cost-" & Id & ".xlsx")
            Answering(file, Sub() cost.Butt_ExcelExport.PerformClick())
            Assert.Contains("Flour" & vbTab, IO.File.ReadAllText(file, Text.Encoding.Unicode))
            Dim before As Integer = Pdfs().Length
            Answering(file, Sub() cost.But_Print.PerformClick())
            Dim deadline As Date = Now.AddSeconds(120)
            While Pdfs().Length = before AndAlso Now < deadline
                Threading.Thread.Sleep(500)
            End While
            Assert.True(Pdfs().Length > before)
        End Using
    End Sub
End Class
