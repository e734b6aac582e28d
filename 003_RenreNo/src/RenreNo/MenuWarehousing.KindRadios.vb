' Reloads the warehousing form's store and item combo boxes when the user switches between goods
' and ingredients or between operations, and checks edits in its grids. The stuff-type handler
' branches on which radio group raised the event. The first group fills source and destination
' stores for an operation, the second fills the report store list and reruns the search, and the
' third fills the inventory store list. The operation handler rearranges panels, then calls the
' stuff-type handler and the store-change handler so the lists follow the new operation.
' Warehouse_Good and Warehouse_Ingredient are dereferenced by every branch, so both must be loaded
' before any radio event fires.
Imports Newtonsoft.Json
Imports RenreNo.Main
Imports CalraRel

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits Form

    ''' <summary>
    ''' Set from whichever goods button is checked in the group that raised the event; True selects
    ''' the goods side and False the ingredient side.
    ''' </summary>
    Dim GoodWarehouse As Boolean
    Dim Warehouse_Good As DataTable
    Dim Warehouse_Ingredient As DataTable
    ''' <summary>
    ''' Two saved positions that transfer and return swap between CBStore and CBStoreTo, so each
    ''' combo takes the other's place when the operation changes.
    ''' </summary>
    Dim OldLocationIngredientStoresInTransfer As Point
    Dim OldLocationGoodStoresInTransfer As Point

    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as the one being checked; only
    ''' the first group's branch filters on sender.Checked, so the other two branches rebuild their
    ''' lists once per event and the last event wins.
    ''' </summary>
    Private Sub RBStuffType_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RBGood.CheckedChanged, RBGood1.CheckedChanged, RBGood2.CheckedChanged, RBIngredient.CheckedChanged, RBIngredient1.CheckedChanged, RBIngredient2.CheckedChanged
        Dim UserStores As DataTable = Nothing
        If sender.Name = "" Then
        Else
            Dim Stores As DataTable
            If sender.Checked And (sender.Name = RBGood.Name Or sender.Name = RBIngredient.Name) Then
                CBStore.Enabled = True
                CBStoreTo.Enabled = True
                GoodWarehouse = RBGood.Checked
                If sender.Name = RBGood.Name Then
                    Stores = Warehouse_Good
                    ' For non-admins, loads only the stores tied to the current user, passing the
                    ' user ID as hexadecimal text.
                    If Not Main.IsAdmin Then UserStores = CType(Common.ExecuteQuery("" & Hex(Main.CurrentUser.ID) & "", True, True, True, 30UI, False, True), DataTable)
                End If
                ' Falls back to ingredient stores when there are no goods stores; for example,
                ' with RBGood checked and Warehouse_Good at 0 rows, Stores becomes
                ' Warehouse_Ingredient while GoodWarehouse stays True.
                If sender.Name <> RBGood.Name OrElse Stores.Rows.Count = 0 Then
                    Stores = Warehouse_Ingredient
                    If Not Main.IsAdmin Then UserStores = CType(Common.ExecuteQuery("" & Hex(Main.CurrentUser.ID) & "", True, True, True, 30UI, False, True), DataTable)
                End If
                ' A fresh BindingContext keeps CBStore from sharing a currency manager with
                ' CBStoreTo when both are bound to the same table; otherwise selecting in one
                ' combo would move the other.
                CBStore.BindingContext = New BindingContext()
                ' A non-admin returning goods chooses the source only from their own stores; a
                ' list with a single row leaves nothing to choose, so the combo is locked.
                If Not Main.IsAdmin AndAlso RB_Return.Checked Then
                    CBStore.DataSource = UserStores
                    If UserStores.Rows.Count = 1 Then CBStore.Enabled = False
                Else
                    CBStore.DataSource = Stores
                    If Stores.Rows.Count = 1 Then CBStore.Enabled = False
                End If
                CBStore.ValueMember = ""
                CBStore.DisplayMember = ""
                ' Clearing to DBNull first means a stale selection does not survive when
                ' DefaultStoreID is absent from the new list, so the fallbacks below can detect
                ' Nothing.
                CBStore.SelectedValue = DBNull.Value
                CBStore.SelectedValue = Common.Settings.DefaultStoreID
                If CBStore.SelectedValue Is Nothing AndAlso Stores.Rows.Count > 0 Then CBStore.SelectedValue = Stores.Rows(0)("")
                ' DoEvents lets pending binding work finish; if the selection is still empty, the
                ' first store is chosen and the timer retries the default store later.
                Application.DoEvents()
                If CBStore.SelectedValue Is Nothing AndAlso Stores.Rows.Count > 0 Then
                    CBStore.SelectedValue = Stores.Rows(0)("")
                    TimerCBStore.Enabled = True
                    TimerCBStore.Start()
                End If
                ' The destination list mirrors the source rules: own stores for a non-admin
                ' transfer, the full list for an admin transfer, otherwise a filtered subset; when
                ' the filter matches nothing, CBStoreTo keeps its previous DataSource.
                If Not Main.IsAdmin AndAlso RB_Transfer.Checked Then
                    CBStoreTo.DataSource = UserStores
                    If UserStores.Rows.Count = 1 Then CBStoreTo.Enabled = False
                Else
                    If RB_Transfer.Checked Then
                        CBStoreTo.DataSource = Stores
                    ElseIf Stores.Select("").Length > 0 Then
                        CBStoreTo.DataSource = Stores.Select("").CopyToDataTable()
                    End If
                    If Stores.Rows.Count = 1 Then CBStoreTo.Enabled = False
                End If
                CBStoreTo.ValueMember = ""
                CBStoreTo.DisplayMember = ""
                ' Clears the entry fields and the name box's Tag so an item picked under the other
                ' stuff type is not carried into the new one.
                AddedQuantityTxt.Text = ""
                BarcodeText1.Text = ""
                GoodNameTxt.Text = ""
                QuantityTxt.Text = ""
                PriceTxt.Text = ""
                GoodNameTxt.Tag = Nothing
            ElseIf sender.Name = RBGood1.Name Or sender.Name = RBIngredient1.Name Then
                GoodWarehouse = RBGood1.Checked
                Dim StuffTable As DataTable
                If sender.Name = RBGood1.Name Then
                    Stores = Warehouse_Good
                    StuffTable = CType(Common.ExecuteQuery("", True, True, True, 30UI, False, True), DataTable)
                Else
                    Stores = Warehouse_Ingredient
                    StuffTable = CType(Common.ExecuteQuery("", True, True, True, 30UI, False, True), DataTable)
                End If
                ' The previous Enabled state is captured so the combo can be restored after
                ' rebinding.
                Dim WasEnabled As Boolean = CBSpecificStuff.Enabled
                CBSpecificStuff.Enabled = False
                CBSpecificStuff.DataSource = StuffTable
                CBSpecificStuff.ValueMember = ""
                CBSpecificStuff.DisplayMember = ""
                CBSpecificStuff.SelectedValue = DBNull.Value
                CBSpecificStuff.Enabled = WasEnabled
                ' Copies the stores into a separate two-column table so an extra row can be
                ' appended without altering the shared warehouse table.
                Dim ReportStores As New DataTable
                Dim IDColumn As DataColumn = ReportStores.Columns.Add("", Type.GetType(""))
                Dim NameColumn As DataColumn = ReportStores.Columns.Add("")
                If sender.Name = RBGood1.Name Then
                    For i As Integer = 0 To Warehouse_Good.Rows.Count - 1
                        Dim Row As DataRow = ReportStores.NewRow()
                        Row("") = Warehouse_Good.Rows(i)("")
                        Row("") = Warehouse_Good.Rows(i)("")
                        ReportStores.Rows.Add(Row)
                    Next
                Else
                    For i As Integer = 0 To Warehouse_Ingredient.Rows.Count - 1
                        Dim Row As DataRow = ReportStores.NewRow()
                        Row("") = Warehouse_Ingredient.Rows(i)("")
                        Row("") = Warehouse_Ingredient.Rows(i)("")
                        ReportStores.Rows.Add(Row)
                    Next
                End If
                ' Admins with more than one store get an extra row with ID 0, added last; for
                ' example, three stores yield four rows, and SelectedIndex 0 still picks the first
                ' real store.
                If Main.IsAdmin AndAlso ReportStores.Rows.Count > 1 Then
                    Dim AllRow As DataRow = ReportStores.NewRow()
                    AllRow("") = 0
                    AllRow("") = ""
                    ReportStores.Rows.Add(AllRow)
                End If
                CBStoreReport.Enabled = False
                CBStoreReport.DataSource = ReportStores
                CBStoreReport.ValueMember = ""
                CBStoreReport.DisplayMember = ""
                CBStoreReport.SelectedIndex = 0
                If CBStoreReport.SelectedValue Is Nothing AndAlso Stores IsNot Nothing AndAlso Stores.Rows.Count > 0 Then CBStoreReport.SelectedValue = Stores.Rows(0)("")
                ' Locking depends on the source Stores count rather than ReportStores, so an admin
                ' with one store sees a single-row, disabled list.
                If Stores.Rows.Count = 1 Then
                    CBStoreReport.Enabled = False
                Else
                    CBStoreReport.Enabled = True
                End If
                ' Calls the store-change handler and the search directly so the report reflects
                ' the new stuff type at once.
                CBStore_SelectedIndexChanged(CBStoreReport, Nothing)
                Search_Click(Search, Nothing)
            ElseIf sender.Name = RBGood2.Name Or sender.Name = RBIngredient2.Name Then
                Dim StuffTable As DataTable
                If sender.Name = RBGood2.Name Then
                    Stores = Warehouse_Good
                    StuffTable = CType(Common.ExecuteQuery("", True, True, True, 30UI, False, True), DataTable)
                Else
                    Stores = Warehouse_Ingredient
                    StuffTable = CType(Common.ExecuteQuery("", True, True, True, 30UI, False, True), DataTable)
                End If
                CBSpecificStuffInventory.DataSource = StuffTable
                CBSpecificStuffInventory.ValueMember = ""
                CBSpecificStuffInventory.DisplayMember = ""
                CBSpecificStuffInventory.SelectedValue = DBNull.Value
                If RBGood2.Checked Then
                    RadioMinVal.Text = ""
                Else
                    RadioMinVal.Text = ""
                End If
                GoodWarehouse = RBGood2.Checked
                Dim InventoryStores As New DataTable
                InventoryStores.Columns.Add("", Type.GetType(""))
                InventoryStores.Columns.Add("")
                If sender.Name = RBGood2.Name Then
                    For i As Integer = 0 To Warehouse_Good.Rows.Count - 1
                        Dim Row As DataRow = InventoryStores.NewRow()
                        Row("") = Warehouse_Good.Rows(i)("")
                        Row("") = Warehouse_Good.Rows(i)("")
                        InventoryStores.Rows.Add(Row)
                    Next
                Else
                    For i As Integer = 0 To Warehouse_Ingredient.Rows.Count - 1
                        Dim Row As DataRow = InventoryStores.NewRow()
                        Row("") = Warehouse_Ingredient.Rows(i)("")
                        Row("") = Warehouse_Ingredient.Rows(i)("")
                        InventoryStores.Rows.Add(Row)
                    Next
                End If
                ' Unlike the report list, admins always get the ID 0 row here, so an admin with
                ' one store has two rows and the combo stays enabled.
                If Main.IsAdmin Then
                    Dim AllRow As DataRow = InventoryStores.NewRow()
                    AllRow("") = 0
                    AllRow("") = ""
                    InventoryStores.Rows.Add(AllRow)
                End If
                CBStoreInventory.DataSource = InventoryStores
                CBStoreInventory.ValueMember = ""
                CBStoreInventory.DisplayMember = ""
                CBStoreInventory.SelectedIndex = 0
                If CBStoreInventory.SelectedValue Is Nothing AndAlso InventoryStores IsNot Nothing AndAlso InventoryStores.Rows.Count > 0 Then CBStoreInventory.SelectedValue = InventoryStores.Rows(0)("")
                CBStoreInventory.Enabled = InventoryStores.Rows.Count <> 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only for the newly checked button, so each switch of operation runs once.
    ''' </summary>
    Private Sub RBOperation_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RBFacture.CheckedChanged, RB_Return.CheckedChanged, RB_Transfer.CheckedChanged
        If sender.Checked AndAlso sender.Name <> "" Then
            If sender.Name = RBFacture.Name Then
                Panel5.Visible = True
                Panel4.Visible = False
            Else
                If sender.Name = RB_Transfer.Name Then
                    Label16.Text = ""
                    Add_Butt.Text = ""
                    ' Transfer and return put the two combos in opposite positions, using the
                    ' saved points.
                    CBStore.Location = OldLocationIngredientStoresInTransfer
                    CBStoreTo.Location = OldLocationGoodStoresInTransfer
                ElseIf sender.Name = RB_Return.Name Then
                    Label16.Text = ""
                    Add_Butt.Text = ""
                    CBStore.Location = OldLocationGoodStoresInTransfer
                    CBStoreTo.Location = OldLocationIngredientStoresInTransfer
                End If
                Panel5.Visible = False
                Panel4.Visible = True
                CBStoreTo.Visible = RB_Transfer.Checked Or RB_Return.Checked
                Label20.Visible = RB_Transfer.Checked Or RB_Return.Checked
            End If
            ' Rebuilds the store lists because their sources depend on the operation; if neither
            ' RBGood nor RBIngredient is checked, RBIngredient is passed unchecked and the first
            ' branch does nothing.
            RBStuffType_CheckedChanged(If(RBGood.Checked, RBGood, RBIngredient), Nothing)
            CBStore_SelectedIndexChanged(CBStore, Nothing)
            LB_Search.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Stops itself first so it fires once per start; if the form has no tab pages it closes
    ''' through the exit handler, otherwise it retries the default store.
    ''' </summary>
    Private Sub TimerCBStore_Tick(sender As Object, e As EventArgs) Handles TimerCBStore.Tick
        TimerCBStore.Stop()
        If TabControl1.TabPages.Count = 0 Then
            Exit_But_Click(Exit_But, Nothing)
        Else
            CBStore.SelectedValue = Common.Settings.DefaultStoreID
        End If
        TimerCBStore.Enabled = False
    End Sub

    ''' <summary>
    ''' Checks that an edited quantity in DGVPurchase converts to Integer; the converted value is
    ''' discarded, and a failing entry such as "abc" throws, which cancels the edit.
    ''' </summary>
    Private Sub DGVQuantity_CellEndEdit(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPurchase.CellEndEdit
        If e.RowIndex > -1 Then
            If sender.Columns(e.ColumnIndex).Name = QuantityCol2.Name Then
                ' DBNull cells are skipped, so an emptied quantity is allowed.
                If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                    Try
                        Dim Quantity As Integer = CInt(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    Catch ex As Exception
                        Dim Cancelled As Boolean = sender.CancelEdit()
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handling DataError replaces the grid's default error dialog: a bad customer name is reported
    ''' and cleared, a bad status resets to 0, and any other column cancels the edit.
    ''' </summary>
    Private Sub DGV_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVFacture_.DataError, DGVPurchase.DataError, DGV_Inventory.DataError, DGV_PurchaseOrder.DataError
        If sender.Columns(e.ColumnIndex).Name = CustomerNameCol.Name Then
            MsgBox(sender.Columns(e.ColumnIndex).Name & "" & e.Exception.Message & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString(), MsgBoxStyle.OkOnly)
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
        ElseIf sender.Columns(e.ColumnIndex).Name = Col_StatusID.Name Then
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
        Else
            Dim Cancelled As Boolean = sender.CancelEdit()
        End If
    End Sub

End Class
End Namespace
