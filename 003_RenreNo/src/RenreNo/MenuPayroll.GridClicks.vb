' Routes cell clicks from four payroll grids on MenuPayroll to the matching action, choosing the
' branch by comparing the sender's Name with each grid's Name. A staff-grid click, or a click on
' the contract grid's edit column, replaces the AddContract editor embedded in Tab_Staff. The
' previous editor, held in the shared NewMDIChild field, is disposed first, and the contract grid
' and its buttons are hidden. Staff-function double clicks and wage edit clicks reuse the AddWage
' dialog, and wage deletions run a SQL delete; after a confirmed dialog or a successful delete,
' the month and staff selection handlers are called directly to reload the grids. Wage print
' clicks build a Wage from the row, load a Contract, and adjust the wage amount by hourly
' overtime, mission, deduction and delay amounts before printing, while clicks on other wage
' columns offer to print every row.
Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits Form

    ''' <summary>
    ''' Sender is typed as DataGridView, so every grid in the Handles clause can call in; the
    ''' staff-function grid answers double clicks and the other three single clicks. Each branch
    ''' reads the clicked row by e.RowIndex and looks up cells by the designer column's Name, not by
    ''' position.
    ''' </summary>
    Private Sub OnDGView(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVStaff.CellClick, DGV_Contract.CellClick, DGV_Staff_Function.CellDoubleClick, DGV_Wages.CellClick
        ' Header clicks give a RowIndex of -1; leaving here keeps every later Rows(e.RowIndex)
        ' lookup in range.
        If e.RowIndex < 0 Then Exit Sub
        If sender.Name = DGVStaff.Name Then
            Try
                '############################ Staff DataGridView
                Tab_Staff.Controls.Remove(NewMDIChild)
                ' The previous editor is taken out of the tab and disposed before a new one is
                ' made, so one AddContract at a time sits in Tab_Staff. An exception here is
                ' caught by the outer Try and ends the branch with a message box, so no new editor
                ' appears.
                NewMDIChild.Dispose()
                NewMDIChild = New AddContract
                ' The contract grid and its export, column-select, print and show buttons are
                ' hidden while the editor is shown; nothing in this handler shows them again.
                Butt_ExcelExport_C.Visible = False
                Butt_ColSelect_C.Visible = False
                Butt_Print_C.Visible = False
                DGV_Contract.Visible = False
                Butt_Show.Visible = False
                ' A DBNull date cell leaves the text box untouched. A non-null value is converted
                ' to an integer and formatted with digit placeholders, so 14020105 becomes
                ' 1402/01/05: the digits fill the groups from the right and the slashes are copied
                ' as literal characters.
                If sender.Rows(e.RowIndex).Cells(StartInsuranceDateCol.Name).Value IsNot DBNull.Value Then
                    NewMDIChild.Txt_StartInsuranceDate.Text = CInt(sender.Rows(e.RowIndex).Cells(StartInsuranceDateCol.Name).Value).ToString("####/##/##")
                End If
                If sender.Rows(e.RowIndex).Cells(StartWorkDateCol.Name).Value IsNot DBNull.Value Then
                    NewMDIChild.Txt_StartWorkDate.Text = CInt(sender.Rows(e.RowIndex).Cells(StartWorkDateCol.Name).Value).ToString("####/##/##")
                End If
                ' The name and ID cells are not checked for DBNull; a null ID makes CInt throw,
                ' and the surrounding Try reports that in a message box.
                NewMDIChild.StaffName = CStr(sender.Rows(e.RowIndex).Cells(TopicCol.Name).Value)
                NewMDIChild.StaffCode = CInt(sender.Rows(e.RowIndex).Cells(IDCol.Name).Value)
                If sender.Rows(e.RowIndex).Cells(InsuranceCodeCol.Name).Value IsNot DBNull.Value Then
                    NewMDIChild.Txt_InsuranceCode.Text = CStr(sender.Rows(e.RowIndex).Cells(InsuranceCodeCol.Name).Value)
                End If
                ' SelectedYear is handed to the editor, so it works against the year currently
                ' chosen on this form.
                NewMDIChild.Year = SelectedYear
                ' TopLevel must be False before the form can be added to the tab's Controls
                ' collection, because WinForms refuses to add a top-level form as a child control.
                NewMDIChild.TopLevel = False
                ' The border is set to FixedSingle before the form is made visible and switched to
                ' None afterwards, so the embedded editor ends up borderless.
                NewMDIChild.FormBorderStyle = FormBorderStyle.FixedSingle
                NewMDIChild.Location = New Point(0, 70)
                ' The editor takes the tab width left beside the staff grid and the tab height
                ' minus 50. For a 1200 by 800 tab with a 400-wide grid, it is 800 by 750, placed
                ' 70 pixels down.
                NewMDIChild.Size = New Size(Tab_Staff.Width - DGVStaff.Width, Tab_Staff.Height - 50)
                NewMDIChild.BringToFront()
                NewMDIChild.Visible = True
                NewMDIChild.FormBorderStyle = FormBorderStyle.None
                ' Adding the editor to Tab_Staff comes last, after it is fully set up; the next
                ' staff or contract click removes it again through NewMDIChild.
                Tab_Staff.Controls.Add(NewMDIChild)
            Catch ex As Exception
                ' Only the exception text is shown. Controls that were already hidden before the
                ' failure stay hidden.
                MsgBox(ex.Message)
            End Try
        ElseIf sender.Name = DGV_Staff_Function.Name Then
            '############################
            If CB_Month.SelectedValue Is Nothing OrElse CB_Month.SelectedValue Is DBNull.Value Then
                ' With no month chosen, a double click only selects the row's staff in CB_Staff.
                ' The wage dialog opens only once a month has been chosen.
                CB_Staff.SelectedValue = sender.Rows(e.RowIndex).Cells(IDCol_Function.Name).Value
                Exit Sub
            End If
            ' The dialog is closed first, and the properties below must all be set before
            ' ShowDialog opens it modally.
            AddWage.Close()
            AddWage.StaffCode = CInt(sender.Rows(e.RowIndex).Cells(IDCol_Function.Name).Value)
            AddWage.StaffName = CStr(sender.Rows(e.RowIndex).Cells(TopicCol_Function.Name).Value)
            ' Month is one-based: the first combo entry (index 0) gives month 1 and the twelfth
            ' (index 11) gives month 12, so the combo's items must be in month order.
            AddWage.Month = CB_Month.SelectedIndex + 1
            AddWage.Year = SelectedYear
            ' Only an OK result refreshes. The month and staff selection handlers are invoked
            ' directly with a Nothing event argument, each only when its combo has a selection.
            If AddWage.ShowDialog = DialogResult.OK Then
                If CB_Month.SelectedValue IsNot Nothing Then CB_Month_SelectedIndexChanged(CB_Month, Nothing)
                If CB_Staff.SelectedValue IsNot Nothing Then CB_Staff_SelectedIndexChanged(CB_Staff, Nothing)
            End If
        ElseIf sender.Name = DGV_Contract.Name Then

            ' On the contract grid, only the edit column does anything, and only for rows that
            ' have a ContractID; other cells are ignored.
            If e.ColumnIndex = sender.Columns(EditCol_C.Name).Index Then
                If sender.Rows(e.RowIndex).Cells(ContractIDCol_C.Name).Value IsNot DBNull.Value Then
                    Try
                        ' Any exception from removing and disposing the old editor is ignored, so
                        ' opening the contract editor always goes ahead.
                        Tab_Staff.Controls.Remove(NewMDIChild)
                        NewMDIChild.Dispose()
                    Catch ex As Exception

                    End Try

                    ' The replacement editor gets only the staff name, the staff code and the year
                    ' from this row; it is given neither the row's contract ID nor its dates.
                    NewMDIChild = New AddContract
                    Butt_ExcelExport_C.Visible = False
                    Butt_ColSelect_C.Visible = False
                    Butt_Print_C.Visible = False
                    DGV_Contract.Visible = False
                    Butt_Show.Visible = False
                    ' Without the Add_Contract permission, the editor still opens but has no
                    ' visible save button.
                    If EhrAccess("Add_Contract") = False Then
                        NewMDIChild.SaveButt_Contract.Visible = False
                    End If
                    NewMDIChild.StaffName = CStr(sender.Rows(e.RowIndex).Cells(FullNameCol_C.Name).Value)
                    NewMDIChild.StaffCode = CInt(sender.Rows(e.RowIndex).Cells(StaffCodeCol_C.Name).Value)

                    NewMDIChild.Year = SelectedYear
                    NewMDIChild.TopLevel = False
                    NewMDIChild.FormBorderStyle = FormBorderStyle.FixedSingle
                    ' This editor sits 50 pixels down and takes the full tab height, whereas the
                    ' staff-grid branch uses 70 pixels and the height minus 50.
                    NewMDIChild.Location = New Point(0, 50)
                    NewMDIChild.Size = New Size(Tab_Staff.Width - DGVStaff.Width, Tab_Staff.Height)
                    NewMDIChild.BringToFront()
                    NewMDIChild.Visible = True
                    NewMDIChild.FormBorderStyle = FormBorderStyle.None
                    Tab_Staff.Controls.Add(NewMDIChild)
                End If
            End If
        ElseIf sender.Name = DGV_Wages.Name Then
            'Wages
            If e.ColumnIndex = sender.Columns(EditCol.Name).Index Then
                ' Editing acts only on rows that have a WageID; the cast below expects that cell
                ' to hold a Guid.
                If sender.Rows(e.RowIndex).Cells(WageIDCol.Name).Value IsNot DBNull.Value Then
                    AddWage.Close()
                    ' The month is everything after the first four characters of the date text, so
                    ' a cell reading 140203 gives "03" and Month is 3. A value of four or fewer
                    ' characters leaves no month digits, and the conversion fails.
                    AddWage.Month = CInt(sender.Rows(e.RowIndex).Cells(DateCol.Name).Value.ToString.Substring(4))
                    ' Setting WageID points the dialog at this existing wage; the staff-function
                    ' branch opens the same dialog without setting it.
                    AddWage.WageID = CType(sender.Rows(e.RowIndex).Cells(WageIDCol.Name).Value, Guid)
                    AddWage.StaffCode = CInt(sender.Rows(e.RowIndex).Cells(StaffCodeCol.Name).Value)
                    AddWage.StaffName = CStr(sender.Rows(e.RowIndex).Cells(FullNameCol.Name).Value)
                    AddWage.Year = SelectedYear
                    ' Users lacking Add_Wage can open the wage but get no save button.
                    If EhrAccess("Add_Wage") = False Then
                        AddWage.SaveButt.Visible = False
                    End If
                    If AddWage.ShowDialog = DialogResult.OK Then
                        If CB_Month.SelectedValue IsNot Nothing Then CB_Month_SelectedIndexChanged(CB_Month, Nothing)
                        If CB_Staff.SelectedValue IsNot Nothing Then CB_Staff_SelectedIndexChanged(CB_Staff, Nothing)
                    End If
                End If

            ElseIf e.ColumnIndex = sender.Columns(DelCol.Name).Index Then
                If sender.Rows(e.RowIndex).Cells(WageIDCol.Name).Value IsNot DBNull.Value Then
                    ' MsgBox returns a MsgBoxResult; comparing it with DialogResult.Yes works
                    ' because both enums give Yes the same value. The RTL and right-align flags
                    ' lay out the Persian text right to left.
                    Dim Result As DialogResult = MsgBox("آیا از حذف این حقوق اطمینان دارید؟", MsgBoxStyle.Question + vbMsgBoxRtlReading + vbMsgBoxRight + MsgBoxStyle.YesNo, "پیام")
                    If Result = DialogResult.Yes Then
                        ' Permission is checked only after the user confirms; without Add_Wage, a
                        ' warning is shown and nothing is deleted.
                        If EhrAccess("Add_Wage") = False Then
                            MsgBox("شما مجوز ورود در این قسمت ندارید.", vbMsgBoxRtlReading + vbMsgBoxRight + vbExclamation + MsgBoxStyle.OkOnly, "هشدار")
                            Exit Sub
                        Else
                            ' The delete matches the row's WageID text with Like.
                            Dim V1 As Object = RunSql_Array("Delete FROM Wage WHERE WageID Like '" + sender.Rows(e.RowIndex).Cells(WageIDCol.Name).Value.ToString & "'", False, True, True, 30UI, False, True)
                            ' SqlError is read right after the call. Only an empty value leads to
                            ' the done message and the grid reload; otherwise nothing more happens
                            ' here.
                            If SqlError = "" Then
                                MsgBox("حقوق مورد نظر حذف شد.", vbMsgBoxRtlReading + vbMsgBoxRight, "اطلاع")
                                If CB_Month.SelectedValue IsNot Nothing Then CB_Month_SelectedIndexChanged(CB_Month, Nothing)
                                If CB_Staff.SelectedValue IsNot Nothing Then CB_Staff_SelectedIndexChanged(CB_Staff, Nothing)
                            End If
                        End If

                    End If

                End If

            ElseIf e.ColumnIndex = sender.Columns(PrintCol.Name).Index Or e.ColumnIndex = sender.Columns(PrintOfficialCol.Name).Index Then
                ' Both print columns share the copying of the row into a Wage and the contract
                ' lookup; only the final print call differs.
                If sender.Rows(e.RowIndex).Cells(WageIDCol.Name).Value IsNot DBNull.Value Then
                    ' Each field is copied only when its cell is not DBNull, so missing cells keep
                    ' the Wage default. Hour fields become Decimal and money fields Integer or
                    ' ULong, so a negative value in a ULong column makes its conversion throw.
                    Dim W As New Wage
                    ' MonthArray is indexed by month minus one, so a date ending in "03" gives
                    ' index 2, the third entry. A month of 0, or one past the array's upper bound,
                    ' throws.
                    W.Month = MonthArray(CInt(sender.Rows(e.RowIndex).Cells(DateCol.Name).Value.ToString.Substring(4)) - 1)
                    W.Date = CInt(sender.Rows(e.RowIndex).Cells(DateCol.Name).Value)
                    W.StaffName = CStr(sender.Rows(e.RowIndex).Cells(FullNameCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(DutyHoursCol.Name).Value IsNot DBNull.Value Then W.DutyHours = CDec(sender.Rows(e.RowIndex).Cells(DutyHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(WorkHoursCol.Name).Value IsNot DBNull.Value Then W.WorkHours = CDec(sender.Rows(e.RowIndex).Cells(WorkHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(DelayHoursCol.Name).Value IsNot DBNull.Value Then W.DelayHours = CDec(sender.Rows(e.RowIndex).Cells(DelayHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(LeaveHoursCol.Name).Value IsNot DBNull.Value Then W.LeaveHours = CDec(sender.Rows(e.RowIndex).Cells(LeaveHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(MissionHoursCol.Name).Value IsNot DBNull.Value Then W.MissionHours = CDec(sender.Rows(e.RowIndex).Cells(MissionHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(DeductionHoursCol.Name).Value IsNot DBNull.Value Then W.DeductionHours = CDec(sender.Rows(e.RowIndex).Cells(DeductionHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(LeaveHoursInMonthCol.Name).Value IsNot DBNull.Value Then W.LeaveHoursInMonth = CDec(sender.Rows(e.RowIndex).Cells(LeaveHoursInMonthCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(RemainLeaveHoursCol.Name).Value IsNot DBNull.Value Then W.RemainLeaveHours = CDec(sender.Rows(e.RowIndex).Cells(RemainLeaveHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(VacationHoursCol.Name).Value IsNot DBNull.Value Then W.VacationHours = CDec(sender.Rows(e.RowIndex).Cells(VacationHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(OvertimeHoursCol.Name).Value IsNot DBNull.Value Then W.OvertimeHours = CDec(sender.Rows(e.RowIndex).Cells(OvertimeHoursCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(AdvancePaymentCol.Name).Value IsNot DBNull.Value Then W.AdvancePayment = CULng(sender.Rows(e.RowIndex).Cells(AdvancePaymentCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(FamilyAllowanceCol.Name).Value IsNot DBNull.Value Then W.FamilyAllowance = CInt(sender.Rows(e.RowIndex).Cells(FamilyAllowanceCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(ChildrenAllowanceCol.Name).Value IsNot DBNull.Value Then W.ChildrenAllowance = CInt(sender.Rows(e.RowIndex).Cells(ChildrenAllowanceCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(ComplementaryInsuranceDeductionCol.Name).Value IsNot DBNull.Value Then W.ComplementaryInsuranceDeduction = CInt(sender.Rows(e.RowIndex).Cells(ComplementaryInsuranceDeductionCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(FreightAllowanceCol.Name).Value IsNot DBNull.Value Then W.FreightAllowance = CInt(sender.Rows(e.RowIndex).Cells(FreightAllowanceCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(GroceryRightCol.Name).Value IsNot DBNull.Value Then W.GroceryRight = CInt(sender.Rows(e.RowIndex).Cells(GroceryRightCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(InsuranceDeductionCol.Name).Value IsNot DBNull.Value Then W.InsuranceDeduction = CInt(sender.Rows(e.RowIndex).Cells(InsuranceDeductionCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(Insurance23Col.Name).Value IsNot DBNull.Value Then W.InsuranceEmployer = CInt(sender.Rows(e.RowIndex).Cells(Insurance23Col.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(TaxDeductionCol.Name).Value IsNot DBNull.Value Then W.TaxDeduction = CInt(sender.Rows(e.RowIndex).Cells(TaxDeductionCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(LoanDeductionCol.Name).Value IsNot DBNull.Value Then W.LoanDeduction = CInt(sender.Rows(e.RowIndex).Cells(LoanDeductionCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(MeritPayCol.Name).Value IsNot DBNull.Value Then W.MeritPay = CULng(sender.Rows(e.RowIndex).Cells(MeritPayCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(NetPayCol.Name).Value IsNot DBNull.Value Then W.NetPay = CULng(sender.Rows(e.RowIndex).Cells(NetPayCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(OtherBenefitsCol.Name).Value IsNot DBNull.Value Then W.OtherBenefits = CULng(sender.Rows(e.RowIndex).Cells(OtherBenefitsCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(OtherDeductionsCol.Name).Value IsNot DBNull.Value Then W.OtherDeductions = CInt(sender.Rows(e.RowIndex).Cells(OtherDeductionsCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(RentRebateCol.Name).Value IsNot DBNull.Value Then W.RentRebate = CInt(sender.Rows(e.RowIndex).Cells(RentRebateCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(BasicYearsCol.Name).Value IsNot DBNull.Value Then W.BasicYears = CInt(sender.Rows(e.RowIndex).Cells(BasicYearsCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(ResponsibilityRightCol.Name).Value IsNot DBNull.Value Then W.ResponsibilityRight = CInt(sender.Rows(e.RowIndex).Cells(ResponsibilityRightCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(PositionAllowanceCol.Name).Value IsNot DBNull.Value Then W.PositionAllowance = CInt(sender.Rows(e.RowIndex).Cells(PositionAllowanceCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(RewardCol.Name).Value IsNot DBNull.Value Then W.Reward = CULng(sender.Rows(e.RowIndex).Cells(RewardCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(LeaveBalanceCol.Name).Value IsNot DBNull.Value Then W.leaveBalance = CInt(sender.Rows(e.RowIndex).Cells(LeaveBalanceCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(PorsantCol.Name).Value IsNot DBNull.Value Then W.Porsant = CULng(sender.Rows(e.RowIndex).Cells(PorsantCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(SeverancePayCol.Name).Value IsNot DBNull.Value Then W.SeverancePay = CInt(sender.Rows(e.RowIndex).Cells(SeverancePayCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(WageCol.Name).Value IsNot DBNull.Value Then W.WageAmount = CULng(sender.Rows(e.RowIndex).Cells(WageCol.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(OfficialSalary_Col.Name).Value IsNot DBNull.Value Then W.OfficialSalary = CInt(sender.Rows(e.RowIndex).Cells(OfficialSalary_Col.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(OfficialJobAllowance_Col.Name).Value IsNot DBNull.Value Then W.OfficialJobAllowance = CInt(sender.Rows(e.RowIndex).Cells(OfficialJobAllowance_Col.Name).Value)
                    ' Remaining gets its sign from whichever column is positive: a positive plus
                    ' value is stored as is, and a positive minus value is stored negated, so 500
                    ' in the minus column gives -500. If both are positive, the minus line runs
                    ' second and wins; if neither is, Remaining keeps its default. The "> 0" tests
                    ' compare Object cell values late-bound.
                    If sender.Rows(e.RowIndex).Cells(RemainingBeforePlus_Col.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(RemainingBeforePlus_Col.Name).Value > 0 Then W.Remaining = CLng(sender.Rows(e.RowIndex).Cells(RemainingBeforePlus_Col.Name).Value)
                    If sender.Rows(e.RowIndex).Cells(RemainingBeforeMinus_Col.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(RemainingBeforeMinus_Col.Name).Value > 0 Then W.Remaining = CLng(-sender.Rows(e.RowIndex).Cells(RemainingBeforeMinus_Col.Name).Value)
                    ' The advance-payment deduction is copied only when it is above zero.
                    If sender.Rows(e.RowIndex).Cells(AdvancePaymentDeductionCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(AdvancePaymentDeductionCol.Name).Value > 0 Then W.AdvancePaymentDeduction = CInt(sender.Rows(e.RowIndex).Cells(AdvancePaymentDeductionCol.Name).Value)
                    '#Contract
                    Dim DT As DataTable = RunSql_Array("SELECT * FROM Contract Where ContractID Like'" + sender.Rows(e.RowIndex).Cells(ContractIDCol.Name).Value.ToString & "'", True, True, True, 30UI, False, True)
                    ' The contract is fetched by the row's ContractID. A Nothing table means the
                    ' query failed and SqlError is shown; an empty table gets a warning. Nothing
                    ' is printed in either case.
                    If DT Is Nothing Then
                        MsgBox(SqlError, vbMsgBoxRtlReading + vbMsgBoxRight + vbExclamation + MsgBoxStyle.OkOnly, "هشدار")
                    ElseIf DT.Rows.Count = 0 Then
                        MsgBox("قراردادی یافت نشد لطفا زنگ تفریح قرارداد خود را ویرایش کرده و از صحت اطلاعات مطمئن شوید", vbMsgBoxRtlReading + vbMsgBoxRight + vbExclamation + MsgBoxStyle.OkOnly, "هشدار")
                    Else
                        ' Read_Contract builds the Contract from the returned table, and its
                        ' hourly wage and factors drive the adjustment below.
                        Dim C As Contract = Read_Contract(DT)
                        ' Overtime pays the full factor per hour, while mission and delay use the
                        ' factor minus one, that is, only the part above the plain hourly rate.
                        ' Deduction hours cost the plain rate.
                        Dim OvertimePayment As Decimal = W.OvertimeHours * C.HourlyWages * C.OvertimeFactor
                        Dim MissionPayment As Decimal = W.MissionHours * C.HourlyWages * (C.MissionFactor - 1)
                        Dim DeductionPayment As Decimal = W.DeductionHours * C.HourlyWages
                        Dim DelayPayment As Decimal = W.DelayHours * C.HourlyWages * (C.DelayFactor - 1)
                        ' The net effect adds the overtime and mission amounts and removes the
                        ' deduction and delay amounts. With HourlyWages 100, 2 overtime hours at
                        ' 1.4 (280), 1 mission hour at 1.5 (50), 3 deduction hours (300) and 1
                        ' delay hour at 2 (100), the change is 280 + 50 - 300 - 100 = -70, so a
                        ' WageAmount of 10000 becomes 9930. The adjusted amount lives only in W
                        ' and is not written back to the grid or the database.
                        W.WageAmount -= DeductionPayment + DelayPayment - OvertimePayment - MissionPayment
                        '#Print
                        If e.ColumnIndex = sender.Columns(PrintCol.Name).Index Then
                            ' Single prints pass False for the last two arguments; the batch path
                            ' below passes True and the user's second answer.
                            Print_Payslip(W, C, False, False)
                        ElseIf e.ColumnIndex = sender.Columns(PrintOfficialCol.Name).Index Then
                            Print_Payslip_Official(W, C, False, False)
                        End If
                    End If
                End If
            Else
                'For all rows
                Dim Result As DialogResult = MsgBox("آیا تمایل به چاپ فیش ورودی به صورت سری دارید؟", MsgBoxStyle.Question + vbMsgBoxRtlReading + vbMsgBoxRight + MsgBoxStyle.YesNo, "پیام")
                ' Any click on a wage data row outside the edit, delete and print columns lands
                ' here. After a Yes, it prints every row in the grid, not just the clicked one.
                If Result = DialogResult.Yes Then
                    Dim Result2 As DialogResult = MsgBox("فیش های ورودی با قرارداد متفاوت نیز در نظر گرفته شود؟", MsgBoxStyle.Question + vbMsgBoxRtlReading + vbMsgBoxRight + MsgBoxStyle.YesNo, "پیام")

                    ' IsOfficial is True only when the second question is answered Yes, and it is
                    ' passed unchanged to every print call in the loop.
                    Dim IsOfficial As Boolean = False
                    If Result2 = DialogResult.Yes Then
                        IsOfficial = True
                    End If
                    ' Rows are handled in grid order, and a row without a WageID is skipped. A
                    ' failed or empty contract lookup shows a message for that row and moves on.
                    ' An exception in any row ends the whole batch, since the loop has no Try.
                    For Row As Integer = 0 To sender.Rows.Count - 1
                        If sender.Rows(Row).Cells(WageIDCol.Name).Value IsNot DBNull.Value Then
                            Dim W As New Wage
                            ' The row is copied into a Wage the same way as in the single print,
                            ' with the same month parsing and the same sign rule for Remaining.
                            W.Month = MonthArray(CInt(sender.Rows(Row).Cells(DateCol.Name).Value.ToString.Substring(4)) - 1)
                            W.Date = CInt(sender.Rows(Row).Cells(DateCol.Name).Value)
                            W.StaffName = CStr(sender.Rows(Row).Cells(FullNameCol.Name).Value)
                            If sender.Rows(Row).Cells(AdvancePaymentCol.Name).Value IsNot DBNull.Value Then W.AdvancePayment = CULng(sender.Rows(Row).Cells(AdvancePaymentCol.Name).Value)
                            If sender.Rows(Row).Cells(FamilyAllowanceCol.Name).Value IsNot DBNull.Value Then W.FamilyAllowance = CInt(sender.Rows(Row).Cells(FamilyAllowanceCol.Name).Value)
                            If sender.Rows(Row).Cells(ChildrenAllowanceCol.Name).Value IsNot DBNull.Value Then W.ChildrenAllowance = CInt(sender.Rows(Row).Cells(ChildrenAllowanceCol.Name).Value)
                            If sender.Rows(Row).Cells(ComplementaryInsuranceDeductionCol.Name).Value IsNot DBNull.Value Then W.ComplementaryInsuranceDeduction = CInt(sender.Rows(Row).Cells(ComplementaryInsuranceDeductionCol.Name).Value)
                            If sender.Rows(Row).Cells(DeductionHoursCol.Name).Value IsNot DBNull.Value Then W.DeductionHours = CDec(sender.Rows(Row).Cells(DeductionHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(DelayHoursCol.Name).Value IsNot DBNull.Value Then W.DelayHours = CDec(sender.Rows(Row).Cells(DelayHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(DutyHoursCol.Name).Value IsNot DBNull.Value Then W.DutyHours = CDec(sender.Rows(Row).Cells(DutyHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(FreightAllowanceCol.Name).Value IsNot DBNull.Value Then W.FreightAllowance = CInt(sender.Rows(Row).Cells(FreightAllowanceCol.Name).Value)
                            If sender.Rows(Row).Cells(GroceryRightCol.Name).Value IsNot DBNull.Value Then W.GroceryRight = CInt(sender.Rows(Row).Cells(GroceryRightCol.Name).Value)
                            If sender.Rows(Row).Cells(InsuranceDeductionCol.Name).Value IsNot DBNull.Value Then W.InsuranceDeduction = CInt(sender.Rows(Row).Cells(InsuranceDeductionCol.Name).Value)
                            If sender.Rows(Row).Cells(Insurance23Col.Name).Value IsNot DBNull.Value Then W.InsuranceEmployer = CInt(sender.Rows(Row).Cells(Insurance23Col.Name).Value)
                            If sender.Rows(Row).Cells(TaxDeductionCol.Name).Value IsNot DBNull.Value Then W.TaxDeduction = CInt(sender.Rows(Row).Cells(TaxDeductionCol.Name).Value)
                            If sender.Rows(Row).Cells(LeaveHoursCol.Name).Value IsNot DBNull.Value Then W.LeaveHours = CDec(sender.Rows(Row).Cells(LeaveHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(LeaveHoursInMonthCol.Name).Value IsNot DBNull.Value Then W.LeaveHoursInMonth = CDec(sender.Rows(Row).Cells(LeaveHoursInMonthCol.Name).Value)
                            If sender.Rows(Row).Cells(LoanDeductionCol.Name).Value IsNot DBNull.Value Then W.LoanDeduction = CInt(sender.Rows(Row).Cells(LoanDeductionCol.Name).Value)
                            If sender.Rows(Row).Cells(MeritPayCol.Name).Value IsNot DBNull.Value Then W.MeritPay = CULng(sender.Rows(Row).Cells(MeritPayCol.Name).Value)
                            If sender.Rows(Row).Cells(MissionHoursCol.Name).Value IsNot DBNull.Value Then W.MissionHours = CDec(sender.Rows(Row).Cells(MissionHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(NetPayCol.Name).Value IsNot DBNull.Value Then W.NetPay = CULng(sender.Rows(Row).Cells(NetPayCol.Name).Value)
                            If sender.Rows(Row).Cells(OtherBenefitsCol.Name).Value IsNot DBNull.Value Then W.OtherBenefits = CULng(sender.Rows(Row).Cells(OtherBenefitsCol.Name).Value)
                            If sender.Rows(Row).Cells(OtherDeductionsCol.Name).Value IsNot DBNull.Value Then W.OtherDeductions = CInt(sender.Rows(Row).Cells(OtherDeductionsCol.Name).Value)
                            If sender.Rows(Row).Cells(OvertimeHoursCol.Name).Value IsNot DBNull.Value Then W.OvertimeHours = CDec(sender.Rows(Row).Cells(OvertimeHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(RemainLeaveHoursCol.Name).Value IsNot DBNull.Value Then W.RemainLeaveHours = CDec(sender.Rows(Row).Cells(RemainLeaveHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(RentRebateCol.Name).Value IsNot DBNull.Value Then W.RentRebate = CInt(sender.Rows(Row).Cells(RentRebateCol.Name).Value)
                            If sender.Rows(Row).Cells(BasicYearsCol.Name).Value IsNot DBNull.Value Then W.BasicYears = CInt(sender.Rows(Row).Cells(BasicYearsCol.Name).Value)
                            If sender.Rows(Row).Cells(ResponsibilityRightCol.Name).Value IsNot DBNull.Value Then W.ResponsibilityRight = CInt(sender.Rows(Row).Cells(ResponsibilityRightCol.Name).Value)
                            If sender.Rows(Row).Cells(PositionAllowanceCol.Name).Value IsNot DBNull.Value Then W.PositionAllowance = CInt(sender.Rows(Row).Cells(PositionAllowanceCol.Name).Value)
                            If sender.Rows(Row).Cells(RewardCol.Name).Value IsNot DBNull.Value Then W.Reward = CULng(sender.Rows(Row).Cells(RewardCol.Name).Value)
                            If sender.Rows(Row).Cells(LeaveBalanceCol.Name).Value IsNot DBNull.Value Then W.leaveBalance = CInt(sender.Rows(Row).Cells(LeaveBalanceCol.Name).Value)
                            If sender.Rows(Row).Cells(PorsantCol.Name).Value IsNot DBNull.Value Then W.Porsant = CULng(sender.Rows(Row).Cells(PorsantCol.Name).Value)
                            If sender.Rows(Row).Cells(SeverancePayCol.Name).Value IsNot DBNull.Value Then W.SeverancePay = CInt(sender.Rows(Row).Cells(SeverancePayCol.Name).Value)
                            If sender.Rows(Row).Cells(VacationHoursCol.Name).Value IsNot DBNull.Value Then W.VacationHours = CDec(sender.Rows(Row).Cells(VacationHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(WorkHoursCol.Name).Value IsNot DBNull.Value Then W.WorkHours = CDec(sender.Rows(Row).Cells(WorkHoursCol.Name).Value)
                            If sender.Rows(Row).Cells(WageCol.Name).Value IsNot DBNull.Value Then W.WageAmount = CULng(sender.Rows(Row).Cells(WageCol.Name).Value)
                            If sender.Rows(Row).Cells(OfficialSalary_Col.Name).Value IsNot DBNull.Value Then W.OfficialSalary = CInt(sender.Rows(Row).Cells(OfficialSalary_Col.Name).Value)
                            If sender.Rows(Row).Cells(OfficialJobAllowance_Col.Name).Value IsNot DBNull.Value Then W.OfficialJobAllowance = CInt(sender.Rows(Row).Cells(OfficialJobAllowance_Col.Name).Value)
                            If sender.Rows(Row).Cells(RemainingBeforePlus_Col.Name).Value IsNot DBNull.Value AndAlso sender.Rows(Row).Cells(RemainingBeforePlus_Col.Name).Value > 0 Then W.Remaining = CLng(sender.Rows(Row).Cells(RemainingBeforePlus_Col.Name).Value)
                            If sender.Rows(Row).Cells(RemainingBeforeMinus_Col.Name).Value IsNot DBNull.Value AndAlso sender.Rows(Row).Cells(RemainingBeforeMinus_Col.Name).Value > 0 Then W.Remaining = CLng(-sender.Rows(Row).Cells(RemainingBeforeMinus_Col.Name).Value)
                            If sender.Rows(Row).Cells(AdvancePaymentDeductionCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(Row).Cells(AdvancePaymentDeductionCol.Name).Value > 0 Then W.AdvancePaymentDeduction = CInt(sender.Rows(Row).Cells(AdvancePaymentDeductionCol.Name).Value)

                            '#Contract
                            Dim SqlCode As String = "Where ContractID Like '%" + sender.Rows(Row).Cells(DateCol.Name).Value.ToString.Substring(0, 4) + "%' AND EmployingDate <= " & sender.Rows(Row).Cells(DateCol.Name).Value & " AND StaffCode = " & sender.Rows(Row).Cells(StaffCodeCol.Name).Value & " order by EmployingDate"
                            Dim DT As DataTable = RunSql_Array("SELECT * FROM Contract " + SqlCode, True, True, True, 30UI, False, True)
                            If DT Is Nothing Then
                                MsgBox(SqlError, vbMsgBoxRtlReading + vbMsgBoxRight + vbExclamation + MsgBoxStyle.OkOnly, "هشدار")
                            ElseIf DT.Rows.Count = 0 Then
                                MsgBox("قراردادی یافت نشد لطفا زنگ تفریح قرارداد خود را ویرایش کرده و از صحت اطلاعات مطمئن شوید", vbMsgBoxRtlReading + vbMsgBoxRight + vbExclamation + MsgBoxStyle.OkOnly, "هشدار")
                            Else
                                ' Read_Contract receives the whole ordered table, and the wage
                                ' adjustment that follows uses the same formula as the single
                                ' print.
                                Dim C As Contract = Read_Contract(DT)
                                Dim OvertimePayment As Decimal = W.OvertimeHours * C.HourlyWages * C.OvertimeFactor
                                Dim MissionPayment As Decimal = W.MissionHours * C.HourlyWages * (C.MissionFactor - 1)
                                Dim DeductionPayment As Decimal = W.DeductionHours * C.HourlyWages
                                Dim DelayPayment As Decimal = W.DelayHours * C.HourlyWages * (C.DelayFactor - 1)
                                W.WageAmount -= DeductionPayment + DelayPayment - OvertimePayment - MissionPayment
                                '#Print
                                If e.ColumnIndex <> sender.Columns(PrintOfficialCol.Name).Index Then
                                    ' Batch calls pass True as the third argument and IsOfficial
                                    ' as the fourth, where the single print passes False for both.
                                    Dim Img() As Image = Print_Payslip(W, C, True, IsOfficial)
                                ElseIf e.ColumnIndex = sender.Columns(PrintOfficialCol.Name).Index Then
                                    Dim Img() As Image = Print_Payslip_Official(W, C, True, IsOfficial)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub


End Class
End Namespace
