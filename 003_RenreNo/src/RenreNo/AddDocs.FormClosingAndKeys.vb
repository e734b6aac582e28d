' Handles closing of the document-entry form and its keyboard shortcuts. On closing, it may ask
' whether the record was saved and cancel the close, lowers MainForm's highest document number
' when this form holds it, removes the hosting tab, refreshes and reselects the document in
' MainForm's grid, and replays MainForm's last button. Key presses either call the form's own
' button handlers, call the grid double-click handler with a chosen column, or edit the DGVDoc
' grid by copying values from the row above. After each grid edit, a row is added to and removed
' from the bound DataTable, and any error is shown and logged.
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.Math
Imports System.Data.SqlClient
Imports LanviRa
Namespace RenreNo
Partial Public Class AddDocs
    Inherits Form

    Private Sub AddDocs_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If HasChanged = True Then
            Dim res As Boolean
            ' The question is asked only for unsaved changes when the form closes without an OK
            ' result and NeverAsk is set; in every other case res stays False and closing goes on.
            If Not Me.DialogResult = Windows.Forms.DialogResult.OK Then
                If NeverAsk = True Then
                    ' Answering No makes res True, so the close is cancelled; answering Yes lets
                    ' the form close.
                    res = Not MsgBox("Is the Record saved ?", MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question, "Save") = _
                            Microsoft.VisualBasic.MsgBoxResult.Yes
                Else
                    res = False
                End If
            Else
                res = False
            End If
            If res = True Then
                e.Cancel = True
                Exit Sub
            End If

        End If
        If Not DocumentNumberTxt.Text Is Nothing AndAlso Not DocumentNumberTxt.Text = "" Then
            ' If this form holds the highest number, the counter steps back so the number can be
            ' used again, e.g. Doc_No_Max 120 with text "120" becomes 119; an empty box leaves the
            ' counter alone.
            If CDbl(DocumentNumberTxt.Text) = MainForm.Doc_No_Max Then
                MainForm.Doc_No_Max -= 1
            End If
        End If
        If Not Parent_Tab Is Nothing Then
            ' The tab is removed on every close that is not cancelled, whatever the dialog result.
            MainForm.TabControl_Docs.TabPages.Remove(Parent_Tab)
        End If
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If Not Parent_Tab Is Nothing AndAlso Parent_Tab.Name = MainForm.Tab_Doc.Name Then
                ' Only after an OK close from the document tab is MainForm's search re-run, so its
                ' grid shows the saved data before the row lookup below.
                MainForm.SearchDocButt_Doc_Click(MainForm.SearchDocButt_Doc, Nothing)
            End If
        End If
        If Not Parent_Tab Is Nothing AndAlso Parent_Tab.Name = MainForm.Tab_Doc.Name Then
            For i1 As Integer = 0 To MainForm.DGVDoc_Doc.Rows.Count - 1
                ' The first row whose ID cell matches this document is selected and scrolled into
                ' view; if none matches, nothing changes.
                If theDocument.ID = CType(MainForm.DGVDoc_Doc.Rows(i1).Cells(MainForm.IDCol_Doc.Name).Value, Guid) Then
                    MainForm.DGVDoc_Doc.Rows(i1).Selected = True
                    MainForm.DGVDoc_Doc.FirstDisplayedScrollingRowIndex = i1
                    Exit For
                End If
            Next
        End If

        If Not MainForm.Last_Butt Is Nothing Then
            ' MainForm's last pressed button is clicked again and then cleared, so it is replayed
            ' once per close.
            MainForm.Butt_Click(MainForm.Last_Butt, Nothing)
        End If
        MainForm.Last_Butt = Nothing

    End Sub

    ''' <summary>
    ''' Escape closes the form. S, P, E, T, R and D each act only with Ctrl, so the bare letters
    ''' typed into the form's fields do nothing here.
    ''' </summary>
    Private Sub AddDocs_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.S Then
            ' Ctrl+S, Ctrl+E and Ctrl+R do nothing while their button is hidden, so shortcuts
            ' cannot reach actions the form has hidden.
            If SaveButt.Visible Then SaveButt_Click(SaveButt, Nothing)

        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.P Then
            PrintButt_Click(PrintButt, Nothing)
        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.E Then
            If Butt_Copy.Visible Then Butt_Copy_Click(Butt_Copy, Nothing)
        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.T Then
            Dim sd As Boolean = DesTxt.Focus
        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.R Then
            If DelButt.Visible Then DelButt_Click(DelButt, Nothing)

        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.D Then
            If DGVDoc.SelectedCells.Count > 0 Then
                If DGVDoc.SelectedCells(0).RowIndex > -1 Then
                    ' Ctrl+D and F1 to F3 build a cell event for the first selected cell's row and
                    ' a fixed column, so the double-click handler acts as if that column's cell
                    ' had been double-clicked; no action runs while nothing is selected or the row
                    ' index is negative.
                    DGVDoc_CellMouseDoubleClick(DGVDoc, New DataGridViewCellEventArgs(DGVDoc.Columns(DelCol.Name).Index, _
                                     DGVDoc.SelectedCells(0).RowIndex))
                End If
            End If

            'F1
        ElseIf e.KeyCode = Keys.F1 Then
            If DGVDoc.SelectedCells.Count > 0 Then
                If DGVDoc.SelectedCells(0).RowIndex > -1 Then
                    DGVDoc_CellMouseDoubleClick(DGVDoc, New DataGridViewCellEventArgs(DGVDoc.Columns(LedgerIDCol.Name).Index, _
                                     DGVDoc.SelectedCells(0).RowIndex))
                End If
            End If

            'F2
        ElseIf e.KeyCode = Keys.F2 Then
            If DGVDoc.SelectedCells.Count > 0 Then
                If DGVDoc.SelectedCells(0).RowIndex > -1 Then
                    DGVDoc_CellMouseDoubleClick(DGVDoc, New DataGridViewCellEventArgs(DGVDoc.Columns(DetailAccountIDCol.Name).Index, _
                                     DGVDoc.SelectedCells(0).RowIndex))
                End If
            End If

            'F3
        ElseIf e.KeyCode = Keys.F3 Then
            If DGVDoc.SelectedCells.Count > 0 Then
                If DGVDoc.SelectedCells(0).RowIndex > -1 Then
                    DGVDoc_CellMouseDoubleClick(DGVDoc, New DataGridViewCellEventArgs(DGVDoc.Columns(DetailAccountID1Col.Name).Index, _
                                     DGVDoc.SelectedCells(0).RowIndex))
                End If
            End If

            'F4
        ElseIf e.KeyCode = Keys.F4 Then
            If DGVDoc.SelectedCells.Count > 0 Then
                Dim RowIndex As Integer = DGVDoc.SelectedCells(0).RowIndex
                Dim ColIndex As Integer = DGVDoc.SelectedCells(0).ColumnIndex
                ' F4 copies the value above in the same column, e.g. Debit 500 in row 2 fills
                ' Debit in row 3; row 0 has no row above and is skipped, and a DBNull above leaves
                ' the cell unchanged.
                If RowIndex > 0 Then
                    If DGVDoc.Rows(RowIndex - 1).Cells(ColIndex).Value Is DBNull.Value Then Exit Sub
                    DGVDoc.Rows(RowIndex).Cells(ColIndex).Value = DGVDoc.Rows(RowIndex - 1).Cells(ColIndex).Value
                    Try
                        Dim Dt_Head = New DataTable
                        ' DirectCast throws if the grid is not bound to a DataTable; the Catch
                        ' below shows and logs that.
                        Dt_Head = DirectCast(DGVDoc.DataSource, DataTable)
                        ' Clearing Sort makes the default view follow the table's own row order.
                        Dt_Head.DefaultView.Sort = ""
                        Dim Dr_Head = Dt_Head.NewRow
                        Dr_Head.Item("LedgerID") = DGVDoc.Rows(RowIndex).Cells(LedgerIDCol.Name).Value
                        Dr_Head.Item("Description") = DGVDoc.Rows(RowIndex).Cells(DescriptionCol.Name).Value
                        Dr_Head.Item("Debit") = DGVDoc.Rows(RowIndex).Cells(DebitCol.Name).Value
                        Dr_Head.Item("Credit") = DGVDoc.Rows(RowIndex).Cells(CreditCol.Name).Value
                        Dr_Head.Item("DetailAccountID") = DGVDoc.Rows(RowIndex).Cells(DetailAccountIDCol.Name).Value
                        Dr_Head.Item("DetailAccountID1") = DGVDoc.Rows(RowIndex).Cells(DetailAccountID1Col.Name).Value
                        ' Adding the new row and then removing it again leaves the table's row set
                        ' as it was; neither step runs on an empty table.
                        If Dt_Head.Rows.Count > 0 Then Dt_Head.Rows.Add(Dr_Head)
                        If Dt_Head.Rows.Count > 0 Then Dt_Head.Rows.Remove(Dr_Head)
                    Catch ex As Exception
                        Dim res = MsgBox("Updating Grid Error : " & ex.Message)
                        ex.Source = "AddDocs_KeyDown"
                        ' The error is tagged with this handler's name before it goes to logger,
                        ' after the message box is closed.
                        logger(ex, False)
                    End Try
                End If

            End If
            'F5
        ElseIf e.KeyCode = Keys.F5 Then
            If DGVDoc.SelectedCells.Count > 0 Then
                Dim RowIndex As Integer = DGVDoc.SelectedCells(0).RowIndex
                Dim ColIndex As Integer = DGVDoc.SelectedCells(0).ColumnIndex
                If RowIndex > 0 Then
                    ' On the last grid row, unless the first column is selected, the current cell moves
                    ' one column left and pending messages are processed before any value is written.
                    If RowIndex = DGVDoc.RowCount - 1 AndAlso ColIndex > 0 Then
                        DGVDoc.CurrentCell = DGVDoc.Item(ColIndex - 1, RowIndex)
                        Application.DoEvents()
                    End If
                    Dim change = False
                    ' F5 swaps the previous row's amounts into this row: with Debit selected and a
                    ' previous row of Debit 0, Credit 250, this row gets Debit 250 and Credit 0;
                    ' both previous amounts must be non-null or nothing changes.
                    If DGVDoc.Columns(ColIndex).Name = DebitCol.Name _
                        AndAlso Not DGVDoc.Rows(RowIndex - 1).Cells(CreditCol.Name).Value Is DBNull.Value _
                        AndAlso Not DGVDoc.Rows(RowIndex - 1).Cells(DebitCol.Name).Value Is DBNull.Value Then
                        DGVDoc.Rows(RowIndex).Cells(ColIndex).Value = DGVDoc.Rows(RowIndex - 1).Cells(CreditCol.Name).Value
                        DGVDoc.Rows(RowIndex).Cells(CreditCol.Name).Value = DGVDoc.Rows(RowIndex - 1).Cells(DebitCol.Name).Value
                        change = True
                    ElseIf DGVDoc.Columns(ColIndex).Name = CreditCol.Name _
                        AndAlso Not DGVDoc.Rows(RowIndex - 1).Cells(DebitCol.Name).Value Is DBNull.Value _
                        AndAlso Not DGVDoc.Rows(RowIndex - 1).Cells(CreditCol.Name).Value Is DBNull.Value Then
                        ' The mirror case for Credit: the previous Debit goes to this Credit and
                        ' the previous Credit to this Debit.
                        DGVDoc.Rows(RowIndex).Cells(ColIndex).Value = DGVDoc.Rows(RowIndex - 1).Cells(DebitCol.Name).Value
                        DGVDoc.Rows(RowIndex).Cells(DebitCol.Name).Value = DGVDoc.Rows(RowIndex - 1).Cells(CreditCol.Name).Value
                        change = True
                    End If
                    ' The description is copied only when amounts were swapped and the previous
                    ' text still has content once " - Ligne copier" is removed; "Rent - Ligne
                    ' copier" is copied whole, while the suffix alone is not copied.
                    If change AndAlso Not DGVDoc.Rows(RowIndex - 1).Cells(DescriptionCol.Name).Value Is DBNull.Value AndAlso
                        Not DGVDoc.Rows(RowIndex - 1).Cells(DescriptionCol.Name).Value.ToString().Replace(" - Ligne copier", "") = "" Then
                        DGVDoc.Rows(RowIndex).Cells(DescriptionCol.Name).Value = DGVDoc.Rows(RowIndex - 1).Cells(DescriptionCol.Name).Value
                    End If
                    ' The DataTable step runs only when amounts were actually copied.
                    If change Then
                        Try
                            Dim Dt_Head = New DataTable
                            Dt_Head = DirectCast(DGVDoc.DataSource, DataTable)
                            Dt_Head.DefaultView.Sort = ""
                            Dim Dr_Head = Dt_Head.NewRow
                            Dr_Head.Item("LedgerID") = DGVDoc.Rows(RowIndex).Cells(LedgerIDCol.Name).Value
                            Dr_Head.Item("Description") = DGVDoc.Rows(RowIndex).Cells(DescriptionCol.Name).Value
                            Dr_Head.Item("Debit") = DGVDoc.Rows(RowIndex).Cells(DebitCol.Name).Value
                            Dr_Head.Item("Credit") = DGVDoc.Rows(RowIndex).Cells(CreditCol.Name).Value
                            Dr_Head.Item("DetailAccountID") = DGVDoc.Rows(RowIndex).Cells(DetailAccountIDCol.Name).Value
                            Dr_Head.Item("DetailAccountID1") = DGVDoc.Rows(RowIndex).Cells(DetailAccountID1Col.Name).Value
                            If Dt_Head.Rows.Count > 0 Then Dt_Head.Rows.Add(Dr_Head)
                            If Dt_Head.Rows.Count > 0 Then Dt_Head.Rows.Remove(Dr_Head)
                        Catch ex As Exception
                            Dim res = MsgBox("Updating Grid Error : " & ex.Message)
                            ex.Source = "AddDocs_KeyDown"
                            logger(ex, False)
                        End Try
                    End If
                End If
            End If

            'F6
        ElseIf e.KeyCode = Keys.F6 Then
            NexDocButt_Click(NexDocButt, Nothing)
        ElseIf e.KeyCode = Keys.F7 Then
            ' F7 calls the same handler as F6; only the sender differs, PreDocButt instead of
            ' NexDocButt.
            NexDocButt_Click(PreDocButt, Nothing)
        End If

    End Sub

End Class
End Namespace
