' Handles selection changes from seven store and item combo boxes in one routine, which tells them
' apart by control name and acts only when the new value is numeric. Depending on the sender, it
' resets and reruns the inventory search, rebinds the add page item list to the chosen store,
' rebinds the report item list and reruns the report search, reloads serial numbers, or loads
' store requests. FinishedLoading chooses which cached item table a store branch checks. The flags
' aggiorna_GS_DGV and changingColor_InDGV are raised only around rebinding steps.
Imports System.Data.SqlClient
Imports System.Transactions
Imports Newtonsoft.Json.Linq
Imports CalraRel
Imports OnBarcode.Barcode.ASPNET

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, changes that arrive with an EventArgs object are ignored. Calls made from code
    ''' pass Nothing and still run.
    ''' </summary>
    Private FormLoading As Boolean
    ''' <summary>
    ''' Chooses between the add page and inventory caches, or the add page and report caches, and
    ''' adds 1 to the serial lookup key.
    ''' </summary>
    Private FinishedLoading As Boolean
    ''' <summary>
    ''' Cached rows are filtered by ID_Store. Finding any row clears the query text built for that
    ''' store.
    ''' </summary>
    Dim StuffsTableAddPage As DataTable
    Dim StuffsTableReports As DataTable
    Dim StuffsTableInvestory As DataTable
    ''' <summary>
    ''' True only while DGV_SN receives a new data source.
    ''' </summary>
    Dim changingColor_InDGV As Boolean
    ''' <summary>
    ''' True only while the add page item list is rebound.
    ''' </summary>
    Dim aggiorna_GS_DGV As Boolean

    Private Sub ComboBox_Changed_Index(ByVal combobox As ComboBox, ByVal e As EventArgs) Handles CBSpecificStuff.SelectedValueChanged, CBSpecificStuffInventory.SelectedValueChanged, CBStore.SelectedValueChanged, CBStoreInventory.SelectedValueChanged, CBStoreReport.SelectedValueChanged, CBStoreTo.SelectedValueChanged, CB_toStore_Request.SelectedValueChanged
        ' Or evaluates both tests. A Nothing or DBNull value fails both, so clearing a selection
        ' does nothing here.
        If (TypeOf combobox.SelectedValue Is Integer Or IsNumeric(combobox.SelectedValue)) Then
            If (FormLoading AndAlso e IsNot Nothing) Then Return

            If combobox.Name = CBStoreInventory.Name Then
                SearchTxtIngredient.Text = ""
                ' This raises the handler again for CBSpecificStuffInventory, but DBNull fails the
                ' numeric test, so that nested call returns at once.
                CBSpecificStuffInventory.SelectedValue = DBNull.Value
                ' CB_Aggregate is shown only for store value 0.
                If combobox.SelectedValue = 0 Then
                    CB_Aggregate.Visible = True
                Else
                    CB_Aggregate.Visible = False
                End If
                ' Runs after the reset, so the search sees the empty text and cleared item.
                search_Inventory_FUNCTION(Nothing, Nothing)

            ElseIf combobox.Name = CBStore.Name Or combobox.Name = CBStoreTo.Name Then
                ' Without this check, the binding steps below would reference a missing control.
                If CBStuffID_AddPage Is Nothing Then
                    Dim Ris As MsgBoxResult = MsgBox(My.Resources.Strings.AddPageNotLoaded, MsgBoxStyle.Exclamation, My.Resources.Strings.Attention)
                    Return
                End If

                aggiorna_GS_DGV = True
                ' The list is read from the store that picking an item in it looks in
                ' (CB_fromStore_Request_SelectedIndexChanged): CBStoreTo in transfer mode, CBStore
                ' otherwise.
                Dim CBStoreIDSelected As Integer = If(RB_Transfer.Checked, CBStoreTo.SelectedValue, CBStore.SelectedValue)
                Dim BindingDTAddPage As DataTable
                If FinishedLoading Then
                    Dim queryText As String = ""
                    queryText = "[" & TBName_Area_Stuff & "]  Where ID_Store = " & Hex(CBStoreIDSelected) & "" & Hex(CBStoreIDSelected) & ""
                    ' The filter is built as, e.g., "ID_Store=5" for store 5.
                    Dim datarowAddPage() = StuffsTableAddPage.Select(enTB_StorePRODUCTS.ID_Store.ToString & "=" & CBStoreIDSelected & "")
                    If datarowAddPage.Length > 0 Then queryText = ""
                    BindingDTAddPage = ConnectToSqlAndFillDataTable("" & queryText & "", True, True, True, 30UI, False, True)
                    CBStuffID_AddPage.DataSource = BindingDTAddPage
                    CBStuffID_AddPage.ValueMember = enTB_StorePRODUCTS.ID_Stuff.ToString
                    CBStuffID_AddPage.DisplayMember = enTB_StorePRODUCTS.Print_Name.ToString
                Else
                    Dim queryTextInventory As String = ""
                    queryTextInventory = "" & Hex(CBStoreIDSelected) & ""
                    Dim datarowInventory() = StuffsTableInvestory.Select(enTB_StorePRODUCTS.ID_Store.ToString & "=" & CBStoreIDSelected & "")
                    If datarowInventory.Length > 0 Then queryTextInventory = ""
                    BindingDTAddPage = ConnectToSqlAndFillDataTable("" & queryTextInventory & "", True, True, True, 30UI, False, True)
                    CBStuffID_AddPage.DataSource = BindingDTAddPage
                    CBStuffID_AddPage.ValueMember = enTB_StorePRODUCTS.ID_Stuff.ToString
                    CBStuffID_AddPage.DisplayMember = enTB_StorePRODUCTS.Print_Name.ToString
                    ' Only this branch clears the selection, so no item is preselected after
                    ' rebinding.
                    CBStuffID_AddPage.SelectedValue = DBNull.Value
                End If

                ' Moves focus to the item list so the user can pick an item next.
                Dim AddPageFocused As Boolean = CBStuffID_AddPage.Focus()
                aggiorna_GS_DGV = False

            ElseIf combobox.Name = CBStoreReport.Name Then
                If combobox.Enabled Then
                    ' The item is saved before rebinding, because replacing DataSource changes the
                    ' selection. It is -1 when nothing is chosen.
                    Dim StuffID As Integer = If((CBSpecificStuff.SelectedValue Is Nothing Or CBSpecificStuff.SelectedValue Is DBNull.Value), -1, CBSpecificStuff.SelectedValue)
                    Dim saveTableName As String = ""
                    Dim BindingDTStuffs As DataTable
                    CB_Repairable.Visible = False
                    If FinishedLoading Then
                        Dim datarowGSTable() = StuffsTableAddPage.Select(enTB_StorePRODUCTS.ID_Store.ToString & "=" & CBStoreReport.SelectedValue & "")
                        ' A store value of 0, or any cached row for the store, clears the query
                        ' text.
                        If datarowGSTable.Length > 0 Or CBStoreReport.SelectedValue = 0 Then
                            saveTableName = ""
                        Else
                            saveTableName = "[" & TBName_Area_Stuff & "]  Where ID_Store = " & Hex(CBStoreReport.SelectedValue) & " Or " & Hex(CurrentCompany.CB_Company_Equal_one) & "=1 "
                        End If
                        BindingDTStuffs = ConnectToSqlAndFillDataTable("" & saveTableName & "", True, True, True, 30UI, False, True)
                    Else
                        Dim condizioni_X As Boolean
                        Dim condizioni_X0 = StuffsTableReports.Select(enTB_StorePRODUCTS.ID_Store.ToString & "=" & CBStoreReport.SelectedValue & "")
                        If condizioni_X0.Length > 0 Or CBStoreReport.SelectedValue = 0 Then
                            condizioni_X = True
                            saveTableName = ""
                            ' CB_Repairable is shown only in this case, and starts with the same
                            ' checked state as CB_Customer.
                            CB_Repairable.Visible = True
                            CB_Repairable.Checked = CB_Customer.Checked
                        Else
                            condizioni_X = False
                            saveTableName = "[" & TBName_Area_Stuff & "] Where ID_Store = " & Hex(CBStoreReport.SelectedValue) & ""
                        End If

                        ' CB_Status and Label25 follow the same condition as CB_Repairable.
                        CB_Status.Visible = condizioni_X
                        Label25.Visible = condizioni_X
                        BindingDTStuffs = ConnectToSqlAndFillDataTable("" & saveTableName & "", True, True, True, 30UI, False, True)
                    End If

                    ' The item box is disabled during rebinding so that its own change events fail
                    ' the Enabled check in the CBSpecificStuff branch. This avoids a search per
                    ' intermediate value. Its earlier state is restored afterward.
                    Dim isFocus As Boolean = CBSpecificStuff.Enabled
                    CBSpecificStuff.Enabled = False
                    CBSpecificStuff.DataSource = BindingDTStuffs
                    CBSpecificStuff.ValueMember = enTB_StorePRODUCTS.ID_Stuff.ToString
                    CBSpecificStuff.DisplayMember = enTB_StorePRODUCTS.Print_Name.ToString
                    ' Restores the saved item, or turns -1 back into DBNull.
                    CBSpecificStuff.SelectedValue = If(StuffID < 0, DBNull.Value, StuffID)
                    CBSpecificStuff.Enabled = isFocus 'importante per capire se aggiorno o no in Search
                    ' Exactly one report search runs after rebinding.
                    Search_Click(Search, Nothing)
                End If

            ElseIf combobox.Name = CBSpecificStuff.Name Then
                If combobox.Enabled Then
                    Search_Click(Search, Nothing)
                    ' The serial text is upper-cased with single quotes doubled before the LIKE
                    ' match. The ID_Stuff key is the item value times 10, plus 1 when
                    ' FinishedLoading is set; item 42 gives 421 or 420.
                    Dim BindingDTSN As DataTable = ConnectToSqlAndFillDataTable("SELECT * FROM [" & TBName_Stuffs_SN & "]" & " WHERE [Serial_Number] LIKE '%" & UCase(SerialTxt.Text).Replace("'", "''") & "%' And ID_Stuff = " & CBSpecificStuff.SelectedValue * 10 + If(FinishedLoading, 1, 0), True, True, True, 30UI, False, True)
                    ' Raised only around the binding, so code that checks it can tell the rebind
                    ' apart from user edits.
                    changingColor_InDGV = True

                    DGV_SN.DataSource = BindingDTSN
                    changingColor_InDGV = False
                End If

            ElseIf combobox.Name = CBSpecificStuffInventory.Name Then
                ' The inventory search runs only once StoreIDIDCol_ has a data source.
                If StoreIDIDCol_.DataSource IsNot Nothing Then
                    Butt_Search_Inventory_Click(Butt_Search_Inventory, Nothing)
                End If

            ElseIf combobox.Name = CB_toStore_Request.Name Then
                Dim BindingDtRequest As DataTable
                ' Request.QueryStringReader_Action chooses between the two request queries for the
                ' selected store.
                If Request.QueryStringReader_Action Then
                    BindingDtRequest = ConnectToSqlAndFillDataTable("SELECT * FROM [" & TBName_Store_Request & "] Where ID_toStore_Request = " & CB_toStore_Request.SelectedValue & "", True, True, True, 30UI, False, True)
                Else
                    BindingDtRequest = ConnectToSqlAndFillDataTable("" & Hex(Request.SerialReader.Company) _
                                                                    & " And ID_Store = " & CB_toStore_Request.SelectedValue & "", True, True, True, 30UI, False, True)
                End If

                ' The grid shows whichever request table the branch above loaded.
                DGVPurchase.DataSource = BindingDtRequest
            End If
        End If
    End Sub
End Class
End Namespace
