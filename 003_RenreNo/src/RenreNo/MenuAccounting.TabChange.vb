' Responds to tab switches on the accounting menu by preparing the newly selected page. It resets
' the exit button geometry and then branches on the selected tab's name. Most branches do their
' setup only once, guarded by a per-tab flag in Loading_Tab. That setup loads lookup tables
' through SearchInTable and binds them to combo boxes and grid combo columns. The primary-settings
' branch and the document branch rebind some sources on every visit. Dates are integers in
' yyyymmdd form that are stepped one day at a time, and any exception is handed to ShowException
' instead of escaping the event.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Linq

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

#Region "SelectedTabChanged"
    ''' <summary>
    ''' Select Case True runs only the first Case whose condition is true, so each tab name is
    ''' compared in order and at most one branch executes per switch.
    ''' </summary>
    Private Sub SelectedTabChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' Restores the default exit button position and size on every switch, because the
            ' facture branch moves and shrinks it and it must not stay that way on other tabs.
            Exit_But.Location = New Point(5, 5)
            Exit_But.Size = New System.Drawing.Size(60, 60)
            ' SelectedTab is Nothing when the control has no selected page, so nothing can be
            ' matched by name.
            If TabControl1.SelectedTab Is Nothing Then Exit Sub
            ' While a report is being shown, tab changes skip every loading step.
            If ShowingReport Then
                Exit Sub
            End If
            Select Case True
                ' A page with an empty name is treated the same as the codings page; this branch
                ' only marks the page as visited and loads nothing.
                Case TabControl1.SelectedTab.Name = TabCodings.Name Or TabControl1.SelectedTab.Name = ""
                    If Loading_Tab(0) = False Then Loading_Tab(0) = True
                Case TabControl1.SelectedTab.Name = TabPage_BalanceCostBenefit.Name

                Case TabControl1.SelectedTab.Name = Tab_Facture.Name
                    Exit_But.Location = New Point(70, 5)
                    Exit_But.Size = New System.Drawing.Size(35, 35)
                    ' Return inside the Try leaves the whole handler, so after the first full
                    ' load, later visits only get the exit button repositioning above.
                    If Loading_Tab(2) = True Then Return
                    ' The facture type list is fetched only while the combo still has no data
                    ' source, so it is bound at most once.
                    If CBFactoreType.DataSource Is Nothing Then
                        Me.DT_FactureTypes = SearchInTable(tb_Facturetypes & Hex(_ConInfo.SubCom) & tb_Facturetypes & Hex(_ConInfo.SubCom) & tb_Facturetypes & Hex(_ConInfo.SubCom) & tb_FactureTypes, True, True, True, 30UI, False, True)
                        CBFactoreType.DisplayMember = "Name"
                        CBFactoreType.ValueMember = "ID"
                        CBFactoreType.DataSource = Me.DT_FactureTypes
                        Application.DoEvents()
                    End If

                    ' Walks back 11 days from Final_Date (i runs 0 to 10) with 30/31-day month
                    ' arithmetic: day 01 jumps to day 31 of the previous month if that month is
                    ' 1–6, otherwise day 30; day 01 of month 01 jumps to the previous year plus
                    ' ExcSQLsrv.YearEndMonthDay in mmdd form. For example, 20240702 goes to
                    ' 20240701, then to 20240631.
                    Dim YearMonth As Integer = Final_Date
                    For i As Integer = 0 To 10
                        If YearMonth Mod 100 = 1 Then
                            If YearMonth \ 100 Mod 100 = 1 Then
                                YearMonth = (YearMonth \ 10000 - 1) * 10000 + ExcSQLsrv.YearEndMonthDay
                            Else
                                Dim PrevMonth As Integer = (YearMonth \ 100 - 1) Mod 100
                                YearMonth = (YearMonth \ 100 - 1) * 100 + If(PrevMonth > 6, 30, 31)
                            End If
                        Else
                            YearMonth -= 1
                        End If
                    Next
                    ' The facture-type IDs are compared as yyyymmdd integers, so this picks the
                    ' "10"-prefixed rows dated within the 11-day window ending at Final_Date.
                    Dim YearValueMember As DataTable = SearchInTable(tb_FactureTypes & _
                                   " WHERE" & _
                                   " VarName LIKE '10%' AND " & YearMonth & " <= ID AND ID <= " & Final_Date, True, True, True, 30UI, False, True)
                    YearValueMember.Merge(SearchInTable(tb_FactureTypes & _
                                  " WHERE" & _
                                  " VarName LIKE '10%' AND " & YearMonth & " <= ID AND ID <= " & Final_Date, True, True, True, 30UI, False, True))
                    ' The popup list appears only when the window has rows, anchored below-left of
                    ' the control that raised the event.
                    If YearValueMember.Rows.Count > 0 Then
                        Dim ucgl As New UCList(YearValueMember)
                        Dim gl As New Popup(ucgl, CType(sender, Control), Popup.ePlacement.BottomLeft, 0)
                        gl.Show()
                    End If
                    ' The flag is set only after the whole load finishes; if any step above
                    ' throws, the next visit retries the load.
                    Loading_Tab(2) = True
                Case TabControl1.SelectedTab.Name = Tab_Treasury.Name 'Treasury

                    ' Here the flag is set before loading, so a failure partway through is not
                    ' retried on a later visit.
                    If Loading_Tab(3) = False Then
                        Loading_Tab(3) = True
                        Dim DT_BorderoType As DataTable = SearchInTable(tb_Borderotypes, True, True, True, 30UI, False, True)
                        '_________________________________________DETECT CHECKUS__________________________________________________
                        If DT_BorderoType.Select(DN_Borderotype & "=" & 15).Count = 0 Then
                            ' HaveCheckus is true when at least one bordero type row has the value
                            ' 15 in the DN_Borderotype column.
                            HaveCheckus = False
                        Else
                            HaveCheckus = True
                        End If
                        Dim DT_Facture As DataTable = SearchInTable(tb_Factures & Staff, True, True, True, 30UI, False, True)
                        With Col_ApplicantID
                            .DisplayMember = "Name"
                            .ValueMember = "ID"
                            ' A bound DataTable is shown through its DefaultView, so this sort
                            ' puts the highest IDs first in the applicant column list.
                            DT_Facture.DefaultView.Sort = "ID desc"
                            .DataSource = DT_Facture
                        End With
                        ' CopyToDataTable throws on an empty sequence, so if no detail account has
                        ' one of the three types, the catch below ends this branch.
                        DT_Facture = (From DR As DataRow In DT_DetailAccount.Select("DetailAccountType = " & Customers & " OR DetailAccountType = " & Companies & " OR DetailAccountType = " & Staff)).CopyToDataTable
                        With Col_DetailAccountID_Treasury
                            .DisplayMember = "Name"
                            .ValueMember = "ID"
                            .DataSource = DT_Facture
                        End With

                        ' Defaults the cheque filter to days 1 through 30 of the month in
                        ' Final_YearMonth, which is split as yyyymm.
                        CB_Initial_Day_Cheque.SelectedItem = "1"
                        CB_Final_Day_Cheque.SelectedItem = "30"
                        CB_Initial_Year_Cheque.SelectedItem = (Final_YearMonth \ 100).ToString
                        CB_Final_Year_Cheque.SelectedItem = (Final_YearMonth \ 100).ToString
                        CB_Initial_Month_Cheque.SelectedItem = (Final_YearMonth Mod 100).ToString("00")
                        CB_Final_Month_Cheque.SelectedItem = (Final_YearMonth Mod 100).ToString("00")

                        ' Builds a yyyymm value from the final year and month combos; a negative
                        ' month subtracts one from the year and uses the month's absolute value.
                        ' For example, "2024" and "05" give 202405.
                        Dim Total_Month_Cheque As Integer = (CB_Final_Year_Cheque.SelectedItem + If(CB_Final_Month_Cheque.SelectedItem < 0, -1, 0)) * 100 + Math.Abs(CInt(CB_Final_Month_Cheque.SelectedItem))
                        ' If the chosen month is later than the month of Final_Date, the month
                        ' combos and the end day are clamped to Final_Date. For example,
                        ' Final_Date 20240315 sets both months to "03" and the final day to "15".
                        If Total_Month_Cheque > Final_Date \ 100 Then

                            CB_Initial_Month_Cheque.SelectedItem = (Final_Date \ 100 Mod 100).ToString("00")
                            CB_Final_Month_Cheque.SelectedItem = (Final_Date \ 100 Mod 100).ToString("00")
                            CB_Final_Day_Cheque.SelectedItem = (Final_Date Mod 100).ToString("00")
                        End If
                        ' DG goes back 11 days with the same rules as the facture branch, and DG2
                        ' goes forward 11 days; together they bound the range searched below.
                        Dim DG As Integer = Final_Date
                        Dim DG2 As Integer = Final_Date
                        For i As Integer = 0 To 10
                            If DG Mod 100 = 1 Then
                                If DG \ 100 Mod 100 = 1 Then
                                    DG = (DG \ 10000 - 1) * 10000 + ExcSQLsrv.YearEndMonthDay
                                Else
                                    Dim PrevMonth As Integer = (DG \ 100 - 1) Mod 100
                                    DG = (DG \ 100 - 1) * 100 + If(PrevMonth > 6, 30, 31)
                                End If
                            Else
                                DG -= 1
                            End If
                        Next
                        For i As Integer = 0 To 10
                            ' Despite its name, day holds the month part. Month-end is day 30 for
                            ' months 7–12, day 31 for months 1–6, or day 29 or later in month 12.
                            ' At month-end the date rolls to the 1st of the next month, or to 0101
                            ' of the next year from month 12. For example, 20240631 becomes
                            ' 20240701 and 20241229 becomes 20250101.
                            Dim day As Integer = DG2 \ 100 Mod 100
                            If (day > 6 And DG2 Mod 100 = 30) _
                                 Or (day <= 6 And DG2 Mod 100 = 31) Or (day = 12 And DG2 Mod 100 >= 29) Then
                                If ((DG2 \ 100) Mod 100) = 12 Then
                                    DG2 = (DG2 \ 10000 + 1) * 10000 + 101

                                Else
                                    DG2 = (DG2 \ 100 + 1) * 100 + 1
                                End If
                            Else
                                DG2 += 1
                            End If
                        Next
                        ' The calendar handler is called directly with Nothing for both arguments,
                        ' so it runs without an event taking place.
                        UpdateCalendarChk(Nothing, Nothing)

                        ' Selects type-2 bordero rows dated from DG up to Final_Date. Only users
                        ' with the GL_Type permission also get rows from Final_Date forward to
                        ' DG2.
                        Dim YearValueMember As DataTable = SearchInTable(tb_Borderotypes & _
                                   " WHERE " & DN_Borderotype & " = " & 2 & " AND " & DN_FactureTypeID & " >= " & DG & " AND " & DN_FactureTypeID & " <= " & Final_Date, True, True, True, 30UI, False, True)
                        If HasPermission("GL_Type") Then
                            YearValueMember.Merge(SearchInTable(tb_Borderotypes & _
                                  " WHERE " & DN_Borderotype & " = " & 2 & " AND " & DN_FactureTypeID & " >= " & Final_Date & " AND " & DN_FactureTypeID & " <= " & DG2, True, True, True, 30UI, False, True))
                        End If

                        If YearValueMember.Rows.Count > 0 Then
                            Dim ucgl As New UCList(YearValueMember)
                            Dim gl As New Popup(ucgl, CType(sender, Control), Popup.ePlacement.BottomLeft, 0)
                            gl.Show()
                            ' The list control is resized after the popup is shown.
                            ucgl.Size = New Size(500, 400)
                        End If
                        RB_Cheque.Checked = True
                    End If

                Case TabControl1.SelectedTab.Name = TabConvert.Name

                    If Loading_Tab(4) = False Then
                        Loading_Tab(4) = True

                        ' Selects each year in turn until one matches the year part of
                        ' SelectedDate (yyyymmdd \ 10000); each step raises the combo's selection
                        ' events. If no year matches, the last item stays selected.
                        For i As Integer = 0 To CBYear.Items.Count - 1
                            CBYear.SelectedIndex = i
                            If CBYear.SelectedItem = (SelectedDate \ 10000) Then
                                Exit For
                            End If
                        Next
                    End If
                Case TabControl1.SelectedTab.Name = TabWarehousing.Name
                    ' The flag is set only after UpdateCalendarWareHouse returns, so a failing
                    ' call is retried on the next visit.
                    If Not Loading_Tab(5) Then
                        UpdateCalendarWareHouse(Nothing, Nothing)
                        Loading_Tab(5) = True
                    End If
                Case TabControl1.SelectedTab.Name = TabPrimarySetting.Name

                    ' The flag is recorded, but everything below in this branch still reloads from
                    ' the database on every visit.
                    If Loading_Tab(6) = False Then
                        Loading_Tab(6) = True
                    End If

                    Dim Dt As DataTable = SearchInTable(tb_CodeExplanations, True, True, True, 30UI, False, True)
                    ' Adds a blank row with a DBNull ID so that grid cells whose ledger is null
                    ' still match an item in the combo column's list.
                    Dim Roww = Dt.NewRow
                    Roww("Name") = ""
                    Roww("ID") = DBNull.Value
                    Dt.Rows.Add(Roww)
                    With LedgerIDColPrimary
                        .DataSource = Dt
                        .DisplayMember = "Name"
                        .ValueMember = "ID"
                    End With

                    CType(DGVPrimaryCode.Columns(DGVPrimaryCode.Columns(LedgerIDColPrimary.Name).Index), DataGridViewComboBoxColumn).DataSource = Dt

                    ' Select("") returns every row. The copy keeps the blank row added next out of
                    ' the shared DT_DetailAccount table.
                    Dt = (From DR As DataRow In DT_DetailAccount.Select("")).CopyToDataTable
                    Roww = Dt.NewRow
                    Roww("Name") = ""
                    Roww("ID") = DBNull.Value
                    Dt.Rows.Add(Roww)
                    With ParentDetailAccountIDColPrimaryDetail
                        .DataSource = Dt
                        .DisplayMember = "Name"
                        .ValueMember = "ID"
                    End With

                    CType(DGVPrimaryCodeDetail.Columns(DGVPrimaryCodeDetail.Columns(ParentDetailAccountIDColPrimaryDetail.Name).Index), DataGridViewComboBoxColumn).DataSource = Dt
                    ' The grids get their rows after their combo columns already hold their lookup
                    ' lists, so loaded values can be matched to display names.
                    DGVPrimaryCode.DataSource = SearchInTable(tb_PrimaryCodes, True, True, True, 30UI, False, True)
                    DGVPrimaryCodeDetail.DataSource = SearchInTable(tb_PrimaryCodeDetails, True, True, True, 30UI, False, True)
                    DGVFactureType.DataSource = SearchInTable(tb_FactureTypes & tb_FactureTypesDetail, True, True, True, 30UI, False, True)
                Case TabControl1.SelectedTab.Name = Tab_Doc.Name
                    ' Finds each document grid by control name: a page whose name contains
                    ' tb_DocTypeID, a child named like DocumentControl, then a grid named like
                    ' DGVDoc. Its combo columns are rebound with fresh lists on every visit.
                    For Each Ctrl As Control In TabControl_Docs.Controls
                        If Ctrl.Name.Contains(tb_DocTypeID) Then
                            For Each ControlI As Control In Ctrl.Controls
                                If ControlI.Name = DocumentControl.Name Then
                                    For Each ControlJ As Control In ControlI.Controls
                                        If ControlJ.Name = DocumentControl.DGVDoc.Name Then

                                            ' Each grid gets its own freshly loaded lookup table
                                            ' with an added blank row, like the primary settings
                                            ' page.
                                            Dim DtEmpt As DataTable = SearchInTable(tb_CodeExplanations, True, True, True, 30UI, False, True)
                                            Dim Roww = DtEmpt.NewRow
                                            Roww("Name") = ""
                                            Roww("ID") = DBNull.Value
                                            DtEmpt.Rows.Add(Roww)

                                            If LedgerInDocumnet Then
                                                CType(CType(ControlJ, DataGridView).Columns(CType(ControlJ, DataGridView).Columns(DocumentControl.LedgerIDCol.Name).Index), DataGridViewComboBoxColumn).DataSource = DtEmpt
                                            End If

                                            Dim DtEmptDetailAccount As DataTable = SearchInTable(tb_DetailAccounts, True, True, True, 30UI, False, True)
                                            Roww = DtEmptDetailAccount.NewRow
                                            Roww("Name") = ""
                                            Roww("ID") = DBNull.Value
                                            DtEmptDetailAccount.Rows.Add(Roww)

                                            If DetailAccountInDocumnet Then
                                                CType(CType(ControlJ, DataGridView).Columns(CType(ControlJ, DataGridView).Columns(DocumentControl.DetailAccountIDCol.Name).Index), DataGridViewComboBoxColumn).DataSource = DtEmptDetailAccount
                                            End If
                                            ' Both detail-account columns share one table, and
                                            ' both are bound only when DetailAccountInDocumnet is
                                            ' set.
                                            If DetailAccountInDocumnet Then
                                                CType(CType(ControlJ, DataGridView).Columns(CType(ControlJ, DataGridView).Columns(DocumentControl.DetailAccountID1Col.Name).Index), DataGridViewComboBoxColumn).DataSource = DtEmptDetailAccount
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                    ' The document filter combos are prepared only on the first visit and are left
                    ' cleared with no selected value.
                    If Loading_Tab(7) = False Then
                        Loading_Tab(7) = True
                        CBParentDetail_Doc.SelectedValue = DBNull.Value
                        CBParentDetail_Doc.Text = ""
                        ' Each combo gets its own copy of the top-level coding rows, so selecting
                        ' in one does not move the other.
                        CBParentParentCode_Doc.DataSource = (From DR As DataRow In DT_Codding.Select("ParentCode IS NULL")).CopyToDataTable
                        CBParentParentCode_Doc.DisplayMember = "Name"
                        CBParentParentCode_Doc.ValueMember = "ID"
                        CBParentParentCode_Doc.SelectedValue = DBNull.Value
                        CBParentCode_Doc.DataSource = (From DR As DataRow In DT_Codding.Select("ParentCode IS NULL")).CopyToDataTable
                        CBParentCode_Doc.DisplayMember = "Name"
                        CBParentCode_Doc.ValueMember = "ID"
                        CBParentCode_Doc.SelectedValue = DBNull.Value
                        CBLedger_Doc.DataSource = (From DR As DataRow In DT_Codding.Select("DetailAccountID IS NULL")).CopyToDataTable
                        CBLedger_Doc.ValueMember = "ID"
                        CBLedger_Doc.DisplayMember = "Name"
                        CBLedger_Doc.SelectedValue = DBNull.Value

                        Dim DTDetailAccount = (From DR As DataRow In DT_DetailAccount.Select("ParentDetailAccountID IS NULL")).CopyToDataTable
                        CBDetailAccounts1_Doc.DataSource = DTDetailAccount
                        CBDetailAccounts1_Doc.DisplayMember = "Name"
                        CBDetailAccounts1_Doc.ValueMember = "ID"
                        CBDetailAccounts1_Doc.SelectedValue = DBNull.Value

                        ' The two detail-account combos share DTDetailAccount. The new
                        ' BindingContext gives the second combo its own currency manager; without
                        ' it, both combos would always show the same position.
                        CBDetailAccounts2_Doc.BindingContext = New BindingContext
                        CBDetailAccounts2_Doc.DataSource = DTDetailAccount
                        CBDetailAccounts2_Doc.DisplayMember = "Name"
                        CBDetailAccounts2_Doc.ValueMember = "ID"
                        CBDetailAccounts2_Doc.SelectedValue = DBNull.Value
                        ' Runs the document search once with the cleared filters, passing the
                        ' button as sender.
                        SearchDocButt_Doc_Click(SearchDocButt_Doc, Nothing)
                    End If
            End Select
        Catch ex As Exception
            ShowException(ex, True)
        End Try
    End Sub
#End Region
End Class
End Namespace
