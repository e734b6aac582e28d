' Handles the balance sheet grid's header and cell clicks. A header click stores the sorted column
' and direction in one of five slots, picked by whichever report-level radio button is checked. It
' may also rebuild a running balance column over the newly ordered rows. Clicking the edit column
' of a data row embeds a document editor in a new settings-panel tab, refuses a tab key that is
' already open, then restores the grid's scroll position. Ordering_Columns and Ordering_Sort are
' per-level state that must hold at least five entries before any header click or Set_Sorting
' call.
Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Remembered sort column per report level; slots 0 to 4 follow RBTotalTotally, RBTotalBalance,
    ''' RBLedger, RBDetail and RBArticle in that order.
    ''' </summary>
    Dim Ordering_Columns As String() 'BalanceSheet Sort Indecies
    ''' <summary>
    ''' Runs parallel to Ordering_Columns and holds the direction for the same slot.
    ''' </summary>
    Dim Ordering_Sort As System.ComponentModel.ListSortDirection()
    ''' <summary>
    ''' First visible row, captured before a document tab opens and used afterwards to scroll the
    ''' grid back.
    ''' </summary>
    Private RowIndex As Integer

    Private Sub DGVDoc_ColumnHeaderMouseClick(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.EventArgs) Handles DGVDoc.ColumnHeaderMouseClick
        ' Only the slot of the first checked level in the chain is written. If the grid's
        ' SortOrder is neither Ascending nor Descending, the column name changes but the stored
        ' direction keeps its old value.
        If DGVDoc.SortedColumn Is Nothing Then
            ' With no sorted column, each level keeps its stored sort.
        ElseIf RBTotalTotally.Checked Then
            Ordering_Columns(0) = DGVDoc.SortedColumn.Name
            If DGVDoc.SortOrder = SortOrder.Ascending Then
                Ordering_Sort(0) = ComponentModel.ListSortDirection.Ascending
            ElseIf DGVDoc.SortOrder = SortOrder.Descending Then
                Ordering_Sort(0) = ComponentModel.ListSortDirection.Descending
            End If
        ElseIf RBTotalBalance.Checked Then
            Ordering_Columns(1) = DGVDoc.SortedColumn.Name
            If DGVDoc.SortOrder = SortOrder.Ascending Then
                Ordering_Sort(1) = ComponentModel.ListSortDirection.Ascending
            ElseIf DGVDoc.SortOrder = SortOrder.Descending Then
                Ordering_Sort(1) = ComponentModel.ListSortDirection.Descending
            End If
        ElseIf RBLedger.Checked Then
            Ordering_Columns(2) = DGVDoc.SortedColumn.Name
            If DGVDoc.SortOrder = SortOrder.Ascending Then
                Ordering_Sort(2) = ComponentModel.ListSortDirection.Ascending
            ElseIf DGVDoc.SortOrder = SortOrder.Descending Then
                Ordering_Sort(2) = ComponentModel.ListSortDirection.Descending
            End If
        ElseIf RBDetail.Checked Then
            Ordering_Columns(3) = DGVDoc.SortedColumn.Name
            If DGVDoc.SortOrder = SortOrder.Ascending Then
                Ordering_Sort(3) = ComponentModel.ListSortDirection.Ascending
            ElseIf DGVDoc.SortOrder = SortOrder.Descending Then
                Ordering_Sort(3) = ComponentModel.ListSortDirection.Descending
            End If
        ElseIf RBArticle.Checked Then
            Ordering_Columns(4) = DGVDoc.SortedColumn.Name
            If DGVDoc.SortOrder = SortOrder.Ascending Then
                Ordering_Sort(4) = ComponentModel.ListSortDirection.Ascending
            ElseIf DGVDoc.SortOrder = SortOrder.Descending Then
                Ordering_Sort(4) = ComponentModel.ListSortDirection.Descending
            End If
        End If
        ' Starts at zero and accumulates across rows, so each row's value depends on every row
        ' above it in the current order.
        Dim Balance As Int64
        ' Recomputed only when the running balance column is visible, because the sort has just
        ' reordered the rows.
        If DGVDoc.Columns(BalanceOnlineCol.Name).Visible Then
            Dim DT As DataTable
            ' ToTable copies rows in the view's sorted and filtered order, so the loop walks them
            ' as displayed.
            If TypeOf DGVDoc.DataSource Is DataView Then
                Dim DF As DataView = DGVDoc.DataSource
                DT = DF.ToTable
            Else
                DT = CType(DGVDoc.DataSource, DataTable).DefaultView.ToTable
            End If

            ' Example: row 1 with debit 100 and credit 30 gets 70, and row 2 with credit 50 and no
            ' debit gets 20. A DBNull cell adds nothing.
            For i As Integer = 0 To DT.Rows.Count - 1 Step 1
                If DT.Rows(i).Item(DebitCol2.Name) IsNot DBNull.Value Then
                    Balance += DT.Rows(i).Item(DebitCol2.Name)
                End If
                If DT.Rows(i).Item(CreditCol2.Name) IsNot DBNull.Value Then
                    Balance -= DT.Rows(i).Item(CreditCol2.Name)
                End If

                If Balance >= 0 Then
                    DT.Rows(i).Item(BalanceOnlineCol.Name) = Balance.ToString
                Else
                    DT.Rows(i).Item(BalanceOnlineCol.Name) = Balance.ToString
                End If
            Next
            ' Binding the copied table makes the grid show rows in the order they were copied,
            ' which is the sorted order with the balances just written.
            DGVDoc.DataSource = DT


        End If
    End Sub
    Private Sub DGVDoc_CellMouseClick(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVDoc.CellClick

        ' A RowIndex of -1 means a header was clicked. Only the four amount columns are sorted
        ' here, through the DataView's Sort expression, and any SortOrder other than Ascending
        ' produces a descending sort.
        If e.RowIndex = -1 Then 'in headers of datagridview
            ' With one row or none there is nothing to order, so the header click is ignored.
            If sender.Rows.Count > 1 Then
                Dim DW As DataView
                If TypeOf sender.DataSource Is DataTable Then
                    Dim DT As DataTable = sender.DataSource
                    DW = DT.DefaultView
                ElseIf TypeOf sender.DataSource Is DataView Then
                    DW = sender.DataSource
                End If
                ' Each branch also calls Set_Sorting so the checked level's stored sort matches
                ' what is shown.
                If sender.Columns(e.ColumnIndex).Name = DebitCol2.Name Then
                    If sender.SortOrder = SortOrder.Ascending Then
                        DW.Sort = DebitCol2.Name & " ASC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Ascending)
                    Else
                        DW.Sort = DebitCol2.Name & " DESC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Descending)
                    End If
                ElseIf sender.Columns(e.ColumnIndex).Name = CreditCol2.Name Then
                    If sender.SortOrder = SortOrder.Ascending Then
                        DW.Sort = CreditCol2.Name & " ASC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Ascending)
                    Else
                        DW.Sort = CreditCol2.Name & " DESC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Descending)
                    End If

                ElseIf sender.Columns(e.ColumnIndex).Name = BalanceDebitCol.Name Then
                    If sender.SortOrder = SortOrder.Ascending Then
                        DW.Sort = BalanceDebitCol.Name & " ASC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Ascending)
                    Else
                        DW.Sort = BalanceDebitCol.Name & " DESC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Descending)
                    End If
                ElseIf sender.Columns(e.ColumnIndex).Name = BalanceCreditCol.Name Then
                    If sender.SortOrder = SortOrder.Ascending Then
                        DW.Sort = BalanceCreditCol.Name & " ASC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Ascending)
                    Else
                        DW.Sort = BalanceCreditCol.Name & " DESC"
                        Set_Sorting(sender.Columns(e.ColumnIndex).Name, ComponentModel.ListSortDirection.Descending)
                    End If
                End If

                ' Reassigning the view rebinds the grid so the new Sort expression takes effect.
                sender.DataSource = DW
            End If
        Else
            ' On data rows, only the edit column opens a document; clicks elsewhere do nothing.
            If sender.Columns(e.ColumnIndex).Name = EditCol_Doc.Name Then
                ' Saved before the tab is added and selected, since that can move the grid's
                ' scroll position.
                RowIndex = sender.FirstDisplayedScrollingRowIndex
                Dim AddDoc As New AddDocs
                If sender.Name = DGVDoc.Name Then
                    ' Identifying fields of the clicked row are copied into the editor's document
                    ' before it is shown.
                    AddDoc.theDocument.RegDate = sender.Rows(e.RowIndex).Cells(RegDateCol2.Name).Value
                    AddDoc.theDocument.Number = sender.Rows(e.RowIndex).Cells(DocumentNumberCol2.Name).Value
                    AddDoc.theDocument.ReffrenceNumber = sender.Rows(e.RowIndex).Cells(ReffNumberCol.Name).Value
                    AddDoc.theDocument.ID = If(sender.Rows(e.RowIndex).Cells(IDCol2.Name).Value, CType(sender.Rows(e.RowIndex).Cells(IDCol2.Name).Value, Guid))
                End If

                ' A Form must stop being top-level before it can be added as a child control of a
                ' TabPage.
                AddDoc.TopLevel = False
                AddDoc.TopMost = True
                AddDoc.Location = New Point(0, 50)
                AddDoc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                ' When the edit column's header matches this fixed label, the editor opens with
                ' editing disabled.
                If sender.Name = DGVDoc.Name AndAlso EditCol_Doc.HeaderText = "مشاهده" Then
                    AddDoc.Disable_Edit = True
                End If
                AddDoc.Show()


                Dim T_TabPage As New TabPage
                T_TabPage.Text = "سند " & AddDoc.theDocument.Number
                ' The tab key comes from the document number, so two documents with the same
                ' number count as the same open tab.
                T_TabPage.Name = "TP" & AddDoc.theDocument.Number
                AddDoc.Parent_Tab = T_TabPage

                ' When the key already exists, the new editor is disposed and an error message is
                ' shown. No second tab is added.
                If ME_SettingsPanel.TabControl_Docs.TabPages.IndexOfKey(T_TabPage.Name) > -1 Then
                    AddDoc.Dispose()
                    Dim Mr = MsgBox("سند موردنظر باز می باشد.", CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxStyle), "خطا")
                Else
                    T_TabPage.Controls.Add(AddDoc)
                    ME_SettingsPanel.TabControl_Docs.TabPages.Add(T_TabPage)
                    AddDoc.Dock = DockStyle.Fill
                    AddDoc.Width = T_TabPage.Width
                    ' The panel's Butt_Doc handler is invoked directly, with Nothing as its event
                    ' args, before the new tab is selected.
                    ME_SettingsPanel.Butt_Click(ME_SettingsPanel.Butt_Doc, Nothing)
                    ME_SettingsPanel.TabControl_Docs.SelectedTab = T_TabPage
                End If
                ' The saved scroll position is restored only while it is still a valid row index.
                If RowIndex > -1 AndAlso sender.Rows.Count > RowIndex Then
                    If sender.Name = DGVDoc.Name Then
                        ' Clears the selection on the first row's number cell before the clicked
                        ' row is selected again.
                        sender.Rows(0).Cells(DocumentNumberCol2.Name).Selected = False
                    End If
                    sender.FirstDisplayedScrollingRowIndex = RowIndex
                    ' If the row count has dropped below the clicked index, the last row is
                    ' selected instead.
                    If e.RowIndex < sender.Rows.Count Then
                        sender.Rows(e.RowIndex).Selected = True
                    Else
                        sender.Rows(sender.Rows.Count - 1).Selected = True
                    End If

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes a column and direction into the slot of the first checked level, using the same chain
    ''' as the header handler. If no level is checked, nothing is stored.
    ''' </summary>
    Private Sub Set_Sorting(ByVal ColumnName As String,
                            ByVal SortOrder As ComponentModel.ListSortDirection)
        If RBTotalTotally.Checked Then
            Ordering_Columns(0) = ColumnName
            Ordering_Sort(0) = SortOrder
        ElseIf RBTotalBalance.Checked Then
            Ordering_Columns(1) = ColumnName
            Ordering_Sort(1) = SortOrder
        ElseIf RBLedger.Checked Then
            Ordering_Columns(2) = ColumnName
            Ordering_Sort(2) = SortOrder
        ElseIf RBDetail.Checked Then
            Ordering_Columns(3) = ColumnName
            Ordering_Sort(3) = SortOrder
        ElseIf RBArticle.Checked Then
            Ordering_Columns(4) = ColumnName
            Ordering_Sort(4) = SortOrder
        End If
    End Sub
    ''' <summary>
    ''' One handler serves four clear buttons and tells them apart by Name. Setting SelectedValue to
    ''' DBNull.Value clears the matching filter combo.
    ''' </summary>
    Private Sub CB_ClearBalanceSheet(ByVal sender As Windows.Forms.Button, ByVal e As System.EventArgs) Handles Butt_ClearParentCode.Click, Butt_ClearLedger.Click, Butt_ClearDetail1.Click, Butt_ClearDetail2.Click
        If sender.Name = Butt_ClearParentCode.Name Then
            CBParentCode.SelectedValue = DBNull.Value
            CBParentCode.SelectedValue = DBNull.Value
        ElseIf sender.Name = Butt_ClearLedger.Name Then
            CBLedger.SelectedValue = DBNull.Value
        ElseIf sender.Name = Butt_ClearDetail1.Name Then
            CBDetailAccounts1.SelectedValue = DBNull.Value
        ElseIf sender.Name = Butt_ClearDetail2.Name Then
            CBDetailAccounts2.SelectedValue = DBNull.Value
        End If
    End Sub
    ''' <summary>
    ''' Both opening columns are shown only when the box is checked and one of four levels is
    ''' selected. They stay hidden for the article level; the two lines compute the same condition
    ''' in different forms.
    ''' </summary>
    Private Sub CB_SixCol_CheckedChanged(ByVal sender As System.Windows.Forms.CheckBox, ByVal e As System.EventArgs) Handles CB_SixCol.CheckedChanged
        DGVDoc.Columns(Col_Opening_Credit.Name).Visible = If(sender.Checked, RBDetail.Checked Or RBLedger.Checked Or RBTotalBalance.Checked Or RBTotalTotally.Checked, False)
        DGVDoc.Columns(Col_Opening_Debit.Name).Visible = sender.Checked AndAlso (RBDetail.Checked Or RBLedger.Checked Or RBTotalBalance.Checked Or RBTotalTotally.Checked)
    End Sub
End Class
End Namespace
