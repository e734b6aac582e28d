' Lets a report form search for customers and open order, customer and item details from clicks on
' its report grids. Typing a name and pressing Enter opens the SelectCustomer dialog, and the
' chosen code fills CustomerCodeVal. Any change to CustomerCodeVal looks the customer name up
' again from the customer table. Clicks on cells in DGVReport or DGVOrders either open a detail
' dialog or change the filter controls and rerun Search_Click. Setting CBCompany, CustomerCodeVal
' or CBVitamineh from code raises the other handlers here as a side effect.
Imports CalraRel
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because And binds tighter than Or in VB, the test is (both checked) or (neither checked). So
    ''' the three CBGood combos and their labels show only when exactly one of CBVitamineh and
    ''' CBElse is checked.
    ''' </summary>
    Private Sub CBVitamineh_CheckedChanged(sender As Object, e As System.EventArgs) Handles CBVitamineh.CheckedChanged
        If CBVitamineh.Checked And CBElse.Checked Or Not CBVitamineh.Checked And Not CBElse.Checked Then
            CBGood1.Visible = False : CBGood2.Visible = False : CBGood3.Visible = False : Label20.Visible = False : Label21.Visible = False : Label9.Visible = False
        Else
            CBGood1.Visible = True : CBGood2.Visible = True : CBGood3.Visible = True : Label20.Visible = True : Label21.Visible = True : Label9.Visible = True
            CBElse.Visible = True
        End If
    End Sub

    Private Sub CustomerCodeVal_ValueChanged(sender As Object, e As System.EventArgs) Handles CustomerCodeVal.ValueChanged
        ' Looks up the customer whose CustomerCode equals the new value and takes its first column
        ' as the name. If no row matches, for example code 0 after a reset, the name box is
        ' cleared.
        Dim dt As DataTable = fillCombo(MANAGER_TBLCUSTOMER_TABLENAME & " WHERE CustomerCode = " & CustomerCodeVal.Value, True, True, True, 30UI, False, True)
        If dt.Rows.Count = 0 Then
            CustomerNameTxt.Text = ""
            Exit Sub
        End If
        CustomerNameTxt.Text = dt.Rows(0)(0)
    End Sub


    Private Sub CustomerTxt_KeyDown(sender As System.Windows.Forms.TextBox, e As System.Windows.Forms.KeyEventArgs) Handles CustomerNameTxt.KeyDown
        If e.KeyCode <> Keys.Return Then Exit Sub
        ' Text made only of backspace characters, ChrW(8), counts as empty and opens no search.
        If sender.Text.Replace(ChrW(8), "") = "" Then Exit Sub
        ' ShowDialog fails on a form that is already visible, so any open SelectCustomer is closed
        ' before it is set up again.
        SelectCustomer.Close()
        ' In VB a checked box converts to -1, so each negation adds 1. Legal alone gives 1 Mod 2 =
        ' 1 and sets Company. Both checked gives 2 Mod 2 = 0, and neither gives 0, so both fall
        ' back to Non.
        If (-CB_Legal.Checked - CB_Natural.Checked) Mod 2 = 1 Then
            If CB_Legal.Checked Then SelectCustomer.theTypeID = SelectCustomer.TypeID.Company
            If CB_Natural.Checked Then SelectCustomer.theTypeID = SelectCustomer.TypeID.Customer
        Else
            SelectCustomer.theTypeID = SelectCustomer.TypeID.Non
        End If
        SelectCustomer.SearchCustomerTxt.Text = sender.Text
        ' Runs the search before the dialog opens, so it shows already filtered by the typed text.
        SelectCustomer.Searchtxt_Click(SelectCustomer.SearchCustomerTxt, Nothing)
        If SelectCustomer.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Setting the code raises CustomerCodeVal_ValueChanged, which fills the name from the
            ' database. The next line then replaces that name with FullName from the row picked in
            ' the dialog.
            CustomerCodeVal.Value = SelectCustomer.CustomerCode
            CustomerNameTxt.Text = SelectCustomer.ro("FullName")
        End If
    End Sub

    Private Sub CustomerType_CheckedChanged(sender As System.Windows.Forms.ComboBox, e As System.EventArgs) Handles CBCompany.SelectedIndexChanged, CBCompanyPartner.SelectedIndexChanged
        ' Resets the customer code to 0. When the value actually changes,
        ' CustomerCodeVal_ValueChanged runs and clears the name unless a customer has code 0.
        CustomerCodeVal.Value = 0
    End Sub

    Private Sub DGWOrder_CellDoubleClick(sender As System.Windows.Forms.DataGridView, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVReport.CellClick, DGVOrders.CellClick
        ' Header clicks have row or column index -1 and are ignored.
        If e.RowIndex <= -1 OrElse e.ColumnIndex <= -1 Then Exit Sub
        ' The clicked column's name picks the action: open an order, open a customer's orders,
        ' drill into a topic, or load a customer into the filters.
        If sender.Columns(e.ColumnIndex).Name = OrderNumberCol.Name Then
            SelectedOrder.Close()
            ' The dialog treats the ID as a purchase or an order depending on CB_Purchase.
            SelectedOrder.OrderID = sender.Rows(e.RowIndex).Cells(OrderIDCol.Name).Value
            If CB_Purchase.Checked Then
                SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Purchase
            Else
                SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Order
            End If
            SelectedOrder.ShowDialog()
        ElseIf sender.Columns(e.ColumnIndex).Name = CustomerNameCol.Name Then
            If sender.Rows(e.RowIndex).Cells(CustomerNameCol.Name).Value IsNot Nothing Then
                Dim InfaortCust As String
                ' INFARTCUST chooses which order table is queried. Its name, minus the last
                ' character, is used as the table qualifier in the WHERE clause.
                If INFARTCUST Then
                    InfaortCust = MANAGER_TBLORDER_INFARTCUST_TABLENAME
                Else
                    InfaortCust = MANAGER_TBLORDER_TABLENAME
                End If
                Dim temp As DataTable
                ' The customer ID is used only when the row has no order ID and has a customer ID.
                ' Otherwise the order ID is used, and a row with neither does nothing.
                If (sender.Rows(e.RowIndex).Cells(OrderIDCol.Name).Value Is DBNull.Value AndAlso Not IsNullValue(sender.Rows(e.RowIndex).Cells(CustomerIDCol.Name).Value)) Then
                    temp = fillCombo("SELECT fascia_cliente_fatt,fascia_cliente_consegna FROM " & InfaortCust & " WHERE " & InfaortCust.Substring(0, InfaortCust.Length - 1) & ".AutoNum = " _
                    & sender.Rows(e.RowIndex).Cells(CustomerIDCol.Name).Value.ToString & ";", True, True, True, 30UI, False, True)
                ElseIf sender.Rows(e.RowIndex).Cells(OrderIDCol.Name).Value IsNot DBNull.Value Then
                    temp = fillCombo("SELECT fascia_cliente_fatt,fascia_cliente_consegna FROM " & InfaortCust & " WHERE " & InfaortCust.Substring(0, InfaortCust.Length - 1) & ".AutoNum = " _
                    & sender.Rows(e.RowIndex).Cells(OrderIDCol.Name).Value.ToString & ";", True, True, True, 30UI, False, True)
                Else
                    Exit Sub
                End If
                If temp.Rows.Count > 0 AndAlso temp.Rows(0)(0) IsNot DBNull.Value Then
                    ' If no row comes back, CustomerIDrunning keeps whatever value it had before,
                    ' and that value is passed to CustomerOrders below.
                    CustomerIDrunning = temp.Rows(0)(1)
                End If
                If TabControl2.TabPages.Contains(TabIngredient) AndAlso temp.Rows.Count > 0 AndAlso temp.Rows(0)(0) IsNot DBNull.Value Then
                    ' Setting CBCompany also raises CustomerType_CheckedChanged, which resets
                    ' CustomerCodeVal to 0 before the ingredient search runs.
                    CBCompany.SelectedValue = temp.Rows(0)(0)
                    Search_Click(SearchIngredient, Nothing)
                End If
                CustomerOrders.Close()
                If CurrentSettings.WINDOW_LANGUAGE = LANGUAGES.Italian Then
                    CustomerOrders.Text = "Italiano"
                End If
                CustomerOrders.CustomerIDTxt.Text = CustomerIDrunning.ToString
                CustomerOrders.FullNameTxt.Text = sender.Rows(e.RowIndex).Cells(CustomerNameCol.Name).FormattedValue
                ' Each date range is packed as year*10000 + month*100 + day. For example, month 5
                ' and day 7 add 507 to the year times 10000.
                CustomerOrders.IDate = CInt(YEARCOMBOS.Text * 10000 + MONTHCOMBOS.Text * 100 + DAYCOMBOS.Text)
                CustomerOrders.FDate = CInt(YEARCOMBOF.Text * 10000 + MONTHCOMBOF.Text * 100 + DAYCOMBOF.Text)
                CustomerOrders.ShowDialog()
            End If
        ElseIf sender.Columns(e.ColumnIndex).Name = TopicCol_.Name Then

            ' AutoSelected stays True while this branch changes selections, and it is set to False
            ' right before each search it starts.
            AutoSelected = True
            If CBLedger.Checked Then
                If sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value IsNot DBNull.Value Then
                    CB_Ledger.SelectedValue = sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value
                    AutoSelected = False
                    Search_Click(SearchIngredient, Nothing)
                End If
            Else
                ' When no type filter is selected on the current tab, the clicked ID becomes that
                ' type filter. A filled filter instead narrows to the single good or ingredient.
                If TabControl2.SelectedTab Is TabGood AndAlso CB_GoodType.SelectedValue Is Nothing Then
                    If sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value IsNot DBNull.Value Then
                        CB_GoodType.SelectedValue = sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value
                        ' Processes pending window messages, so events raised by the new selection
                        ' are handled before the goods search runs.
                        Application.DoEvents()
                        AutoSelected = False
                        Search_Click(SearchGoods, Nothing)
                    End If
                ElseIf TabControl2.SelectedTab Is TabIngredient AndAlso CB_IngredientType.SelectedValue Is Nothing Then
                    If sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value IsNot DBNull.Value Then
                        CB_IngredientType.SelectedValue = sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value
                        AutoSelected = False
                        Search_Click(SearchIngredient, Nothing)
                    End If
                Else
                    If TabControl2.SelectedTab Is TabGood Then
                        CBGoodType.Checked = False
                        ' CBElse is cleared before CBVitamineh is checked, so the CBVitamineh
                        ' handler sees exactly one checked and shows CBGood1 to CBGood3.
                        CBElse.Checked = False
                        CBVitamineh.Checked = True
                        CBOrderSeverance.Checked = True
                        RBAllGoods.Checked = True
                        CBGood.SelectedValue = sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value
                        ' Integer division drops the last digit: ID 123 selects 12 in CBGood1.
                        CBGood1.SelectedValue = sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value \ 10
                        AutoSelected = False
                        ' SelectedValue stays Nothing when no item has that value, and then the
                        ' order search is skipped.
                        If CBGood.SelectedValue IsNot Nothing Then Search_Click(SearchOrder, Nothing)
                        Search_Click(SearchGoods, Nothing)
                    ElseIf TabControl2.SelectedTab Is TabIngredient AndAlso RBIngredient.Checked Then
                        CBIngredientType.Checked = False
                        CB_SpecificIngredient.Checked = True
                        CBCustomers.Checked = True
                        ' The ingredient ID times 10 is used as a good ID: ingredient 12 selects
                        ' good 120.
                        CBGood.SelectedValue = sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value * 10
                        CBIngredient.SelectedValue = sender.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value
                        If CBGood.SelectedValue IsNot Nothing Then Search_Click(SearchOrder, Nothing)
                        Search_Click(SearchIngredient, Nothing)
                    End If
                End If
            End If
        ElseIf sender.Columns(e.ColumnIndex).Name = OrderDateCol.Name Then
        ElseIf sender.Columns(e.ColumnIndex).Name = CustomerNameCol_.Name Then
            If sender.Rows(e.RowIndex).Cells(CustomerNameCol_.Name).Value IsNot Nothing Then
                Dim InfaortCust As String
                If INFARTCUST Then
                    InfaortCust = MANAGER_TBLORDER_INFARTCUST_TABLENAME
                Else
                    InfaortCust = MANAGER_TBLORDER_TABLENAME
                End If
                ' Unlike the CustomerNameCol branch, this lookup always uses the customer ID cell.
                Dim temp As DataTable = fillCombo("SELECT fascia_cliente_fatt,fascia_cliente_consegna FROM " & InfaortCust & " WHERE " & InfaortCust.Substring(0, InfaortCust.Length - 1) & ".AutoNum = " _
                                                  & sender.Rows(e.RowIndex).Cells(CustomerIDCol_.Name).Value.ToString & ";", True, True, True, 30UI, False, True)
                If temp.Rows.Count > 0 AndAlso temp.Rows(0)(0) IsNot DBNull.Value Then
                    ' Setting the code raises CustomerCodeVal_ValueChanged, which fills the name
                    ' before the order search runs.
                    CustomerCodeVal.Value = temp.Rows(0)(0)
                    CustomerIDrunning = temp.Rows(0)(1)
                    Search_Click(SearchOrder, Nothing)
                End If
            End If
        End If
    End Sub

End Class
End Namespace
