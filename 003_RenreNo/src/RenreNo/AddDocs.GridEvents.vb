' Drives the journal-entry grid on the AddDocs form. It checks the document-number box for digits,
' picks ledger and detail-account IDs through the Ledgers dialog, asks before deleting a row, and
' keeps the debit, credit and balance boxes current. It also copies a description down to later
' rows that offset the edited one. Totals are computed the same way after data binding and after
' any debit or credit edit, so both copies must stay in step. The key filter for amounts is
' attached only while a Debit or Credit editing control is shown.
Namespace RenreNo
Partial Public Class AddDocs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True on any value change in a data row; nothing in this file clears it.
    ''' </summary>
    Private isCellValueChanged As Boolean

    ''' <summary>
    ''' Runs on every text change, and text of one character is not checked. With c_ removed, the
    ''' text must convert to an unsigned 64-bit number and then fit a Long. Any failure, such as
    ''' "12a" or a minus sign, shows a warning and clears the box.
    ''' </summary>
    Private Sub LongValidating(ByVal sender As System.Windows.Forms.TextBox, ByVal e As System.EventArgs) Handles DocumentNumberTxt.TextChanged
        If sender.TextLength > 1 Then
            Dim result As Long
            Try
                result = System.Convert.ToUInt64(sender.Text.Replace(c_, ""))
            Catch ex As Exception
                Dim result1 As MsgBoxResult = MsgBox("الرجاء إدخال أرقام فقط", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ProgramMessage)
                ' Clearing the text raises TextChanged again, but the empty box fails the length
                ' check and is left alone.
                sender.Text = ""
                Return
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Handles single clicks. Clicks on a header row, or on a saved document (Number &gt; 0) when
    ''' Util.UserCanDo(c_) refuses, do nothing.
    ''' </summary>
    Private Sub DGVDoc_CellMouseDoubleClick(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVDoc.CellClick

        If (theDocument.Number > 0 And Not Util.UserCanDo(c_)) OrElse e.RowIndex = -1 Then Return
        If e.ColumnIndex <> -1 Then
            If sender.Columns(e.ColumnIndex).Name = LedgerIDCol.Name Then
                ' Ledgers is closed, set up and shown modally. IDType True goes with reading
                ' LedgerID afterwards; False, in the two detail-account branches, goes with
                ' reading DetailAccountID.
                Ledgers.Close()
                Ledgers.OnlyActive = True
                Ledgers.IDType = True
                If Ledgers.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' A returned ID of 0 is stored as DBNull, so the cell stays empty instead of
                    ' holding 0.
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(Ledgers.LedgerID = 0, DBNull.Value, Ledgers.LedgerID)
                Else
                    ' Cancelling the dialog also skips the defaulting and new-row steps further
                    ' down.
                    Return
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = DetailAccountIDCol.Name Then
                Ledgers.Close()
                Ledgers.OnlyActive = True
                Ledgers.IDType = False
                If Ledgers.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(Ledgers.DetailAccountID = 0, DBNull.Value, Ledgers.DetailAccountID)
                Else
                    Return
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = DetailAccountID1Col.Name Then
                Ledgers.Close()
                Ledgers.OnlyActive = True
                Ledgers.IDType = False
                If Ledgers.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(Ledgers.DetailAccountID = 0, DBNull.Value, Ledgers.DetailAccountID)
                Else
                    Return
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = DelCol.Name Then
                ' The uncommitted new row cannot be deleted; a click in its delete cell returns at
                ' once.
                If sender.Rows(e.RowIndex).IsNewRow = False Then
                    Dim result1 As MsgBoxResult = MsgBox("هل تريد المسح؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, AskQuestion)

                    If result1 = MsgBoxResult.Yes Then
                        sender.Rows.RemoveAt(e.RowIndex)
                    Else
                        Return
                    End If

                Else
                    Return
                End If
            End If


            ' Empty Debit and Credit cells become 0 and empty detail-account cells become DBNull,
            ' so the sums and the DataRow copy below see set values. Each of these writes raises
            ' CellValueChanged, which recomputes the totals.
            If DGVDoc.Rows(e.RowIndex).Cells(DebitCol.Name).Value Is DBNull.Value OrElse DGVDoc.Rows(e.RowIndex).Cells(DebitCol.Name).Value Is Nothing Then DGVDoc.Rows(e.RowIndex).Cells(DebitCol.Name).Value = 0
            If DGVDoc.Rows(e.RowIndex).Cells(CreditCol.Name).Value Is DBNull.Value OrElse DGVDoc.Rows(e.RowIndex).Cells(CreditCol.Name).Value Is Nothing Then DGVDoc.Rows(e.RowIndex).Cells(CreditCol.Name).Value = 0
            If DGVDoc.Rows(e.RowIndex).Cells(DetailAccountIDCol.Name).Value Is Nothing Then DGVDoc.Rows(e.RowIndex).Cells(DetailAccountIDCol.Name).Value = DBNull.Value
            If DGVDoc.Rows(e.RowIndex).Cells(DetailAccountID1Col.Name).Value Is Nothing Then DGVDoc.Rows(e.RowIndex).Cells(DetailAccountID1Col.Name).Value = DBNull.Value

            ' Only runs for the placeholder new row, and never for a delete click.
            If sender.Columns(e.ColumnIndex).Name <> DelCol.Name AndAlso DGVDoc.Rows(e.RowIndex).IsNewRow Then
                Try
                    Dim dt As New DataTable
                    ' The grid must be bound to a DataTable; the New DataTable created above is
                    ' replaced at once.
                    dt = DGVDoc.DataSource
                    dt.DefaultView.Sort = ""

                    ' Copies the placeholder row's cells into a fresh row of the bound table,
                    ' column by column by name.
                    Dim newRow As DataRow = dt.NewRow
                    newRow("LedgerID") = DGVDoc.Rows(e.RowIndex).Cells(LedgerIDCol.Name).Value
                    newRow("Description") = DGVDoc.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value
                    newRow("Debit") = DGVDoc.Rows(e.RowIndex).Cells(DebitCol.Name).Value
                    newRow("Credit") = DGVDoc.Rows(e.RowIndex).Cells(CreditCol.Name).Value
                    newRow("DetailAccountID") = DGVDoc.Rows(e.RowIndex).Cells(DetailAccountIDCol.Name).Value
                    newRow("DetailAccountID1") = DGVDoc.Rows(e.RowIndex).Cells(DetailAccountID1Col.Name).Value
                    ' The row is added and then removed only when the table already holds rows. An
                    ' exception from a column assignment or from Add is shown and logged, and is
                    ' not rethrown.
                    If dt.Rows.Count > 0 Then dt.Rows.Add(newRow)
                    If dt.Rows.Count > 0 Then dt.Rows.Remove(newRow)
                Catch ex As Exception
                    Dim result1 As MsgBoxResult = MsgBox("خطأ في الإضافة الجديدة" & vbNewLine & ex.Message)
                    ex.Source = "DGVDoc_CellContentClick"
                    UnhandledExceptionHandler(ex, False)
                End Try
            End If
        End If
    End Sub



    Private Sub DGVDoc_CellValueChanged(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVDoc.CellValueChanged

        ' Header-row changes are ignored. Any other change resets that row's background to white.
        If e.RowIndex = -1 Then Return
        isCellValueChanged = True
        Dim DGVDoccol As String = sender.Columns(e.ColumnIndex).Name
        DGVDoc.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White

        Try
            If DGVDoccol = DebitCol.Name Or DGVDoccol = CreditCol.Name Then

                ' Sums skip the new row and DBNull cells; every other value is added to a Long
                ' through late-bound conversion.
                Dim TotalDebit As Long
                Dim TotalCredit As Long

                For i As Integer = 0 To DGVDoc.RowCount - 1
                    If DGVDoc.Rows(i).IsNewRow Then Continue For
                    If DGVDoc.Rows(i).Cells(DebitCol.Name).Value IsNot DBNull.Value Then TotalDebit += DGVDoc.Rows(i).Cells(DebitCol.Name).Value
                    If DGVDoc.Rows(i).Cells(CreditCol.Name).Value IsNot DBNull.Value Then TotalCredit += DGVDoc.Rows(i).Cells(CreditCol.Name).Value
                Next


                TotalDebitTxt.Text = TotalDebit.ToString("n0")
                TotalCreditTxt.Text = TotalCredit.ToString("n0")
                ' BalanceCredit is credit minus debit. For example, debit 1,500 and credit 1,000
                ' give −500, shown as 500 in BalanceDebitTxt with BalanceCreditTxt left empty.
                ' Equal totals leave both boxes empty. "n0" adds group separators and no decimals.
                Dim BalanceCredit As Long = TotalCredit - TotalDebit
                BalanceDebitTxt.Text = If(BalanceCredit < 0, (0 - BalanceCredit).ToString("n0"), "")
                BalanceCreditTxt.Text = If(BalanceCredit > 0, BalanceCredit.ToString("n0"), "")



            ElseIf DGVDoccol = DescriptionCol.Name Then
                ' After a description edit, the text is copied to a later row only when that row
                ' has no description, holds a positive amount, and its Debit equals the edited
                ' row's Credit (or its Credit equals the edited row's Debit). Example: row 0 has
                ' credit 200 and a description, and row 2 has debit 200 and no description, so row
                ' 2 gets the text. Earlier rows never change, and text that is empty once
                ' SecondaryCenter is removed is not copied.
                For i As Integer = 0 To DGVDoc.RowCount - 1
                    If DGVDoc.Rows(i).IsNewRow Then Continue For
                    If DGVDoc.Rows(i).Cells(DebitCol.Name).Value IsNot DBNull.Value Then
                        If i > e.RowIndex AndAlso DGVDoc.Rows(i).Cells(DebitCol.Name).Value > 0 AndAlso DGVDoc.Rows(e.RowIndex).Cells(CreditCol.Name).Value = DGVDoc.Rows(i).Cells(DebitCol.Name).Value AndAlso DGVDoc.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value IsNot DBNull.Value AndAlso DGVDoc.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value.ToString.Replace(SecondaryCenter, "") <> "" AndAlso DGVDoc.Rows(i).Cells(DescriptionCol.Name).Value Is DBNull.Value Then
                            ' This write raises CellValueChanged for row i, so a copy can pass
                            ' further down the grid.
                            DGVDoc.Rows(i).Cells(DescriptionCol.Name).Value = DGVDoc.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value
                        End If
                    End If
                    If DGVDoc.Rows(i).Cells(CreditCol.Name).Value IsNot DBNull.Value Then
                        If i > e.RowIndex AndAlso DGVDoc.Rows(i).Cells(CreditCol.Name).Value > 0 AndAlso DGVDoc.Rows(e.RowIndex).Cells(DebitCol.Name).Value = DGVDoc.Rows(i).Cells(CreditCol.Name).Value AndAlso DGVDoc.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value IsNot DBNull.Value AndAlso DGVDoc.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value.ToString.Replace(SecondaryCenter, "") <> "" AndAlso DGVDoc.Rows(i).Cells(DescriptionCol.Name).Value Is DBNull.Value Then
                            DGVDoc.Rows(i).Cells(DescriptionCol.Name).Value = DGVDoc.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            ' Errors are tagged with this handler's name and passed on with True, unlike the False
            ' used in the click handler.
            ex.Source = "DGVDoc_CellValueChanged"
            UnhandledExceptionHandler(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same total and balance calculation as the debit/credit branch above once binding
    ''' finishes, so a loaded document shows its totals without any edit.
    ''' </summary>
    Private Sub DGVDoc_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGVDoc.DataBindingComplete
        Dim TotalCredit As Long
        Dim TotalDebit As Long
        For i As Integer = 0 To DGVDoc.RowCount - 1
            If DGVDoc.Rows(i).IsNewRow Then Continue For
            If DGVDoc.Rows(i).Cells(DebitCol.Name).Value IsNot DBNull.Value Then TotalDebit += DGVDoc.Rows(i).Cells(DebitCol.Name).Value
            If DGVDoc.Rows(i).Cells(CreditCol.Name).Value IsNot DBNull.Value Then TotalCredit += DGVDoc.Rows(i).Cells(CreditCol.Name).Value
        Next


        TotalDebitTxt.Text = TotalDebit.ToString("n0")
        TotalCreditTxt.Text = TotalCredit.ToString("n0")
        Dim BalanceCredit As Long = TotalCredit - TotalDebit
        BalanceDebitTxt.Text = If(BalanceCredit < 0, (0 - BalanceCredit).ToString("n0"), "")
        BalanceCreditTxt.Text = If(BalanceCredit > 0, BalanceCredit.ToString("n0"), "")
    End Sub

    ''' <summary>
    ''' When a value in a ledger or detail-account column is not found, the rejected value is shown
    ''' and the cell is blanked. Data errors in other columns get no action here.
    ''' </summary>
    Private Sub DGVDoc_DataError(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVDoc.DataError
        If e.RowIndex > -1 AndAlso sender.Columns(e.ColumnIndex).Name = LedgerIDCol.Name Then
            Dim result1 As MsgBoxResult = MsgBox("خطأ في البحث عن " & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString & vbNewLine & "لايوجد في قاعدة البيانات", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ProgramMessage)
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
        ElseIf e.RowIndex > -1 AndAlso (sender.Columns(e.ColumnIndex).Name = DetailAccountIDCol.Name Or sender.Columns(e.ColumnIndex).Name = DetailAccountID1Col.Name) Then
            Dim result1 As MsgBoxResult = MsgBox("خطأ في البحث عن " & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString & vbNewLine & "لايوجد في قاعدة البيانات", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ProgramMessage)
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
        End If
    End Sub

    Private Sub DGVDoc_EditingControlShowing(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGVDoc.EditingControlShowing
        ' The editing control can be reused across columns. The handler is removed first, so it is
        ' attached at most once and only for Debit or Credit.
        Dim DGVDoccol As String = sender.Columns(sender.CurrentCell.ColumnIndex).Name
        RemoveHandler e.Control.KeyDown, AddressOf DGVDoc_KeyDown
        If DGVDoccol = DebitCol.Name Or DGVDoccol = CreditCol.Name Then
            AddHandler e.Control.KeyDown, AddressOf DGVDoc_KeyDown
        End If
    End Sub

    Private Sub DGVDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Numpad plus calls ControlToggle(c_) three times and is suppressed, so no "+" reaches the
        ' cell.
        If e.KeyCode = Keys.Add Then
            ControlToggle(c_)
            ControlToggle(c_)
            ControlToggle(c_)
            e.SuppressKeyPress = True
        ElseIf Not Char.IsNumber(ChrW(e.KeyValue)) AndAlso Not ((e.KeyCode >= 96 And e.KeyCode <= 105) Or e.KeyCode = Keys.Decimal) AndAlso e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Delete Then
            e.SuppressKeyPress = True
        End If
    End Sub

End Class

End Namespace
