' Handles the form's grid, tree and combo-box search interactions. Cell clicks on three grids
' either run a per-store or per-item stock action or load a sign image into the clicked cell.
' Right-clicking a column header on the invoice or treasury grid opens a search popup whose
' callbacks pass text back through shared fields to that grid's search button handler. Three combo
' boxes share one dropdown list, LB_Search, which is filtered as the user types and is tracked
' through the combo_ field, matched to the active combo by Name.
Imports System.IO
Imports RenreNo.StockClass

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, the combo focus and text handlers do nothing, so list filtering stays off while
    ''' this flag is set.
    ''' </summary>
    Private isInit As Boolean
    Private parentTextValue As String
    Private searchText As String
    ''' <summary>
    ''' Name of the grid whose header last opened the search popup; ExitClick and SearchClick use it
    ''' to pick their target grid.
    ''' </summary>
    Private LastFocusTools As String
    ''' <summary>
    ''' Tracks the active combo: it takes that combo's DataSource and Name in the GotFocus handler,
    ''' and LB_Search_DoubleClick uses both. It must already reference a ComboBox before any of
    ''' these handlers run.
    ''' </summary>
    Private combo_ As ComboBox
    ''' <summary>
    ''' Set True on every LB_Search selection change, so only the first focused change in
    ''' LB_Search_GotFocus commits a value automatically.
    ''' </summary>
    Private ValueIsSelected As Boolean

    Private Sub DGV_MainInventory_CellContentDoubleClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV_MainInventory.CellClick, DGV_Inventory.CellClick, DGV_Signs.CellClick

        ' Clicks on header rows or row-header cells give an index of -1 and are ignored.
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then

            If sender.Name = DGV_MainInventory.Name Then

                ' Rows whose store id is DBNull, such as the new-row placeholder, take no action.
                If Not sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value Is DBNull.Value Then
                    If sender.Columns(e.ColumnIndex).Name = CalCol.Name Then
                        ' The store id is passed to the stock routine; a True result shows one
                        ' translated message and False shows a different one with an exclamation
                        ' icon.
                        If RunningTransactionStock(sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value) Then
                            Dim result As MsgBoxResult = MsgBox(app.p_e.Translate(14780), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, app.p_e.Translate(3726))
                        Else
                            Dim result As MsgBoxResult = MsgBox(app.p_e.Translate(100009), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, app.p_e.Translate(3478))
                        End If
                    ElseIf sender.Columns(e.ColumnIndex).Name = ProduceCol.Name Then
                        If RunningProduceInventory(sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value) Then
                            Dim result As MsgBoxResult = MsgBox(app.p_e.Translate(14780), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, app.p_e.Translate(3726))
                        Else
                            Dim result As MsgBoxResult = MsgBox(app.p_e.Translate(100009), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, app.p_e.Translate(3478))
                        End If
                    End If
                End If

            ElseIf sender.Name = DGV_Inventory.Name Then
                If sender.Columns(e.ColumnIndex).Name = CalCol_Stuff.Name Then
                    ' The stock call needs both a store id and an item id, so a DBNull in either
                    ' leaves the empty branch and does nothing.
                    If sender.Rows(e.RowIndex).Cells(StoreIDCol_.Name).Value Is DBNull.Value OrElse
                    sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value Is DBNull.Value Then
                    Else
                        If RunningTransactionStuffStock(sender.Rows(e.RowIndex).Cells(StoreIDCol_.Name).Value, sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value) Then
                            Dim result As MsgBoxResult = MsgBox(app.p_e.Translate(14780), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, app.p_e.Translate(3726))
                        Else
                            MsgBox(app.p_e.Translate(100009), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, app.p_e.Translate(3478))
                        End If
                    End If
                End If
            ElseIf sender.Name = DGV_Signs.Name Then
                If sender.Columns(e.ColumnIndex).Name = Col_Ima_Sign.Name Then
                    Dim openFile As New OpenFileDialog
                    openFile.Filter = app.p_e.Translate(3763)
                    If openFile.ShowDialog() = DialogResult.OK Then
                        Dim FileInfos As New FileInfo(openFile.FileName)
                        ' Files over 1,000,000 bytes are rejected before any read.
                        If FileInfos.Length > 1000000 Then
                            MsgBox(app.p_i18n(494), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, app.p_i18n(102))
                        Else
                            Using FileStreams As New FileStream(openFile.FileName, FileMode.Open, FileAccess.Read)
                            Using Reader As New BinaryReader(FileStreams)
                            Dim byt() As Byte
                            ' ReDim takes the upper bound, so Length - 1 gives an array of exactly
                            ' Length bytes.
                            ReDim byt(FileStreams.Length - 1)
                            FileStreams.Read(byt, 0, byt.Length)
                            ' The image is decoded from an in-memory copy and this MemoryStream is
                            ' not disposed, because Image.FromStream needs its stream to stay open
                            ' for the image's lifetime.
                            Dim stream As New MemoryStream(byt)

                            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Image.FromStream(stream)
                            FileStreams.Close()
                            End Using
                            End Using
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reacts only to right-clicks on a header. The header is tinted green until ExitClick restores
    ''' it, and the popup carries the column's DataPropertyName and index back to the search
    ''' callbacks.
    ''' </summary>
    Private Sub DGV_MainInventory_ColumnHeaderMouseClick(sender As DataGridView, e As DataGridViewCellMouseEventArgs) Handles DGV_Facture.ColumnHeaderMouseClick, DGV_Treasury.ColumnHeaderMouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            LastFocusTools = sender.Name
            sender.Columns(e.ColumnIndex).HeaderCell.Style.BackColor = Color.LightGreen
            Dim popup1 As Popup
            Dim UCSearch As New UCSearch
            UCSearch.Col_Name = sender.Columns(e.ColumnIndex).DataPropertyName
            UCSearch.Col_Index = e.ColumnIndex

            AddHandler UCSearch.Search, AddressOf SearchClick
            AddHandler UCSearch.Exit, AddressOf ExitClick

            popup1 = New Popup(UCSearch, sender, Popup.ePlacement.BottomLeft, 0)
            popup1.Show()

        End If

    End Sub
    ''' <summary>
    ''' Restores the header tint to LightGray on whichever of the two grids LastFocusTools names;
    ''' the index must be valid for that grid.
    ''' </summary>
    Private Sub ExitClick(ByVal ColIndex As Integer)
        If LastFocusTools = DGV_Facture.Name Then
            DGV_Facture.Columns(ColIndex).HeaderCell.Style.BackColor = Color.LightGray

        ElseIf LastFocusTools = DGV_Treasury.Name Then
            DGV_Treasury.Columns(ColIndex).HeaderCell.Style.BackColor = Color.LightGray
        End If
    End Sub
    Private Sub SearchClick(ByVal searchText1 As String, ByVal parenttxt As String)
        ' Stops if the search text is Nothing or empty, or if the parent text is Nothing or empty.
        If Not (searchText1 IsNot Nothing AndAlso searchText1 <> "" AndAlso parenttxt IsNot Nothing) OrElse parenttxt = "" Then
            Exit Sub
        Else
            ' The values are passed by fields rather than arguments: they are set before the
            ' grid's search button handler is invoked.
            parentTextValue = parenttxt
            searchText = searchText1.Replace("پﺯە‌ﺳﺻھ‌ﺳﺻ", "").Replace("پﺯە‌ﺳﺻھ‌ﺳﺻ", "")
            ''If we are in Search Stuff DGV
            If LastFocusTools = DGV_Facture.Name Then
                SearchFactureButt_Click(SearchFactureButt, Nothing)
                ' Only the invoice path clears the fields afterwards; the treasury path leaves
                ' them set.
                searchText = Nothing
                parentTextValue = Nothing
            ElseIf LastFocusTools = DGV_Treasury.Name Then


                ' Log entries are written before and after the treasury search, each holding the
                ' search text and parent text.
                add_Log(New Exception("main tre in ui click serach geneal : " + searchText + Environment.NewLine + ":p:" + parentTextValue), False)
                Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
                add_Log(New Exception("end tre in ui clieck serach geneal : " + searchText + Environment.NewLine + ":p:" + parentTextValue), False)

            End If

        End If
    End Sub
    Private Sub SearchTxtIngredient_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchTxtIngredient.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter reruns the store combo's selection handler, which repeats the ingredient
            ' search with the current text.
            CBStoreInventory_SelectedIndexChanged(CBStoreInventory, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Before the selection moves, the current node and its direct children are reset to
    ''' transparent background and black text. Deeper descendants are left unchanged.
    ''' </summary>
    Private Sub TreeView_BeforeSelect(sender As TreeView, e As TreeViewCancelEventArgs) Handles TreeView_Coding.BeforeSelect, TreeView_DetailAccount.BeforeSelect
        If sender.SelectedNode IsNot Nothing Then
            For i As Integer = 0 To sender.SelectedNode.Nodes.Count - 1
                sender.SelectedNode.Nodes(i).BackColor = Color.Transparent
                sender.SelectedNode.Nodes(i).ForeColor = Color.Black
            Next
            sender.SelectedNode.BackColor = Color.Transparent
            sender.SelectedNode.ForeColor = Color.Black
        End If
    End Sub
    Private Sub CBDetailAccountFacture_GotFocus(sender As ComboBox, e As EventArgs) _
      Handles CBDetailAccountFacture.GotFocus,
     CBDetailAccountFacture_Treasury.GotFocus,
     CBRecorder.GotFocus

        combo_.DataSource = sender.DataSource
        ' Re-filters only when focus moves to a combo different from the last one tracked, so
        ' returning to the same combo keeps the list as it was.
        If isInit = False And combo_.Name <> sender.Name Then
            combo_.Name = sender.Name
            CBDetailAccountFacture_TextChanged(sender, Nothing)

        End If
    End Sub

    Private Sub CBDetailAccountFacture_KeyDown(sender As ComboBox, e As KeyEventArgs) _
      Handles CBDetailAccountFacture.KeyDown,
    CBDetailAccountFacture_Treasury.KeyDown,
     CBRecorder.KeyDown

        ' Enter commits the highlighted list item. Up and Down move the list highlight within its
        ' bounds, for example staying at index 0 on Up. They are marked handled even when the list
        ' is hidden, so the combo never scrolls its own items.
        If e.KeyCode = Keys.Enter Then
            LB_Search_DoubleClick(LB_Search, Nothing)
        ElseIf e.KeyCode = Keys.Down Then
            If LB_Search.Visible Then
                If LB_Search.Items.Count > LB_Search.SelectedIndex + 1 Then
                    LB_Search.SelectedIndex = LB_Search.SelectedIndex + 1
                End If
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up Then
            If LB_Search.Visible Then
                If LB_Search.SelectedIndex > 0 Then
                    LB_Search.SelectedIndex = LB_Search.SelectedIndex - 1
                End If
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub CBDetailAccountFacture_LostFocus(sender As ComboBox, e As EventArgs) _
      Handles CBDetailAccountFacture.LostFocus,
     CBDetailAccountFacture_Treasury.LostFocus,
     CBRecorder.LostFocus
        ' The list stays visible when focus moved into it, so a click on an item can still commit.
        If LB_Search.Focused = False Then
            LB_Search.Visible = False
        End If
    End Sub

    Private Sub CBDetailAccountFacture_TextChanged(sender As ComboBox, e As EventArgs) _
      Handles CBRecorder.TextChanged,
     CBDetailAccountFacture_Treasury.TextChanged,
     CBDetailAccountFacture.TextChanged
        ' Empty text, whitespace-only text and the LG_SelectSign placeholder hide the list instead
        ' of filtering it.
        If isInit = False AndAlso sender.Text IsNot Nothing AndAlso sender.Text <> LG_SelectSign AndAlso sender.Text.Replace(" ", "") <> "" Then
            LB_Search.Visible = True
            ' The list is placed directly under the combo, with the combo's parent offset added to
            ' Y so the list lines up in the parent's coordinate space.
            LB_Search.Location = New Point(sender.Location.X, sender.Parent.Location.Y + sender.Location.Y + sender.Size.Height)
            Dim data As DataTable = sender.DataSource
            If data IsNot Nothing Then
                Dim clone As DataTable
                ' Tables with a detail-name column are filtered and shown by that column; any
                ' other table is assumed to have pr_AccountName.
                If data.Columns.Contains("pr_AccountDetailName") Then
                    clone = FilterValue(data, "pr_AccountDetailName", sender.Text)
                    LB_Search.DisplayMember = "pr_AccountDetailName"
                Else

                    clone = FilterValue(data, "pr_AccountName", sender.Text)
                    LB_Search.DisplayMember = "pr_AccountName"
                End If
                LB_Search.DataSource = clone
                ' More than 20 matches caps the height at 20 rows without padding, e.g. 25 matches
                ' with ItemHeight 13 gives 260. Otherwise each row gets 6 extra pixels, e.g. 5
                ' matches gives 5 * 19 = 95, and zero matches gives height 0.
                If clone.Rows.Count > 20 Then
                    LB_Search.Height = 20 * LB_Search.ItemHeight
                Else
                    LB_Search.Height = clone.Rows.Count * (LB_Search.ItemHeight + 6)
                End If
                LB_Search.Width = sender.Width + 50

            End If
        Else
            LB_Search.Visible = False

        End If
    End Sub
    Private Sub LB_Search_GotFocus(sender As ListBox, e As EventArgs) Handles LB_Search.SelectedValueChanged
        ' Auto-commits only when the user changed the selection while the list had focus, not when
        ' binding a new DataSource changed it.
        If sender.SelectedValue IsNot Nothing AndAlso sender.Focused Then
            If Not ValueIsSelected Then
                LB_Search_DoubleClick(sender, Nothing)
            End If

        End If
        ValueIsSelected = True

    End Sub
    Private Sub LB_Search_DoubleClick(sender As ListBox, e As EventArgs) Handles LB_Search.Click
        If sender.SelectedValue IsNot Nothing Then
            Dim dt As DataTable
            Dim cnt As Integer
            dt = combo_.DataSource
            If dt IsNot Nothing Then

                If combo_.Name = CBDetailAccountFacture_Treasury.Name Then
                    ' Checks that the chosen id exists in the tracked combo's table before
                    ' assigning it; the treasury combo is matched on pr_AccountDetailID and the
                    ' other two on pr_AccountID. The filter is built by string concatenation, so
                    ' the value must format as a plain number.
                    cnt = dt.Select("pr_AccountDetailID = " & sender.SelectedValue.ToString & "").Length

                Else
                    cnt = dt.Select("pr_AccountID = " & sender.SelectedValue).Length
                End If
                If cnt > 0 Then


                    ValueIsSelected = True
                    ' Sets the value on combo_ and then on the matching form control by Name; an
                    ' unmatched name only updates combo_.
                    combo_.SelectedValue = sender.SelectedValue
                    If combo_.Name = CBDetailAccountFacture.Name Then
                        CBDetailAccountFacture.SelectedValue = sender.SelectedValue
                    ElseIf combo_.Name = CBRecorder.Name Then
                        CBRecorder.SelectedValue = sender.SelectedValue
                    ElseIf combo_.Name = CBDetailAccountFacture_Treasury.Name Then
                        CBDetailAccountFacture_Treasury.SelectedValue = sender.SelectedValue
                    Else

                    End If
                    ' The list is hidden only after a successful match; an id not found in the
                    ' table leaves it open.
                    sender.Visible = False

                End If
            Else
                Dim result As MsgBoxResult = MsgBox("Combo Data is Null", MsgBoxStyle.OkOnly, Nothing)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns a table with the same schema holding the rows whose column text contains the value,
    ''' compared case-sensitively with String.Contains. DBNull cells become empty text and so never
    ''' match a non-empty value. The source table is not changed.
    ''' </summary>
    Private Function FilterValue(ByVal dt As DataTable, ByVal columnname As String, ByVal value As String) As Object
        Dim clone As DataTable = dt.Clone
        For Each row As DataRow In (From r As DataRow In dt.Rows Where r.Item(columnname).ToString.Contains(value))
            clone.ImportRow(row)
        Next


        Return clone
    End Function
End Class
End Namespace
