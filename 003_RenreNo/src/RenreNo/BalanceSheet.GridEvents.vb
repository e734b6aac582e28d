' Event handlers for the BalanceSheet form. The year combo boxes look up the financial-year table
' to rebuild the month lists and the edit column of DGVDoc. The DGVDoc handlers fill in default
' dates and document numbers, total selected debtor and creditor cells, renumber rows after a sort
' and run a column search from a popup. MainForm.SelectedDate is shared: CellValidated writes it
' and CellEnter reads it back into empty date cells. Closing the form updates MainForm's counters
' and removes the hosting tab.
Imports LanviRa
Imports System.Data.OleDb
Imports System.Data.SqlClient
Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checked by DGVBalance_Sorted to skip renumbering; within this file it is only ever reset to
    ''' False.
    ''' </summary>
    Dim boolTagSort As Boolean
    ''' <summary>
    ''' Holds the search condition only while Search_Doc_Func calls SearchButt_Click, then goes back
    ''' to Nothing.
    ''' </summary>
    Dim theTableName As String
    Dim Doc_Search_Value As String
    ''' <summary>
    ''' Name of the grid whose header opened the search popup, so the later popup callbacks act only
    ''' on that grid.
    ''' </summary>
    Dim Search_DocFunc_Name As String

    ''' <summary>
    ''' Runs for both year combo boxes; the sender decides which month list is rebuilt.
    ''' </summary>
    Private Sub CB_Initial_Month_SelectedIndexChanged(ByVal sender As System.Windows.Forms.ComboBox, ByVal e As System.EventArgs) Handles CB_Initial_Year.SelectedIndexChanged, CB_Final_Year.SelectedIndexChanged

        ' Keeps the final year from preceding the initial year.
        If CB_Initial_Year.SelectedIndex > CB_Final_Year.SelectedIndex Then CB_Final_Year.SelectedIndex = CB_Initial_Year.SelectedIndex

        If CInt(CB_Initial_Year.Text) < CInt(CB_Final_Year.Text) Then
            CB_IAccount.Checked = False
            CB_FAccount.Checked = False
        End If

        ' SelectedDate is a yyyymmdd integer, so dividing by 10000 and flooring gives its year.
        ' The edit column is removed before it is added again, so it never appears twice.
        If CB_Final_Year.SelectedItem = Math.Floor(MainForm.SelectedDate / 10000) Then
            If DGVDoc.Columns.Contains(EditCol_Doc.Name) Then DGVDoc.Columns.Remove(EditCol_Doc.Name)
            EditCol_Doc.DisplayIndex = 20
            If Not identifyCompany(Company.FENMENEX_NO) Then
                EditCol_Doc.Text = "ویرایش سند"
                DGVDoc.Columns.Add(EditCol_Doc)
                DGVDoc.Columns(EditCol_Doc.Name).HeaderText = "ویرایش سند"
                DGVDoc.Columns(EditCol_Doc.Name).ToolTipText = "ویرایش سند"
            Else
                EditCol_Doc.Text = "Edit"
                DGVDoc.Columns.Add(EditCol_Doc)
                DGVDoc.Columns(EditCol_Doc.Name).HeaderText = "Edit"
                DGVDoc.Columns(EditCol_Doc.Name).ToolTipText = "Edit"
            End If
        Else
            If DGVDoc.Columns.Contains(EditCol_Doc.Name) Then DGVDoc.Columns.Remove(EditCol_Doc.Name)
            EditCol_Doc.Text = "ویرایش سند"
            EditCol_Doc.DisplayIndex = 20
            DGVDoc.Columns.Add(EditCol_Doc)
            DGVDoc.Columns(EditCol_Doc.Name).HeaderText = "ویرایش سند"
            DGVDoc.Columns(EditCol_Doc.Name).ToolTipText = "ویرایش سند"
        End If

        ' Defaults to a calendar year when no financial-year row exists.
        Dim Init_Month As Integer = 1 'گیر کردن اول ماه مالی
        Dim Final_Month As Integer = 12 'و پایان ماه مالی

        ' Year and month are packed as year*100+month, e.g. year 1400 gives 140001 and 140012.
        Dim tmp_Initial_YearMonth As Integer = CDbl(sender.Text) * 100 + Init_Month
        Dim tmp_Final_YearMonth As Integer = CDbl(sender.Text) * 100 + Final_Month

        'شناسایی اول ماه مالی
        Dim theDtb As DataTable = Custom_Functions.OpenTable(BaseTable.FinancialYear & (tmp_Final_YearMonth \ 100), True, True, True, 30, False, True)
        ' A start month above 1 means the financial year begins in the previous calendar year:
        ' year 1400 with start month 4 gives 139904.
        If theDtb.Rows.Count > 0 Then
            sender.SelectedValue = theDtb.Rows(0)(FinancialYear.StartMonth)
            Init_Month = theDtb.Rows(0)(FinancialYear.StartMonth)
            If Init_Month > 1 Then
                tmp_Initial_YearMonth = (CDbl(sender.Text) - 1) * 100 + Init_Month
            End If

        End If

        'شناسایی آخر ماه مالی
        theDtb = Custom_Functions.OpenTable(BaseTable.FinancialYear & (tmp_Initial_YearMonth \ 100 + 1), True, True, True, 30, False, True)
        If theDtb.Rows.Count > 0 Then
            ' The last month is the one before the next year's start month: start 4 gives (4+11)
            ' Mod 12 = 3, and start 1 gives 0, which becomes 12.
            Final_Month = ((theDtb.Rows(0)(FinancialYear.StartMonth) + 11) Mod 12)
            If Final_Month = 0 Then Final_Month = 12 'اخرین ماه سال مالی
            tmp_Final_YearMonth = CDbl(sender.Text) * 100 + Final_Month
        End If


        If sender.Name = CB_Initial_Year.Name Then
            CB_Initial_Month.Items.Clear()
            If Init_Month > 1 Then
                For I As Integer = Init_Month To 12
                    ' Unary minus on the formatted string yields a negative number, so months from
                    ' the previous calendar year show as -4 … -12. With start month 4 and end
                    ' month 3 the list is -4 … -12, then "01" … "03".
                    CB_Initial_Month.Items.Add(-I.ToString("00"))
                Next
            End If
            For I As Integer = 1 To Final_Month
                CB_Initial_Month.Items.Add(I.ToString("00"))
            Next
            ' Index 0 is the first month of the financial year.
            CB_Initial_Month.SelectedIndex = 0

        ElseIf sender.Name = CB_Final_Year.Name Then
            CB_Final_Month.Items.Clear()
            If Init_Month > 1 Then
                For I As Integer = Init_Month To 12
                    CB_Final_Month.Items.Add(-I.ToString("00"))
                Next
            End If
            For I As Integer = 1 To Final_Month
                CB_Final_Month.Items.Add(I.ToString("00"))
            Next
            ' If the range ends after today, the current month is selected. For example,
            ' Current_Date 14010515 \ 100 Mod 100 gives "05". Otherwise the last month of the list
            ' is chosen.
            If (MainForm.Final_YearMonth * 100) > Custom_Functions.Current_Date Then
                CB_Final_Month.SelectedItem = ((Custom_Functions.Current_Date \ 100) Mod 100).ToString("00")
            Else
                CB_Final_Month.SelectedIndex = CB_Final_Month.Items.Count - 1
            End If

        End If


    End Sub

    Private Sub CB_SixCol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DGVDoc_CellEnter(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVDoc.CellEnter

        ' An empty registration-date cell on an existing row receives the last date the user
        ' validated.
        If (sender.Name = DGVDoc.Name AndAlso sender.Columns(e.ColumnIndex).Name = RegDateCol2.Name) And _
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then
            If sender.Rows(e.RowIndex).IsNewRow = False Then sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = MainForm.SelectedDate
        ElseIf (sender.Name = DGVDoc.Name AndAlso SearchDocButt.Tag IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(DocumentNumberCol2.Name).Value Is DBNull.Value) Then
            If sender.Rows(e.RowIndex).IsNewRow = False Then sender.Rows(e.RowIndex).Cells(DocumentNumberCol2.Name).Value = SearchDocButt.Tag
        End If
    End Sub

    ''' <summary>
    ''' Handles CellValidated: a confirmed non-null date becomes the default that CellEnter uses for
    ''' the next empty date cell.
    ''' </summary>
    Private Sub DGVDoc_CellLeave(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As DataGridViewCellEventArgs) Handles DGVDoc.CellValidated

        If sender.Name = DGVDoc.Name AndAlso DGVDoc.Columns(e.ColumnIndex).Name = RegDateCol2.Name Then
            If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                MainForm.SelectedDate = CInt(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            End If
        End If


    End Sub

    Private Sub DGVDoc_CellMouseDown(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As DataGridViewCellMouseEventArgs)

        ' A right click on any column opens a search popup under the grid. Its header turns green
        ' until the popup's Exit callback resets it.
        If e.Button = MouseButtons.Right AndAlso e.ColumnIndex >= 0 Then
            Search_DocFunc_Name = sender.Name
            sender.Columns(e.ColumnIndex).HeaderCell.Style.BackColor = Color.LightGreen
            Dim UCS As New UCSearch
            ' The search works on the column's bound data field, not on its display name.
            UCS.Col_Name = sender.Columns(e.ColumnIndex).DataPropertyName
            UCS.Col_Index = e.ColumnIndex
            AddHandler UCS.Search, AddressOf Search_Doc_Func
            AddHandler UCS.Exit, AddressOf Doc_Header_Lbl_MouseClick
            Dim pop As New Popup(UCS, sender, Popup.ePlacement.BottomLeft, 0)
            pop.Show()
        End If

    End Sub

    Private Sub Doc_Header_Lbl_MouseClick(ByVal ColumnIndex As Integer)
        If Search_DocFunc_Name = DGVDoc.Name Then
            DGVDoc.Columns(ColumnIndex).HeaderCell.Style.BackColor = Color.LightGray
        End If

    End Sub

    Private Sub Search_Doc_Func(ByVal tmpValue As String, ByVal tmpString As String)
        Doc_Search_Value = tmpString
        ' The "['']" token is turned into a single quote before lone "[" characters are removed,
        ' so the quote survives the second replace.
        theTableName = tmpValue.Replace("['']", "'").Replace("[", "")
        ' SearchButt_Click reads both fields during this call; they are cleared right after so a
        ' later plain search carries no filter.
        If Search_DocFunc_Name = DGVDoc.Name Then SearchButt_Click(SearchDocButt, Nothing)
        theTableName = Nothing
        Doc_Search_Value = Nothing
    End Sub

    Private Sub DGVDoc_DataError(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As DataGridViewDataErrorEventArgs) Handles DGVDoc.DataError
        Try
            ' If building this message throws, for example on a Nothing cell value, the cell is
            ' left unchanged and the exception is logged.
            MsgBox(sender.Columns(e.ColumnIndex).Name + "خطا در ستون" + e.Exception.Message + sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
            If sender.Columns(e.ColumnIndex).Name = RecorderIDCol.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            Else
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            End If
        Catch ex As Exception
            EventLogWriter(ex, True)
        End Try
    End Sub

    Private Sub SearchAccountButt_Click(ByVal sender As System.Windows.Forms.ComboBox, ByVal e As System.EventArgs) Handles CBDetailAccounts1.Click, CBDetailAccounts2.Click
        ' The search dialog is closed before being shown modally again, with IDType set for each
        ' use.
        Search_Detailed_Account.Close()
        Search_Detailed_Account.IDType = False
        If Search_Detailed_Account.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' A returned ID of 0 means no account, so the combo gets DBNull instead.
            sender.SelectedValue = IIf(Search_Detailed_Account.DetailAccountID = 0, DBNull.Value, Search_Detailed_Account.DetailAccountID)
        End If
    End Sub

    Private Sub DGVDoc_SelectionChanged(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As EventArgs) Handles DGVDoc.SelectionChanged
        ' The last selected cell's column counts as an amount column only when its data field is
        ' made up of Debtor, Creditor, ByCurrency and Currency_Value; for example
        ' "DebtorByCurrency" reduces to "".
        If sender.SelectedCells.Count > 0 AndAlso sender.Columns(sender.SelectedCells(sender.SelectedCells.Count - 1).ColumnIndex).DataPropertyName.Replace("Debtor", "").Replace("Creditor", "").Replace("ByCurrency", "").Replace("Currency_Value", "") = "" Then
            Txt_Sum.Visible = True
            Dim Sum As Long = 0
            Dim SummedRows As New System.Collections.Generic.List(Of Integer)
            For I As Integer = 0 To sender.SelectedCells.Count - 1
                ' Each row is added once, using that column's value, even when several of its
                ' cells are selected; selecting cells in rows 2, 2 and 5 sums rows 2 and 5.
                If SummedRows.Contains(sender.SelectedCells(I).RowIndex) Then Continue For
                SummedRows.Add(sender.SelectedCells(I).RowIndex)
                Sum += sender.Rows(sender.SelectedCells(I).RowIndex).Cells(sender.SelectedCells(sender.SelectedCells.Count - 1).ColumnIndex).Value
            Next
            Txt_Sum.Text = Sum.ToString("N0")
        Else
            Txt_Sum.Visible = False
        End If
    End Sub

    Private Sub HeaderLbl_2_MouseDown(ByVal sender As System.Windows.Forms.Label, ByVal e As MouseEventArgs)
        ' Toggles the label between Tag 1 showing "NA" and Tag 0 showing nothing; a label with no
        ' Tag goes to 1.
        If sender.Tag IsNot Nothing AndAlso sender.Tag = 1 Then
            sender.Tag = 0
            sender.Text = ""
        Else
            sender.Tag = 1
            sender.Text = "NA"
        End If
    End Sub

    Private Sub DGVBalance_Sorted(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As EventArgs) Handles DGVDoc.Sorted
        ' Column names come from the grid name, e.g. DGVDoc gives OrderNumColDoc and
        ' NoNameInRowDoc. Sorting by the order column exits at once, so the re-sort below does not
        ' renumber again.
        If boolTagSort = True Or sender.SortedColumn Is sender.Columns(sender.Name.Replace("DGV", "OrderNumCol")) OrElse sender.Rows.Count < 2 Then Exit Sub
        Dim Counter As Integer = 1
        Dim Index As Integer = -1
        For I As Integer = 0 To sender.Rows.Count - 1
            ' Rows whose name cell holds only dashes or underscores get no number; Index keeps the
            ' last such row, which alone receives MainForm.theCellStyle.
            If sender.Columns.Contains(sender.Name.Replace("DGV", "NoNameInRow")) AndAlso sender.Rows(I).Cells(sender.Name.Replace("DGV", "NoNameInRow")).Value.ToString.Replace("-", "").Replace("_", "") = "" Then
                sender.Rows(I).Cells(sender.Name.Replace("DGV", "OrderNumCol")).Value = DBNull.Value
                Index = I
            Else
                sender.Rows(I).Cells(sender.Name.Replace("DGV", "OrderNumCol")).Value = Counter
                Counter += 1
            End If
        Next
        If Index > -1 Then sender.Rows(Index).DefaultCellStyle = MainForm.theCellStyle
        ' A re-sort happens only with more than two unnamed rows: 10 rows with 3 unnamed end with
        ' Counter 8 < 9, while 2 unnamed give 9, which is not below 9.
        If Index > 0 AndAlso Counter < sender.RowCount - 1 Then
            sender.Sort(sender.Columns(sender.Name.Replace("DGV", "OrderNumCol")), System.ComponentModel.ListSortDirection.Ascending)
        End If
        boolTagSort = False
    End Sub

    Private Sub BalanceSheet_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a form hosted in a tab page adjusts MainForm's open-form counters, choosing balance
        ' or cost-benefit by RB_Balance.
        If Parent_Tab IsNot Nothing Then
            If RB_Balance.Checked Then
                MainForm.Balance_Count -= 1
            Else
                MainForm.CostBenefit_Cont -= 1
            End If
            MainForm.TabControl_Balance.TabPages.Remove(Parent_Tab)
        End If
    End Sub

End Class
End Namespace
