' A dialog that lists the serial numbers (rows of StarS) for one stuff item and lets the user edit
' and save them, return one to the caller, or print one as a barcode. If the caller sets StuffID
' before the form loads, the grid shows that item directly and the filter panel is hidden. If
' StuffID is zero, the user narrows the list with cascading combo boxes (parent type, then type,
' then stuff) or with a text search, and choosing a stuff reloads the grid. Saving first checks
' that every row has a non-blank serial, then passes the grid's table to SaveDgv.
Imports LanviRa

Namespace RenreNo
Public Class AddSN

    ''' <summary>
    ''' Set by the caller before Load. Zero means browse mode; a positive value fixes the item and
    ''' is written into any clicked row whose stuff id is empty.
    ''' </summary>
    Public StuffID As Integer
    ''' <summary>
    ''' Output value: the serial taken from the row whose select or print cell was clicked.
    ''' </summary>
    Public SN As String

    ''' <summary>
    ''' This works even while a child control has focus, because Load turns on KeyPreview.
    ''' </summary>
    Private Sub AddSN_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub AddSN_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub AddSN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.KeyPreview = True
            ' The lookup for StuffIDCol merges Method-0 types and MyStuffs items under the same
            ' column names, so a grid row from either source shows a name.
            Dim ST As DataTable = DB_Con_Select("select ID as StuffId,ID as id,Description as Stuff from StuffTypeT where [Stuff Method]=0", True, True, True, 30, False, True)
            ST.Merge(DB_Con_Select("SELECT StuffId,StuffId as id,Stuff FROM MyStuffs", True, True, True, 30, False, True))
            StuffIDCol.DataSource = ST
            StuffIDCol.DisplayMember = "Stuff"
            StuffIDCol.ValueMember = "StuffId"

            If StuffID = 0 Then
                ' Parent types are Method-2 rows that are the parent of some Method-0 type or of
                ' some MyStuffs item.
                Dim dt As DataTable = DB_Con_Select("SELECT * FROM StuffTypeT WHERE ( [Stuff Method] = 2 ) and ID in (select parentID from StuffTypeT WHERE ( [Stuff Method] = 0 ))", True, True, True, 30, False, True)
                dt.Merge(DB_Con_Select("SELECT * FROM StuffTypeT WHERE ( [Stuff Method] = 2 ) and ID in (select parentID from MyStuffs)", True, True, True, 30, False, True))
                ' A blank row with a null ID lets the combo be cleared. Selecting DBNull shows it,
                ' and the shared change handler ignores it because its text is empty.
                Dim D2 = dt.NewRow()
                D2("Stuff") = ""
                D2("ID") = DBNull.Value
                dt.Rows.Add(D2)

                ' The members are set before DataSource so that the values bind as IDs; the
                ' handler also skips DataRowView values that appear while binding.
                CBParentType.DisplayMember = "Stuff"
                CBParentType.ValueMember = "ID"
                CBParentType.DataSource = dt
                CBParentType.SelectedValue = DBNull.Value
                dt = DB_Con_Select("SELECT * FROM StuffTypeT WHERE ( [Stuff Method] = 1 )", True, True, True, 30, False, True)
                dt.Merge(DB_Con_Select("SELECT * FROM [TypesofStuffT] ", True, True, True, 30, False, True))
                Dim D = dt.NewRow()
                D("Stuff") = ""
                D("ID") = DBNull.Value
                dt.Rows.Add(D)

                CBType.DisplayMember = "Stuff"
                CBType.ValueMember = "ID"
                CBType.DataSource = dt
                CBType.SelectedValue = DBNull.Value

                ' The select column is hidden in browse mode, so a serial can only be returned to
                ' the caller when StuffID was given.
                DGVSNs.Columns(SelectCol.Name).Visible = False
            Else
                Panel1.Visible = False
                ' The item id is concatenated into the query as a number.
                Dim dt As DataTable = DB_Con_Select("SELECT * FROM StarS WHERE StuffId=" & StuffID, True, True, True, 30, False, True)
                DGVSNs.DataSource = dt
            End If
        Catch ex As Exception
            ' Any failure while loading is passed to LogException, and the form stays open with
            ' whatever was bound so far.
            LogException(ex, True)
        End Try

    End Sub

    Private Sub SaveButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButt.Click
        ' The new-row placeholder at the bottom of the grid is skipped, so it never counts as a
        ' blank serial.
        For i As Integer = 0 To DGVSNs.RowCount - 1
            If DGVSNs.Rows(i).IsNewRow Then Continue For

            ' SaveSpace is removed before the emptiness test, so a cell holding only SaveSpace
            ' counts as blank.
            If DGVSNs.Rows(i).Cells(SNCol.Name).Value Is DBNull.Value OrElse DGVSNs.Rows(i).Cells(SNCol.Name).Value.ToString.Replace(SaveSpace, "") = "" Then
                ' One blank row aborts the whole save, and nothing is written.
                Dim dr = MsgBox(My.Resources.ErrorValidData, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, My.Resources.caption)
                Exit Sub
            End If
        Next

        ' 0>1 is always false, so this query returns only StarS' columns and no rows.
        If SaveDgv(DGVSNs.DataSource, "SELECT * FROM StarS WHERE 0>1", False, Nothing) Then
            ' The message shown depends only on SaveDgv's Boolean result.
            Dim dr = MsgBox(My.Resources.RecordSaved, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources.caption)
        Else
            Dim dr = MsgBox(My.Resources.SaveError, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, My.Resources.caption)
        End If
    End Sub

    Private Sub SearchStuffTxt_KeyDown(sender As TextBox, e As KeyEventArgs) Handles SearchStuffTxt.KeyDown
        ' A call with Nothing for the event args runs the search as if Enter had been pressed.
        If e Is Nothing OrElse e.KeyCode = Keys.Enter Then
            If sender.Name = SearchStuffTxt.Name Then
                Dim dt As New DataTable
                ' Single quotes are doubled and the text is wrapped in %, so a search for ab
                ' becomes like '%ab%'.
                Dim Q = "%" & sender.Text.Replace("'", "''") & "%"
                dt = DB_Con_Select("SELECT StuffId,MaterialName as Stuff FROM Material,StuffTypeT WHERE Materiall like '" & Q & "'", True, True, True, 30, False, True)
                Dim dt2 As DataTable = DB_Con_Select("SELECT StuffId,Stuff FROM MyStuffs WHERE Stuff like '" & Q & "'", True, True, True, 30, False, True)
                ' If either query returns Nothing, the whole result is dropped so that partial
                ' matches are not shown.
                If dt IsNot Nothing AndAlso dt2 IsNot Nothing Then dt.Merge(dt2) Else dt = Nothing
                ' Nothing together with a DBError shows the database message; Nothing without a
                ' DBError shows the invalid-search message and keeps the typed text.
                If dt Is Nothing And DBError <> "" Then
                    MsgBox(DBError, DBErrorStyle, DBErrorCaption)
                Else
                    If dt IsNot Nothing Then
                        CBStuff.DataSource = dt
                    Else
                        Dim dr = MsgBox(My.Resources.ErrorValidSearch, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question, My.Resources.caption)
                        Exit Sub
                    End If
                End If
            End If
            ' After a search, the text is cleared and both type combos are reset to the blank row.
            ' Those resets fire the change handler, which exits on the blank row, so CBStuff keeps
            ' the search results.
            sender.Text = ""
            CBType.SelectedValue = DBNull.Value
            CBParentType.SelectedValue = DBNull.Value
        End If
    End Sub

    Private Sub TypeNEW_SelectedValueChanged(sender As ComboBox, e As EventArgs) Handles CBType.SelectedValueChanged, CBParentType.SelectedValueChanged, CBStuff.SelectedValueChanged
        ' This handler is shared by the three combos. The guard ignores the blank row, DataRowView
        ' values during binding, and DBNull.
        If sender.Text <> "" AndAlso TypeOf (sender.SelectedValue) IsNot DataRowView AndAlso sender.SelectedValue IsNot DBNull.Value Then
            If sender.Name = CBParentType.Name Then
                ' Choosing a parent rebuilds CBType from Method-1 types and TypesofStuffT rows
                ' with that parent, plus a blank row, and leaves it unselected.
                Dim dt As DataTable = DB_Con_Select("SELECT * FROM StuffTypeT WHERE ( [Stuff Method] = 1 ) AND ParentID=" & sender.SelectedValue, True, True, True, 30, False, True)
                dt.Merge(DB_Con_Select("SELECT * FROM [TypesofStuffT] WHERE ParentID=" & sender.SelectedValue, True, True, True, 30, False, True))
                Dim D = dt.NewRow()
                D("Stuff") = ""
                D("ID") = System.DBNull.Value
                dt.Rows.Add(D)

                CBType.DisplayMember = "Stuff"
                CBType.ValueMember = "ID"
                CBType.DataSource = dt
                CBType.SelectedValue = DBNull.Value
            End If
            ' A change in the parent or type combo with a type chosen reloads CBStuff from
            ' Material for that type: weighted rows first, then the rows with no weight.
            If sender.Name <> CBStuff.Name AndAlso CBType.SelectedValue IsNot DBNull.Value Then
                Dim dt As DataTable = DB_Con_Select("SELECT * FROM Material WHERE MaterialWeight is not null and TypeId=" & CBType.SelectedValue, True, True, True, 30, False, True)
                dt.Merge(DB_Con_Select("SELECT * FROM Material WHERE MaterialWeight is null and TypeId=" & CBType.SelectedValue, True, True, True, 30, False, True))
                CBStuff.DisplayMember = "Stuff"
                CBStuff.ValueMember = "StuffId"
                CBStuff.DataSource = dt
                ' CBStuff is left unselected, so the grid reloads only once a stuff is picked.
                CBStuff.SelectedValue = DBNull.Value
            End If
            If CBStuff.SelectedValue IsNot Nothing AndAlso CBStuff.SelectedValue IsNot DBNull.Value Then
                DGVSNs.DataSource = DB_Con_Select("SELECT * FROM StarS WHERE StuffId=" & CBStuff.SelectedValue, True, True, True, 30, False, True)
            End If
        End If
    End Sub

    Private Sub DGVSNs_CellClick(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs) Handles DGVSNs.CellClick
        ' A header click has a row index of -1 and is ignored.
        If e.RowIndex > -1 Then
            ' In fixed mode, clicking any cell of a row with no stuff id stamps StuffID into it,
            ' so new rows are saved under that item.
            If StuffID > 0 AndAlso sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value Is DBNull.Value Then
                sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value = StuffID
            End If
            If sender.Columns(e.ColumnIndex).Name = SelectCol.Name Then
                If (sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot DBNull.Value) AndAlso sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot Nothing Then
                    SN = sender.Rows(e.RowIndex).Cells(SNCol.Name).Value
                    ' Setting DialogResult ends a ShowDialog call, and the caller reads SN.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    MsgBox(My.Resources.ErrorValidData, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, My.Resources.caption)
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = PrintCol.Name Then
                If (sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot DBNull.Value) AndAlso sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot Nothing Then
                    ' The page setup dialog is skipped once NotShow is set. In that case the
                    ' remembered PrinterName is reused for later prints.
                    PageSetupDialog1.Close()
                    PageSetupDialog1.PrinterName = PrinterName
                    If NotShow OrElse PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If NotShow = False Then NotShow = PageSetupDialog1.CBNotShow.Checked
                        PrinterName = PageSetupDialog1.PrinterName
                        SN = sender.Rows(e.RowIndex).Cells(SNCol.Name).Value
                        ' FormattedValue gives the stuff name from the StuffIDCol lookup rather
                        ' than the id, and it is printed as PerName next to the barcode.
                        Dim StuffName As String = sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).FormattedValue
                        PrintBarcode.PrinterName = PageSetupDialog1.PrinterName
                        PrintBarcode.margins = New Drawing.Printing.Margins(0, 0, 0, 0)
                        PrintBarcode.FastPrint = ShowFastPrint
                        PrintBarcode.PerName = StuffName
                        PrintBarcode.Barcode = SN
                        PrintBarcode.Print_Barcode()
                    End If
                Else
                    Dim dr = MsgBox(My.Resources.ErrorValidData, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, My.Resources.caption)
                    Exit Sub
                End If
            End If
        End If

    End Sub

    Private Sub DGVSNs_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVSNs.DataError
        ' Handling this event replaces the grid's default error dialog with a plain message box
        ' showing the exception text.
        Dim dr = MsgBox(e.Exception.Message)
    End Sub
End Class
End Namespace
