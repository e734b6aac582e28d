' Drives a five-level drilldown in the balance sheet grid. The TotalTotally, TotalBalance, Ledger,
' Detail and Article radio buttons pick the level, and the filter combos hold the codes chosen on
' the way down. Double-clicking a topic cell in DGVDoc puts the row's ID into the next combo,
' checks the next level's radio button and runs SearchButt_Click again. The back button goes up
' one level, clears the deeper combos and restores the scroll position and selected row saved when
' that level was left. SetSearch resets the filters and the period combos for the refresh button.
Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while a drilldown or back step changes radio buttons in code, so
    ''' RBTotalTotally_CheckedChanged keeps the combo values that were just set instead of clearing
    ''' them.
    ''' </summary>
    Dim DDBBackDoc As Boolean
    ''' <summary>
    ''' When above zero, SetSearch uses this value minus one as the slot in the saved-position
    ''' arrays to reset.
    ''' </summary>
    Dim DDBGrPreviews As Short
    ''' <summary>
    ''' Set False while combos or radio buttons are changed in code and set True again before the
    ''' next search runs.
    ''' </summary>
    Dim IsActionCB As Boolean
    ''' <summary>
    ''' Sort column name for each level, indexed 0 to 4 from TotalTotally to Article; Nothing means
    ''' that level's grid order is left as it is.
    ''' </summary>
    Dim GrActualRef() As String
    Dim GrActualDir() As System.ComponentModel.ListSortDirection
    ''' <summary>
    ''' Row and scroll indexes here and on the next line are indexed by level (0 TotalTotally to 3
    ''' Detail). They are written when leaving a level by double-click and read back by
    ''' BackDocButt_Click.
    ''' </summary>
    Dim LastRowIndexInSearch() As Integer
    Dim LastSelectedRowIndexInSearch() As Integer
    Dim LastRowFirstDisplayedScrollingRowIndexInSearch() As Integer
    Dim LastFirstDisplayedScrollingRowIndexInSearch() As Integer
    Dim LastMmRowIndexInSearch() As Integer
    Dim LastMmSelectedRowIndexInSearch() As Integer
    Dim LastMmFirstDisplayedScrollingRowIndexInSearch() As Integer
    Dim LastParentCodeSelected() As Boolean
    Dim LastDetailAccountsSelected() As Boolean

    ''' <summary>
    ''' Handles only RefreshButt; the name check sends a click from any other button nowhere.
    ''' </summary>
    Private Sub SearchArticleButt_Click(DetAcb As Button, e As EventArgs) Handles RefreshButt.Click
        If DetAcb.Name = RefreshButt.Name Then
            ' False keeps the chosen years unless the initial year combo has no selection.
            SetSearch(False)
            SearchButt_Click(SearchDocButt, Nothing)
        End If
    End Sub

    Private Sub SetSearch(BPass As Boolean)
        IsActionCB = False
        ' Clears only the saved slot DDBGrPreviews - 1, so a value of 0 leaves every slot
        ' untouched. Both arrays read below must hold at least two elements.
        If (DDBGrPreviews > 0) Then
            LastSelectedRowIndexInSearch(DDBGrPreviews - 1) = 0
            LastRowFirstDisplayedScrollingRowIndexInSearch(DDBGrPreviews - 1) = 0
            LastMmRowIndexInSearch(DDBGrPreviews - 1) = 0
            LastMmSelectedRowIndexInSearch(DDBGrPreviews - 1) = 0
            LastMmFirstDisplayedScrollingRowIndexInSearch(DDBGrPreviews - 1) = 0
        End If
        LastParentCodeSelected(0) = LastDetailAccountsSelected(0)
        LastParentCodeSelected(1) = LastDetailAccountsSelected(1)

        DocumentNumberTxt.Text = ""
        Txt_DocNo_I.Text = ""
        Txt_DocNo_F.Text = ""
        Txt_DocDes.Text = ""
        CB_Initial_Month.Items.Clear()

        ' A period that starts after month 1 spans two calendar years. Its first-year months are
        ' added as negative numbers (unary minus turns "07" into -7), and second-year months are
        ' added as "01" strings. Example: initial month 7 and final month 6 give -7 to -12, then
        ' "01" to "06".
        If (ValtetecData.Init.Initial_YearMonth Mod 100 > 1) Then
            For x = (ValtetecData.Init.Initial_YearMonth Mod 100) To 12
                CB_Initial_Month.Items.Add(-x.ToString("00"))
            Next
        End If
        For x = 1 To (ValtetecData.Init.Final_YearMonth Mod 100)
            CB_Initial_Month.Items.Add(x.ToString("00"))
        Next
        CB_Final_Month.Items.Clear()
        If (ValtetecData.Init.Initial_YearMonth Mod 100 > 1) Then
            For x = (ValtetecData.Init.Initial_YearMonth Mod 100) To 12
                CB_Final_Month.Items.Add(-x.ToString("00"))
            Next
        End If
        For x = 1 To (ValtetecData.Init.Final_YearMonth Mod 100)
            CB_Final_Month.Items.Add(x.ToString("00"))
        Next

        CB_Initial_Day.SelectedIndex = 0
        CB_Final_Day.SelectedIndex = CB_Final_Day.Items.Count - 1
        CB_Initial_Month.SelectedIndex = 0
        CB_Initial_Month.SelectedIndex = 0
        ' Today lies before the end of the period (TodayNumber is compared as yyyymmdd). If
        ' today's year is earlier than the final year, its month is in the negative first-year
        ' span and is matched as a Double. Otherwise it is matched as an "mm" string, because
        ' SelectedItem must match the stored item's type.
        If (ValtetecData.Init.Final_YearMonth * 100) > DateHelper.TodayNumber Then
            If (DateHelper.TodayNumber \ 10000) < (ValtetecData.Init.Final_YearMonth \ 100) Then
                CB_Final_Month.SelectedItem = -CDbl((DateHelper.TodayNumber \ 100) Mod 100)
            Else
                CB_Final_Month.SelectedItem = ((DateHelper.TodayNumber \ 100) Mod 100).ToString("00")
            End If
        Else
            CB_Final_Month.SelectedIndex = CB_Final_Month.Items.Count - 1
        End If

        ' Sets the years on the first run, or when BPass is True. A selected date before the
        ' period start takes its own year; otherwise both combos get the final period year.
        If CB_Initial_Year.SelectedItem Is Nothing Or BPass Then
            Dim YearInitial = ValtetecData.Init.Initial_YearMonth
            Dim YearFinal = ValtetecData.Init.SelectedDate
            If (ValtetecData.Init.SelectedDate \ 100) < ValtetecData.Init.Initial_YearMonth Then
                CB_Initial_Year.Text = Math.Floor(ValtetecData.Init.SelectedDate / 10000)
                CB_Final_Year.Text = Math.Floor(ValtetecData.Init.SelectedDate / 10000)
            Else
                CB_Initial_Year.Text = ValtetecData.Init.Final_YearMonth \ 100
                CB_Final_Year.Text = ValtetecData.Init.Final_YearMonth \ 100
            End If
        End If
        ' Clears every hierarchy combo so the search starts again from the top level.
        CBParentParentCode.SelectedValue = DBNull.Value
        CBParentCode.SelectedValue = DBNull.Value
        CBLedger.SelectedValue = DBNull.Value
        CBParentDetail.SelectedValue = DBNull.Value
        CBDetailAccounts1.SelectedValue = DBNull.Value
        CBDetailAccounts2.SelectedValue = DBNull.Value
        CBParentParentCode.SelectedValue = DBNull.Value
        CBParentCode.SelectedValue = DBNull.Value
        IsActionCB = True
    End Sub

    Private Sub BackDocButt_Click(DetAcb As Button, e As EventArgs) Handles BackDocButt.Click
        Dim RBtType As Integer
        ' DDBBackDoc stays True until the end of the step, so each radio change made here skips
        ' the handler's combo reset.
        If DetAcb.Name = BackDocButt.Name Then
            DDBBackDoc = True
            ' RBtType records the level being returned to and picks the saved scroll and row to
            ' restore. From Article the step goes to Detail only when FFindValue2 matches an entry
            ' in LstCatalogLedgers; otherwise it goes to Ledger.
            If RBArticle.Checked Then
                IsActionCB = False
                Dim FoundIndex As Integer = LstCatalogLedgers.ToList.FindIndex(AddressOf FFindValue2)
                CBDetailAccounts1.SelectedValue = DBNull.Value
                CBDetailAccounts2.SelectedValue = DBNull.Value
                If FoundIndex > -1 Then
                    RBDetail.Checked = True
                    RBDetail1.Checked = False
                    RBDetail2.Checked = False
                    RBtType = 3
                Else
                    CBLedger.SelectedValue = DBNull.Value
                    RBLedger.Checked = True
                    RBtType = 2
                End If
            ElseIf RBDetail.Checked Then
                IsActionCB = False
                RBLedger.Checked = True
                CBLedger.SelectedValue = DBNull.Value
                RBtType = 2
            ElseIf RBLedger.Checked Then
                IsActionCB = False
                CBLedger.SelectedValue = DBNull.Value
                CBParentCode.SelectedValue = DBNull.Value
                CBDetailAccounts1.SelectedValue = DBNull.Value
                CBDetailAccounts2.SelectedValue = DBNull.Value
                RBTotalBalance.Checked = True
                RBtType = 1
            ElseIf RBTotalBalance.Checked Then
                IsActionCB = False
                CBLedger.SelectedValue = DBNull.Value
                CBParentCode.SelectedValue = DBNull.Value
                CBDetailAccounts1.SelectedValue = DBNull.Value
                CBDetailAccounts2.SelectedValue = DBNull.Value
                CBParentParentCode.SelectedValue = DBNull.Value
                RBTotalTotally.Checked = True
                RBtType = 0
            End If
            ' Lets pending UI messages, such as those from the radio changes above, be handled
            ' before the search repopulates the grid.
            Application.DoEvents()
            IsActionCB = True
            SearchButt_Click(SearchDocButt, Nothing)
            ' Example: after drilling from row 7 of TotalBalance with row 5 at the top, going back
            ' from Ledger scrolls to row 5 and selects row 7, if the grid still has that many
            ' rows.
            If (LastFirstDisplayedScrollingRowIndexInSearch(RBtType) > -1) Then
                If (DGVDoc.Rows.Count > 0) Then DGVDoc.FirstDisplayedScrollingRowIndex = LastFirstDisplayedScrollingRowIndexInSearch(RBtType)
                If (DGVDoc.Rows.Count > 0) Then DGVDoc.Rows(0).Cells(TopicCol2.Name).Selected = False
                If (DGVDoc.Rows.Count > LastRowIndexInSearch(RBtType)) Then DGVDoc.Rows(LastRowIndexInSearch(RBtType)).Cells(TopicCol2.Name).Selected = True
            End If
            DDBBackDoc = False
        End If
    End Sub

    Private Sub DGVDoc_CellDoubleClick(DetAcb As DataGridView, e As DataGridViewCellEventArgs) Handles DGVDoc.CellDoubleClick
        ' A RowIndex of -1 is the header row and is ignored.
        If (e.RowIndex > -1) Then
            If DetAcb.Name = DGVDoc.Name Then
                Dim LastGoRec As Integer = -1
                ' Captured before any search repopulates the grid, so the position of the level
                ' being left can be restored later.
                Dim LastScrollRowIndex As Integer = DetAcb.FirstDisplayedScrollingRowIndex
                If DetAcb.Columns(e.ColumnIndex).Name = TopicCol2.Name Then
                    DDBBackDoc = True
                    If RBTotalTotally.Checked Then
                        ' Rows with a DBNull topic are not drilled into, and the flag is cleared
                        ' before leaving.
                        If DetAcb.Rows(e.RowIndex).Cells(TopicCol2.Name).Value Is DBNull.Value Then DDBBackDoc = False : Exit Sub
                        LastGoRec = 0
                        CBParentParentCode.SelectedValue = DetAcb.Rows(e.RowIndex).Cells(LedgerIDCol2.Name).Value
                        RBTotalBalance.Checked = True
                    ElseIf RBTotalBalance.Checked Then
                        If DetAcb.Rows(e.RowIndex).Cells(TopicCol2.Name).Value Is DBNull.Value Then DDBBackDoc = False : Exit Sub
                        LastGoRec = 1
                        CBParentCode.SelectedValue = DetAcb.Rows(e.RowIndex).Cells(LedgerIDCol2.Name).Value
                        RBLedger.Checked = True
                    ElseIf RBLedger.Checked Then
                        If DetAcb.Rows(e.RowIndex).Cells(TopicCol2.Name).Value IsNot DBNull.Value Then
                            CBLedger.SelectedValue = DetAcb.Rows(e.RowIndex).Cells(LedgerIDCol2.Name).Value
                        End If
                        ' Goes to Detail when FFindValue finds a match in LstCatalogLedgers, and
                        ' to Article otherwise. Both sub-options are unchecked, so the Detail
                        ' level starts without a subtype.
                        Dim FoundIndex As Integer = LstCatalogLedgers.ToList.FindIndex(AddressOf FFindValue)
                        LastGoRec = 2
                        IsActionCB = False
                        If FoundIndex > -1 Then
                            RBDetail.Checked = True
                            RBDetail1.Checked = False
                            RBDetail2.Checked = False
                        Else
                            RBArticle.Checked = True
                        End If
                        IsActionCB = True
                        SearchButt_Click(SearchDocButt, Nothing)
                    ElseIf RBDetail.Checked Then
                        LastGoRec = 3
                        ' A DBNull ID clears the combo for the active detail subtype. With neither
                        ' subtype checked, CBDetailAccounts1 is used.
                        If DetAcb.Rows(e.RowIndex).Cells(LedgerIDCol2.Name).Value Is DBNull.Value Then
                            If RBDetail1.Checked Then
                                CBDetailAccounts1.SelectedValue = DBNull.Value
                                CBDetailAccounts1.Text = ""
                            ElseIf RBDetail2.Checked Then
                                CBDetailAccounts2.SelectedValue = DBNull.Value
                                CBDetailAccounts2.Text = ""
                            ElseIf RBDetail.Checked Then
                                CBDetailAccounts1.SelectedValue = DBNull.Value
                                CBDetailAccounts1.Text = ""
                            End If
                        Else
                            If RBDetail1.Checked Then
                                CBDetailAccounts1.SelectedValue = DetAcb.Rows(e.RowIndex).Cells(LedgerIDCol2.Name).Value
                                CBDetailAccounts1.Text = DetAcb.Rows(e.RowIndex).Cells(TopicCol2.Name).Value
                            ElseIf RBDetail2.Checked Then
                                CBDetailAccounts2.SelectedValue = DetAcb.Rows(e.RowIndex).Cells(LedgerIDCol2.Name).Value
                                CBDetailAccounts2.Text = DetAcb.Rows(e.RowIndex).Cells(TopicCol2.Name).Value
                            ElseIf RBDetail.Checked Then
                                CBDetailAccounts1.SelectedValue = DetAcb.Rows(e.RowIndex).Cells(LedgerIDCol2.Name).Value
                                CBDetailAccounts1.Text = DetAcb.Rows(e.RowIndex).Cells(TopicCol2.Name).Value
                            End If
                        End If
                        IsActionCB = False
                        RBArticle.Checked = True
                        IsActionCB = True
                        SearchButt_Click(SearchDocButt, Nothing)
                    End If
                    DDBBackDoc = False

                    ' Stores the scroll and row of the level just left, in the slot
                    ' BackDocButt_Click reads for that level.
                    If LastGoRec > -1 Then
                        LastFirstDisplayedScrollingRowIndexInSearch(LastGoRec) = LastScrollRowIndex
                        LastRowIndexInSearch(LastGoRec) = e.RowIndex
                    End If
                ElseIf DetAcb.Columns(e.ColumnIndex).Name = DetailAccountID1Col2.Name Or DetAcb.Columns(e.ColumnIndex).Name = DetailAccountIDCol2.Name Then
                    If Not DetAcb.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "" Then
                        CBDetailAccounts1.SelectedValue = DetAcb.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Split("-"c)(0)
                        SearchButt_Click(SearchDocButt, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs for both the radio being unchecked and the radio being checked. Only the checked one
    ''' searches; the unchecked one is used only to clear the Detail subtypes.
    ''' </summary>
    Private Sub RBTotalTotally_CheckedChanged(DetAcb As RadioButton, e As EventArgs) Handles RBArticle.CheckedChanged, RBDetail.CheckedChanged, RBLedger.CheckedChanged, RBTotalBalance.CheckedChanged, RBTotalTotally.CheckedChanged
        If DetAcb.Checked Then
            If Not DDBBackDoc Then

                IsActionCB = False
                ' On a direct user click to the top level (no drilldown or back step running),
                ' every combo is cleared so nothing chosen lower down filters the top-level
                ' totals.
                If Not RBDetail.Checked And Not RBArticle.Checked And Not RBLedger.Checked And Not RBTotalBalance.Checked Then
                    CBParentParentCode.SelectedValue = DBNull.Value
                    CBParentCode.SelectedValue = DBNull.Value
                    CBLedger.SelectedValue = DBNull.Value
                    CBParentDetail.SelectedValue = DBNull.Value
                    CBDetailAccounts1.SelectedValue = DBNull.Value
                    CBDetailAccounts2.SelectedValue = DBNull.Value
                End If

                IsActionCB = True
            End If
            SearchButt_Click(SearchDocButt, Nothing)


            ' After each search, the sort column and direction saved for the new level are applied
            ' again.
            If RBTotalTotally.Checked Then
                If GrActualRef(0) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(GrActualRef(0)), GrActualDir(0))
            ElseIf RBTotalBalance.Checked Then
                If GrActualRef(1) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(GrActualRef(1)), GrActualDir(1))
            ElseIf RBLedger.Checked Then
                If GrActualRef(2) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(GrActualRef(2)), GrActualDir(2))
            ElseIf RBDetail.Checked Then
                If GrActualRef(3) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(GrActualRef(3)), GrActualDir(3))
            ElseIf RBArticle.Checked Then
                If GrActualRef(4) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(GrActualRef(4)), GrActualDir(4))
            End If
        Else
            If (DetAcb.Name = RBDetail.Name) Then
                If Not (RBDetail.Checked) Then
                    RBDetail1.Checked = False
                    RBDetail2.Checked = False
                End If
            End If
        End If
    End Sub
End Class
End Namespace
