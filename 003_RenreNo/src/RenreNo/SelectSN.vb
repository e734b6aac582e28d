Imports System.Data.OleDb
Imports RenreNo.SelectItem
Namespace RenreNo
''' <summary>
''' Modal form that shows one grid row per SN for a stuff item on a receive document. It loads the
''' rows in Load, checks each typed SN in CellValidating, opens helper dialogs from CellClick and
''' writes the table back in SaveButt_Click. Callers set the public fields before showing it, and
''' read DialogResult OK as a successful save.
''' </summary>
Public Class SelectSN
    ''' <summary>
    ''' Receive ID used in most queries and stamped on every row that Load or Save adds to the grid
    ''' table.
    ''' </summary>
    Public IDRecieve As Guid
    ''' <summary>
    ''' Second receive ID, read only when padding rows in Load: when it is set, its rows are copied
    ''' by index into the SN cells of the padded rows.
    ''' </summary>
    Public _IDRecieve As Guid
    ''' <summary>
    ''' The sign carries meaning until Load takes its absolute value: positive sets RowWithRowIndex,
    ''' and zero or negative relabels the repair column. After that it is the number of rows the
    ''' grid should hold.
    ''' </summary>
    Public Number As Short
    ''' <summary>
    ''' Last decimal digit picks which query pair Load runs; for example, 471 ends in 1 and is also
    ''' compared as 471 \ 10 = 47.
    ''' </summary>
    Public StuffID As Integer
    Public StoreID As Integer
    Public toStoreID As Integer
    ''' <summary>
    ''' Passed to SelectChildSN as its StoreID.
    ''' </summary>
    Public fromStoreID As Integer
    ''' <summary>
    ''' A non-empty value makes HasRepairedItems true even when the lookup query returns no rows.
    ''' </summary>
    Public BesIngreIDs As String
    Public BesNumbers As String
    Public StuffName As String
    Public FactureID As Guid
    ''' <summary>
    ''' Passed on to SelectChildSN; in validation it makes unknown SNs rejected and child SNs
    ''' required to exist.
    ''' </summary>
    Public _Exit As Boolean
    Public New_Method As Boolean
    ''' <summary>
    ''' Set only at the very end of Load, so edits committed while the grid is being bound see it
    ''' False.
    ''' </summary>
    Dim Finded As Boolean
    ''' <summary>
    ''' Set in Load when the single looked-up row matches StuffID \ 10; it switches Save and
    ''' validation onto the stricter path.
    ''' </summary>
    Public OnlyTran As Boolean
    ''' <summary>
    ''' True once the user has accepted at least one SN registered to another stuff; Save then
    ''' replays Comfirmed.
    ''' </summary>
    Dim RepairedDoing As Boolean = False
    ''' <summary>
    ''' Index-aligned with Comfirmed_StuffIDs: entry k of each list describes the same accepted SN,
    ''' so the two lists must only grow together.
    ''' </summary>
    Private Comfirmed As List(Of String) = New List(Of String)
    Private Comfirmed_StuffIDs As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' True when Number was positive on entry to Load; it selects the number2-based lookup in the
    ''' repair column.
    ''' </summary>
    Dim RowWithRowIndex As Boolean
    ''' <summary>
    ''' Chooses what the select column does: open SelectChildSN when True, or show a summed table
    ''' when False.
    ''' </summary>
    Dim HasRepairedItems As Boolean
    ''' <summary>
    ''' Taken from the single row Load finds; later used as a query key and to build the key number2
    ''' * 10000 + my_comp_id.
    ''' </summary>
    Dim number2 As Integer
    ''' <summary>
    ''' Works for every control because Load sets KeyPreview, so Escape closes the form even while
    ''' the grid has focus.
    ''' </summary>
    Private Sub SelectSN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub SelectSN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub SelectSN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As DataTable
        Dim dt2 As DataTable
        Try
            Me.KeyPreview = True
            cls_barcode.Localize()
            StuffNameTxt.Text = StuffName
            ' Each StuffID class has a primary query and a fallback, and the fallback runs only
            ' when the primary returns no rows.
            If StuffID Mod 10 = 1 Then
                dt = SQL.SQLDo(My.MyDictionary.Trans(250916) & IDRecieve.ToString & My.MyDictionary.Trans(165949), True, True, True, 30, False, True)
                If dt.Rows.Count = 0 Then
                    dt = SQL.SQLDo(My.MyDictionary.Trans(250995) & IDRecieve.ToString & My.MyDictionary.Trans(165949), True, True, True, 30, False, True)
                End If
            Else
                dt = SQL.SQLDo(My.MyDictionary.Trans(251070) & IDRecieve.ToString & My.MyDictionary.Trans(165949), True, True, True, 30, False, True)
                If dt.Rows.Count = 0 Then
                    dt = SQL.SQLDo(My.MyDictionary.Trans(251161) & IDRecieve.ToString & My.MyDictionary.Trans(165949), True, True, True, 30, False, True)
                End If
            End If
            ' Only an exact single match sets number2 and OnlyTran; zero or several rows leave
            ' both at their defaults.
            If dt.Rows.Count = 1 Then
                number2 = CInt(dt.Rows(0).Item(My.MyDictionary.Trans(224454)))
                If dt.Rows(0).Item(My.MyDictionary.Trans(167704)) = StuffID \ 10 Then
                    OnlyTran = True
                    ' Takes the ID only when it is neither DBNull nor an empty Guid, so FactureID
                    ' stays Nothing otherwise.
                    If dt.Rows(0).Item(My.MyDictionary.Trans(29465)) IsNot DBNull.Value AndAlso CType(dt.Rows(0).Item(My.MyDictionary.Trans(29465)), Guid) <> Nothing Then FactureID = CType(dt.Rows(0).Item(My.MyDictionary.Trans(29465)), Guid)
                End If
            End If
            ' Tested before Number is made absolute, because the negative sign is part of the
            ' rule: a negative count on a transfer-only receive with no facture hides saving and
            ' clearing.
            If Number < 0 AndAlso OnlyTran AndAlso FactureID = Nothing Then
                SaveButt.Visible = False
                DGVSNStore.Columns(Me.Col_Clear.Name).Visible = False
            End If
            ' Zero falls into the Else branch together with negative values.
            If Number > 0 Then
                RowWithRowIndex = True
            Else
                DGVSNStore.Columns(Col_RepairItems.Name).HeaderText = My.MyDictionary.Trans(251248)
                Col_RepairItems.Text = My.MyDictionary.Trans(251248)
            End If
            ' From here on Number is treated as a non-negative count of rows.
            Number = Math.Abs(Number)

            ' With no count, the rows come from StuffID and StoreID; otherwise they come from rows
            ' already stored for IDRecieve.
            If Number = 0 Then
                dt = SQL.SQLDo(My.MyDictionary.Trans(251259) & StuffID & My.MyDictionary.Trans(251384) & StoreID, True, True, True, 30, False, True)
            Else
                dt = SQL.SQLDo(My.MyDictionary.Trans(251419) & IDRecieve.ToString & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)

                ' When nothing is stored yet, the rows are rebuilt from tab-separated child values
                ' kept on the item rows.
                If dt.Rows.Count = 0 Then
                    Dim dtItem As DataTable = SQL.SQLDo(My.MyDictionary.Trans(251813) & StuffID & My.MyDictionary.Trans(252439) & IDRecieve.ToString & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)
                    ' Only the first row's column is tested for a non-empty value, but the loop
                    ' then walks every row.
                    If dtItem.Rows.Count > 0 AndAlso dtItem.Rows(0).Item(My.MyDictionary.Trans(176119)) IsNot DBNull.Value AndAlso dtItem.Rows(0).Item(My.MyDictionary.Trans(176119)) IsNot Nothing AndAlso dtItem.Rows(0).Item(My.MyDictionary.Trans(176119)) <> "" Then
                        For Each rw As DataRow In dtItem.Rows
                            ' Splitting on tab with RemoveEmptyEntries makes "A<tab><tab>B" give
                            ' two values, "A" and "B".
                            Dim Values = rw.Item(My.MyDictionary.Trans(176119)).ToString.Split({vbTab}, StringSplitOptions.RemoveEmptyEntries)
                            For k = 0 To Values.Length - 1
                                Dim dtUsed As DataTable = SQL.SQLDo(My.MyDictionary.Trans(252464) & SqlText(Values(k)) & My.MyDictionary.Trans(252718) & rw.Item(My.MyDictionary.Trans(29465)).ToString & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)
                                ' Any value already found in use makes the form view-only: saving
                                ' is hidden and the grid becomes read-only.
                                If dtUsed.Rows.Count > 0 Then
                                    SaveButt.Visible = False
                                    DGVSNStore.ReadOnly = True
                                End If
                                ' Adds one grid row per matching row found, so a value with no
                                ' match adds no row and a value with two matches adds two.
                                For Each row2 As DataRow In dtUsed.Rows
                                    Dim newRow As DataRow = dt.NewRow
                                    newRow.Item(My.MyDictionary.Trans(250657)) = IDRecieve
                                    newRow.Item(My.MyDictionary.Trans(98671)) = Values(k)
                                    dt.Rows.Add(newRow)
                                Next
                            Next
                        Next
                    End If
                Else
                    ' Every stored row whose stuff column is empty or differs from StuffID asks
                    ' the user, and a Yes runs a command that binds that SN to StuffID.
                    For k = 0 To dt.Rows.Count - 1
                        If dt.Rows(k).Item(My.MyDictionary.Trans(98698)) Is DBNull.Value OrElse dt.Rows(k).Item(My.MyDictionary.Trans(98698)) <> StuffID Then
                            If MsgBox(My.MyDictionary.Trans(252759) & dt.Rows(k).Item(My.MyDictionary.Trans(98671)) & My.MyDictionary.Trans(252790) & My.MyDictionary.Trans(61103) & My.MyDictionary.Trans(252843), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(252904)) = MsgBoxResult.Yes Then
                                If CBool(SQL.SQLDo(CStr(My.MyDictionary.Trans(252915) & StuffID & My.MyDictionary.Trans(252972) & SqlText(dt.Rows(k).Item(My.MyDictionary.Trans(98671))) & My.MyDictionary.Trans(3647)), False, True, True, 30, False, True)) Then
                                End If
                            End If

                        End If
                    Next
                End If
                ' Rows are padded up to the requested count only when the IDRecieve text, with the
                ' two given substrings stripped, is not empty. For example, Number 5 with 2 rows
                ' adds 3 new rows, j = 2..4.
                If IDRecieve.ToString.Replace(My.MyDictionary.Trans(9781), "").Replace(My.MyDictionary.Trans(11942), "") <> "" AndAlso dt.Rows.Count < Math.Abs(Number) Then
                    Dim BelItem As DataTable
                    If _IDRecieve <> Nothing Then
                        BelItem = SQL.SQLDo(My.MyDictionary.Trans(252997) & StuffID & My.MyDictionary.Trans(253347) & _IDRecieve.ToString & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)
                    End If

                    For j = dt.Rows.Count To Math.Abs(Number) - 1
                        Dim newrow As DataRow = dt.NewRow
                        newrow.Item(My.MyDictionary.Trans(250657)) = IDRecieve
                        ' Prefills the SN from the row of the second receive at the same index j,
                        ' and leaves it blank when that receive has fewer rows.
                        If BelItem IsNot Nothing AndAlso BelItem.Rows.Count > j Then
                            newrow.Item(My.MyDictionary.Trans(98671)) = BelItem.Rows(j).Item(My.MyDictionary.Trans(98671))
                        End If
                        dt.Rows.Add(newrow)
                    Next
                End If
            End If

            ' Numbers the rows 1..n only after every added and padded row is in place, so the
            ' sequence has no gaps.
            For k = 0 To dt.Rows.Count - 1
                dt.Rows(k).Item(My.MyDictionary.Trans(142152)) = k + 1
            Next

            DGVSNStore.DataSource = dt
            ' Uses the same StuffID split as the first lookup: StuffID \ 10 for IDs ending in 1,
            ' and the full StuffID otherwise.
            If StuffID Mod 10 = 1 Then
                dt2 = SQL.SQLDo(My.MyDictionary.Trans(253390) & StuffID \ 10, True, True, True, 30, False, True)
            Else
                dt2 = SQL.SQLDo(My.MyDictionary.Trans(253894) & StuffID, True, True, True, 30, False, True)
            End If


            DGVSNStore.Columns(SelectCol.Name).Visible = True

            ' Either a lookup hit or a caller-supplied BesIngreIDs list turns on the child-SN
            ' dialog in CellClick.
            If dt2.Rows.Count > 0 Or (BesIngreIDs IsNot Nothing AndAlso BesIngreIDs.Length > 0) Then
                HasRepairedItems = True
            Else
                HasRepairedItems = False
            End If
        Catch ex As Exception
            SendError(ex, True)
        End Try
        ' Runs after the Try block, so Finded becomes True even when loading failed and the error
        ' was reported.
        Finded = True
    End Sub

    Private Sub SaveButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButt.Click
        ' Works directly on the bound table, so rows added here appear in the grid and are
        ' included in the save.
        Dim dt As DataTable = DGVSNStore.DataSource
        Dim SNs As New List(Of String)
        ' VB evaluates the For bound once, so rows appended to dt inside the loop are not visited.
        For I = 0 To DGVSNStore.RowCount - 1
            ' Rewrites each SN with the given substring removed before it is checked for emptiness
            ' and duplicates.
            DGVSNStore.Rows(I).Cells(SNCol.Name).Value = DGVSNStore.Rows(I).Cells(SNCol.Name).Value.ToString.Replace(My.MyDictionary.Trans(3402), "")

            ' An empty SN blocks the save only while the SN column is visible.
            If DGVSNStore.Columns(SNCol.Name).Visible AndAlso (DGVSNStore.Rows(I).Cells(SNCol.Name).Value Is DBNull.Value OrElse DGVSNStore.Rows(I).Cells(SNCol.Name).Value.ToString.Replace(My.MyDictionary.Trans(3402), "") = "") Then
                MsgBox(My.MyDictionary.Trans(99880), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                Exit Sub
            Else
                If OnlyTran Then
                    ' Transfer-only path: each SN is looked up against the receive ID of row 0. A
                    ' hit whose ID differs from row 0's ID is added as an extra row that carries
                    ' the same child SNs.
                    Dim tb As DataTable = SQL.SQLDo(My.MyDictionary.Trans(254464) & SqlText(dt.Rows(I).Item(My.MyDictionary.Trans(98671))) & My.MyDictionary.Trans(254722) & dt.Rows(0).Item(My.MyDictionary.Trans(250657)).ToString & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)
                    If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
                        Dim row As DataRow = dt.NewRow
                        row.Item(My.MyDictionary.Trans(250657)) = tb.Rows(0).Item(My.MyDictionary.Trans(237))
                        row.Item(My.MyDictionary.Trans(98671)) = tb.Rows(0).Item(My.MyDictionary.Trans(98671))
                        row.Item(My.MyDictionary.Trans(176119)) = dt.Rows(I).Item(My.MyDictionary.Trans(176119))
                        If dt.Rows.Count > 0 AndAlso row.Item(My.MyDictionary.Trans(250657)) <> dt.Rows(0).Item(My.MyDictionary.Trans(250657)) Then
                            dt.Rows.Add(row)
                        End If
                    End If
                Else
                    ' Otherwise each tab-separated child SN is looked up with FactureID and row
                    ' 0's receive ID, and each hit adds a row with the returned ID and that child
                    ' SN.
                    If DGVSNStore.Rows(I).Cells(ChildSNsCol.Name).Value IsNot DBNull.Value Then
                        Dim Values() As String = DGVSNStore.Rows(I).Cells(ChildSNsCol.Name).Value.ToString.Split(vbTab)
                        For k = 0 To Values.Length - 1
                            Dim dt2 As DataTable = SQL.SQLDo(My.MyDictionary.Trans(254755) & SqlText(Values(k)) & My.MyDictionary.Trans(255203) & FactureID.ToString & My.MyDictionary.Trans(255246) & dt.Rows(0).Item(My.MyDictionary.Trans(250657)).ToString & My.MyDictionary.Trans(4788), True, True, True, 30, False, True)

                            If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 Then
                                Dim row As DataRow = dt.NewRow
                                row.Item(My.MyDictionary.Trans(250657)) = dt2.Rows(0).Item(My.MyDictionary.Trans(237))
                                row.Item(My.MyDictionary.Trans(98671)) = Values(k)
                                dt.Rows.Add(row)
                            End If
                        Next
                    End If
                End If
            End If
            ' Keeps the SNs seen so far, and stops the whole save at the first repeat, after
            ' showing a message.
            If SNs.FindIndex(Function(s) s = DGVSNStore.Rows(I).Cells(SNCol.Name).Value) = -1 Then
                SNs.Add(DGVSNStore.Rows(I).Cells(SNCol.Name).Value)
            Else
                Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(255277), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                Exit Sub
            End If
        Next
        ' The confirmed re-bindings are sent only after CorrectedIf returns True, pairing
        ' Comfirmed(k) with Comfirmed_StuffIDs(k).
        If CorrectedIf(dt, My.MyDictionary.Trans(255324), False, Nothing) Then
            If RepairedDoing = True Then
                For k = 0 To Comfirmed.Count - 1
                    Dim ds As Boolean = SQL.SQLDo(My.MyDictionary.Trans(252915) & Comfirmed_StuffIDs(k) & My.MyDictionary.Trans(255381) & SqlText(Comfirmed(k)) & My.MyDictionary.Trans(3647), False, True, True, 30, False, True)
                Next
            End If
            ' Setting DialogResult closes the modal form and hands OK back to the caller.
            Me.DialogResult = DialogResult.OK
        Else
            Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(100009), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
        End If

    End Sub

    Private Sub DGVSNStore_CellClick(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVSNStore.CellClick
        ' Ignores header clicks (RowIndex -1) and the grid's blank new row.
        If e.RowIndex > -1 AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
            If sender.Columns(e.ColumnIndex).Name = SelectCol.Name Then

                If HasRepairedItems Then
                    ' A row must have an SN before child SNs can be chosen, unless the SN column
                    ' is hidden altogether.
                    If Not sender.Columns(SNCol.Name).Visible OrElse sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot DBNull.Value Then
                        ' Closes the default instance first so that this row's values start from a
                        ' closed form before it is shown again.
                        SelectChildSN.Close()
                        Dim SelectItem As SelectChildSN = SelectChildSN
                        SelectItem.New_Method = New_Method
                        SelectItem.OnlyTran = OnlyTran
                        SelectItem.FactureID = FactureID
                        SelectItem.StuffID = StuffID
                        SelectItem.RecieveID = IDRecieve
                        If sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot DBNull.Value Then
                            SelectItem.ParentSN = sender.Rows(e.RowIndex).Cells(SNCol.Name).Value
                        End If
                        SelectItem.StuffName = StuffName
                        SelectItem.BesIngreIDs = BesIngreIDs
                        SelectItem.BesNumbers = BesNumbers
                        SelectItem.StoreID = fromStoreID
                        SelectItem._Exit = _Exit
                        ' The parent SN is fixed by the clicked row, so the dialog's parent picker
                        ' is disabled.
                        SelectItem.CBParentSN.Enabled = False
                        If sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value IsNot DBNull.Value Then
                            SelectItem.ChildSNs = sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value
                        End If
                        If SelectItem.ShowDialog() = DialogResult.OK Then
                            Dim ForShow As Boolean = True
                            ' The returned child SNs are tab-joined; each non-empty one is checked
                            ' against the ChildSNs text of every other row.
                            Dim ValidSNs = SelectItem.ChildSNs.ToString.Split({vbTab}, StringSplitOptions.None)
                            If ValidSNs.Length > 0 Then
                                For I = 0 To ValidSNs.Length - 1
                                    For j = 0 To sender.Rows.Count - 1

                                        If ValidSNs(I) <> "" AndAlso Not (j = e.RowIndex) AndAlso sender.Rows(j).Cells(ChildSNsCol.Name).FormattedValue <> "" AndAlso sender.Rows(j).Cells(ChildSNsCol.Name).FormattedValue.ToString.Contains(ValidSNs(I)) Then
                                            Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(178675), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                                            ForShow = False
                                        End If
                                    Next
                                Next
                            End If
                            ' Any clash found keeps the row's old ChildSNs; otherwise the dialog's
                            ' value replaces it.
                            If ForShow Then sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value = SelectItem.ChildSNs
                        End If
                    Else
                        Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(255404), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                    End If
                ElseIf Not DGVSNStore.Rows(e.RowIndex).Cells(SNCol.Name).Value Is DBNull.Value Then
                    ' Without child items, the SN's stored lines are listed instead; the SN and
                    ' StuffID each appear twice in the query text.
                    Dim dt As DataTable = SQL.SQLDo(My.MyDictionary.Trans(255469) & SqlText(DGVSNStore.Rows(e.RowIndex).Cells(SNCol.Name).Value) & My.MyDictionary.Trans(256247) & StuffID & My.MyDictionary.Trans(256336) & SqlText(DGVSNStore.Rows(e.RowIndex).Cells(SNCol.Name).Value) & My.MyDictionary.Trans(256367) & StuffID & My.MyDictionary.Trans(256460) & My.MyDictionary.Trans(256626), True, True, True, 30, False, True)
                    If dt.Rows.Count > 0 Then
                        Dim ChildSNsStr As String = ""
                        Dim price As Int64 = 0
                        For k = 0 To dt.Rows.Count - 1
                            If k > 0 Then ChildSNsStr &= My.MyDictionary.Trans(61103)
                            ChildSNsStr &= dt.Rows(k).Item(My.MyDictionary.Trans(10565)) & My.MyDictionary.Trans(3402) & My.MyDictionary.Trans(120148) & Convert.ToDecimal(dt.Rows(k).Item(My.MyDictionary.Trans(55703)) * 1).ToString(My.MyDictionary.Trans(163267)) & My.MyDictionary.Trans(13310)
                            ' The total adds the product of two columns for each row; for example,
                            ' rows (100, 2) and (50, 1) give 100×2 + 50×1 = 250.
                            price += dt.Rows(k).Item(My.MyDictionary.Trans(55703)) * dt.Rows(k).Item(My.MyDictionary.Trans(51855))
                        Next
                        ' Appends one summary row that holds a fixed label and the total, and then
                        ' shows the whole table in TaxCollect.
                        Dim r = dt.NewRow
                        r.Item(My.MyDictionary.Trans(10565)) = My.MyDictionary.Trans(163386)
                        r.Item(My.MyDictionary.Trans(51855)) = price
                        dt.Rows.Add(r)
                        TaxCollect.Close()
                        TaxCollect.DGVStore.DataSource = dt
                        Dim d As DialogResult = TaxCollect.ShowDialog
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = PrintCol.Name Then
                ' Printing needs an SN that is neither DBNull nor Nothing; otherwise an error
                ' message is shown.
                If Not DGVSNStore.Rows(e.RowIndex).Cells(SNCol.Name).Value Is DBNull.Value AndAlso DGVSNStore.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot Nothing Then
                    PrintBarcode.Close()
                    PrintBarcode.PrinterName = SQL.PrinterName
                    ' OrElse skips the printer dialog entirely once the user has chosen not to see
                    ' it again.
                    If SQL.NotShowBarcodePageAgain OrElse PrintBarcode.ShowDialog = DialogResult.OK Then
                        ' The "don't show again" choice is recorded only when the dialog was
                        ' actually shown.
                        If Not SQL.NotShowBarcodePageAgain Then
                            SQL.NotShowBarcodePageAgain = PrintBarcode.CBNotShow.Checked
                        End If
                        SQL.PrinterName = PrintBarcode.PrinterName
                        Dim Barcode As String = DGVSNStore.Rows(e.RowIndex).Cells(SNCol.Name).Value
                        Dim PName As String = StuffName

                        ' The chosen printer, zero margins, the fast-print flag, the stuff name
                        ' and the SN are all set before Print_Barcode is called.
                        LanviRa.PrintBarcode.PrinterName = PrintBarcode.PrinterName
                        LanviRa.PrintBarcode.margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
                        LanviRa.PrintBarcode.FastPrint = SQL.FastPrint
                        LanviRa.PrintBarcode.PerName = PName
                        LanviRa.PrintBarcode.Barcode = Barcode
                        LanviRa.PrintBarcode.Print_Barcode()
                    End If
                Else
                    Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(101397), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = SelectCol.Name Then
                BespokeIngredients.Close()
                BespokeIngredients.theFormType = SelectItem.FormType.Bespoken
                If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value AndAlso Not cls_barcode.CorrectedIf(My.MyDictionary.Trans(256898)) Then
                    Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(256917), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(11931))
                    Exit Sub
                Else
                    If Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then
                        BespokeIngredients.IDs = CType(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, Byte())
                    End If
                    BespokeIngredients.TypeID = -1
                    BespokeIngredients.theFormType = SelectItem.FormType.Bespoken
                    Dim d As DialogResult = BespokeIngredients.ShowDialog
                End If

            ElseIf sender.Columns(e.ColumnIndex).Name = Col_Clear.Name Then
                ' Clearing first checks that a stored row exists for IDRecieve with these child
                ' SNs, then runs the clearing command and reports the result.
                Dim dt As DataTable = SQL.SQLDo(My.MyDictionary.Trans(171763) & IDRecieve.ToString & My.MyDictionary.Trans(172001) & SqlText(sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value) & My.MyDictionary.Trans(172018), True, True, True, 30, False, True)
                If dt.Rows.Count = 0 Then
                    Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(256986), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3726))
                Else
                    If CBool(SQL.SQLDo(My.MyDictionary.Trans(257071) & IDRecieve.ToString & My.MyDictionary.Trans(172001) & SqlText(sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value) & My.MyDictionary.Trans(172018), False, True, True, 30, False, True)) Then
                        MsgBox(My.MyDictionary.Trans(14780), MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3726))
                    Else
                        Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(100009), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3726))
                    End If
                End If
                ' This second command runs by SN whatever the first step's outcome was, and the
                ' message appears only when it reports success.
                If CBool(SQL.SQLDo(My.MyDictionary.Trans(257305) & SqlText(sender.Rows(e.RowIndex).Cells(SNCol.Name).Value) & My.MyDictionary.Trans(3647), False, True, True, 30, False, True)) Then
                    Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(257402) & sender.Rows(e.RowIndex).Cells(SNCol.Name).Value & My.MyDictionary.Trans(257437), MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3726))
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = Col_RepairItems.Name Then
                If Not sender.Rows(e.RowIndex).Cells(SNCol.Name).Value Is DBNull.Value Then
                    ' When Number was positive, the stored byte array is looked up by number2 and
                    ' SN.
                    If RowWithRowIndex Then
                        Dim res As DataTable = SQL.SQLDo(My.MyDictionary.Trans(257472) & number2 & My.MyDictionary.Trans(257744) & SqlText(sender.Rows(e.RowIndex).Cells(SNCol.Name).Value) & My.MyDictionary.Trans(257809), True, True, True, 30, False, True)
                        ' A missing row or a DBNull first cell means there is nothing to show.
                        If res.Rows.Count = 0 OrElse res.Rows(0)(0) Is DBNull.Value Then
                            MsgBox(My.MyDictionary.Trans(256917), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(11931))
                        Else
                            Dim ba = CType(res.Rows(0)(0), Byte())
                            BespokeIngredients.Close()
                            BespokeIngredients.theFormType = SelectItem.FormType.Bespoken
                            ' The looked-up bytes are handed to the dialog only when the clicked
                            ' cell itself holds a value.
                            If Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then
                                BespokeIngredients.IDs = ba
                            End If
                            ' TypeID -1 is set on every opening of this dialog from the grid.
                            BespokeIngredients.TypeID = -1
                            Dim d As DialogResult = BespokeIngredients.ShowDialog
                        End If
                    Else


                        ' Otherwise the SN's lines are summed and shown in TaxCollect, the same
                        ' way as the select column when HasRepairedItems is False.
                        Dim dt As DataTable = SQL.SQLDo(My.MyDictionary.Trans(257898) & SqlText(sender.Rows(e.RowIndex).Cells(SNCol.Name).Value.ToString) & My.MyDictionary.Trans(258480), True, True, True, 30, False, True)
                        If dt.Rows.Count > 0 Then
                            Dim ChildSNsStr As String = ""
                            Dim price As Int64 = 0
                            For k = 0 To dt.Rows.Count - 1
                                If k > 0 Then ChildSNsStr &= My.MyDictionary.Trans(61103)
                                ChildSNsStr &= dt.Rows(k).Item(My.MyDictionary.Trans(10565)) & My.MyDictionary.Trans(3402) & My.MyDictionary.Trans(120148) & Convert.ToDecimal(dt.Rows(k).Item(My.MyDictionary.Trans(55703)) * 1).ToString(My.MyDictionary.Trans(163267)) & My.MyDictionary.Trans(13310)
                                ' Same per-row product sum as in the select column: for example,
                                ' (20, 3) and (5, 4) total 80.
                                price += dt.Rows(k).Item(My.MyDictionary.Trans(55703)) * dt.Rows(k).Item(My.MyDictionary.Trans(51855))
                            Next
                            Dim r = dt.NewRow
                            r.Item(My.MyDictionary.Trans(10565)) = My.MyDictionary.Trans(163386)
                            r.Item(My.MyDictionary.Trans(51855)) = price
                            dt.Rows.Add(r)
                            TaxCollect.Close()
                            TaxCollect.DGVStore.DataSource = dt
                            TaxCollect.ShowDialog()
                        End If

                    End If
                End If

            End If
        End If
    End Sub

    Private Sub DGVSNStore_CellValidating(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGVSNStore.CellValidating
        Dim dt2 As DataTable = Nothing
        ' Runs only on real rows, and for the SN column only when the typed text differs from what
        ' the cell already shows.
        If e.RowIndex > -1 AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
            If (sender.Columns(e.ColumnIndex).Name = SNCol.Name AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue <> e.FormattedValue) Then

                ' dt0 is the SN's own record, and its stuff column's last digit decides which
                ' lookup fills dt2.
                Dim dt0 As DataTable = SQL.SQLDo(My.MyDictionary.Trans(258634) & SqlText(e.FormattedValue) & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)

                ' Other remainders leave dt2 as Nothing. The key is built in Int64 so that number2
                ' * 10000 cannot overflow Integer; for example, number2 12 with my_comp_id 3 gives
                ' 120003.
                If dt0.Rows.Count > 0 AndAlso dt0.Rows(0).Item(My.MyDictionary.Trans(98698)) Mod 10 = 0 Then
                    dt2 = SQL.SQLDo(My.MyDictionary.Trans(258776) & SqlText(e.FormattedValue) & My.MyDictionary.Trans(259278) & (Convert.ToInt64(number2) * 10000 + my_comp_id) & My.MyDictionary.Trans(259383), True, True, True, 30, False, True)
                ElseIf dt0.Rows.Count > 0 AndAlso dt0.Rows(0).Item(My.MyDictionary.Trans(98698)) Mod 10 = 1 Then
                    dt2 = SQL.SQLDo(My.MyDictionary.Trans(259472) & SqlText(e.FormattedValue) & My.MyDictionary.Trans(259278) & (Convert.ToInt64(number2) * 10000 + my_comp_id) & My.MyDictionary.Trans(259383), True, True, True, 30, False, True)
                End If
                Dim DSN As String
                ' DSN is filled only from a dt2 row; when it is Nothing, the messages fall back to
                ' the raw stuff ID.
                If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 Then
                    DSN = dt2.Rows(0).Item(My.MyDictionary.Trans(10565))
                End If
                ' Whenever dt2 has a row, the SN is already registered, so only the stuff
                ' ownership is checked here.
                If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 Then
                    ' A registered SN with no stuff is always refused, and the edit is rolled
                    ' back.
                    If dt2.Rows(0).Item(My.MyDictionary.Trans(98698)) Is DBNull.Value Then
                        Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(259918), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                        Dim rzlt As Boolean = sender.CancelEdit

                    ElseIf dt2.Rows(0).Item(My.MyDictionary.Trans(98698)) <> StuffID Then
                        If Not MsgBox(My.MyDictionary.Trans(259969) & If(DSN IsNot Nothing, DSN, dt2.Rows(0).Item(My.MyDictionary.Trans(98698))) & My.MyDictionary.Trans(260034) & My.MyDictionary.Trans(61103) & My.MyDictionary.Trans(260067), MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(11931)) = MsgBoxResult.Yes Then
                            sender.CancelEdit()
                        Else
                            RepairedDoing = True
                            Comfirmed.Add(e.FormattedValue.ToString)
                            Comfirmed_StuffIDs.Add(StuffID)
                        End If
                    End If
                ElseIf dt2 IsNot Nothing AndAlso Finded AndAlso RowWithRowIndex AndAlso toStoreID > 0 AndAlso dt2.Rows.Count > 0 AndAlso dt2.Rows(0).Item(My.MyDictionary.Trans(260116)) IsNot DBNull.Value AndAlso dt2.Rows(0).Item(My.MyDictionary.Trans(260116)) = toStoreID Then


                    If Not MsgBox(My.MyDictionary.Trans(260135) & If(DSN IsNot Nothing, DSN, dt2.Rows(0).Item(My.MyDictionary.Trans(98698))) & My.MyDictionary.Trans(260188) & My.MyDictionary.Trans(61103) & My.MyDictionary.Trans(260067), MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(11931)) = MsgBoxResult.Yes Then
                        sender.CancelEdit()
                    End If

                Else
                    ' This branch has no dt2 row, so when Number and StoreID are positive the
                    ' second check cancels the edit unless the first one matched. The first check
                    ' only shows a message and lets validation go on.
                    If Number > 0 AndAlso StoreID > 0 AndAlso (dt0.Rows.Count > 0 AndAlso dt0.Rows(0).Item(My.MyDictionary.Trans(260257)) Is DBNull.Value) Then
                        MsgBox(My.MyDictionary.Trans(260280), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                    ElseIf Number > 0 AndAlso StoreID > 0 AndAlso ((dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 AndAlso (dt2.Rows(0).Item(My.MyDictionary.Trans(260116)) Is DBNull.Value OrElse dt2.Rows(0).Item(My.MyDictionary.Trans(260116)) <> StoreID)) Or (dt2 Is Nothing OrElse dt2.Rows.Count = 0)) Then
                        MsgBox(My.MyDictionary.Trans(260343), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                        Dim rzlt As Boolean = sender.CancelEdit
                        Exit Sub
                    End If

                    ' An exact text match in any other row is a duplicate; the edit is undone and
                    ' nothing more is checked.
                    For i = 0 To sender.Rows.Count - 1
                        If Not i = e.RowIndex AndAlso sender.Rows(i).Cells(e.ColumnIndex).FormattedValue <> "" AndAlso e.FormattedValue = sender.Rows(i).Cells(e.ColumnIndex).FormattedValue Then
                            MsgBox(My.MyDictionary.Trans(178675), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                            sender.CancelEdit()
                            Exit Sub

                        End If
                    Next
                    ' Transfer-only entries must already exist in the store records, unless a
                    ' facture is set and _Exit is False.
                    If (OnlyTran AndAlso dt0.Rows.Count = 0) AndAlso (FactureID = Nothing OrElse _Exit) Then
                        Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(260432), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                        Dim rzlt As Boolean = sender.CancelEdit
                        Exit Sub

                    End If
                    ' Fills the row's ChildSNs only when the cell is still DBNull, preferring
                    ' dt2's stored value and falling back to dt0's.
                    If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 AndAlso sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value Is DBNull.Value AndAlso Not dt2.Rows(0).Item(My.MyDictionary.Trans(176119)) Is DBNull.Value Then
                        sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value = dt2.Rows(0).Item(My.MyDictionary.Trans(176119))
                    ElseIf dt0.Rows.Count > 0 AndAlso sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value Is DBNull.Value AndAlso Not dt0.Rows(0).Item(My.MyDictionary.Trans(260507)) Is DBNull.Value Then
                        sender.Rows(e.RowIndex).Cells(ChildSNsCol.Name).Value = dt0.Rows(0).Item(My.MyDictionary.Trans(260507))

                    End If
                End If


            ElseIf sender.Columns(e.ColumnIndex).Name = ChildSNsCol.Name Then
                ' Splitting without removing empties keeps blank pieces, so "A<tab><tab>B" gives
                ' three pieces, including "".
                Dim opp = e.FormattedValue.ToString.Split({vbTab}, StringSplitOptions.None)
                If opp.Length > 0 Then
                    For i = 0 To opp.Length - 1
                        Dim dt3 As DataTable = SQL.SQLDo(My.MyDictionary.Trans(260532) & StuffID & My.MyDictionary.Trans(178593) & SqlText(opp(i)) & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)
                        ' A hit from the first query rejects that piece, but the loop still goes
                        ' on to the remaining pieces.
                        If dt3.Rows.Count > 0 Then
                            Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(260627), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                            Dim rzlt As Boolean = sender.CancelEdit
                        Else
                            ' When _Exit is set, each piece must also be found by a second query;
                            ' the first miss cancels the edit and ends the loop.
                            If _Exit Then
                                dt3 = SQL.SQLDo(My.MyDictionary.Trans(101304) & StuffID & My.MyDictionary.Trans(178593) & SqlText(opp(i)) & My.MyDictionary.Trans(3647), True, True, True, 30, False, True)
                                If dt3.Rows.Count = 0 Then
                                    Dim res As MsgBoxResult = MsgBox(My.MyDictionary.Trans(260432), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                                    Dim rzlt As Boolean = sender.CancelEdit
                                    Exit For
                                End If
                            End If
                            ' Checks whether the ChildSNs text of any other row contains the
                            ' piece; each hit shows a message and cancels the edit.
                            For j = 0 To sender.Rows.Count - 1
                                If Not j = e.RowIndex AndAlso sender.Rows(j).Cells(e.ColumnIndex).FormattedValue <> "" AndAlso sender.Rows(j).Cells(e.ColumnIndex).FormattedValue.ToString.Contains(opp(i)) Then
                                    MsgBox(My.MyDictionary.Trans(178675), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                                    Dim rzlt As Boolean = sender.CancelEdit
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        End If

    End Sub

    Private Sub Butt_ExcelImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_ExcelImport.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = My.MyDictionary.Trans(260718)
        ' Preselects the third entry of the filter list.
        ofd.FilterIndex = 3
        ofd.Multiselect = False
        ofd.RestoreDirectory = True
        If ofd.ShowDialog = DialogResult.OK Then
            Dim dT As New DataTable
            ' Compares the text after the last dot with the expected extension; any other file is
            ' read as plain text lines.
            If ofd.FileName.Split(".")(ofd.FileName.Split(".").Length - 1) = My.MyDictionary.Trans(260856) Then

                Dim oledbConn = New OleDbConnection(My.MyDictionary.Trans(215650) & ofd.FileName & My.MyDictionary.Trans(215743))
                Try
                    oledbConn.Open()
                Catch ex As Exception
                    ' One specific open error gets its own message, and every other failure gets a
                    ' generic one; the import stops either way.
                    If ex.Message = My.MyDictionary.Trans(260863) Then
                        Dim r As MsgBoxResult = MsgBox(My.MyDictionary.Trans(260954), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                    Else
                        Dim r As MsgBoxResult = MsgBox(My.MyDictionary.Trans(215806), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                    End If
                    Exit Sub
                End Try

                ' Walks the workbook's tables filtered by the given table type, and skips names
                ' with the given suffix.
                For Each schemaRow As DataRow In oledbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, My.MyDictionary.Trans(215849)}).Rows
                    Dim sheet As String = schemaRow(My.MyDictionary.Trans(215860)).ToString()
                    If Not sheet.EndsWith(My.MyDictionary.Trans(215881)) Then
                        Try

                            Dim da As New OleDbDataAdapter(My.MyDictionary.Trans(215884) & sheet & My.MyDictionary.Trans(215915), oledbConn)
                            ' Only the first sheet that fills without error is used, and Exit For
                            ' stops the search; on a fill error the connection is closed and the
                            ' import ends.
                            da.Fill(dT)
                            Dim r As MsgBoxResult = MsgBox(dT.Rows.Count)
                            Exit For
                        Catch ex As Exception
                            Dim r As MsgBoxResult = MsgBox(My.MyDictionary.Trans(215918), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                            oledbConn.Close()
                            Exit Sub
                        End Try
                    End If
                Next
                oledbConn.Close()

                Dim dtGrid As DataTable = DGVSNStore.DataSource
                ' Copies the SN column row by row into the existing grid rows. Extra file rows are
                ' dropped: for example, 10 file rows into 4 grid rows copy only the first 4.
                If dT.Columns.Contains(My.MyDictionary.Trans(98671)) Then
                    For i = 0 To dT.Rows.Count - 1
                        If dtGrid.Rows.Count > i Then
                            If Not dT.Rows(i).Item(My.MyDictionary.Trans(98671)) Is DBNull.Value Then
                                dtGrid.Rows(i).Item(My.MyDictionary.Trans(98671)) = dT.Rows(i).Item(My.MyDictionary.Trans(98671)).ToString.Replace(My.MyDictionary.Trans(3402), "")
                            End If
                        End If
                    Next
                    DGVSNStore.DataSource = dtGrid
                    DGVSNStore.Refresh()
                Else
                    Dim r As MsgBoxResult = MsgBox(My.MyDictionary.Trans(215918), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.MyDictionary.Trans(3478))
                End If

            Else
                ' Line i of the text file goes to grid row i. An empty line keeps that row's value
                ' but still uses up its index, so "A", "", "B" fill rows 0 and 2.
                Dim dts() = IO.File.ReadAllLines(ofd.FileName)
                Dim dtGrid As DataTable = DGVSNStore.DataSource
                For i = 0 To dts.Length - 1
                    If dtGrid.Rows.Count > i Then
                        If Not dts(i) = "" Then
                            dtGrid.Rows(i).Item(My.MyDictionary.Trans(98671)) = dts(i)
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so the value can sit inside a single-quoted SQL literal; for
    ''' example, "AB'12" becomes "AB''12". Nothing and DBNull both become "".
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
End Namespace
