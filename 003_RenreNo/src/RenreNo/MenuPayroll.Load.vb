' Sets up the payroll form: on load it fills the month and cost-center combo boxes, binds the
' staff and staff-service grids, reads the yearly leave hours and styles the wage and contract
' grids. Pressing Enter in either full-name box copies the text to the other and re-queries both
' staff grids with that name as a filter. The menu buttons highlight themselves and switch tabs,
' and the tab change handler reacts by loading data. The primary-setting tab reads its status
' bytes and settings only once, guarded by LoadAllData.
Namespace RenreNo
    Partial Public Class MenuPayroll
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Buttons recolored together by ButtMenu_Click so that only the clicked one stays
        ''' highlighted.
        ''' </summary>
        Dim ButtMenu() As Button
        ''' <summary>
        ''' Set once the primary-setting tab has loaded its status bytes and settings, so later
        ''' visits to that tab skip that work.
        ''' </summary>
        Dim LoadAllData As Boolean
        ''' <summary>
        ''' Indexes 0 to 11 hold one unsigned value per month, each built from four bytes of the
        ''' year's status record.
        ''' </summary>
        Dim AllStatus(11) As UInteger
        '*********************************************tab staff
        Dim GridStyle As DataGridViewCellStyle

        ''' <summary>
        ''' Each step runs in order inside one Try, so a failure anywhere skips the rest of the
        ''' setup and goes to ShowErrorLog.
        ''' </summary>
        Private Sub MenuPayroll_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Try
                ' Lets the form receive key events before the focused control does.
                Me.KeyPreview = True

                ' Twelve month rows, x from 0 to 11, followed by one extra row, bound to CB_Month
                ' with "No.Show" as the value.
                Dim NoDataSource As New DataTable
                Dim cl As DataColumn = NoDataSource.Columns.Add("Name")
                Dim cl2 As DataColumn = NoDataSource.Columns.Add("No.Show")
                For x As Integer = 0 To 11
                    Dim adr As DataRow = NoDataSource.NewRow
                    adr.Item("Name") = LN_Module.EngineMonthDigit(x)
                    adr.Item("No.Show") = (x + 1).ToString("Con")
                    NoDataSource.Rows.Add(adr)
                Next
                Dim adrwc As DataRow = NoDataSource.NewRow
                adrwc.Item("Name") = "Con"
                adrwc.Item("No.Show") = "Con"
                NoDataSource.Rows.Add(adrwc)


                CB_Month.ValueMember = "No.Show"
                CB_Month.DisplayMember = "Name"
                CB_Month.DataSource = NoDataSource


                Engine.ReadPrimaryCodingDetail()
                Engine.ReadDetailAccount()


                ' Moves the four labels to x = 600 and keeps their current vertical position.
                Label23.Location = New Point(600, Label23.Location.Y)
                Label49.Location = New Point(600, Label49.Location.Y)
                Label54.Location = New Point(600, Label54.Location.Y)
                Label3.Location = New Point(600, Label3.Location.Y)

                If LN_Data.Engine_DepartMent_AD IsNot Nothing Then

                    ' Only entries with type 2 go into the cost-center lists.
                    Dim DepartCostcenter = LN_Data.Engine_DepartMent_AD.ToList.FindAll(Function(x) x.type = 2).ToArray
                    'HEADLINE CostCenter COMBO
                    Dim datasel As New DataTable
                    datasel.Columns.Add("Name")
                    datasel.Columns.Add("RowID", GetType(Integer))
                    If DepartCostcenter.Length > 0 Then
                        For x As Integer = 0 To DepartCostcenter.Length - 1
                            Dim adr As DataRow = datasel.NewRow
                            adr.Item("Name") = DepartCostcenter(x).Name
                            adr.Item("RowID") = DepartCostcenter(x).RowID
                            datasel.Rows.Add(adr)
                        Next
                    End If
                    ' The "ALL" row gets RowID 0 and is added after the real cost centers.
                    adrwc = datasel.NewRow
                    adrwc.Item("Name") = "ALL"
                    adrwc.Item("RowID") = 0
                    datasel.Rows.Add(adrwc)

                    ' Sorting the view by Name places "ALL" alphabetically among the names, so it
                    ' is not always shown last.
                    datasel.DefaultView.Sort = "Name"
                    CB_HeadlineCostCenter.DisplayMember = "Name"
                    CB_HeadlineCostCenter.ValueMember = "RowID"
                    CB_HeadlineCostCenter.DataSource = datasel
                    ' Asks for a value that matches no row, so the combo opens with nothing
                    ' preselected.
                    CB_HeadlineCostCenter.SelectedValue = DBNull.Value

                    'CostCenter Combo
                    Dim DepartCostcenter2 = LN_Data.Engine_DepartMent_AD.ToList.FindAll(Function(x) x.type = 2).ToArray
                    ' A second table is built instead of reusing datasel, because two combos bound
                    ' to the same table share one binding position and would change together.
                    Dim datasel2 As New DataTable
                    datasel2.Columns.Add("Name")
                    Dim clrowid As DataColumn = datasel2.Columns.Add("RowID", GetType(Integer))
                    If DepartCostcenter2.Length > 0 Then
                        For x As Integer = 0 To DepartCostcenter2.Length - 1
                            Dim adrw As DataRow = datasel2.NewRow
                            adrw.Item("Name") = DepartCostcenter2(x).Name
                            adrw.Item("RowID") = DepartCostcenter2(x).RowID
                            datasel2.Rows.Add(adrw)
                        Next
                    End If
                    adrwc = datasel2.NewRow
                    adrwc.Item("Name") = "ALL"
                    adrwc.Item("RowID") = 0
                    datasel2.Rows.Add(adrwc)

                    datasel2.DefaultView.Sort = "Name"
                    CB_CostCenter.DisplayMember = "Name"
                    CB_CostCenter.ValueMember = "RowID"
                    CB_CostCenter.DataSource = datasel2
                    CB_CostCenter.SelectedValue = DBNull.Value

                End If

                'ENGINE DATA
                Dim DATACLBC As DataTable = LN_Module.ReadTextProcess("" _
                                                                & "SELECT Rowid,Fullname,WageID,Sex,DepartmentID,DepartAllow,Costcenter," _
                                                                & " TaxCode,Tax,TaxBank,InsuranceBook,PersonalLife,Business,Label,LeaveStatus,SaveStatus,Language,Note,CreateBy,CreateDate,ModifyBy,ModifyDate " _
                                                                & " FROM Manager_Engine_Department_Staff", True, True, True, 30UI, False, True)
                ' When the query returns Nothing, the grid keeps whatever it was bound to before.
                If DATACLBC IsNot Nothing Then
                    DGVStaff.DataSource = DATACLBC
                End If


                ' The table name ends in SelectedYear, so each year reads its own service table,
                ' ordered by Condition and then RowID.
                DATACLBC = LN_Module.ReadTextProcess("SELECT RowID,StaffID,Item,ItemValue,Labor,Selfwork,Semicompany,Outsources,Companyorder,Condition,Importance FROM ENGINE_Department_Service_Staff_" & SelectedYear & " ORDER BY Condition,RowID", True, True, True, 30UI, False, True)
                If DATACLBC IsNot Nothing Then
                    DGV_Staff_Function.DataSource = DATACLBC
                End If

                'Leave hours in year
                DATACLBC = LN_Module.ReadTextProcess("SELECT RowID,EmployeeID,Name,Item,ItemValue,Number FROM ENGINE_DEPARTMENT_STAFF_REPORT WHERE EMPLOYEEID=0 ORDER BY Condition,RowID", True, True, True, 30UI, False, True)
                ' When the query returns Nothing, the upper bound becomes -1 and the loop body
                ' never runs.
                For x As Integer = 0 To If(DATACLBC Is Nothing, -1, DATACLBC.Rows.Count - 1)
                    If DATACLBC.Rows(x)("Name") IsNot DBNull.Value Then
                        If DATACLBC.Rows(x)("Name") = "Leaveinyear" Then
                            If DATACLBC.Rows(x)("Number") IsNot DBNull.Value Then
                                ' Takes the first element of the Number value from the
                                ' "Leaveinyear" row and shows it in the numeric box. If several
                                ' rows match, the last one wins.
                                LeaveHoursInYear = DATACLBC.Rows(x)("Number")(0)
                                NUD_LeaveHuorseInYear.Value = LeaveHoursInYear
                            End If
                        End If
                    End If
                Next


                Dim mg_member As New CLS_DESIGN.DataGridViewDesigner(DGV_Wages)
                DGV_Wages.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                DGV_Wages.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 12)

                ' GridStyle is a form field, so the same style is set up here for the wage grid
                ' and then adjusted for the contract grid.
                GridStyle.BackColor = Color.Black
                GridStyle.ForeColor = Color.White
                GridStyle.Font = New Font(DGV_Wages.DefaultCellStyle.Font.FontFamily.Name, 12, FontStyle.Bold)

                mg_member = New CLS_DESIGN.DataGridViewDesigner(DGV_Contract)
                DGV_Contract.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                DGV_Contract.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 12)
                ' This replaces the font set above, so GridStyle ends up using the contract grid's
                ' font family at 12 pt bold.
                GridStyle.Font = New Font(DGV_Contract.DefaultCellStyle.Font.FontFamily.Name, 12, FontStyle.Bold)
                DGV_Contract.Visible = False
            Catch ex As Exception
                ShowErrorLog(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Handles both name boxes. Enter copies the typed text into the other box, then filters
        ''' both grids by it.
        ''' </summary>
        Private Sub Txt_FullName_KeyDown(sender As TextBox, e As KeyEventArgs) Handles Txt_FullName.KeyDown, Txt_FullName_Con.KeyDown
            If e.KeyCode = Keys.Enter Then
                If sender.Name = Txt_FullName.Name Or sender.Name = Txt_FullName_Con.Name Then
                    If sender.Name = Txt_FullName.Name Then Txt_FullName_Con.Text = sender.Text
                    If sender.Name = Txt_FullName_Con.Name Then Txt_FullName.Text = sender.Text

                    Dim dt As DataTable
                    ' Single quotes are doubled and slashes doubled before the text goes inside
                    ' the LIKE pattern. For example, O'Neil becomes O''Neil, which matches any
                    ' full name containing that text.
                    dt = ReadTextProcess("SELECT Rowid,Fullname,WageID,Sex,DepartmentID,Costcenter,TaxCode,Tax,TaxBank,InsuranceBook,PersonalLife,Business,Label,LeaveStatus,SaveStatus,Language,Note,CreateBy,CreateDate,ModifyBy,ModifyDate  FROM Manager_Engine_Department_Staff WHERE FullName LIKE '%" & If(sender.Text Is Nothing, "", sender.Text).Replace("'", "''").Replace("/", "//") & "%'", True, True, True, 30UI, False, True)
                    If dt IsNot Nothing Then
                        DGVStaff.DataSource = dt
                    End If
                    ' Applies the same name filter to the year-specific service table, which is
                    ' not ordered here, unlike the query on load.
                    dt = ReadTextProcess("SELECT RowID,StaffID,Item,ItemValue,Labor,Selfwork,Semicompany,Outsources,Companyorder,Condition,Importance FROM ENGINE_Department_Service_Staff_" & SelectedYear & " WHERE Fullname LIKE '%" & If(sender.Text Is Nothing, "", sender.Text).Replace("'", "''").Replace("/", "//") & "%'", True, True, True, 30UI, False, True)
                    If dt IsNot Nothing Then
                        DGV_Staff_Function.DataSource = dt
                    End If
                End If
            End If
        End Sub



        ''' <summary>
        ''' Every menu button is reset to light gray and then the clicked one is made near-white, so
        ''' only one looks selected. The matching tab is then selected, which runs the tab change
        ''' handler.
        ''' </summary>
        Private Sub ButtMenu_Click(sender As Button, e As EventArgs) Handles PrimarySettingButt.Click, SalaryListButt.Click, StuffButt.Click
            For Each butt As Button In ButtMenu
                butt.BackColor = Color.FromArgb(255, 224, 224, 224)
            Next
            sender.BackColor = Color.FromArgb(255, 250, 250, 250)
            If sender.Name = StuffButt.Name Then
                TabControl1.SelectTab(Tab_Staff)
            ElseIf sender.Name = SalaryListButt.Name Then
                TabControl1.SelectTab(Tab_SalaryList)
            ElseIf sender.Name = PrimarySettingButt.Name Then
                TabControl1.SelectTab(Tab_PrimarySetting)
            End If
        End Sub

        ''' <summary>
        ''' Also wired to TabIndexChanged. The staff tab needs no work here because its grids are
        ''' filled on load and by the name search.
        ''' </summary>
        Private Sub TabControl1_SelectedIndexChanged(sender As TabControl, e As EventArgs) Handles TabControl1.SelectedIndexChanged, TabControl1.TabIndexChanged
            Try
                If sender.SelectedTab.Name = Tab_Staff.Name Then
                ElseIf sender.SelectedTab.Name = Tab_PrimarySetting.Name Then
                    Dim dt As DataTable
                    If Not LoadAllData Then
                        ' Runs only on the first visit to the primary-setting tab while
                        ' LoadAllData is False.
                        dt = ReadTextProcess("" & SelectedYear, True, True, True, 30UI, False, True)
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                            Dim StatusBytes As Byte() = dt.Rows(0)("Number")
                            For x As Integer = 0 To 11
                                ' Reads four bytes per month with the highest byte first. For
                                ' month 0, bytes 0,0,1,2 give 1*256 + 2 = 258, and month x uses
                                ' bytes x*4 through x*4+3.
                                AllStatus(x) = CUInt(StatusBytes(x * 4 + 3) + StatusBytes(x * 4 + 2) * 256 + StatusBytes(x * 4 + 1) * 65536.0 + StatusBytes(x * 4 + 0) * 16777216.0)
                            Next
                        End If
                        ' Passes the year packed with 01 and 01. For example, 2024 * 10000 + 101 =
                        ' 20240101.
                        LoadPrimarySetting(SelectedYear * 10000 + 101)
                        LoadAllData = True
                    End If
                    ' Refilled on every visit to this tab, unlike the once-only block above.
                    dt = ReadTextProcess("", True, True, True, 30UI, False, True)
                    DGV_Tax_Insurance.DataSource = dt
                ElseIf sender.SelectedTab.Name = Tab_SalaryList.Name Then
                    ' Reuses the salary list handler with CB_Month as the sender, so the list
                    ' reloads each time that tab is shown.
                    SalaryList_moi_Click(CB_Month, Nothing)
                End If
            Catch ex As Exception
                ShowErrorLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
