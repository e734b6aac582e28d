' Handles a click on any cell of the selected-items grid. It first marks the grid as changed, then
' acts on the clicked column's name. Store and unit cells get a one-off context menu built from DB
' table rows, with each item tagged "rowIndex|RCode" for its click handler. The customer cell
' opens SelectCustomer, the delete cell removes the row, and the StuffIDCol cell opens
' BespokenForm or SelectSN, chosen by FactoreTypeID and the item ID's last digit. That digit also
' picks the list that is searched: 0 means DbListStoreBase, anything else DbListStoreOfficial.
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    ''' <summary>
    ''' Clicks on the header row arrive with RowIndex -1 and are ignored. BespokenDataReceive holds
    ''' the text shown in the error box when SetOutInBespokenResultArray returns False.
    ''' </summary>
    Private Sub DGVLogCurAction(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV_SelectedStuffs.CellClick
        Dim BespokenDataReceive As String
        Dim BespokenResult As Integer
        If e.RowIndex > -1 Then
            ' For facture types 2, 4, 7, 9, 10 and 12, only clicks on the store, number, unit or
            ' bespoken-IDs columns set DGV_SelectedStuffs_Change. For every other type, any cell
            ' click sets it. DGV_Des_Changed is set on every data-row click either way.
            If FactoreTypeID = 10 Or FactoreTypeID = 12 Or FactoreTypeID = 2 Or FactoreTypeID = 4 Or FactoreTypeID = 7 Or FactoreTypeID = 9 Then
                If sender.Columns(e.ColumnIndex).Name = StoreIDCol.Name Or sender.Columns(e.ColumnIndex).Name = NumberCol.Name Or sender.Columns(e.ColumnIndex).Name = UnitIDCol.Name Or sender.Columns(e.ColumnIndex).Name = BespokenIDsCol.Name Then DGV_SelectedStuffs_Change = True
            Else
                DGV_SelectedStuffs_Change = True
            End If
            DGV_Des_Changed = True
            If sender.Columns(e.ColumnIndex).Name = StoreIDCol.Name Then
                ' No store menu is built when the grid is read-only or the facture is being
                ' converted.
                If sender.ReadOnly = True Or Convert_Facture = True Then Exit Sub
                Dim dcmenu As New ContextMenuStrip
                dcmenu.AutoClose = True
                ' A new menu is created on each click. Its disposal is posted with BeginInvoke so
                ' that it runs after the Closed event has finished, not inside it.
                AddHandler dcmenu.Closed, Sub(s, a) BeginInvoke(New MethodInvoker(AddressOf dcmenu.Dispose))
                ' A StuffIDCol value ending in 0 (for example 1230) is looked up in
                ' DbListStoreBase. Any other last digit (for example 1231) uses
                ' DbListStoreOfficial and the StuffStoresAll table.
                Dim RowID As Integer = sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value
                Dim rows As DataRow()
                If RowID Mod 10 = 0 Then
                    ' FindIndex gives -1 when no entry has this StuffID. Only the third branch
                    ' below tests ind before using it.
                    Dim ind As Integer = DbListStoreBase.ToList.FindIndex(Function(P) P.StuffID = RowID)
                    If FactoreTypeID = 10 Or FactoreTypeID = 12 Then
                        ' With StoreOptions.Regulation set, the menu lists rows filtered by TypeID
                        ' alone, and the item's SNs play no part.
                        If StoreOptions.Regulation = True Then
                            rows = DB.StuffStores.Select("TypeID=207680")
                        Else
                            Dim SNIDs As String = ""
                            If DbListStoreBase(ind).SNs IsNot Nothing Then
                                ' Each SN is multiplied by 10 so its value ends in 0, like
                                ' base-list IDs. For example, SNs 4 and 7 give the comma-separated
                                ' values 40 and 70.
                                For i = 0 To DbListStoreBase(ind).SNs.Length - 1
                                    If i > 0 Then SNIDs += ","
                                    SNIDs += "[en]" & DbListStoreBase(ind).SNs(i) * 10
                                Next
                            End If
                            ' An item with no SNs falls back to a single fixed ValueID filter.
                            If SNIDs <> "" Then
                                rows = DB.StuffStores.Select("ValueID In (207757)" & SNIDs & ")")
                            Else
                                rows = DB.StuffStores.Select("ValueID=201484")
                            End If
                        End If
                    ElseIf FactoreTypeID = 5 Then
                        ' Type 5 always appends a fixed value after the SN list, so the IN list is
                        ' never empty even without SNs. If the query still finds nothing, it falls
                        ' back to the fixed filter.
                        Dim SNIDs As String = ""
                        If DbListStoreBase(ind).SNs IsNot Nothing Then
                            For i = 0 To DbListStoreBase(ind).SNs.Length - 1
                                If i > 0 Then SNIDs += ","
                                SNIDs += "[en]" & DbListStoreBase(ind).SNs(i) * 10
                            Next
                        End If
                        If SNIDs <> "" Then SNIDs += ","
                        SNIDs += "[en]207740"
                        rows = DB.StuffStores.Select("ValueID In (207757)" & SNIDs & ")")
                        If rows.Count = 0 Then
                            rows = DB.StuffStores.Select("ValueID=201484")
                        End If
                    ElseIf ind > -1 AndAlso DbListStoreBase(ind).SNs IsNot Nothing AndAlso DbListStoreBase(ind).SNs.Length > 0 Then
                        Dim SNIDs As String = ""
                        If DbListStoreBase(ind).SNs IsNot Nothing Then
                            For i = 0 To DbListStoreBase(ind).SNs.Length - 1
                                ' The opening fixed value is prepended on the first pass and the
                                ' closing parenthesis appended on the last. This makes SNIDs a
                                ' complete list tail, which is reused in the type 13/11 query
                                ' below.
                                If i = 0 Then SNIDs += "[en]207786"
                                If i > 0 Then SNIDs += ","
                                SNIDs += "[en]" & DbListStoreBase(ind).SNs(i) * 10
                                If i = DbListStoreBase(ind).SNs.Length - 1 Then SNIDs += ")"
                            Next
                        End If
                        rows = DB.StuffStores.Select("ValueID In (1" & SNIDs)
                        ' For types 13 and 11, the first query only checks whether anything
                        ' matches. With no match the menu gets a fixed row set; otherwise a second
                        ' query combines SNIDs with another fixed value.
                        If FactoreTypeID = 13 Or FactoreTypeID = 11 Then
                            If rows.Count = 0 Then
                                rows = DB.StuffStores.Select("ValueID=207820")
                            Else
                                rows = DB.StuffStores.Select("ValueID=207861" & SNIDs & ",207890)")
                            End If
                        Else
                            If rows.Count = 0 Then rows = DB.StuffStores.Select("ValueID=201484")
                        End If
                    Else
                        ' Items that are not found, or that have no SNs, get a fixed filter.
                        rows = DB.StuffStores.Select("ValueID=207917")
                    End If
                Else
                    ' The official-list side mirrors the base side but queries StuffStoresAll, and
                    ' it maps each SN to SN*10+1 so values end in 1 (SN 4 gives 41). Its type
                    ' 10/12 branch has no Regulation test.
                    Dim ind As Integer = DbListStoreOfficial.ToList.FindIndex(Function(P) P.StuffID = RowID)
                    If FactoreTypeID = 10 Or FactoreTypeID = 12 Then
                        rows = DB.StuffStoresAll.Select("TypeID=207680")
                    ElseIf FactoreTypeID = 5 Then
                        Dim SNIDs As String = ""
                        If DbListStoreOfficial(ind).SNs IsNot Nothing Then
                            For i = 0 To DbListStoreOfficial(ind).SNs.Length - 1
                                If i > 0 Then SNIDs += ","
                                SNIDs += "[en]" & (DbListStoreOfficial(ind).SNs(i) * 10) + 1
                            Next
                        End If
                        If SNIDs <> "" Then SNIDs += ","
                        SNIDs += "[en]207740"
                        rows = DB.StuffStoresAll.Select("ValueID In (207757)" & SNIDs & ")")
                        If rows.Count = 0 Then
                            rows = DB.StuffStores.Select("ValueID=201484")
                        End If
                    ElseIf ind > -1 AndAlso DbListStoreOfficial(ind).SNs IsNot Nothing AndAlso DbListStoreOfficial(ind).SNs.Length > 0 Then
                        Dim SNIDs As String = ""
                        For i = 0 To DbListStoreOfficial(ind).SNs.Length - 1
                            If i = 0 Then SNIDs += "[en]207786"
                            If i > 0 Then SNIDs += ","
                            SNIDs += "[en]" & (DbListStoreOfficial(ind).SNs(i) * 10) + 1
                            If i = DbListStoreOfficial(ind).SNs.Length - 1 Then SNIDs += ")"
                        Next
                        rows = DB.StuffStoresAll.Select("ValueID In (1" & SNIDs)
                        If FactoreTypeID = 13 Or FactoreTypeID = 11 Then
                            If rows.Count = 0 Then
                                rows = DB.StuffStoresAll.Select("ValueID=207820")
                            Else
                                rows = DB.StuffStoresAll.Select("ValueID=207861" & SNIDs & ",207890)")
                            End If
                        Else
                            If rows.Count = 0 Then rows = DB.StuffStoresAll.Select("ValueID=201484")
                        End If
                    Else
                        rows = DB.StuffStoresAll.Select("ValueID=207917")
                    End If
                End If
                ' When the query returns no rows, no menu is shown. Each item's Tag carries the
                ' grid row and the row's RCode, for example "3|57" for row 3 and RCode 57.
                If rows.Length > 0 Then
                    For Each row As DataRow In rows
                        Dim MenuItem As ToolStripItem = dcmenu.Items.Add(row("Name"))
                        MenuItem.Name = row("Name")
                        MenuItem.Tag = e.RowIndex & "|" & row("RCode")
                        AddHandler MenuItem.Click, AddressOf AddMenuStoreItem_Click
                    Next
                    ' The last menu item carries code 0 in its tag and goes to
                    ' AddMenuAnyStoreItem_Click instead of the per-store handler.
                    Dim EitherSNItem As ToolStripItem = dcmenu.Items.Add("هر کدام")
                    EitherSNItem.Name = "هر کدام"
                    EitherSNItem.Tag = e.RowIndex & "|" & 0
                    AddHandler EitherSNItem.Click, AddressOf AddMenuAnyStoreItem_Click
                    ' The mouse's screen position minus the form's location, raised by 150 pixels,
                    ' is passed to Show, which places the menu relative to the grid.
                    dcmenu.Show(sender, MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - 150)
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = UnitIDCol.Name Then
                If sender.ReadOnly = True Or Convert_Facture = True Then Exit Sub
                Dim dcmenu As New ContextMenuStrip
                dcmenu.AutoClose = True
                AddHandler dcmenu.Closed, Sub(s, a) BeginInvoke(New MethodInvoker(AddressOf dcmenu.Dispose))
                Dim RowID As Integer = sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value
                Dim rows As DataRow()
                Dim StoreID As Integer
                ' The unit menu needs the row's StoreID, taken from whichever list the ID's last
                ' digit selects.
                If RowID Mod 10 = 0 Then
                    Dim ind As Integer = DbListStoreBase.ToList.FindIndex(Function(P) P.StuffID = RowID)
                    StoreID = DbListStoreBase(ind).StoreID
                Else
                    Dim ind As Integer = DbListStoreOfficial.ToList.FindIndex(Function(P) P.StuffID = RowID)
                    StoreID = DbListStoreOfficial(ind).StoreID
                End If
                ' A StoreID of 0 lists every Stuffs row through Select with no filter. Otherwise,
                ' only rows with Comp>=0 whose CompID and RCode both equal the store ID are
                ' listed.
                If StoreID = 0 Then
                    rows = DB.Stuffs.Select
                Else
                    rows = DB.Stuffs.Select("Comp>=0 and CompID=" & StoreID & " and RCode=" & StoreID)
                End If

                If rows.Length > 0 Then
                    For Each row As DataRow In rows
                        Dim MenuItem As ToolStripItem = dcmenu.Items.Add(row("Name"))
                        MenuItem.Name = row("Name")
                        MenuItem.Tag = e.RowIndex & "|" & row("RCode")
                        AddHandler MenuItem.Click, AddressOf AddMenuUnitItem_Click
                    Next
                    dcmenu.Show(sender, MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - 150)
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = Col_ConsumerCode.Name Then
                ' SelectCustomer is closed before it is reconfigured and shown modally. A
                ' CustomerCode of 0 after OK clears the cell to DBNull, while any other code is
                ' written as is.
                SelectCustomer.Close()
                SelectCustomer.theTypeID = SelectCustomer.TypeID.AllCustomer
                If SelectCustomer.ShowDialog = DialogResult.OK Then
                    If SelectCustomer.CustomerCode = 0 Then
                        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = SelectCustomer.CustomerCode
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = DelCol.Name Then
                ' After the row is removed, ResetRadif and CalFacture(0) are called so that the
                ' remaining rows are processed again.
                sender.Rows.Remove(sender.Rows(e.RowIndex))
                ResetRadif(sender)
                CalFacture(0)
            ElseIf sender.Columns(e.ColumnIndex).Name = RadifCol.Name Then
                ' Clicking the row-number column calls SetNewInventoryFacture with ro's
                ' InventoryCode, except during conversion or when ro is Nothing.
                If Convert_Facture = True Then Exit Sub
                If ro IsNot Nothing Then
                    SetNewInventoryFacture(ro("InventoryCode"))
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = StuffIDCol.Name Then
                Dim PID As Integer = DGV_SelectedStuffs.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value
                ' The leading zeros are plain integer literals, so 02 equals 2. Return types are
                ' 2, 4, 7, 9, 10 and 12, and payment types are 1, 3, 6, 8, 11 and 13. Any other
                ' type reaches only the type 14 branch or does nothing.
                Dim PaymentReturnFacture As Boolean = FactoreTypeID = 02 Or FactoreTypeID = 04 Or FactoreTypeID = 07 Or FactoreTypeID = 09 Or FactoreTypeID = 12 Or FactoreTypeID = 10
                Dim PaymentFacture As Boolean = FactoreTypeID = 01 Or FactoreTypeID = 03 Or FactoreTypeID = 06 Or FactoreTypeID = 08 Or FactoreTypeID = 13 Or FactoreTypeID = 11
                Dim ShowSNButton As Boolean = FactoreTypeID = 02 Or FactoreTypeID = 07 Or FactoreTypeID = 12
                Dim BespokenSNButt As Boolean = FactoreTypeID = 01 Or FactoreTypeID = 06 Or FactoreTypeID = 13
                If PaymentReturnFacture Or PaymentFacture Then
                    ' In these types, IDs ending in 1 open BespokenForm. All other IDs go to the
                    ' SelectSN path further down.
                    If PID Mod 10 = 1 Then
                        BespokenForm.Close()

                        ' BespokenPrices is carried across openings of the dialog: it is passed in
                        ' here and replaced from the form after OK.
                        If BespokenPrices IsNot Nothing Then BespokenForm.Prices = BespokenPrices.ToList
                        Dim itemIndex As Integer = DbListStoreOfficial.ToList.FindIndex(Function(P) P.StuffID = PID)
                        If itemIndex > -1 Then
                            BespokenForm.StuffBespokenIDs = If(DbListStoreOfficial(itemIndex).SNIDs IsNot Nothing, DbListStoreOfficial(itemIndex).SNIDs.Split(","), Nothing)
                            BespokenForm.StuffTopic = DGV_SelectedStuffs.Rows(e.RowIndex).Cells(StuffIDCol.Name).FormattedValue
                            ' The cell stores selections joined by backticks. An empty cell splits
                            ' into a single empty string, which the check below turns into
                            ' Nothing. For example, "12`34" gives {"12","34"} and "" gives
                            ' Nothing.
                            BespokenForm.SelectedBespokenIDs = DGV_SelectedStuffs.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value.ToString.Split("`").ToList()
                            BespokenForm.FactureDate = FactureDate
                            Dim Bespoken() As String = BespokenForm.SelectedBespokenIDs.ToArray
                            If Bespoken IsNot Nothing Then
                                If Bespoken.Length = 1 Then
                                    If Bespoken(0) = "" Then BespokenForm.SelectedBespokenIDs = Nothing
                                End If
                            End If
                            ' When the save button is hidden, the dialog opens read-only and has
                            ' no OK button.
                            If Butt_SaveFacture.Visible = False Then
                                BespokenForm.DGVBespokens.ReadOnly = True
                                BespokenForm.OKButt.Visible = False
                            End If
                            Dim result As DialogResult = BespokenForm.ShowDialog(sender)
                            If result = DialogResult.OK Then
                                BespokenPrices = BespokenForm.Prices.ToArray
                                ' If OK returns no selections, the bespoken cell is cleared and
                                ' the price resets to the list price.
                                If BespokenForm.SelectedBespokenIDs Is Nothing OrElse BespokenForm.SelectedBespokenIDs.Count = 0 Then
                                    DGV_SelectedStuffs.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value = DBNull.Value
                                    DGV_SelectedStuffs.Rows(e.RowIndex).Cells(PriceCol.Name).Value = DbListStoreOfficial(itemIndex).Price
                                Else
                                    If ShowSNButton Or BespokenSNButt Then
                                        ' The selections are joined with commas and then split on
                                        ' commas. Empty or non-numeric pieces are skipped by
                                        ' the test below.
                                        Dim BespokenIDs() As String = Join(BespokenForm.SelectedBespokenIDs.ToArray, ",").Split(",")
                                        For i = 0 To BespokenIDs.Length - 1
                                            ' Only numeric IDs are checked, and only when the
                                            ' store cell is positive. For ID 2000015, the first
                                            ' argument is 15*10+2 = 152 and the quantity
                                            ' multiplier is 2+1 = 3, so a quantity of 4 gives 12.
                                            ' A store value of 350 is passed as 35.
                                            If BespokenIDs(i) <> "" AndAlso IsNumeric(BespokenIDs(i)) AndAlso sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value > 0 Then
                                                ' This check runs only outside conversion and when
                                                ' BranchStoresCheckBespokenSNInsert is set. If
                                                ' FactureDate is not DB.DateBeginningOfTime, a dated
                                                ' call runs first; if that call does not fail, a
                                                ' second call with date and time 0 follows. Any
                                                ' False shows the message, cancels the edit and
                                                ' leaves the cells unchanged, although
                                                ' BespokenPrices was already replaced above.
                                                If Not Convert_Facture AndAlso BranchStoresCheckBespokenSNInsert = True AndAlso ((FactureDate <> DB.DateBeginningOfTime AndAlso SetOutInBespokenResultArray((BespokenIDs(i) Mod 1000000) * 10 + 2, sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value \ 10, sender.Rows(e.RowIndex).Cells(NumberCol.Name).EditedFormattedValue * (((BespokenIDs(i) \ 1000000) + 1)), BespokenDataReceive, BespokenResult, FactureDate, FactureTime) = False) OrElse SetOutInBespokenResultArray((BespokenIDs(i) Mod 1000000) * 10 + 2, sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value \ 10, sender.Rows(e.RowIndex).Cells(NumberCol.Name).EditedFormattedValue * (((BespokenIDs(i) \ 1000000) + 1)), BespokenDataReceive, BespokenResult, 0, 0) = False) Then
                                                    MsgBox(BespokenDataReceive, MsgBoxStyle.Critical + vbMsgBoxRight + vbMsgBoxRtlReading, "خطا")
                                                    sender.CancelEdit()
                                                    Exit Sub
                                                End If
                                            End If
                                        Next
                                    End If
                                    ' The new price is the list price plus BespokenForm.TPrice, so
                                    ' 100 plus 25 gives 125.
                                    DGV_SelectedStuffs.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value = Join(BespokenForm.SelectedBespokenIDs.ToArray, "`")
                                    DGV_SelectedStuffs.Rows(e.RowIndex).Cells(PriceCol.Name).Value = CDec(DbListStoreOfficial(itemIndex).Price) + CDec(BespokenForm.TPrice)
                                End If
                                DGV_SelectedStuffs.Rows(e.RowIndex).Selected = True
                            End If
                        End If
                    Else
                        If ro IsNot Nothing Then
                            ' This query looks up StuffStores rows for StuffID = ID\10 and ro's
                            ' inventory code. State is 1 when a row's StoreID equals the grid's
                            ' store cell.
                            Dim Bespok As DataTable = DB.GetDataTable("Select Case When StuffStores.StoreID = " & sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value & " Then 1 Else 0 End As State, StuffStores.ValueID From StuffStores Where StuffStores.StuffID = " & sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value \ 10 & " and StuffStores.InventoryCode = '" & ro("InventoryCode").ToString & "'", True, True, True, 30, False, True)
                            ' SelectSN opens only when the first returned row has State 1. Its
                            ' Number is negated for return factures, so a quantity of 3 becomes
                            ' -3.
                            If Bespok IsNot Nothing AndAlso Bespok.Rows.Count > 0 AndAlso Bespok.Rows(0)("State") IsNot DBNull.Value AndAlso CBool(Bespok.Rows(0)("State")) Then
                                SelectSN.Close()
                                SelectSN.StuffID = sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value
                                SelectSN.IDRecieve = Bespok.Rows(0)("ValueID")
                                SelectSN.StoreID = 0
                                SelectSN.toStoreID = sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value
                                SelectSN.Number = If(PaymentReturnFacture, -1, 1) * sender.Rows(e.RowIndex).Cells(NumberCol.Name).Value
                                SelectSN.StuffName = sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).FormattedValue
                                SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = False
                                ' The dialog title uses the Agents name found by ID\10. If no row
                                ' is found, a fixed title is used.
                                Dim AB As DataTable = DB.GetDataTable("Select Top 1 Name From Agents Where Agents.AgentCode = " & sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value \ 10 & "", True, True, True, 30, False, True)
                                If AB IsNot Nothing AndAlso AB.Rows.Count > 0 Then
                                    SelectSN.Text = "اختصاصی شدن " & AB.Rows(0).Item(0) & ")"
                                Else
                                    SelectSN.Text = "اختصاصی شدن کالا یا خدمات اشیاء موجود"
                                End If
                                SelectSN.ShowDialog()
                            End If
                        End If
                    End If
                ElseIf FactoreTypeID = 14 Then
                    ' For type 14, a click toggles TopicCol: an empty cell, or one showing the
                    ' name, gets TopicCode, and anything else gets the name. This happens only
                    ' when the item has a non-empty TopicCode.
                    Dim Bespok As DataTable = DB.GetDataTable("Select Stuffs.Name, StuffIDTopics.TopicCode From Stuffs Left Join StuffIDTopics On Stuffs.StuffID=StuffIDTopics.StuffID Where Stuffs.StuffID=" & sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value \ 10, True, True, True, 30, False, True)
                    If Bespok.Rows.Count > 0 AndAlso Bespok.Rows(0)("TopicCode") IsNot DBNull.Value AndAlso Bespok.Rows(0)("TopicCode") <> "" Then
                        ' CalTopic is True only while the topic cell is being written and is reset
                        ' right afterwards.
                        CalTopic = True
                        If sender.Rows(e.RowIndex).Cells(TopicCol.Name).Value Is DBNull.Value OrElse sender.Rows(e.RowIndex).Cells(TopicCol.Name).Value = Bespok.Rows(0)("Name") Then
                            sender.Rows(e.RowIndex).Cells(TopicCol.Name).Value = Bespok.Rows(0)("TopicCode")
                        Else
                            sender.Rows(e.RowIndex).Cells(TopicCol.Name).Value = Bespok.Rows(0)("Name")
                        End If
                        CalTopic = False
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
