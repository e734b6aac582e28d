' Sets up the warehousing form when it loads. It binds the status, user, account and store-type
' lookup lists, styles the grids, and shows, hides, locks or removes tabs, columns and buttons
' according to the session's access checks and the application settings. Every status list comes
' from one status query, and each control gets its own filtered copy of it. The access checks run
' in a fixed order, so a later block can undo what an earlier one set. When tabs remain, the first
' tab is primed by calling its event handlers directly, and the saved column preferences are
' applied to the receiving grid near the end.
Namespace RenreNo
    Partial Public Class MenuWarehousing
        Inherits System.Windows.Forms.Form

        Private Sub MenuWarehousing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Try
                ' Lets the form see key presses before the focused control handles them.
                Me.KeyPreview = True

                DGVFacture_.Columns(DocCol.Name).HeaderText = Common.StringTable.GetText(695621)
                DGVFacture_.Columns(DocCol.Name).Visible = True
                DGVFacture_.Visible = True
                Dim HeaderStyle As DataGridViewCellStyle = DGVFacture_.ColumnHeadersDefaultCellStyle
                ' Keeps the current header font family and changes only the size to 12; the style
                ' is then assigned back so the grid uses the changed header style.
                HeaderStyle.Font = New Font(HeaderStyle.Font.FontFamily, 12)
                DGVFacture_.ColumnHeadersDefaultCellStyle = HeaderStyle
                WarehouseTable = Common.DataAccess.ExecuteQuery(Common.StringTable.GetText(695640), True, True, True, 30, False, True)
                ' Setting a primary key lets WarehouseTable.Rows.Find look rows up by that column;
                ' Find throws on a table without a primary key.
                WarehouseTable.PrimaryKey = {WarehouseTable.Columns(Common.StringTable.GetText(89345))}
                Dim Table_Status As DataTable = Common.DataAccess.ExecuteQuery(Common.StringTable.GetText(695701), True, True, True, 30, False, True)
                ' Adds an extra row with both ID columns set to 0 before any filtered copies are
                ' made. Col_Status is bound to the whole table, so it offers this row, and any
                ' filtered copy below includes it only if its filter matches.
                Dim Row_Status As DataRow = Table_Status.NewRow
                Row_Status(Common.StringTable.GetText(10565)) = Common.StringTable.GetText(3374)
                Row_Status(Common.StringTable.GetText(193916)) = 0
                Row_Status(Common.StringTable.GetText(691888)) = 0
                Table_Status.Rows.Add(Row_Status)
                Col_Status.DataSource = Table_Status
                Col_Status.DisplayMember = Common.StringTable.GetText(10565)
                Col_Status.ValueMember = Common.StringTable.GetText(193916)
                ' CopyToDataTable throws on a sequence with no rows, so the copy is made only when
                ' the filter matches at least one row; otherwise the column keeps its previous
                ' DataSource.
                If Table_Status.Select(Common.StringTable.GetText(695869)).Count > 0 Then
                    Col_Status_Facture.DataSource = Table_Status.Select(Common.StringTable.GetText(695869)).CopyToDataTable
                End If
                Col_Status_Facture.DisplayMember = Common.StringTable.GetText(10565)
                Col_Status_Facture.ValueMember = Common.StringTable.GetText(193916)
                If Table_Status.Select(Common.StringTable.GetText(695938)).Count > 0 Then
                    Col_StatusID.DataSource = Table_Status.Select(Common.StringTable.GetText(695938)).CopyToDataTable
                End If
                Col_StatusID.DisplayMember = Common.StringTable.GetText(10565)
                Col_StatusID.ValueMember = Common.StringTable.GetText(691888)

                ' A fresh BindingContext gives this combo its own currency manager, so its
                ' selection does not move in step with other controls bound to the same data.
                CB_Status.BindingContext = New BindingContext()
                If Table_Status.Select(Common.StringTable.GetText(695983)).Count > 0 Then
                    CB_Status.DataSource = Table_Status.Select(Common.StringTable.GetText(695983)).CopyToDataTable
                    CB_Status.DisplayMember = Common.StringTable.GetText(10565)
                    CB_Status.ValueMember = Common.StringTable.GetText(691888)
                    ' DBNull leaves the combo with no item selected, rather than the first row
                    ' that binding would otherwise select.
                    CB_Status.SelectedValue = DBNull.Value
                    CL_Status.DataSource = Table_Status.Select(Common.StringTable.GetText(695983)).CopyToDataTable
                    CL_Status.DisplayMember = Common.StringTable.GetText(10565)
                    CL_Status.ValueMember = Common.StringTable.GetText(691888)
                    ' Binding a checked list box does not reset its check state, so every item is
                    ' unchecked explicitly and the filter starts empty.
                    For i = 0 To CL_Status.Items.Count - 1 Step 1
                        CL_Status.SetItemChecked(i, False)
                    Next
                End If

                CB_Status_Facture.BindingContext = New BindingContext()
                ' The same guard as above, on one line: when no status row matches, this combo
                ' keeps its previous DataSource, but the members and the empty selection are still
                ' set.
                If Table_Status.Select(Common.StringTable.GetText(696036)).Count > 0 Then CB_Status_Facture.DataSource = Table_Status.Select(Common.StringTable.GetText(696036)).CopyToDataTable
                CB_Status_Facture.DisplayMember = Common.StringTable.GetText(10565)
                CB_Status_Facture.ValueMember = Common.StringTable.GetText(691888)
                CB_Status_Facture.SelectedValue = DBNull.Value
                ' This second combo and CL_Status_Facture each bind their own copy of the same
                ' filtered rows, so changing one does not affect the others.
                CB_Status_Facture_.BindingContext = New BindingContext()
                If Table_Status.Select(Common.StringTable.GetText(696036)).Count > 0 Then
                    CB_Status_Facture_.DataSource = Table_Status.Select(Common.StringTable.GetText(696036)).CopyToDataTable
                    CB_Status_Facture_.DisplayMember = Common.StringTable.GetText(10565)
                    CB_Status_Facture_.ValueMember = Common.StringTable.GetText(691888)
                    CB_Status_Facture_.SelectedValue = DBNull.Value
                    CL_Status_Facture.DataSource = Table_Status.Select(Common.StringTable.GetText(696036)).CopyToDataTable
                    CL_Status_Facture.DisplayMember = Common.StringTable.GetText(10565)
                    CL_Status_Facture.ValueMember = Common.StringTable.GetText(691888)
                    For i = 0 To CL_Status_Facture.Items.Count - 1 Step 1
                        CL_Status_Facture.SetItemChecked(i, False)
                    Next
                End If

                Common.Accounting.Readers.AccountReader.ReadDetailAccount()
                ' Keeps only users whose Level is from 9 to 14 inclusive; for example, levels 9
                ' and 14 are kept, while 8 and 15 are dropped.
                Dim Account = Common.Session.Users.ToList.FindAll(Function(acc) acc.Level >= 9 And acc.Level <= 14).ToArray
                Dim Table_Account As New DataTable
                ' Columns.Add with only a name creates a String column; the two ID columns are
                ' typed Integer so they match integer cell values.
                Dim Account_Name As DataColumn = Table_Account.Columns.Add(Common.StringTable.GetText(10565))
                Table_Account.Columns.Add(Common.StringTable.GetText(237), GetType(Integer))
                Dim Account_Code As DataColumn = Table_Account.Columns.Add(Common.StringTable.GetText(52327), GetType(Integer))
                For i = 0 To Account.Length - 1
                    Dim Row As DataRow = Table_Account.NewRow
                    Row(Common.StringTable.GetText(10565)) = Account(i).Name
                    ' The same user ID fills both integer columns, so either one can act as the
                    ' key for binding.
                    Row(Common.StringTable.GetText(237)) = Account(i).ID
                    Row(Common.StringTable.GetText(52327)) = Account(i).ID
                    Table_Account.Rows.Add(Row)
                Next
                Col_UserID.DisplayMember = Common.StringTable.GetText(10565)
                Col_UserID.ValueMember = Common.StringTable.GetText(237)
                Col_UserID.DataSource = Table_Account

                ' Table_Account is reused here to hold a new query result, which becomes the
                ' purchase order grid's data. The user table built above stays bound to
                ' Col_UserID.
                Table_Account = Common.DataAccess.ExecuteQuery(Common.StringTable.GetText(696113), True, True, True, 30, False, True)
                DGV_PurchaseOrder.DataSource = Table_Account
                DGV_PurchaseOrder.DefaultCellStyle.Font = New Drawing.Font(DGV_PurchaseOrder.DefaultCellStyle.Font.FontFamily, 12)
                DGVPurchaseOrder.DefaultCellStyle.Font = New Drawing.Font(DGVPurchaseOrder.DefaultCellStyle.Font.FontFamily, 12)
                DGVRecieveGood.ColumnHeadersDefaultCellStyle.Font = New Drawing.Font(DGVPurchaseOrder.DefaultCellStyle.Font.FontFamily, 12)
                DGV_Inventory.ColumnHeadersDefaultCellStyle.Font = New Drawing.Font(DGVPurchaseOrder.DefaultCellStyle.Font.FontFamily, 12)
                ' Only the request topic column is set to size 8, while the other grids here use
                ' size 12.
                DGVPurchase.Columns(Col_Topic_Request.Name).DefaultCellStyle.Font = New Drawing.Font(DGVPurchase.DefaultCellStyle.Font.FontFamily, 8)

                ' With this access the account data is read into the shared readers before
                ' AddColumnCoding runs, and the customer name column in the facture grid is shown.
                If Common.Session.HasAccess(Common.StringTable.GetText(194270)) Then
                    Common.Accounting.Readers.AccountReader.ReadBank()
                    Dim ReadCodingb = Common.Accounting.Readers.AccountReader.ReadCoding
                    Common.Accounting.Readers.AccountReader.ReadAccount()
                    Common.Accounting.Readers.AccountReader.ReadDetailAccount()
                    Common.Accounting.Readers.AccountReader.ReadPrimaryCodingDetail()
                    AddColumnCoding()

                    DGVFacture_.Columns(CustomerNameCol.Name).Visible = True
                End If
                If Not Common.Session.StoresEnabled Then
                    TabControl1.TabPages.Remove(TabStores)
                    ' Removing a tab changes how many remain; the width set here is replaced
                    ' further down whenever any tab is left.
                    TabControl1.ItemSize = New Size(40, TabControl1.ItemSize.Height)
                End If

                ' Goods mode is turned off when goods are disabled in the configuration, or when
                ' the user has none of the three accesses. The ingredient buttons are checked
                ' first, and then the controls for switching to goods are hidden.
                If Not Common.DataAccess.AppConfig.IsGoodsEnabled Or (Not Common.Session.HasAccess(Common.StringTable.GetText(2183)) AndAlso Not Common.Session.HasAccess(Common.StringTable.GetText(2348)) AndAlso Not Common.Session.HasAccess(Common.StringTable.GetText(275466))) Then
                    RBIngredient.Checked = True
                    RBIngredient1.Checked = True
                    RBIngredient2.Checked = True
                    Panel2.Visible = False
                    RBGood1.Visible = False
                    RBGood2.Visible = False
                    RBIngredient1.Visible = False
                    RBIngredient2.Visible = False
                    DGVStoreGood.Visible = False
                    SaveStoreGood.Visible = False
                End If
                ' Price editing and the row headers stay available only when the user holds both
                ' accesses; lacking either one makes the price column read-only.
                If Not (Common.Session.HasAccess(Common.StringTable.GetText(696399)) And Common.Session.HasAccess(Common.StringTable.GetText(194305))) Then
                    DGVRecieveGood.Columns(PriceCol.Name).ReadOnly = True
                    DGVRecieveGood.RowHeadersVisible = False
                    DGV_Inventory.RowHeadersVisible = False
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(163399)) Then
                    DGVRecieveGood.Columns(PriceCol.Name).Visible = False
                    ' This appended header marker is checked by the column-preference loop below,
                    ' so these price columns stay hidden even if the saved preferences say
                    ' visible.
                    DGVRecieveGood.Columns(PriceCol.Name).HeaderText += Common.StringTable.GetText(263291)
                    DGVRecieveGood.Columns(NewPriceCol.Name).HeaderText += Common.StringTable.GetText(263291)
                    DGVRecieveGood.Columns(NewPriceCol.Name).Visible = False
                    DGV_Inventory.Columns(PriceCol_.Name).Visible = False
                    DGV_Inventory.Columns(Col_NominalPrice.Name).Visible = False
                    DGVInventory.Visible = False
                    Label18.Visible = False
                    PriceTxt.Visible = False
                Else
                    ' AmountAccess is set only on this branch; where the user lacks the access, it
                    ' keeps whatever value it already had.
                    AmountAccess = True
                End If
                DGV_SN.Visible = True
                If Common.Session.HasAccess(Common.StringTable.GetText(696436)) Then
                    CB_Teammate.Visible = True
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(2365)) Then
                    DGVStoreIngredient.Visible = False
                    SaveStoreIngredient.Visible = False
                    DGVStoreGood.Columns(IngredientStoreIDCol1.Name).Visible = False
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(272715)) Then
                    TabControl1.TabPages.Remove(TabRecieveGood)
                    DGVRecieveGood.Columns(Col_Return.Name).Visible = False
                    SaveStoreIngredient.Visible = False
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(275437)) Then
                    TabControl1.TabPages.Remove(TabReport)
                End If
                If Common.Session.HasAccess(Common.StringTable.GetText(696453)) Then
                    CB_Customer.Checked = True
                    CB_Customer.Enabled = False
                End If
                ' The edit restrictions in the ElseIf apply only when the store tab is kept,
                ' meaning the user has the first access but not the second.
                If Not Common.Session.HasAccess(Common.StringTable.GetText(275466)) Then
                    TabControl1.TabPages.Remove(TabStore)
                ElseIf Not Common.Session.HasAccess(Common.StringTable.GetText(194305)) Then
                    DGV_Inventory.Columns(QuantityCol_.Name).ReadOnly = True
                    DGV_Inventory.Columns(PriceCol_.Name).ReadOnly = True
                    DGVRecieveGood.Columns(StoreCol.Name).ReadOnly = True
                    DGVRecieveGood.Columns(QuantityCol.Name).ReadOnly = True
                    SaveStoreButt.Visible = False
                    Butt_Reg_Zero.Visible = False
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(275477)) Then
                    TabControl1.TabPages.Remove(TabPurchase)
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(275510)) Then
                    TabControl1.TabPages.Remove(TabStores)
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(2494)) Then
                    DGVInventory.Visible = False
                End If
                If Common.Session.HasAccess(Common.StringTable.GetText(194270)) Then
                    ' The query text is built from string-table parts, the literal 14, and the
                    ' current branch ID written in hexadecimal.
                    Dim StoreBranch = Common.DataAccess.ExecuteQuery(Common.StringTable.GetText(696494) & 14 & Common.StringTable.GetText(696611) & Hex(Common.Session.CurrentBranch.BranchID) & Common.StringTable.GetText(206907), True, True, True, 30, False, True)
                    CBFactoreType.DisplayMember = Common.StringTable.GetText(10565)
                    CBFactoreType.ValueMember = Common.StringTable.GetText(194243)
                    CBFactoreType.DataSource = StoreBranch
                    RBFacture.Visible = True
                Else
                    RBFacture.Visible = False
                    Butt_SetInitialValue.Visible = False
                End If
                ' Save is shown if the user holds at least one of these five accesses.
                If Common.Session.HasAccess(Common.StringTable.GetText(194270)) Or Common.Session.HasAccess(Common.StringTable.GetText(256898)) Or Common.Session.HasAccess(Common.StringTable.GetText(292510)) Or Common.Session.HasAccess(Common.StringTable.GetText(696399)) Or Common.Session.HasAccess(Common.StringTable.GetText(194305)) Then
                    Save.Visible = True
                Else
                    Save.Visible = False
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(256898)) Then
                    ' With the display style set to Nothing, these combo cells show only their
                    ' value text, without the drop-down button.
                    DGVRecieveGood.Columns(Col_StatusID.Name).ReadOnly = True
                    DGVRecieveGood.Columns(Col_UserID.Name).ReadOnly = True
                    Col_UserID.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                    Col_StatusID.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                End If
                If Not Common.Session.HasAccess(Common.StringTable.GetText(292510)) Then
                    DGVRecieveGood.Columns(Col_Priority_.Name).ReadOnly = True
                    DGVRecieveGood.Columns(Col_Guarantee.Name).ReadOnly = True
                Else
                    DGVRecieveGood.Columns(Col_StatusID.Name).ReadOnly = False
                End If
                ' When every tab has been removed, a 100 ms timer is started instead of the tab
                ' setup, and DoEvents lets pending messages run before Load continues.
                If TabControl1.TabPages.Count = 0 Then
                    TimerCBStore.Enabled = True
                    TimerCBStore.Interval = 100
                    TimerCBStore.Start()
                    Application.DoEvents()
                Else

                    ' Splits 160 pixels evenly across the remaining tabs, with a height of 160;
                    ' for example, 4 tabs give 40 x 160 and 3 tabs give CInt(53.33) = 53.
                    TabControl1.ItemSize = New Size(CInt(160 / TabControl1.TabPages.Count), 160)
                    ' Setting Checked to its current value raises no event, so clearing it first
                    ' makes sure CheckedChanged fires when it is set to True.
                    NowDayRButt.Checked = False
                    NowDayRButt.Checked = True
                    Table_Account = Common.DataAccess.ExecuteQuery(Common.StringTable.GetText(325055), True, True, True, 30, False, True)
                    CBDetailAccountFacture.DisplayMember = Common.StringTable.GetText(10565)
                    CBDetailAccountFacture.ValueMember = Common.StringTable.GetText(237)
                    CBDetailAccountFacture.DataSource = Table_Account
                    CBDetailAccountFacture.SelectedValue = DBNull.Value
                    ' Both account combos share Table_Account, so this one gets its own
                    ' BindingContext so that its selection does not follow CBDetailAccountFacture.
                    CBDetailAccountFacture_.BindingContext = New BindingContext()
                    CBDetailAccountFacture_.DisplayMember = Common.StringTable.GetText(10565)
                    CBDetailAccountFacture_.ValueMember = Common.StringTable.GetText(237)
                    CBDetailAccountFacture_.DataSource = Table_Account
                    CBDetailAccountFacture_.SelectedValue = DBNull.Value

                    ' LoadFirstTab is cleared at the end of a successful load, so this priming
                    ' runs only while the flag is set.
                    If LoadFirstTab Then
                        Common.DataAccess.PrepareFirstLoad()
                        If TabControl1.TabPages.Contains(TabRecieveGood) Then
                            ' Saves the current combo positions before the transfer handler runs.
                            SaveStorePosition = CBStore.Location
                            SaveStoreToPosition = CBStoreTo.Location
                            ' A throwaway RadioButton named from the string table is passed as the
                            ' sender, so the handler behaves as if that button raised the event.
                            Dim Button As New RadioButton
                            Button.Name = Common.StringTable.GetText(573262)
                            RB_Transfer_CheckedChanged(Button, Nothing)
                            RB_Transfer.Checked = True
                        ElseIf TabControl1.TabPages.Contains(TabReport) Then
                            ' When the receiving tab is absent but the report tab is present, the
                            ' report store handler is called directly to fill that tab.
                            CBStoreReport_SelectedIndexChanged(CBStoreReport, Nothing)
                        End If
                    End If
                    NowDayRButt_.Checked = True
                    ' The handler is called directly because setting Checked raises no event when
                    ' the button is already checked, so it runs at least once.
                    NowDayRButt__CheckedChanged(NowDayRButt_, Nothing)
                End If

                Dim StoreType = Common.DataAccess.ExecuteQuery(Common.StringTable.GetText(325805), True, True, True, 30, False, True)
                StoreTypeIDCol.DisplayMember = Common.StringTable.GetText(10565)
                StoreTypeIDCol.ValueMember = Common.StringTable.GetText(325880)
                StoreTypeIDCol.DataSource = StoreType

                LB_Search.DisplayMember = Common.StringTable.GetText(10565)
                LB_Search.ValueMember = Common.StringTable.GetText(237)
                LB_Search.Visible = False
                ' The delivery column is shown when either the delivery option or the delivery
                ' setting is Enabled.
                DGV_Inventory.Columns(Col_Delivery.Name).Visible = Common.DataAccess.AppConfig.DeliveryOption = Common.DataAccess.DeliveryOptions.Enabled Or Common.DataAccess.AppConfig.DeliverySetting = Common.DataAccess.DeliverySettings.Enabled

                ' Saved column preferences are applied only when a visibility list exists and is
                ' not empty; ColumnNames, ColumnVisibility and ColumnOrder are read with the same
                ' index j.
                If Common.Session.ColumnVisibility IsNot Nothing AndAlso Common.Session.ColumnVisibility.Count > 0 Then
                    Dim ColumnIndex As Integer = 0
                    ' Counts the frozen columns, so that unfrozen columns with a saved order of 0
                    ' are placed right after them.
                    For i = 0 To DGVRecieveGood.Columns.Count - 1
                        If DGVRecieveGood.Columns(i).Frozen Then
                            ColumnIndex += 1
                        End If
                    Next
                    Dim FrozenColumnIndex As Integer = 0
                    For i = 0 To DGVRecieveGood.Columns.Count - 1
                        ' Finds this column's position in the saved name list; -1 means the column
                        ' has no saved entry.
                        Dim j As Integer = Common.Session.ColumnNames.FindIndex(Function(n) n = DGVRecieveGood.Columns(i).Name)
                        ' A column with no saved entry, or one whose header carries the price
                        ' marker, is hidden in the Else branch.
                        If j > -1 AndAlso Not DGVRecieveGood.Columns(i).HeaderText.Contains(Common.StringTable.GetText(263291)) Then
                            DGVRecieveGood.Columns(i).Visible = Common.Session.ColumnVisibility(j)
                            ' Frozen columns are numbered 0, 1, 2 in grid order. For example, with
                            ' 2 frozen columns, ColumnIndex is 2, so an unfrozen column with saved
                            ' order 0 gets display index 2, and any other column gets its saved
                            ' order.
                            If DGVRecieveGood.Columns(i).Frozen Then
                                DGVRecieveGood.Columns(i).DisplayIndex = FrozenColumnIndex
                                FrozenColumnIndex += 1
                            ElseIf Common.Session.ColumnOrder(j) = 0 Then
                                DGVRecieveGood.Columns(i).DisplayIndex = ColumnIndex
                            Else
                                DGVRecieveGood.Columns(i).DisplayIndex = Common.Session.ColumnOrder(j)
                            End If
                        Else
                            DGVRecieveGood.Columns(i).Visible = False
                        End If
                    Next
                End If
                ' Changes the price column font family to the string-table font but keeps its
                ' existing size; the other columns are set to size 11 regular.
                DGVRecieveGood.Columns(PriceCol.Name).DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), DGVRecieveGood.Columns(PriceCol.Name).DefaultCellStyle.Font.Size)
                DGVRecieveGood.Columns(NewPriceCol.Name).DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), 11, FontStyle.Regular)
                DGVRecieveGood.Columns(QuantityCol.Name).DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), 11, FontStyle.Regular)
                DGVRecieveGood.Columns(StoreCol.Name).DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), 11, FontStyle.Regular)
                PriceCol.DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), 11, FontStyle.Regular)
                NewPriceCol.DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), 11, FontStyle.Regular)
                QuantityCol.DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), 11, FontStyle.Regular)
                DGVRecieveGood.Columns(QuantityCol.Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Update repaints any invalidated areas of the grid at once, after the font and
                ' alignment changes.
                DGVRecieveGood.Update()
                StoreCol.DefaultCellStyle.Font = New Font(Common.StringTable.GetText(5164), 11, FontStyle.Regular)

                ' Not reached when an exception occurs, so LoadFirstTab keeps its value after a
                ' failed load.
                LoadFirstTab = False
            Catch ex As Exception
                ' Any exception in any step skips the rest of the setup and is passed to the
                ' shared error display.
                Common.DataAccess.ShowError(ex, True)
            End Try
        End Sub
    End Class
End Namespace
