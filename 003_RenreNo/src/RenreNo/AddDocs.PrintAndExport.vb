' Prints and exports the current accounting document and handles the form's closing and grid
' keyboard navigation. Printing and CSV export each load the document's rows from the database
' through LoadrowstoData. They look the document up by theDocument.ID when it is set, or otherwise
' by its number and registration date. Printing hands the loaded table to LanviRa.PrintDocs with a
' fixed header and column widths. Export binds the table to an off-screen grid and writes the
' visible columns to a UTF-16 CSV file, which it then opens.
Imports System.IO
Imports System.Text

Namespace RenreNo
Partial Public Class AddDocs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a one-page print of the document lines. The selection column is hidden while printing
    ''' and shown again at the end so it does not appear in the printed layout.
    ''' </summary>
    Private Sub PrintButt_Click(sender As Object, e As EventArgs) Handles PrintButt.Click
        ' An empty grid means there is nothing to print, so the user is warned and the print
        ' stops.
        If DGVDoc.RowCount = 0 Then
            MsgBox(LangPack.PleasEnterRef, MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, CptnStr)
            Return
        End If
        If theDocument.ID = Nothing Then
            MsgBox(My.Resources.Documents_theDocument_ID_already_set, MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, CptnStr)
            Return
        End If
        DGVDoc.Columns.Item(SelectCol.Name).Visible = False
        ' One title row in the printed table, matching the single header array passed in below.
        Dim printdocs As New LanviRa.PrintDocs With {
            .TitleRowCount = 1
        }
        Dim Tablelist As New List(Of DataTable)

        ' Widths pair by position with the five head entries, so both arrays must keep the same
        ' length and order.
        Dim colwidth() As Integer = {7, 10, 50, 20, 20}
        Dim head() As String = {TitleExampleCostsCap, MovinRef, Ledea, Dettal, Dettal}

        ' New String(0) makes one-element arrays, so index 0 below is the only text slot for each
        ' of these areas.
        printdocs.PrintTextRight_ = New String(0) {}
        printdocs.PrintTextLeft_ = New String(0) {}
        printdocs.PrintFooterRight_ = New String(0) {}

        If CurrentCompany.Title IsNot Nothing Then printdocs.PrintTextCenter = CurrentCompany.Title + BrodakaCost
        Dim index As Integer = 0
        Dim substr0 As String = " DocAcceptID = D.ID "
        Dim substr1 As String = " DocHesabRecord = "
        Dim docTable As DataTable
        If theDocument.ID <> Nothing Then
            ' Loads the document rows by ID, then merges a second query's rows into the same table
            ' so both print as one list.
            docTable = CType(LoadrowstoData(BaseSelect + substr0 + "," + substr1 + " Number from Acc.L where ID = " + theDocument.ID.ToString + Closer_, True, True, True, 30UI, False, True), DataTable)
            docTable.Merge(CType(LoadrowstoData(In_ + theDocument.ID.ToString + ")", True, True, True, 30UI, False, True), DataTable))
        Else
            docTable = CType(LoadrowstoData(BaseSelect & substr0 & "," & substr1 & " WHERE (EL.Verified = 1 AND EAL.Deleted = 0 AND EL.Number = " & theDocument.Number & "AND EL.RegDate = " & theDocument.RegDate & For_Alias, True, True, True, 30UI, False, True), DataTable)
            docTable.Merge(CType(LoadrowstoData(For_ & theDocument.Number & "AND EL.RegDate = " & theDocument.RegDate, True, True, True, 30UI, False, True), DataTable))
        End If
        Tablelist.Add(docTable)

        printdocs.PrintTextRight_(index) = RefPrint & theDocument.Number & PrintDate & theDocument.RegDate
        ' Integer division drops the last four digits of RegDate, so 12345678 \ 10000 gives 1234
        ' for the year text.
        printdocs.PrintTextLeft_(index) += YearEnvan + CStr(theDocument.RegDate \ 10000)
        ' The reference number is appended only when positive, so zero or negative values leave
        ' the left text without it.
        If theDocument.ReffrenceNumber > 0 Then
            printdocs.PrintTextLeft_(index) += sh_ref & theDocument.ReffrenceNumber
        End If

        If DesTxt.Text IsNot Nothing AndAlso DesTxt.Text <> "" Then printdocs.PrintTextRight_(index) += Dstring + DesTxt.Text
        printdocs.DocinOnePage = True

        If RecorderTxt.Text IsNot Nothing AndAlso RecorderTxt.Text <> "" Then printdocs.Regulator = RecorderTxt.Text
        If VerifierTxt.Text IsNot Nothing AndAlso VerifierTxt.Text <> "" Then printdocs.Verifier = VerifierTxt.Text
        ' The table, headers and widths are passed as arrays, and the grid's own cell styles are
        ' reused so the print matches the screen.
        printdocs.PrintDocs(Tablelist.ToArray, head.ToArray, colwidth.ToArray, DGVDoc.ColumnHeadersDefaultCellStyle, DGVDoc.DefaultCellStyle)
        DGVDoc.Columns.Item(SelectCol.Name).Visible = True
    End Sub

    ''' <summary>
    ''' Writes the document lines to a CSV file chosen by the user. The data is loaded before the
    ''' dialog opens, so the queries run even if the dialog is cancelled.
    ''' </summary>
    Private Sub Butt_ExportExcel_Click(sender As Object, e As EventArgs) Handles Butt_ExportExcel.Click
        Dim str As String
        Dim LineOfText As String = ""
        Dim SaveFileDialog As New SaveFileDialog
        Dim dgv As DataGridView
        Dim Tablelist As New List(Of DataTable)
        Dim ColNumber As Integer = 0
        Dim docTable As DataTable
        If theDocument.ID <> Nothing Then
            Dim substr0 As String = " DocAcceptID = D.ID "
            Dim substr1 As String = " DocHesabRecord = "
            docTable = CType(LoadrowstoData(BaseSelect + substr0 + "," + substr1 + " Number from Acc.L where ID = " + theDocument.ID.ToString + Closer_, True, True, True, 30UI, False, True), DataTable)
            ' The current row count of docTable is built into the next query text. Each later
            ' merge therefore sees the count after the previous merge.
            docTable.Merge(CType(LoadrowstoData(BaseSelect2 & docTable.Rows.Count & In_ & theDocument.ID.ToString & ")", True, True, True, 30UI, False, True), DataTable))
        Else
            Dim substr0 As String = AndReportTime
            Dim substr1 As String = " DocHesabRecord = "
            Dim substr2 As String = For_Alias
            docTable = CType(LoadrowstoData(BaseSelect & substr0 & "," & substr1 & " JOIN [Acc].[L] EL ON (EL.Number = " & theDocument.Number & " AND EL.RegDate = " & theDocument.RegDate & "AND EL.Deleted = 0 AND EL.DocTypeID = @DocType" & substr2 & " AND EL.Verified = 1)) ", True, True, True, 30UI, False, True), DataTable)
            ' Each merge runs after the previous one, so the row count embedded here already
            ' includes the rows added by the first extra query.
            docTable.Merge(CType(LoadrowstoData(BaseSelect2 & docTable.Rows.Count & AndnumCo & docTable.Rows.Count & " FROM Acc.L Main_Service" & substr1 & " and Main_Service.DocRefService = " & theDocument.Number & " AND EL.RegDate = " & theDocument.RegDate & "AND EL.Deleted = 0 AND EL.DocTypeID = @DocType" & substr2 & " AND EL.Verified = 1)) ", True, True, True, 30UI, False, True), DataTable))
            docTable.Merge(CType(LoadrowstoData(BaseSelect2 & docTable.Rows.Count & "AND D.DocRefService <> " & theDocument.Number & " AND EL.RegDate = " & theDocument.RegDate, True, True, True, 30UI, False, True), DataTable))
        End If
        Tablelist.Add(docTable)

        SaveFileDialog = New SaveFileDialog
        SaveFileDialog.Filter = "Excel(CSV)|*.csv"
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try

                DGVDoc.Columns.Item(SelectCol.Name).Visible = False
                ' append:=False overwrites any existing file. Encoding.Unicode writes UTF-16 with
                ' a byte-order mark.
                Using Fi As New StreamWriter(SaveFileDialog.FileName, append:=False, Encoding:=Encoding.Unicode)
                dgv = New DataGridView
                ' Putting the grid on a form gives it a BindingContext, which it needs before
                ' binding to the table will create its columns and rows.
                Dim Fo As New Form
                Fo = New Form
                Fo.Controls.Add(dgv)
                LineOfText = ""
                str = 0
                dgv.DataSource = Tablelist(0)
                ' Header pass: only visible columns other than the Status abbreviation are
                ' written. Commas and line breaks in header text are replaced so the header stays
                ' on one CSV line.
                For ColNumber = 0 To dgv.Columns.Count - 1
                    If dgv.Columns(ColNumber).Visible AndAlso dgv.Columns(ColNumber).DataPropertyName <> su.ColAbbreviation("Status") Then
                        str = dgv.Columns(ColNumber).HeaderText
                        LineOfText += str.Replace(su.ColAbbreviation("Status"), "Status").Replace(" ", "_").Replace("'", "ʼ").Replace("/", ChrW(47)).Replace(",", "9WwwqL").Replace(Newline, "Kd3Rw").Replace(vbNewLine, "Mx5Vb").Replace(vbCr, "qwe3").Replace(vbLf, "wad5").Replace("Mx5Vb", "Jp2Lz").Replace("ty6", "gh7").Replace("uj8", "bn9").Replace("ik4", "Mx5Vb")
                        If ColNumber <> dgv.Columns.Count - 1 Then
                            LineOfText += ","
                        End If
                    End If
                Next
                Fi.WriteLine(LineOfText)
                ' Row pass uses the same column filter as the header so values line up under their
                ' titles. The new-row placeholder is skipped.
                For TableInde As Integer = 0 To Tablelist.Count - 1
                    dgv.DataSource = Tablelist(TableInde)
                    LineOfText = ""
                    For loopnumber As Integer = 0 To dgv.Rows.Count - 1
                        If dgv.Rows(loopnumber).IsNewRow Then Continue For
                        For ColNumber = 0 To dgv.Columns.Count - 1
                            If dgv.Columns(ColNumber).Visible AndAlso dgv.Columns(ColNumber).DataPropertyName <> su.ColAbbreviation("Status") Then
                                ' DBNull cells write an empty field but still get their separator,
                                ' keeping the column count per line stable.
                                If TypeOf dgv(ColNumber, loopnumber).Value IsNot System.DBNull Then
                                    str = ""
                                    Try
                                        ' Removing commas keeps thousands-formatted numbers in one
                                        ' field, for example "1,250,000" is written as 1250000. CR
                                        ' and LF become spaces so a value cannot break the row.
                                        If dgv(ColNumber, loopnumber).FormattedValue IsNot System.DBNull.Value AndAlso
                                        dgv(ColNumber, loopnumber).FormattedValue.ToString() <> "" Then str = dgv(ColNumber, loopnumber).FormattedValue.ToString.Replace(",", "").Replace(vbCr, " ").Replace(vbLf, " ").Replace(",", ",")
                                    Catch ex As Exception
                                        ' A failure reading one cell is logged and that cell is
                                        ' written empty, so the export continues.
                                        LogException(ex, True)
                                    End Try
                                Else
                                    str = ""
                                End If
                                LineOfText += str
                                If ColNumber <> dgv.Columns.Count - 1 Then
                                    LineOfText += ","
                                End If
                            End If
                        Next
                        Fi.WriteLine(LineOfText)
                        LineOfText = ""
                    Next
                Next

                Fi.Close()
                End Using

                Dim fresult4 As MsgBoxResult
                fresult4 = MsgBox("عملیات استخراج اطلاعات با موفقیت انجام شد", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "ایجاد فایل اکسل")
                ' Opens the finished file with whatever program the system associates with .csv.
                Process.Start(SaveFileDialog.FileName)
            Catch ex As Exception
                ' A file-in-use error is detected by its message text and replaced with a
                ' localized message before it is logged and shown.
                If ex.Message.Contains("because it is being used by another process") Then
                    ex = New Exception("بلخ مربوط به پردازش اطلاعات در ابزارهای مخلتف می گردد.")
                End If
                LogException(ex, False)
                Dim fresult4 As MsgBoxResult
                fresult4 = MsgBox("در ایجاد گزارش اکسل یک خطا روی داده است پردازش متوقف شد. دلیل خطای روی داده به شرح زیر می باشد:" + vbCrLf + ex.ToString, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, CptnStr)
            End Try
            ' Restored outside the Try so the selection column reappears whether the export
            ' succeeded or failed.
            DGVDoc.Columns.Item(SelectCol.Name).Visible = True
        End If
    End Sub

    Private Sub Butt_Close_Click(sender As Object, e As EventArgs) Handles Butt_Close.Click
        Close()
    End Sub
    ''' <summary>
    ''' Stopping the timer before closing prevents further ticks from calling Close again.
    ''' </summary>
    Private Sub Timer_Exit_Tick(sender As Object, e As EventArgs) Handles Timer_Exit.Tick
        Timer_Exit.Stop()
        Timer_Exit.Enabled = False
        Close()
    End Sub
    ''' <summary>
    ''' Enter moves through the editable cells in a fixed cycle: ledger, debit, credit, description,
    ''' detail account, second detail account, then the next row's ledger. The default Enter
    ''' behavior is suppressed.
    ''' </summary>
    Private Sub DVGDoc_KeyDonw(sender As DataGridView, ByVal e As KeyEventArgs) Handles DGVDoc.KeyDown
        Dim ColNumber As Integer
        Dim rowNumber As Integer

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            DGVDoc.MultiSelect = False
            ColNumber = DGVDoc.CurrentCell.ColumnIndex
            rowNumber = DGVDoc.CurrentCell.RowIndex
            ' Debit and credit are kept exclusive: a non-empty debit, ignoring commas, sets credit
            ' to 0, and the next line does the reverse.
            If sender.Columns(ColNumber).Name = DebitCol.Name AndAlso sender.Rows(rowNumber).Cells(ColNumber).Value IsNot Nothing AndAlso sender.Rows(rowNumber).Cells(ColNumber).Value IsNot System.DBNull.Value AndAlso sender.Rows(rowNumber).Cells(ColNumber).Value.ToString.Replace(",", "") <> "" Then sender.Rows(rowNumber).Cells(CreditCol.Name).Value = 0
            If sender.Columns(ColNumber).Name = CreditCol.Name AndAlso sender.Rows(rowNumber).Cells(ColNumber).Value IsNot Nothing AndAlso sender.Rows(rowNumber).Cells(ColNumber).Value IsNot System.DBNull.Value AndAlso sender.Rows(rowNumber).Cells(ColNumber).Value.ToString.Replace(",", "") <> "" Then sender.Rows(rowNumber).Cells(DebitCol.Name).Value = 0
            If ColNumber = DGVDoc.Columns(DetailAccountID1Col.Name).Index Then
                ' On the last row the cursor stays put instead of indexing past the end of Rows.
                If rowNumber < DGVDoc.Rows.Count - 1 Then
                    DGVDoc.CurrentCell = DGVDoc.Item(DGVDoc.Columns(LedgerIDCol.Name).Index, rowNumber + 1)
                End If
            ElseIf ColNumber = DGVDoc.Columns(LedgerIDCol.Name).Index Then
                DGVDoc.CurrentCell = DGVDoc.Item(DGVDoc.Columns(DebitCol.Name).Index, rowNumber)
            ElseIf ColNumber = DGVDoc.Columns(DebitCol.Name).Index Then
                DGVDoc.CurrentCell = DGVDoc.Item(DGVDoc.Columns(CreditCol.Name).Index, rowNumber)
            ElseIf ColNumber = DGVDoc.Columns(CreditCol.Name).Index Then
                DGVDoc.CurrentCell = DGVDoc.Item(DGVDoc.Columns(DescriptionCol.Name).Index, rowNumber)
            ElseIf ColNumber = DGVDoc.Columns(DescriptionCol.Name).Index Then
                DGVDoc.CurrentCell = DGVDoc.Item(DGVDoc.Columns(DetailAccountIDCol.Name).Index, rowNumber)
            ElseIf ColNumber = DGVDoc.Columns(DetailAccountIDCol.Name).Index Then
                DGVDoc.CurrentCell = DGVDoc.Item(DGVDoc.Columns(DetailAccountID1Col.Name).Index, rowNumber)
            End If
        End If
    End Sub
End Class
End Namespace
