Imports RenreNo

''' <summary>The accounting screens: the menu and the ledger dialog.</summary>
Public Class AccountingTests

    ''' <summary>The program's own instance of a form by its name, as My.Forms hands it out.</summary>
    Private Shared Function DefaultForm(ByVal name As String) As Form
        Dim forms As Object = GetType(MenuAccounting).Assembly.GetType("My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    <Fact>
    Public Sub Home_menu_name_opens_the_accounting_menu_whose_buttons_switch_its_tabs()
        ' FirstPage's AccountingButt opens the form named FormsNames.AccountingForm out of My.Forms.
        Dim menu As MenuAccounting = CType(DefaultForm(FormsNames.AccountingForm), MenuAccounting)

        Try
            Assert.Equal(8, menu.TabControl1.TabPages.Count)
            menu.Butt_Click(menu.CodingsButt, EventArgs.Empty)
            Assert.Same(menu.TabCodings, menu.TabControl1.SelectedTab)
            menu.Butt_Click(menu.ChequeButt, EventArgs.Empty)
            Assert.Same(menu.Tab_Treasury, menu.TabControl1.SelectedTab)
            Assert.Equal(Drawing.Color.FromArgb(250, 250, 250), menu.ChequeButt.BackColor)
            Assert.Equal(Drawing.Color.FromArgb(224, 224, 224), menu.CodingsButt.BackColor)
        Finally
            menu.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Cheque_dialog_keeps_the_picked_status_when_the_cashed_box_is_unchecked()
        Dim dialog As New AddTreasury With {.TreasuryType = MenuAccounting.TreasuryTpe.Cheque, .Debit_Credit = False}
        Try
            MessageBoxes.Answer(Sub() dialog.Show())
            Dim statuses As New DataTable
            statuses.Columns.Add("Name") : statuses.Columns.Add("ID", GetType(Integer))
            statuses.Rows.Add("pending", MenuAccounting.TreasuryStatus.Pending) : statuses.Rows.Add("cashed", MenuAccounting.TreasuryStatus.cashed)
            dialog.CB_TreasuryStatus.DisplayMember = "Name"
            dialog.CB_TreasuryStatus.ValueMember = "ID"
            dialog.CB_TreasuryStatus.DataSource = statuses
            MessageBoxes.Answer(Sub() dialog.CB_Withdrawal.Checked = True)
            dialog.CB_TreasuryStatus.SelectedIndex = 0
            MessageBoxes.Answer(Sub() dialog.CB_Withdrawal.Checked = False)
            Assert.Equal(0, dialog.CB_TreasuryStatus.SelectedIndex)
        Finally
            MessageBoxes.Answer(Sub() dialog.Dispose())
        End Try
    End Sub

    ''' <summary>The ledger dialog as the chart's "new ledger" menu item sets it up under group 9xx.</summary>
    Private Shared Function NewLedgerDialog(ByVal parent As Integer, ByVal code As String, ByVal topic As String) As AddLedger
        Dim dialog As New AddLedger With {.CategoryID = 2}
        Dim types As New DataTable
        types.Columns.Add("TypeName") : types.Columns.Add("TypeID", GetType(Integer))
        types.Rows.Add("کالا", 1)
        dialog.CBTypeID.DataSource = types
        dialog.CBTypeID.DisplayMember = "TypeName"
        dialog.CBTypeID.ValueMember = "TypeID"
        Dim parents As New DataTable
        parents.Columns.Add("TypeName") : parents.Columns.Add("TopLedgerID", GetType(Integer))
        parents.Rows.Add("group", parent)
        dialog.CBParent.DataSource = parents
        dialog.CBParent.DisplayMember = "TypeName"
        dialog.CBParent.ValueMember = "TopLedgerID"
        MessageBoxes.Answer(Sub() dialog.Show())
        dialog.CBParent.SelectedValue = parent
        dialog.CBTypeID.SelectedValue = 1
        dialog.TopicTxt.Text = topic
        dialog.LedgerIDTxt.Text = code
        dialog.CBActive.Checked = True
        Return dialog
    End Function

    <Fact>
    Public Sub Ledger_dialog_adds_a_ledger_under_its_group_and_refuses_a_code_of_another_group()
        Dim group As Integer = New Random().Next(100, 999)
        Dim topic As String = "ledger " & Guid.NewGuid().ToString("N")
        Dim dialog As AddLedger = NewLedgerDialog(group, (group * 100 + 1).ToString(), topic)
        Try
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() dialog.SaveButt.PerformClick())
            Assert.Equal({"با موفقیت ذخیره شد"}, shown)
            Assert.Equal(DialogResult.OK, dialog.DialogResult)
            Dim saved As DataTable = ReadTable("SELECT LedgerID, CategoryID, ParentID, TypeID, Active FROM Ledgers WHERE Topic = @p0", topic)
            Assert.Equal(group * 100 + 1, CInt(saved.Rows(0)("LedgerID")))
            Assert.Equal(group, CInt(saved.Rows(0)("ParentID")))
            Assert.Equal(1, CInt(saved.Rows(0)("TypeID")))
        Finally
            dialog.Dispose()
        End Try

        ' The same code again: the database refuses it, and the dialog stays open without OK.
        dialog = NewLedgerDialog(group, (group * 100 + 1).ToString(), "ledger " & Guid.NewGuid().ToString("N"))
        Try
            MessageBoxes.Answer(Sub() dialog.SaveButt.PerformClick())
            Assert.NotEqual(DialogResult.OK, dialog.DialogResult)
            Assert.False(dialog.IsDisposed)
        Finally
            dialog.Dispose()
        End Try

        topic = "ledger " & Guid.NewGuid().ToString("N")
        dialog = NewLedgerDialog(group, ((group + 1) * 100 + 1).ToString(), topic)
        Try
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() dialog.SaveButt.PerformClick())
            Assert.Equal({"شماره حساب انتخابی با گروه حساب هم خوانی ندارد"}, shown)
            Assert.False(dialog.IsDisposed)
            Assert.Equal(0, ReadTable("SELECT LedgerID FROM Ledgers WHERE Topic = @p0", topic).Rows.Count)
        Finally
            dialog.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Detail_chart_adds_an_account_under_its_group_with_the_next_code_and_refuses_another_group_s_code()
        ' The detail tree's "Add new sub account" item on a cost centre (group 6), with an active ledger to put it under.
        Dim topic As String = "centre " & Guid.NewGuid().ToString("N")
        Scalar("DELETE FROM Ledgers WHERE LedgerID = 99901; INSERT INTO Ledgers (LedgerID, Topic) VALUES (99901, @p0)", "ledger")
        Dim menu As New MenuAccounting
        Dim code As String = Nothing
        Dim filler As New Timer With {.Interval = 200}
        AddHandler filler.Tick,
            Sub()
                Dim dialog As AddDetailAccount = Application.OpenForms.OfType(Of AddDetailAccount)().FirstOrDefault()
                If dialog Is Nothing OrElse Not dialog.Visible Then Return
                filler.Stop()
                code = dialog.DetailAccountIDTxt.Text
                dialog.TopicTxt.Text = topic
                dialog.DetailAccountIDTxt.Text = "5" & code.Substring(1)
                dialog.SaveButt.PerformClick()
                dialog.DetailAccountIDTxt.Text = code
                dialog.SaveButt.PerformClick()
                If dialog.DialogResult <> DialogResult.OK Then dialog.Close()
            End Sub
        Try
            filler.Start()
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() GetType(MenuAccounting).GetMethod("AddNewLineDetailAccount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {New ToolStripMenuItem With {.Tag = "6"}, EventArgs.Empty}))
            Assert.Equal({"اولین عدد شناسه حساب با نوع حساب همخوانی ندارد", "شناسه حساب در سرفصل اصلی ثبت گردید"}, shown.Take(2))
            Assert.StartsWith("6", code)
            Dim saved As DataTable = ReadTable("SELECT ID, Name, Type, ParentID, LevelID, LedgerID FROM DetailAccounts WHERE Topic = @p0", topic)
            Assert.Equal(1, saved.Rows.Count)
            Assert.Equal(CInt(code), CInt(saved.Rows(0)("ID")))
            Assert.Equal(topic, saved.Rows(0)("Name"))
            Assert.Equal({2, 6, 2}, {CInt(saved.Rows(0)("Type")), CInt(saved.Rows(0)("ParentID")), CInt(saved.Rows(0)("LevelID"))})
            Assert.False(IsDBNull(saved.Rows(0)("LedgerID")))
        Finally
            filler.Dispose()
            menu.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Stores_stock_double_click_opens_that_store_s_goods()
        Dim menu As New MenuAccounting
        Try
            Dim stores As New DataTable
            stores.Columns.Add("ID", GetType(Integer)) : stores.Columns.Add("Name")
            stores.Rows.Add(1, "first") : stores.Rows.Add(3, "third")
            menu.CBStoreInventory.DisplayMember = "Name" : menu.CBStoreInventory.ValueMember = "ID"
            menu.CBStoreInventory.DataSource = stores
            Dim stock As New DataTable
            stock.Columns.Add(menu.StoreIDCol.DataPropertyName, GetType(Integer))
            stock.Rows.Add(1) : stock.Rows.Add(3)
            menu.DGV_MainInventory.DataSource = stock
            Dim raise As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            MessageBoxes.Answer(Sub() raise.Invoke(menu.DGV_MainInventory, {New DataGridViewCellEventArgs(0, 1)}))
            Assert.Equal(3, menu.CBStoreInventory.SelectedValue)
            Assert.Equal(1, menu.CBStoreInventory.Tag)
        Finally
            menu.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Wage_break_shares_the_amount_among_the_invoices_and_not_their_totals_row()
        Dim menu As New MenuAccounting
        ' The amount to share, then the overhead's prompt is cancelled.
        Dim prompts As Integer = 0
        Dim filler As New Timer With {.Interval = 200}
        AddHandler filler.Tick,
            Sub()
                Dim prompt As theInputBox = Application.OpenForms.OfType(Of theInputBox)().FirstOrDefault()
                If prompt Is Nothing OrElse Not prompt.Visible Then Return
                prompts += 1
                If prompts = 1 Then prompt.InputTxt.Text = "100" : prompt.OKButt.PerformClick() Else prompt.Close()
            End Sub
        Try
            ' A year picked fills its months (with no fiscal years kept, from 1 to 12).
            GetType(MenuAccounting).GetField("DatesDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(menu, New DataTable)
            For Each box As ComboBox In {menu.YEARCOMBOS, menu.YEARCOMBOF}
                box.Items.Add("1403") : box.SelectedIndex = 0
            Next
            menu.MONTHCOMBOS.SelectedIndex = 0 : menu.MONTHCOMBOF.SelectedIndex = 11
            menu.DAYCOMBOS.Text = "01" : menu.DAYCOMBOF.Text = "30"
            Dim factures As New DataTable
            For Each column As DataGridViewColumn In {menu.FactureIDCol, menu.Col_Manhour, menu.Col_Cost, menu.Col_WagesCost, menu.TPriceCol, menu.Col_OverHeadCost}
                factures.Columns.Add(column.DataPropertyName, GetType(Object))
            Next
            ' Two invoices' costs and the totals row, which has no invoice.
            factures.Rows.Add(Guid.NewGuid(), DBNull.Value, 1) : factures.Rows.Add(Guid.NewGuid(), DBNull.Value, 3) : factures.Rows.Add(DBNull.Value, DBNull.Value, 4)
            ' A list of invoices, with no row for a new one.
            menu.DGV_Facture.AllowUserToAddRows = False
            menu.DGV_Facture.DataSource = factures
            filler.Start()
            ' Not by hours: by cost.
            MessageBoxes.Answer(Sub() Press(menu.Butt_HeadBreak))
            Assert.Equal({25.0, 75.0}, {CDbl(factures.Rows(0)(3)), CDbl(factures.Rows(1)(3))})
            Assert.True(IsDBNull(factures.Rows(2)(3)))
        Finally
            filler.Dispose()
            menu.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Chart_print_sends_the_ledgers_to_the_printer()
        Dim topic As String = "pl" & New Random().Next(100000, 999999)
        Scalar("DELETE FROM Ledgers WHERE LedgerID = 1; INSERT INTO Ledgers (LedgerID, Topic) VALUES (1, @p0)", topic)
        Dim before As HashSet(Of String) = PdfPrinter.Existing()
        Dim menu As New MenuAccounting
        Try
            ' The print's preview: printed as .NET's print button does (Mono's does nothing), then closed.
            Answering(Nothing, Sub() Press(menu.PrintCodingButt))
            ' The first ledger's topic is in the PDF's text.
            Assert.NotNull(PdfPrinter.PrintedPdf(before, containing:=topic))
        Finally
            menu.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Invoice_type_with_no_not_balanced_marking_counts_as_balanced()
        Dim menu As New MenuAccounting
        Try
            Dim types As New DataTable
            types.Columns.Add("ID", GetType(Integer)) : types.Columns.Add("Name")
            types.Columns.Add("ApprovedPosition999", GetType(Boolean)) : types.Columns.Add("NotBalanced999", GetType(Boolean))
            types.Rows.Add(999, "type", True, False)
            menu.DT_FactureTypes = types
            menu.CBFactoreType.DisplayMember = "Name" : menu.CBFactoreType.ValueMember = "ID"
            menu.CBFactoreType.DataSource = types
            menu.CBFactoreType.SelectedValue = 999
            Assert.True(CBool(GetType(MenuAccounting).GetField("Balanced", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(menu)))
        Finally
            menu.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Codings_groups_box_lists_the_picked_group_s_ledgers()
        Dim menu As New MenuAccounting
        Try
            Dim coding As New DataTable
            coding.Columns.Add("ID", GetType(Integer)) : coding.Columns.Add("NameCodding") : coding.Columns.Add("IDParentParent", GetType(Integer))
            coding.Rows.Add(101, "cash", 1) : coding.Rows.Add(201, "sales", 2) : coding.Rows.Add(202, "returns", 2)
            menu.DT_Codding = coding
            Dim groups As New DataTable
            groups.Columns.Add("ID", GetType(Integer)) : groups.Columns.Add("Name")
            groups.Rows.Add(1, "assets") : groups.Rows.Add(2, "income")
            menu.CBGroups.DisplayMember = "Name" : menu.CBGroups.ValueMember = "ID"
            menu.CBGroups.DataSource = groups
            menu.CBGroups.SelectedValue = 2
            Assert.Equal({"sales", "returns"}, menu.CBtotal.Items.Cast(Of Object)().Select(Function(item) menu.CBtotal.GetItemText(item)))
        Finally
            menu.Dispose()
        End Try
    End Sub
End Class
