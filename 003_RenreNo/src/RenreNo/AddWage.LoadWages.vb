' Fills the wage-entry form for one staff member whenever a month is chosen in CB_Month. It finds
' the contract in force for that month and shows its amounts scaled to the month's length. It then
' derives duty, rest, holiday and overtime hours by walking each day of the month against the
' contract's weekly work plan and that month's entry in Holidays. Next it accrues leave for every
' month of the contract's leave-clearance block, compares it with summed Wage hours, and looks up
' the previous month's Remaining. If a Wage row already exists for the month and contract, the
' form and CurrentWage are filled from it; otherwise inputs are reset for a new entry. Hour
' quantities are handled as integers ten times the shown value, and the method reads and writes
' form-level state shared with the rest of the class, such as SqlCondition, SelectedMonth,
' ContractOnMonth, the Total hour fields, EndDay, LeaveBalance and the three lists.
Namespace RenreNo
Partial Public Class AddWage
    Inherits Form

    ''' <summary>
    ''' Runs on every selection change of CB_Month. The sender is the combo itself, and its
    ''' SelectedValue is the month number placed after Year to build year-month keys throughout.
    ''' canWork starts False and FirstMonth starts at 0 because locals are default-initialised.
    ''' </summary>
    Private Sub LoadWages(sender As ComboBox, e As EventArgs) Handles CB_Month.SelectedIndexChanged
        Dim canWork As Boolean
        Dim FirstMonth As Integer
        ' Nothing is loaded while LoadingEmployeeContract is False, so the handler stays inert
        ' until that flag is set.
        If Not LoadingEmployeeContract Then Exit Sub
        ' An empty or DBNull selection ends the handler before any key is built from it.
        If sender.SelectedValue Is Nothing Or sender.SelectedValue Is DBNull.Value Then Exit Sub

        ' Year-month keys come from string concatenation, so they match
        ' EffectiveYear*100+EffectiveMonth only when the selected value has two digits: Year 1402
        ' with "05" gives 140205, while 5 would give 14025. The condition keeps this staff
        ' member's contracts that start on or before and end on or after the chosen month,
        ' earliest start first, then by ID.
        SqlCondition =
                "[EffectiveYear]<=" & Year & " AND [EffectiveYear]*100+[EffectiveMonth]<=" & Year & sender.SelectedValue &
                " AND [DueYear]>=" & Year & " AND [DueYear]*100+[DueMonth]>=" & Year &
                sender.SelectedValue & " AND StaffCode=" & StaffCode & " ORDER BY [EffectiveYear]*100+[EffectiveMonth], ID"

        ' A Nothing result means the query failed; Functions.DBErrorMessage then supplies the text
        ' shown.
        Dim dt As DataTable = Functions.LoadDBTable("SELECT * FROM Contract WHERE " & SqlCondition, True, True, True, 30, False, True)
        If dt Is Nothing Then
            MsgBox(Functions.DBErrorMessage,
               MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
            Exit Sub
        ElseIf dt.Rows.Count = 0 Then
            ' An empty SelectedMonth means no month has loaded successfully in this form yet, so
            ' with no contract the form closes. Otherwise the combo is put back on the last month
            ' that did load.
            If SelectedMonth = "" Then
                MsgBox("قرارداد یافت نشد، نمی توانید برای این پرسنل حقوق ثبت کنید",
               MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
                Me.Close()
                Exit Sub
            Else
                MsgBox("قرار داد متعلق به ماه قبل است. کاربری با سطح دسترسی شما امکان ویرایش ندارد",
               MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
                ' Assigning SelectedValue changes the selection, which raises SelectedIndexChanged
                ' again and reloads the form for the restored month.
                sender.SelectedValue = SelectedMonth
                Exit Sub
            End If
        End If

        ' Stored only after a contract was found, so the revert above always points at a month
        ' that has one.
        SelectedMonth = sender.SelectedValue
        Dim DateInfo As Functions.PersianDate
        ' MonthDate is a YYYYMMDD integer on day 1, e.g. 14020501, which gives EffectiveMonth =
        ' 501 \ 100 = 5 and EffectiveYear = 1402. These two describe the chosen month, not the
        ' contract's start.
        Dim MonthDate As Integer = CInt(Year & sender.SelectedValue & "01")
        DateInfo = Functions.GetPersianDate(MonthDate)
        Dim EffectiveMonth As Integer = (MonthDate Mod 10000) \ 100
        Dim EffectiveYear As Integer = MonthDate \ 10000

        Dim WorkPlanDailyIterator = 0
        TotalDutyHours = 0
        ' Weekday index (0 to 6) of the month's first day, worked back from the day and weekday
        ' that GetPersianDate reports; the +7 and final Mod 7 bring a negative remainder back into
        ' range. For Day 10 with DayOfWeek 2, -(9 Mod 7) + 2 = 0, so day 1 has index 0; for Day 1
        ' with DayOfWeek 3 the result is 3.
        Dim FirstDayOfWeek As Integer =
            CInt(((-((CDbl(DateInfo.Day) - 1) Mod 7) + CDbl(DateInfo.DayOfWeek)) Mod 7 + 7) Mod 7)
        TotalHolidayHours = 0
        TotalHolidayRestHours = 0
        Dim Work As Decimal = 0
        Dim OtherHours As Decimal = 0
        TotalRestHours = 0
        Dim ActualOvertime As Decimal = 0
        ' EndDay is the day count used below to scale 30-day amounts to this month.
        EndDay = DateInfo.DaysInMonth

        ' From here on ContractOnMonth holds the amounts and work plan used by the rest of the
        ' method, so dt is free to be reused for later queries.
        ContractOnMonth = lw.Read_Contract(dt)

        ' When this contract has no BasicYears, a contract row for the staff member is read. A
        ' warning appears when its first BasicYears value plus the months between the last two
        ' digits of this contract's EffectiveDate and the chosen month exceeds 12; for example, 10
        ' + (5 - 3) = 12 gives no warning. Nothing is changed either way.
        If ContractOnMonth.BasicYears = 0 Then
            dt = Functions.LoadDBTable(
                "SELECT ISNULL(BasicYears,0) as BasicYears FROM Contract WHERE DueYear*12+DueMonth>=" & Year & sender.SelectedValue & " AND (DueYear*12+DueMonth<" & Year & sender.SelectedValue & " OR BasicYears >0) AND EffectiveYear*100+EffectiveMonth<=" & Year & sender.SelectedValue & " AND StaffCode=" & StaffCode, True, True, True, 30, False, True)
            ' The AndAlso chain skips the check on a failed query, no rows or a DBNull value, so
            ' only a real number reaches the comparison.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Rows(0)(0) IsNot DBNull.Value AndAlso (dt.Rows(0)(0) + (sender.SelectedValue - (ContractOnMonth.EffectiveDate Mod 100))) > 12 Then
                MsgBox("در فرارداد های این ماه قراردادی با نوع حقوق مزد داشته است. لطفا مبلغ مزد را گزارش کنید و همچنین فیلدهای متعلق به مزد را مجددا انتخاب نمایید",
                              MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
            End If
        End If
        ' Contract amounts are shown with N0, which adds thousands separators and drops decimals;
        ' the loop at the end of the method reparses these texts.
        Txt_MonthlySalary.Text = ContractOnMonth.MonthlySalary.ToString("N0")
        Txt_MonthlySalaryBalance.Text = ContractOnMonth.MonthlySalaryBalance.ToString("N0")
        ' Monthly amounts are treated as 30-day figures and scaled by EndDay: 3,000,000 / 30 * 31
        ' = 3,100,000 for a 31-day month and 2,900,000 for 29 days. Convert.ToInt64 rounds halves
        ' to even, while Txt_PositionAllowance is scaled the same way but rounded only by the N0
        ' format.
        Txt_OfficialSalary.Text = Convert.ToInt64(ContractOnMonth.OfficialSalary / 30 * EndDay).ToString("N0")
        Txt_OfficialJobAllowance.Text =
            Convert.ToInt64(ContractOnMonth.OfficialJobAllowance / 30 * EndDay).ToString("N0")
        Txt_PositionAllowance.Text = ((Convert.ToInt64(ContractOnMonth.PositionAllowance) * EndDay) / 30).ToString("N0")
        Txt_BasicYears.Text = Convert.ToInt64(ContractOnMonth.BasicYears * EndDay / 30).ToString("N0")
        Txt_ResponsibilityRight.Text = ContractOnMonth.ResponsibilityRight.ToString("N0")
        Txt_OtherBenefits.Text = ContractOnMonth.OtherBenefits.ToString("N0")
        Txt_RentRebate.Text = ContractOnMonth.RentRebate.ToString("N0")
        Txt_FamilyAllowance.Text = ContractOnMonth.FamilyAllowance.ToString("N0")
        Txt_ChildrenAllowance.Text = ContractOnMonth.ChildrenAllowance.ToString("N0")
        Txt_FreightAllowance.Text = ContractOnMonth.FreightAllowance.ToString("N0")
        Txt_GroceryRight.Text = ContractOnMonth.GroceryRight.ToString("N0")

        Txt_MeritPay.Text = ContractOnMonth.MeritPay.ToString("N0")
        Txt_InsuranceDeduction.Text = ContractOnMonth.InsuranceDeduction.ToString("N0")
        ' The employer share shown is the employee insurance deduction times 23/7, rounded:
        ' 700,000 gives 2,300,000.
        Txt_InsuranceEmployer.Text = Convert.ToInt64(ContractOnMonth.InsuranceDeduction * 23 / 7).ToString("N0")
        Txt_TaxDeduction.Text = ContractOnMonth.TaxDeduction.ToString("N0")
        Txt_ComplementaryInsuranceDeduction.Text = ContractOnMonth.ComplementaryInsuranceDeduction.ToString("N0")
        Txt_HourlyWages.Text = ContractOnMonth.HourlyWages.ToString("N0")
        Txt_DailyWages.Text = ContractOnMonth.DailyWages.ToString("N0")

        ' An ID of 0 on the contract means none, so the combo gets DBNull and shows no selection
        ' instead of searching for an item 0.
        CB_CostCenter.SelectedValue = If(ContractOnMonth.CostCenterID = 0, DBNull.Value, ContractOnMonth.CostCenterID)
        CB_HeadlineCostCenter.SelectedValue =
            If(ContractOnMonth.HeadlineCostCenterID = 0, DBNull.Value, ContractOnMonth.HeadlineCostCenterID)
        CB_Workhouse.SelectedValue = If(ContractOnMonth.WorkhouseID = 0, DBNull.Value, ContractOnMonth.WorkhouseID)

        ' Each day of the month is mapped to its weekday slot in the plan and to its bit in the
        ' month's holiday mask.
        For WorkingDay = 1 To DateInfo.DaysInMonth

            ' Weekday index of this day: with FirstDayOfWeek 3, day 1 gives 3 and day 5 gives 0.
            WorkPlanDailyIterator = (WorkingDay + FirstDayOfWeek - 1) Mod 7

            ' canWork opens on the first day with index 0 while Work is still 0 and closes on the
            ' next index-0 day, so Work and OtherHours sum exactly one full week of the plan. If
            ' that week added nothing to Work, a later index-0 day opens the window again.
            If Not canWork And Work = 0 And WorkPlanDailyIterator = 0 Then
                canWork = True
            ElseIf canWork And WorkPlanDailyIterator = 0 Then
                canWork = False
            End If

            ' Bit k of WorkPlan(0) marks weekday k as planned, and (x Mod 2^(k+1)) \ 2^k isolates
            ' it. With WorkPlan(0) = 63, k = 2 gives 7 \ 4 = 1 (planned) and k = 6 gives 63 \ 64 =
            ' 0. For a planned weekday k, slot 8+k minus slot 1+k gives the day's hours, slot 15+k
            ' feeds overtime and slot 29+k feeds rest.
            If CLng(ContractOnMonth.WorkPlan(0) Mod 2 ^ (WorkPlanDailyIterator + 1)) \
                    CLng(2 ^ WorkPlanDailyIterator) = 1 Then
                If canWork Then
                    Work += ToDecimalValue(ContractOnMonth.WorkPlan(8 + WorkPlanDailyIterator)) -
                            ToDecimalValue(ContractOnMonth.WorkPlan(1 + WorkPlanDailyIterator))
                    OtherHours += ToDecimalValue(ContractOnMonth.WorkPlan(29 + WorkPlanDailyIterator))
                End If

                ' Holidays holds one mask per month, indexed by month - 1, with bit (day - 1) for
                ' each day. A set bit sends the day's hours to the duty, rest and overtime totals;
                ' a clear bit sends them to the holiday totals. Day 3, for example, tests (mask
                ' Mod 8) \ 4.
                If CLng(Holidays(CInt(CDbl(DateInfo.Month) - 1)) Mod 2 ^ WorkingDay) \
                        CLng(2 ^ (WorkingDay - 1)) = 1 Then
                    TotalDutyHours += ToDecimalValue(ContractOnMonth.WorkPlan(8 + WorkPlanDailyIterator)) -
                                      ToDecimalValue(ContractOnMonth.WorkPlan(1 + WorkPlanDailyIterator))
                    TotalRestHours += ToDecimalValue(ContractOnMonth.WorkPlan(29 + WorkPlanDailyIterator))
                    ActualOvertime += ToDecimalValue(ContractOnMonth.WorkPlan(15 + WorkPlanDailyIterator))
                Else
                    TotalHolidayHours += ToDecimalValue(ContractOnMonth.WorkPlan(8 + WorkPlanDailyIterator)) -
                                         ToDecimalValue(ContractOnMonth.WorkPlan(1 + WorkPlanDailyIterator))
                    TotalHolidayRestHours += ToDecimalValue(ContractOnMonth.WorkPlan(29 + WorkPlanDailyIterator))
                End If
            End If
        Next

        ' With no duty hours in the month, all derived totals are zeroed and the leave, delay and
        ' vacation inputs are disabled; nothing in this method re-enables them.
        If TotalDutyHours = 0 Then
            TotalRestHours = 0
            TotalHolidayHours = 0
            TotalHolidayRestHours = 0
            ActualOvertime = 0
            NUD_LeaveHours.Enabled = False
            NUD_DelayHours.Enabled = False
            NUD_VacationHours.Enabled = False
        End If

        Dim DayHours As Integer
        ' Bit 6 of WorkPlan(0), the same bit that marks weekday index 6 as planned, picks the cap
        ' used for leave accrual: 513 when the bit is set, 440 otherwise.
        If CLng(ContractOnMonth.WorkPlan(0) Mod 128) \ 64 = 1 Then
            DayHours = 513
        Else
            DayHours = 440
        End If

        ' Tenths are shown with one decimal, so an overtime total of 445 appears as "44.5".
        Txt_AllowOvertimeHours.Text = (ActualOvertime / 10).ToString("N1")
        Txt_HolidayHours.Text = ((TotalHolidayHours - TotalHolidayRestHours) / 10).ToString("N1")
        Txt_RestHours.Text = (TotalRestHours / 10).ToString("N1")
        Txt_DutyHours.Text = (TotalDutyHours / 10).ToString("N1")
        ' Yearly leave is pro-rated by the share of the year this month covers and rounded to
        ' whole tenths; the OtherHours term is multiplied by 0 and adds nothing. With
        ' LeaveHoursInYear 208, a 31-day month and a 365-day year, 10*208*31/365 = 176.66, which
        ' rounds to 177 and is shown as 17.7.
        Txt_LeaveHoursInMonthBalance.Text =
            Convert.ToInt64(
                (10 * (LeaveHoursInYear +
                       (0 * OtherHours * 26) / 70) * DateInfo.DaysInMonth) / DateInfo.DaysInYear) / 10

        ' Uses the same pro-rating, further scaled by the week's net hours (Work - OtherHours) as
        ' a fraction of DayHours, capped at 1. With net 220 against a cap of 440 and the figures
        ' above, 0.5*10*208*31/365 = 88.33, giving 88 and then 8.8; net hours at or above the cap
        ' give the full 17.7.
        Txt_LeaveHoursInMonth.Text =
            Convert.ToInt64(If(Work - OtherHours > DayHours, DayHours, Work - OtherHours) / DayHours * 10 *
                            LeaveHoursInYear * DateInfo.DaysInMonth / DateInfo.DaysInYear) / 10

        ' The contract's leave balance is moved to the tenths scale so that the monthly accruals
        ' below can be added to it.
        LeaveBalance = ContractOnMonth.LeaveBalance * 10

        ' Fresh parallel lists for each call, with one entry per month of the clearance block:
        ' accrued leave, stored balance and month name.
        tLeaveList = New List(Of Integer)
        lc0List = New List(Of Integer)
        DateList = New List(Of String)

        ' The block is the run of LeaveClearanceInMonth months that contains the chosen month.
        ' With a length of 3 and month 5, (4 \ 3) * 3 = 3, so months 4, 5 and 6 are visited. A
        ' length of 0 skips the loop, which leaves FirstMonth at 0 and MonthDate on the chosen
        ' month for the query below.
        For i = 0 To ContractOnMonth.LeaveClearanceInMonth - 1
            MonthDate = EffectiveYear * 10000 + (((EffectiveMonth - 1) \ ContractOnMonth.LeaveClearanceInMonth) *
                                              ContractOnMonth.LeaveClearanceInMonth +
                                             i + 1) * 100 + 1
            ' Any MonthDate above YYYY1300, meaning a month number past 12, is replaced by the
            ' year end from ExcSQLsrv.YearEndMonthDay. With a length of 5 and month 11, the block
            ' runs from 11 to 15, and months 13 to 15 are all clamped.
            If MonthDate > EffectiveYear * 10000 + 1300 Then MonthDate = EffectiveYear * 10000 + ExcSQLsrv.YearEndMonthDay
            ' FirstMonth is the YYYYMM of the block's first month and serves as the lower bound of
            ' the sum below.
            If i = 0 Then
                FirstMonth = MonthDate \ 100
            End If

            DateInfo = Functions.GetPersianDate(MonthDate)

            ' Fetches the latest Wage row flagged Balance=1 at or before this month, newest first;
            ' its AllowLeaveHours is the stored balance for the month.
            SqlCondition = "Balance=1 AND Year*100+Month<=" & MonthDate \ 100 & " AND StaffCode=" & StaffCode
            dt = Functions.LoadDBTable(
                    "SELECT AllowLeaveHours FROM Wage WHERE " & SqlCondition & " ORDER BY Year DESC,Month DESC",
                    True, True, True, 30, False, True)

            Dim LeaveOnMonth As Integer = 0
            Dim Balance As Integer = 0

            ' Only a single row is taken as the balance; when more rows come back, the count is
            ' displayed and Balance stays 0.
            If dt.Rows.Count > 1 Then
                MsgBox(dt.Rows.Count)
            ElseIf dt.Rows.Count <> 0 AndAlso dt.Rows(0)(0) IsNot DBNull.Value Then
                Balance = CInt(dt.Rows(0)(0))
            End If

            ' Leave accrues for a month inside the contract's EffectiveDate to DueDate range, or
            ' for one with a stored balance; only a month outside the range with no stored value
            ' gets 0. The amount uses the formula from Txt_LeaveHoursInMonth with that month's own
            ' day count and stays in tenths, e.g. 88 rather than 8.8.
            If Not ((ContractOnMonth.EffectiveDate > MonthDate \ 100 Or ContractOnMonth.DueDate < MonthDate \ 100) And
                    (dt.Rows.Count = 0 OrElse dt.Rows(0)(0) Is DBNull.Value)) Then
                LeaveOnMonth = Convert.ToInt32(If(Work - OtherHours > DayHours, DayHours, Work - OtherHours) / DayHours * 10 *
                                               LeaveHoursInYear * DateInfo.DaysInMonth / DateInfo.DaysInYear)
            End If

            ' LeaveBalance ends as the contract balance plus every month's accrual in the block,
            ' all in tenths.
            LeaveBalance += LeaveOnMonth
            tLeaveList.Add(LeaveOnMonth)
            lc0List.Add(Balance)
            ' MonthNames is indexed by month - 1, so month 6 takes entry 5.
            DateList.Add(Functions.MonthNames((MonthDate Mod 10000) \ 100 - 1))
        Next

        ' The sum runs from FirstMonth to the block's last month but never past the chosen month.
        ' EffectiveMonth is padded to two digits, so 1402 and 5 give 140205, and after the loop
        ' MonthDate holds the block's last month.
        SqlCondition = "Year*100+Month>=" & FirstMonth & " AND Year*100+Month<=" & MonthDate \ 100 &
                       " AND Year*100+Month<=" & EffectiveYear & EffectiveMonth.ToString("00") & " AND StaffCode=" & StaffCode
        dt =
            Functions.LoadDBTable(
                "SELECT ISNULL(SUM(ISNULL([AllowOvertimeHours],0)),0) FROM Wage WHERE " & SqlCondition, True, True, True, 30, False, True)

        ' Remaining leave is the accrued balance minus the summed hours, converted from tenths:
        ' 1200 - 300 gives 90.
        Txt_RemainLeaveHours.Text = (LeaveBalance - dt.Rows(0)(0)) / 10

        ' Looks up the existing wage for the chosen month under this contract, comparing the ID as
        ' a quoted string.
        SqlCondition = "Year*100+Month=" & Year & sender.SelectedValue & " AND ContractID='" & ContractOnMonth.ID.ToString() & "'"
        dt = Functions.LoadDBTable("SELECT * FROM Wage WHERE " & SqlCondition, True, True, True, 30, False, True)

        Dim DateText2 As String
        ' (m + 12 - 2) Mod 12 + 1 gives the previous month with wrap-around: month 5 gives 4, and
        ' month 1 gives 12 with Year - 1, e.g. 140112. For month 1 the previous row is matched by
        ' StaffCode; for other months it is matched by the same ContractID.
        If CInt(sender.SelectedValue) = 1 Then
            DateText2 = "Year*100+Month=" & If(CInt(sender.SelectedValue) = 1, Year - 1, Year) & ((CInt(sender.SelectedValue) + 12 - 2) Mod 12 + 1).ToString("00") & " AND StaffCode=" & StaffCode
        Else
            DateText2 = "Year*100+Month=" & If(CInt(sender.SelectedValue) = 1, Year - 1, Year) & ((CInt(sender.SelectedValue) + 12 - 2) Mod 12 + 1).ToString("00") & " AND ContractID='" & ContractOnMonth.ID.ToString() & "'"
        End If

        Dim previousWage As DataTable =
            Functions.LoadDBTable("SELECT * FROM Wage WHERE " & DateText2, True, True, True, 30, False, True)
        ' Remaining from the previous month defaults to 0 and stays 0 when that month has no row,
        ' holds DBNull or the query fails.
        Txt_RemainingBefore.Text = 0
        If previousWage Is Nothing Then
            MsgBox(Functions.DBErrorMessage,
               MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
        ElseIf previousWage.Rows.Count > 0 Then
            Txt_RemainingBefore.Text = If(previousWage.Rows(0)("Remaining") Is DBNull.Value, 0, previousWage.Rows(0)("Remaining"))
        End If

        ' An existing row switches the form to showing the stored wage; without the role checked
        ' next, the save button is hidden.
        If dt Is Nothing Then
            MsgBox(Functions.DBErrorMessage,
               MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
        ElseIf dt.Rows.Count > 0 Then
            If Not IfRoleExist("فیلد حقوق") Then
                SaveButt.Visible = False
            End If

            ' Stored columns replace the contract-based values, with DBNull read as 0. Texts set
            ' here stay unformatted until the loop at the end.
            Txt_Remaining.Text = If(dt.Rows(0)("Remaining") Is DBNull.Value, 0, dt.Rows(0)("Remaining"))
            Txt_Wage.Text = If(dt.Rows(0)("Wage") Is DBNull.Value, 0, dt.Rows(0)("Wage"))
            Txt_NetPay.Text = If(dt.Rows(0)("NetPay") Is DBNull.Value, 0, dt.Rows(0)("NetPay"))
            Txt_Reward.Text = If(dt.Rows(0)("Reward") Is DBNull.Value, 0, dt.Rows(0)("Reward"))
            Txt_LeaveBalance.Text = If(dt.Rows(0)("leaveBalance") Is DBNull.Value, 0,
                                        dt.Rows(0)("leaveBalance"))

            Txt_Porsant.Text = If(dt.Rows(0)("Porsant") Is DBNull.Value, 0, dt.Rows(0)("Porsant"))
            Txt_MeritPay.Text = If(dt.Rows(0)("MeritPay") Is DBNull.Value, 0, dt.Rows(0)("MeritPay"))
            Txt_SeverancePay.Text = If(dt.Rows(0)("SeverancePay") Is DBNull.Value, 0,
                                        dt.Rows(0)("SeverancePay"))
            Txt_OtherBenefits.Text = If(dt.Rows(0)("OtherBenefits") Is DBNull.Value, 0,
                                        dt.Rows(0)("OtherBenefits"))
            Txt_OtherDeduction.Text = If(dt.Rows(0)("OtherDeductions") Is DBNull.Value, 0,
                                         dt.Rows(0)("OtherDeductions"))

            Txt_TaxDeduction.Text = If(dt.Rows(0)("TaxDeduction") Is DBNull.Value, 0,
                                        dt.Rows(0)("TaxDeduction"))
            Txt_AdvancePayment.Text = If(dt.Rows(0)("AdvancePayment") Is DBNull.Value, 0,
                                         dt.Rows(0)("AdvancePayment"))
            Txt_AdvancePaymentDeduction.Text = If(dt.Rows(0)("AdvancePaymentDeduction") Is DBNull.Value, 0,
                                                  dt.Rows(0)("AdvancePaymentDeduction"))
            Txt_LoanDeduction.Text = If(dt.Rows(0)("LoanDeduction") Is DBNull.Value, 0,
                                        dt.Rows(0)("LoanDeduction"))
            Txt_Loan.Text = If(dt.Rows(0)("Loan") Is DBNull.Value, 0,
                                        dt.Rows(0)("Loan"))

            ' Stored DutyHours wins when it is non-null and non-zero. Otherwise the computed text
            ' (e.g. "44.5") is multiplied by 10, so both branches are in tenths before the shared
            ' division.
            Txt_DutyHours.Text = If(Not dt.Rows(0)("DutyHours") Is DBNull.Value _
                                             AndAlso dt.Rows(0)("DutyHours") <> 0,
                                             dt.Rows(0)("DutyHours"),
                                             (Txt_DutyHours.Text * 10)) / 10

            ' Stored hour columns are in tenths, so 125 shows as 12.5.
            Txt_OvertimeHours.Text = If(dt.Rows(0)("OvertimeHours") Is DBNull.Value, 0,
                                         dt.Rows(0)("OvertimeHours")) / 10

            Txt_DeductionHours.Text = If(dt.Rows(0)("DeductionHours") Is DBNull.Value, 0,
                                         dt.Rows(0)("DeductionHours")) / 10
            Txt_LeaveHoursInMonth.Text = If(dt.Rows(0)("LeaveHoursInMonth") Is DBNull.Value, 0,
                                         dt.Rows(0)("LeaveHoursInMonth")) / 10

            Txt_FamilyAllowance.Text = If(dt.Rows(0)("FamilyAllowance") Is DBNull.Value, 0,
                                        dt.Rows(0)("FamilyAllowance"))
            Txt_ChildrenAllowance.Text = If(dt.Rows(0)("ChildrenAllowance") Is DBNull.Value, 0,
                                        dt.Rows(0)("ChildrenAllowance"))
            Txt_FreightAllowance.Text = If(dt.Rows(0)("FreightAllowance") Is DBNull.Value, 0,
                                        dt.Rows(0)("FreightAllowance"))

            Txt_GroceryRight.Text = If(dt.Rows(0)("GroceryRight") Is DBNull.Value, 0,
                                        dt.Rows(0)("GroceryRight"))
            Txt_RentRebate.Text = If(dt.Rows(0)("RentRebate") Is DBNull.Value, 0,
                                        dt.Rows(0)("RentRebate"))
            Txt_BasicYears.Text = If(dt.Rows(0)("BasicYears") Is DBNull.Value, 0,
                                        dt.Rows(0)("BasicYears"))
            Txt_ResponsibilityRight.Text = If(dt.Rows(0)("ResponsibilityRight") Is DBNull.Value, 0,
                                        dt.Rows(0)("ResponsibilityRight"))
            Txt_PositionAllowance.Text = If(dt.Rows(0)("PositionAllowance") Is DBNull.Value, 0,
                                        dt.Rows(0)("PositionAllowance"))

            Txt_InsuranceDeduction.Text = If(dt.Rows(0)("InsuranceDeduction") Is DBNull.Value, 0,
                                             dt.Rows(0)("InsuranceDeduction"))
            ' Recomputed from the stored deduction just shown, so the employer share matches it.
            Txt_InsuranceEmployer.Text = Convert.ToInt64(Txt_InsuranceDeduction.Text * 23 / 7)
            Txt_ComplementaryInsuranceDeduction.Text =
                If(dt.Rows(0)("ComplementaryInsuranceDeduction") Is DBNull.Value, 0,
                   dt.Rows(0)("ComplementaryInsuranceDeduction"))
            ' Amounts are rebuilt from stored hours and the contract rates: 125 tenths at an
            ' hourly wage of 100,000 with an OvertimeFactor of 1.4 give 12.5 * 100,000 * 1.4 =
            ' 1,750,000. The deduction uses no factor, and the mission amount uses MissionFactor.
            Txt_OverTime.Text = If(dt.Rows(0)("OvertimeHours") Is DBNull.Value, 0,
                                   dt.Rows(0)("OvertimeHours") / 10) *
                                ContractOnMonth.HourlyWages * ContractOnMonth.OvertimeFactor
            Txt_Deduction.Text = If(dt.Rows(0)("DeductionHours") Is DBNull.Value, 0,
                                   dt.Rows(0)("DeductionHours") / 10) *
                                ContractOnMonth.HourlyWages
            Txt_Mission.Text = If(dt.Rows(0)("MissionHours") Is DBNull.Value, 0,
                                  dt.Rows(0)("MissionHours") / 10) * ContractOnMonth.HourlyWages *
                               ContractOnMonth.MissionFactor

            ' Delay charges only the part of DelayFactor above 1: with a factor of 1.5, 20 tenths
            ' at 100,000 give 2 * 100,000 * 0.5 = 100,000.
            Txt_Delay.Text = Convert.ToUInt64(If(dt.Rows(0)("DelayHours") Is DBNull.Value, 0,
                                dt.Rows(0)("DelayHours") / 10) * ContractOnMonth.HourlyWages *
                             (ContractOnMonth.DelayFactor - 1))
            ' A DBNull here keeps the 30-day-scaled contract figure already in the box rather than
            ' 0.
            Txt_OfficialSalary.Text = If(dt.Rows(0)("OfficialSalary") Is DBNull.Value,
                                         Txt_OfficialSalary.Text,
                                         dt.Rows(0)("OfficialSalary"))
            Txt_OfficialJobAllowance.Text = If(dt.Rows(0)("OfficialJobAllowance") Is DBNull.Value,
                                               Txt_OfficialJobAllowance.Text,
                                               dt.Rows(0)("OfficialJobAllowance"))

            ' The text fields are converted implicitly for the subtraction, and they are still
            ' unformatted at this point. Wage1 is the stored wage less the overtime and mission
            ' amounts, e.g. 10,000,000 - 1,750,000 - 500,000 = 7,750,000.
            Txt_Wage1.Text = Txt_Wage.Text - Txt_OverTime.Text - Txt_Mission.Text
            ' NumericUpDown.Value throws ArgumentOutOfRangeException outside Minimum to Maximum,
            ' so a stored value above Maximum is reported and the box is set to Maximum instead.
            ' The same pattern repeats for the delay, leave, vacation and mission boxes.
            If dt.Rows(0)("WorkHoursInMonth") / 10 > NUD_WorkHours.Maximum Then
                MsgBox("Duty Hours is " & dt.Rows(0)("WorkHoursInMonth") / 10 &
                       " and is not editable.",
                       MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
                NUD_WorkHours.Value = NUD_WorkHours.Maximum
            Else
                NUD_WorkHours.Value = dt.Rows(0)("WorkHoursInMonth") / 10
            End If
            If dt.Rows(0)("DelayHours") / 10 > NUD_DelayHours.Maximum Then
                MsgBox("Delay Hours is " & dt.Rows(0)("DelayHours") / 10 &
                       " and is not editable.",
                       MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
                NUD_DelayHours.Value = NUD_DelayHours.Maximum
            Else
                NUD_DelayHours.Value = dt.Rows(0)("DelayHours") / 10
            End If
            If dt.Rows(0)("LeaveHours") / 10 > NUD_LeaveHours.Maximum Then
                MsgBox("Leave Hours is " & dt.Rows(0)("LeaveHours") / 10 &
                       " and is not editable.",
                       MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
                NUD_LeaveHours.Value = NUD_LeaveHours.Maximum
            Else
                NUD_LeaveHours.Value = dt.Rows(0)("LeaveHours") / 10
            End If
            If dt.Rows(0)("VacationHours") / 10 > NUD_VacationHours.Maximum Then
                MsgBox("Vacation Hours is " & dt.Rows(0)("VacationHours") / 10 &
                       " and is not editable.",
                       MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
                NUD_VacationHours.Value = NUD_VacationHours.Maximum
            Else
                NUD_VacationHours.Value = dt.Rows(0)("VacationHours") / 10
            End If
            ' The mission box shows MissionHours minus VacationHours; CurrentWage.MissionHours
            ' adds the vacation back, so the stored total is rebuilt from the two boxes.
            If (dt.Rows(0)("MissionHours") - dt.Rows(0)("VacationHours")) / 10 >
               NUD_MissionHours.Maximum Then
                MsgBox("Mission Hours is " &
                       (dt.Rows(0)("MissionHours") - dt.Rows(0)("VacationHours")) / 10 &
                       " and is not editable.",
                       MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, Windowtitle)
                NUD_MissionHours.Value = NUD_MissionHours.Maximum
            Else
                NUD_MissionHours.Value =
                    (dt.Rows(0)("MissionHours") - dt.Rows(0)("VacationHours")) / 10
            End If

            ' These take the stored IDs directly, DBNull included, overriding the contract-based
            ' selection made above.
            CB_CostCenter.SelectedValue = dt.Rows(0)("CostCenterID")
            CB_HeadlineCostCenter.SelectedValue = dt.Rows(0)("HeadlineCostCenterID")

            CB_Workhouse.SelectedValue = dt.Rows(0)("WorkhouseID")

            ' CurrentWage becomes a snapshot of the loaded values, with strings converted by
            ' assignment. Hour properties come from the boxes, so a value clamped to a box's
            ' Maximum is captured in its clamped form.
            CurrentWage.Month = Functions.MonthNames(CInt(CB_Month.SelectedValue) - 1)
            CurrentWage.Date = dt.Rows(0)("Date")
            CurrentWage.WageID = dt.Rows(0)("ID")
            CurrentWage.StaffName = StaffName
            CurrentWage.StaffCode = StaffCode
            CurrentWage.StaffMelliCode = StaffMelliCode
            CurrentWage.AdvancePayment = Txt_AdvancePayment.Text
            CurrentWage.AdvancePaymentDeduction = Txt_AdvancePaymentDeduction.Text
            CurrentWage.FamilyAllowance = Txt_FamilyAllowance.Text
            CurrentWage.ChildrenAllowance = Txt_ChildrenAllowance.Text
            CurrentWage.ComplementaryInsuranceDeduction = Txt_ComplementaryInsuranceDeduction.Text
            CurrentWage.OfficialSalary = Txt_OfficialSalary.Text
            CurrentWage.OfficialJobAllowance = Txt_OfficialJobAllowance.Text
            CurrentWage.Remaining = Txt_Remaining.Text
            CurrentWage.DeductionHours = Txt_DeductionHours.Text
            CurrentWage.DelayHours = NUD_DelayHours.Value
            CurrentWage.DutyHours = Txt_DutyHours.Text
            CurrentWage.RestHours = Txt_RestHours.Text
            CurrentWage.FreightAllowance = Txt_FreightAllowance.Text
            CurrentWage.GroceryRight = Txt_GroceryRight.Text
            CurrentWage.InsuranceDeduction = Txt_InsuranceDeduction.Text
            CurrentWage.InsuranceEmployer = Txt_InsuranceEmployer.Text
            CurrentWage.TaxDeduction = Txt_TaxDeduction.Text
            CurrentWage.LeaveHours = NUD_LeaveHours.Value
            CurrentWage.LeaveHoursInMonth = Txt_LeaveHoursInMonth.Text
            CurrentWage.LoanDeduction = Txt_LoanDeduction.Text
            CurrentWage.Loan = Txt_Loan.Text
            CurrentWage.MeritPay = Txt_MeritPay.Text
            CurrentWage.MissionHours = NUD_MissionHours.Value + NUD_VacationHours.Value
            ' A negative stored net pay is kept as 0 in the snapshot, while the box still shows
            ' the negative value.
            CurrentWage.NetPay = If(Txt_NetPay.Text < 0, 0, Txt_NetPay.Text)
            CurrentWage.OtherBenefits = Txt_OtherBenefits.Text
            CurrentWage.OtherDeductions = Txt_OtherDeduction.Text
            CurrentWage.OvertimeHours = Txt_OvertimeHours.Text
            CurrentWage.RemainLeaveHours = Txt_RemainLeaveHours.Text
            CurrentWage.RentRebate = Txt_RentRebate.Text
            CurrentWage.BasicYears = Txt_BasicYears.Text
            CurrentWage.PositionAllowance = Txt_PositionAllowance.Text
            CurrentWage.ResponsibilityRight = Txt_ResponsibilityRight.Text
            CurrentWage.Reward = Txt_Reward.Text
            CurrentWage.leaveBalance = Txt_LeaveBalance.Text
            CurrentWage.Porsant = Txt_Porsant.Text
            CurrentWage.SeverancePay = Txt_SeverancePay.Text
            CurrentWage.VacationHours = NUD_VacationHours.Value
            CurrentWage.WorkHours = NUD_WorkHours.Value
            CurrentWage.ac = Txt_Wage.Text
            CurrentWage.Remaining = Txt_Remaining.Text

        Else
            ' There is no wage yet for this month and contract. Saving needs a different role, the
            ' snapshot is cleared, and the form starts from zeros plus the contract's defaults for
            ' severance, other benefits, other deductions, loan deduction and merit pay.
            If Not IfRoleExist("حقوق - مزد - ذخیره حکم جدید") Then
                SaveButt.Visible = False
            End If
            CurrentWage = Nothing
            Txt_Remaining.Text = 0
            Txt_RemainingBefore.Text = 0
            Txt_Wage.Text = 0
            Txt_Wage1.Text = 0
            Txt_NetPay.Text = 0
            Txt_Reward.Text = 0
            Txt_LeaveBalance.Text = 0
            Txt_Porsant.Text = 0
            Txt_SeverancePay.Text = ContractOnMonth.SeverancePay
            Txt_OtherBenefits.Text = ContractOnMonth.OtherBenefits
            Txt_OtherDeduction.Text = ContractOnMonth.OtherDeductions

            Txt_OvertimeHours.Text = 0
            Txt_DeductionHours.Text = 0
            Txt_AdvancePayment.Text = 0
            Txt_AdvancePaymentDeduction.Text = 0
            Txt_LoanDeduction.Text = ContractOnMonth.LoanDeduction
            Txt_Loan.Text = 0
            Txt_MeritPay.Text = ContractOnMonth.MeritPay

            NUD_WorkHours.Value = 0
            NUD_DelayHours.Value = 0
            NUD_LeaveHours.Value = 0
            NUD_MissionHours.Value = 0
            NUD_VacationHours.Value = 0
        End If

        ' Every box listed here is normalised after either branch, including those filled from the
        ' contract or from the stored row.
        Dim toFix() As TextBox = {Txt_LeaveHoursInMonth, Txt_RemainLeaveHours, Txt_DeductionHours,
                                  Txt_OvertimeHours, Txt_DutyHours, Txt_NetPay, Txt_Wage, Txt_Wage1,
                                  Txt_Reward, Txt_LeaveBalance, Txt_RentRebate, Txt_FamilyAllowance,
                                  Txt_ChildrenAllowance, Txt_FreightAllowance, Txt_GroceryRight, Txt_SeverancePay,
                                  Txt_LoanDeduction, Txt_InsuranceDeduction, Txt_InsuranceEmployer,
                                  Txt_ComplementaryInsuranceDeduction, Txt_MeritPay,
                                  Txt_OtherDeduction, Txt_OtherBenefits, Txt_AdvancePayment,
                                  Txt_AdvancePaymentDeduction, Txt_AllowOvertimeHours, Txt_Loan, Txt_TaxDeduction,
                                  Txt_OfficialSalary, Txt_OfficialJobAllowance, Txt_OverTime, Txt_Delay,
                                  Txt_Mission, Txt_Deduction, Txt_Porsant, Txt_PositionAllowance, Txt_ResponsibilityRight,
                                  Txt_BasicYears, Txt_RemainingBefore, Txt_Remaining
                                 }

        ' Txt_OverTime, Txt_Delay, Txt_Mission and Txt_Deduction lack "Hour" and lose any
        ' fraction, while boxes such as Txt_AllowOvertimeHours and Txt_DutyHours keep the
        ' one-decimal text set above.
        For i = 0 To toFix.Length - 1
            ' An empty box becomes 0 first, because Convert.ToInt64 cannot parse an empty string.
            If toFix(i).Text = "" Then toFix(i).Text = 0
            ' Names containing "Hour" (case-sensitive) keep their decimal text. Other fields drop
            ' separators and " IRR", are cut at the first "." without rounding and are shown with N0, so
            ' "1500.75" becomes "1,500".
            If Not toFix(i).Name.Contains("Hour") Then _
                toFix(i).Text = Convert.ToInt64(toFix(i).Text.Replace(",", "").Replace(" IRR", "").Split("."c)(0)) _
                    .ToString("N0")
        Next
    End Sub
End Class
End Namespace
