' Exports the balance grid to a Unicode tab-separated text file, and runs a type-ahead list that
' completes the ledger and account combo boxes. The export writes an optional title line, then a
' header line, then one line per grid row. The title line describes the date range, ordering and
' summary options. For the combos, each text change filters the combo's own DataTable by prefix
' into LB_Search. Focus events record in TriggerCB which combo the list serves, and Enter, a click
' or a forwarded selection copies the chosen value back to that combo.
Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, text and focus changes on the combos do not refresh or show the search list.
    ''' </summary>
    Dim UpdatingCB As Boolean
    ''' <summary>
    ''' The combo that LB_Search currently serves; it is set on GotFocus and read by LB_Search_Click
    ''' to find the DataTable and the value column.
    ''' </summary>
    Dim TriggerCB As ComboBox
    ''' <summary>
    ''' Set to True when a value is pushed from the list into a combo; the list's selection handler
    ''' forwards only while it is False.
    ''' </summary>
    Dim TriggerByList As Boolean

    Private Sub ExportExcellButt_Click(sender As Button, e As EventArgs) Handles ExportExcellButt.Click
        Dim cad As String
        Dim cadaux As String = ""
        Dim dgv As DataGridView
        Dim dt As DataTable
        Try
            ' dgv is assigned before the dialog so the column and row loops have a grid even when
            ' the title block is skipped.
            dgv = DGVDoc

            Dim SaveFD As New SaveFileDialog
            SaveFD.Filter = "Text (*.txt) | *.txt"
            If SaveFD.ShowDialog = DialogResult.OK Then
                ' Unicode encoding keeps accented headers and titles intact, and False overwrites
                ' any existing file.
                dim file = new System.io.StreamWriter(SaveFD.FileName, false, System.Text.Encoding.Unicode)
                ' The title line is written only when the export button itself raised the event.
                If sender.Name = ExportExcellButt.Name Then
                    dgv = DGVDoc
                    Dim Titulo As String = "Desde: " & CB_Initial_Year.Text & "/" & CB_Initial_Month.Text & "/" & CB_Initial_Day.Text & " Hasta: " &
                        CB_Final_Year.Text & "/" & CB_Final_Month.Text & "/" & CB_Final_Day.Text
                    ' The title line starts with two empty fields, then today's date, then the
                    ' date range.
                    cadaux &= vbTab & vbTab & FechaActual.ToString("dd/MM/yyyy")
                    cadaux &= vbTab & Titulo
                    If RBArticle.Checked Then
                        cadaux &= " Ordenado por Artículo"
                    ElseIf RB_Balance.Checked Then
                        cadaux &= " Ordenado por Balance"
                    ElseIf RB_ProfitandLoss.Checked Then
                        cadaux &= " Ordenado por Pérdidas y Ganancias"
                    End If
                    If RBTotalTotally.Checked Then
                        cadaux &= " Resumen Detallado"
                    ElseIf RBTotalBalance.Checked Then
                        cadaux &= " Resumen Totalizado"
                    ElseIf RBLedger.Checked Then
                        cadaux &= " Resumen Por Libro"
                    ElseIf RBDetail.Checked Then
                        cadaux &= " Resumen Por "
                    End If
                    ' The account range is appended when either bound has non-blank text;
                    ' Replace(" ", "") makes space-only text count as empty.
                    If CBDetailAccounts1.Text.Replace(" ", "") <> "" Or CBDetailAccounts2.Text.Replace(" ", "") <> "" Then cadaux &= vbTab & "Mayor en cuentas desde: " & CBDetailAccounts1.Text & " Hasta: " & CBDetailAccounts2.Text
                    ' Only the first non-blank of ledger, parent code and parent-parent code is
                    ' reported.
                    If CBLedger.Text.Replace(" ", "") <> "" Then cadaux &= vbTab & "Libro: " & CBLedger.Text Else If CBParentCode.Text.Replace(" ", "") <> "" Then cadaux &= vbTab & "Cuenta: " & CBParentCode.Text Else If CBParentParentCode.Text.Replace(" ", "") <> "" Then cadaux &= vbTab & "Cuenta: " & CBParentParentCode.Text
                    file.WriteLine(cadaux)
                End If


                Dim cadheader As String = ""
                Dim r, c As Integer
                For c = 0 To dgv.Columns.Count - 1
                    ' This is the same column test as in the row loop, so headers and cells stay
                    ' aligned: the column must be visible, wider than 5 pixels, and not the edit
                    ' column.
                    If dgv.Columns(c).Visible = True AndAlso dgv.Columns(c).Width > 5 AndAlso dgv.Columns(c).DataPropertyName <> EditCol_Doc.DataPropertyName Then
                        cad = dgv.Columns(c).HeaderText
                        ' The separator is omitted only after the grid's last column index, so
                        ' when that column is skipped the line ends with a tab.
                        If c <> dgv.Columns.Count - 1 Then
                            cadheader &= cad & vbTab
                        Else
                            cadheader &= cad
                        End If
                    End If
                Next

                file.WriteLine(cadheader)

                cadaux = ""
                For r = 0 To dgv.Rows.Count - 1
                    For c = 0 To dgv.Columns.Count - 1
                        If dgv.Columns(c).Visible = True AndAlso dgv.Columns(c).Width > 5 AndAlso dgv.Columns(c).DataPropertyName <> EditCol_Doc.DataPropertyName Then
                            ' DBNull cells are written as empty fields.
                            If Not TypeOf (dgv(c, r).Value) Is DBNull Then
                                cad = ""
                                Try
                                    ' "U$S" is removed before "$" so the currency mark becomes a
                                    ' single space; for example, "U$S 1.234" gives "  1.234". Tabs
                                    ' inside the text become spaces so they cannot split a field.
                                    If dgv(c, r).FormattedValue IsNot System.DBNull.Value AndAlso dgv(c, r).FormattedValue.ToString <> "" Then _
                                        cad = dgv(c, r).FormattedValue.ToString.Replace("%", "").Replace("U$S", " ").Replace("$", " ").Replace(vbTab, " ")
                                Catch ex As Exception
                                    ' A formatting failure is reported, but the cell is still
                                    ' written as an empty field and the export continues.
                                    MostrarError(ex, True)
                                End Try
                            Else
                                cad = ""
                            End If

                            If c <> dgv.Columns.Count - 1 Then
                                cadaux &= cad & vbTab
                            Else
                                cadaux &= cad
                            End If
                        End If
                    Next

                    file.WriteLine(cadaux)
                    cadaux = ""
                Next

                file.Close()

                Dim Msj As MsgBoxResult = MsgBox("¿Abrir archivo a exportar?",
                                     MsgBoxStyle.YesNo + vbMsgBoxRight + vbMsgBoxRtlReading, "Exportación completada")

                If Msj = MsgBoxResult.Yes Then
                    ' Hands the path to the shell, which opens it with the program associated with
                    ' .txt files.
                    Dim proc As System.Diagnostics.Process = System.Diagnostics.Process.Start(SaveFD.FileName)
                End If
            End If
        Catch ex As Exception
            ' A message containing "sin acceso" is replaced by a hint that the target file may be
            ' open in another program.
            If ex.Message.Contains("sin acceso") Then ex = New Exception("Asegurese de que el achivo de exportación no esté abierto e intente nuevamente.")
            MostrarError(ex, False)
            Dim Msj As MsgBoxResult = MsgBox("Error al realizar la exportación: " & ex.ToString(), MsgBoxStyle.Critical + MsgBoxStyle.Question + vbMsgBoxRight + vbMsgBoxRtlReading,
                                 "Error al exportar")
        Finally
            FileClose(1)
        End Try

    End Sub


    ''' <summary>
    ''' Despite its name, this runs on every text change of the three combos. It shows LB_Search
    ''' under the combo, filled with the rows whose code starts with the typed text. Space-only text
    ''' hides the list, except in CBParentDetail, where it still searches.
    ''' </summary>
    Private Sub CBDetailAccounts1_Leave(sender As ComboBox, e As EventArgs) Handles CBLedger.TextChanged, CBParentCode.TextChanged, CBParentDetail.TextChanged
        If Not UpdatingCB AndAlso sender.Text IsNot Nothing AndAlso sender.Text <> "" AndAlso (sender.Text.Replace(" ", "") <> "" Or sender.Name = Me.CBParentDetail.Name) Then
            Me.LB_Search.Visible = True
            Me.LB_Search.Location = New Point(sender.Location.X, sender.Location.Y + sender.Size.Height)

            Dim dt As DataTable = CType(sender.DataSource, DataTable)
            If dt IsNot Nothing Then
                Dim search As DataTable
                ' The search column is the combo name without "CB" plus "Code"; for example,
                ' CBLedger searches "LedgerCode". A table without that column falls back to
                ' "Code".
                If dt.Columns.Contains(Microsoft.VisualBasic.Replace(sender.Name, "CB", "") & "Code") Then
                    search = SearchStartWith(dt, Microsoft.VisualBasic.Replace(sender.Name, "CB", "") & "Code", sender.Text)
                    Me.LB_Search.DisplayMember = Microsoft.VisualBasic.Replace(sender.Name, "CB", "") & "Code"
                Else
                    search = SearchStartWith(dt, "Code", sender.Text)
                    Me.LB_Search.DisplayMember = "Code"
                End If
                Me.LB_Search.DataSource = search
                ' Height is capped at 20 items; shorter lists get 6 extra pixels per row, so 3
                ' rows at ItemHeight 13 give 57.
                If search.Rows.Count > 20 Then Me.LB_Search.Height = 20 * Me.LB_Search.ItemHeight Else Me.LB_Search.Height = search.Rows.Count * (Me.LB_Search.ItemHeight + 6)
                Me.LB_Search.Width = sender.Width + 50
            End If
        Else
            Me.LB_Search.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Forwards a selection to LB_Search_Click only when the list itself has focus, so arrow-key
    ''' moves made while typing in a combo do not commit a value. TriggerByList is set to True
    ''' afterwards in every case.
    ''' </summary>
    Private Sub LB_Search_SelectedIndexChanged(sender As ListBox, e As EventArgs)
        If sender.SelectedValue IsNot Nothing AndAlso sender.Focused AndAlso TriggerByList = False Then
            LB_Search_Click(sender, Nothing)
        End If
        TriggerByList = True
    End Sub
    Private Sub Butt_Close_Click(sender As Object, e As EventArgs) Handles Butt_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Commits the list's selected value to TriggerCB. TriggerCB must already be set by the
    ''' GotFocus handler, because it is read without a null check.
    ''' </summary>
    Private Sub LB_Search_Click(sender As ListBox, e As EventArgs) Handles LB_Search.Click
        If sender.SelectedValue IsNot Nothing Then
            Dim dt As DataTable = CType(TriggerCB.DataSource, DataTable)
            If dt IsNot Nothing Then
                ' The filter uses TriggerCB's value column. The combo is set only when
                ' at least one row matches.
                Dim cantfiltered As Integer = dt.Select("[" & Me.TriggerCB.ValueMember & "] = '" & sender.SelectedValue.ToString.Replace("'", "''") & "'").Length
                If cantfiltered > 0 Then
                    TriggerByList = True
                    Me.TriggerCB.SelectedValue = sender.SelectedValue

                    ' These name checks assign the same value again through the concrete combo
                    ' field.
                    If Me.TriggerCB.Name = CBParentCode.Name Then CBParentCode.SelectedValue = sender.SelectedValue
                    If Me.TriggerCB.Name = CBLedger.Name Then Me.CBLedger.SelectedValue = sender.SelectedValue
                    If Me.TriggerCB.Name = CBParentDetail.Name Then Me.CBParentDetail.SelectedValue = sender.SelectedValue
                    ' The list is hidden only after a match, so an unmatched value leaves it open.
                    sender.Visible = False
                End If
            Else
                ' Shown when the trigger combo has no DataTable source.
                MsgBox("No se pudo acceder a los puntos de venta. Intente nuevamente.")
            End If
        End If
    End Sub

    Private Sub TextBoxes_KeyDown(sender As ComboBox, e As KeyEventArgs) Handles CBLedger.KeyDown, CBParentCode.KeyDown, CBParentDetail.KeyDown
        If e.KeyCode = Keys.Enter Then
            LB_Search_Click(Me.LB_Search, Nothing)
        ElseIf e.KeyCode = Keys.Down Then
            ' Down stops at the last item; from no selection (-1) it moves to the first item.
            If Me.LB_Search.Visible AndAlso Me.LB_Search.Items.Count > Me.LB_Search.SelectedIndex + 1 Then Me.LB_Search.SelectedIndex += 1
            e.Handled = True 'para que no se mueva el cursor
        ElseIf e.KeyCode = Keys.Up Then
            If Me.LB_Search.Visible AndAlso Me.LB_Search.SelectedIndex > 0 Then Me.LB_Search.SelectedIndex -= 1
            e.Handled = True 'para que no se mueva el cursor
        End If
    End Sub

    ''' <summary>
    ''' Returns a DataTable with dt's schema, holding copies of the rows whose column text starts
    ''' with value, ignoring case.
    ''' </summary>
    Private Function SearchStartWith(dt As DataTable, column As String, value As String) As Object
        Dim scbtable As DataTable
        scbtable = dt.Clone

        ' The length check keeps Compare from matching shorter text: with value "11", "1101"
        ' matches, but "1" and "2110" do not. An empty value matches every row.
        For Each line As DataRow In From x As DataRow In dt.Rows
                                    Where x(column).ToString IsNot System.DBNull.Value AndAlso
                                    x(column).ToString.Length >= value.Length AndAlso
                                    [String].Compare(x(column).ToString, 0, value, 0, value.Length, True) = 0
            scbtable.ImportRow(line)
        Next

        Return scbtable
    End Function
    ''' <summary>
    ''' Handles GotFocus despite its name. It refreshes the search list only when focus arrives from
    ''' a different combo. On the first focus, previousName is Nothing, which Visual Basic compares
    ''' as an empty string, so it counts as a change.
    ''' </summary>
    Private Sub CB_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBLedger.GotFocus, CBParentCode.GotFocus, CBParentDetail.GotFocus
        ' The trigger is pointed at the sender even while UpdatingCB is set.
        Dim previousName As String = If(Me.TriggerCB Is Nothing, Nothing, Me.TriggerCB.Name)
        Me.TriggerCB = sender
        If Not UpdatingCB And previousName <> sender.Name Then
            CBDetailAccounts1_Leave(sender, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Handles LostFocus despite its name, and keeps the list visible while the list itself has
    ''' focus.
    ''' </summary>
    Private Sub CBDetailAccounts2_DropDownClosed(sender As ComboBox, e As EventArgs) Handles CBLedger.LostFocus, CBParentCode.LostFocus, CBParentDetail.LostFocus
        If Not LB_Search.Focused Then
            Me.LB_Search.Visible = False
        End If
    End Sub
End Class
End Namespace
