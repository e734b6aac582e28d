' Fills the contract editing form either with default values or from the first row of a contract
' table, and copies a loaded row into the Contract object as well. SetContract chooses the path by
' whether the table is Nothing or has no rows, and both paths first check personal access to the
' contracts page. For a loaded row it also decodes the WorkPlan byte array into day-of-week button
' colours and 35 time spinners, then totals the weekly hours shown in Lb_THour_Week. Both paths
' end by reformatting the money text boxes with thousand separators.
Namespace RenreNo
Partial Public Class AddContract
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets or loads every contract field on the form; _Contract may be Nothing, and only its
    ''' first row is ever read.
    ''' </summary>
    Private Sub SetContract(ByVal _Contract As DataTable)

        ' The default path runs for both Nothing and an empty table, and sets ContractID to
        ' Nothing so the form holds no current contract.
        If _Contract Is Nothing OrElse _Contract.Rows.Count = 0 Then
            If Not SetPersonalAccess(PagesNames.Contracts) Then

                ' The box uses right-to-left reading and an exclamation icon; after Timer1 starts,
                ' the reset below still runs.
                Dim r As MsgBoxResult = MsgBox(Prb_Access_Denied, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, Msg_Title)

                Timer1.Enabled = True
                Timer1.Start()
            End If

            ContractID = Nothing


            ' Assigning the integer 0 to Text stores the string "0", which the N0 loop at the end
            ' can parse back with CInt.
            Txt_SeverancePay.Text = 0
            Txt_InsuranceDeduction.Text = 0
            Txt_TaxDeduction.Text = 0
            Txt_ComplementaryInsuranceDeduction.Text = 0
            Txt_OtherDeductions.Text = 0
            Txt_LoanDeduction.Text = 0
            Txt_Insurance.Text = 0
            Txt_ComplementaryInsurance.Text = 0
            Txt_OfficialSalary.Text = 0
            Txt_OfficialJobAllowance.Text = 0
            Txt_MonthlySalaryBalance.Text = 0
            Txt_MonthlySalary.Text = 0
            Txt_MonthlySalaryBalance.Text = 0
            Txt_PromissoryNoteAmount.Text = 0
            Txt_RentRebate.Text = 0
            Txt_ResponsibilityRight.Text = 0
            Txt_PositionAllowance.Text = 0
            Txt_BasicYears.Text = 0
            Txt_FamilyAllowance.Text = 0
            Txt_ChildrenAllowance.Text = 0
            Txt_MeritPay.Text = 0
            Txt_FreightAllowance.Text = 0
            Txt_GroceryRight.Text = 0
            Txt_HourlyWages.Text = 0
            Txt_DailyWages.Text = 0
            ' New contracts start with all three factors at 1, six months for leave clearance and
            ' no leave balance.
            NUD_DelayFactor.Value = 1
            NUD_MissionFactor.Value = 1
            NUD_OvertimeFactor.Value = 1
            NUD_LeaveClearanceInMonth.Value = 6
            NUD_LeaveBalance.Value = 0

            ' Refresh_Data is called directly with Butt_SetDefualt as the sender and no event
            ' arguments.
            Refresh_Data(Butt_SetDefualt, Nothing)

        Else
            ' Without access the contract still loads for viewing, but the save button is hidden.
            If Not SetPersonalAccess(PagesNames.Contracts) Then
                SaveButt_Contract.Visible = False
            End If

            ' Columns checked for DBNull fall back to 0; the rest go through CInt directly or
            ' through FieldToString first.
            With Contract
                .ID = _Contract.Rows(0)("ID")
                .SeverancePay = CInt(_Contract.Rows(0)("SeverancePay"))
                .InsuranceDeduction = CInt(_Contract.Rows(0)("InsuranceDeduction"))
                .TaxDeduction = CInt(FieldToString(_Contract.Rows(0)("TaxDeduction")))
                .ComplementaryInsuranceDeduction = CInt(_Contract.Rows(0)("ComplementaryInsuranceDeduction"))
                .OtherDeductions = CInt(FieldToString(_Contract.Rows(0)("OtherDeductions")))
                .LoanDeduction = CInt(_Contract.Rows(0)("LoanDeduction"))
                .Insurance = CInt(_Contract.Rows(0)("Insurance"))
                .ComplementaryInsurance = CInt(_Contract.Rows(0)("ComplementaryInsurance"))
                .OfficialSalary = CInt(_Contract.Rows(0)("OfficialSalary"))
                .OfficialJobAllowance = If(_Contract.Rows(0)("OfficialJobAllowance") Is DBNull.Value, 0, CInt(_Contract.Rows(0)("OfficialJobAllowance")))
                .MonthlySalary = CInt(_Contract.Rows(0)("MonthlySalary"))
                .MonthlySalaryBalance = CInt(FieldToString(_Contract.Rows(0)("MonthlySalaryBalance")))
                .PromissoryNoteAmount = CInt(_Contract.Rows(0)("PromissoryNoteAmount"))
                .RentRebate = CInt(_Contract.Rows(0)("RentRebate"))
                .ResponsibilityRight = If(_Contract.Rows(0)("ResponsibilityRight") Is DBNull.Value, 0, CInt(_Contract.Rows(0)("ResponsibilityRight")))
                .PositionAllowance = If(_Contract.Rows(0)("PositionAllowance") Is DBNull.Value, 0, CInt(_Contract.Rows(0)("PositionAllowance")))
                .BasicYears = If(_Contract.Rows(0)("BasicYears") Is DBNull.Value, 0, CInt(_Contract.Rows(0)("BasicYears")))
                .FamilyAllowance = CInt(FieldToString(_Contract.Rows(0)("FamilyAllowance")))
                .ChildrenAllowance = CInt(_Contract.Rows(0)("ChildrenAllowance"))
                .MeritPay = CInt(FieldToString(_Contract.Rows(0)("MeritPay")))
                .FreightAllowance = CInt(_Contract.Rows(0)("FreightAllowance"))
                .GroceryRight = CInt(_Contract.Rows(0)("GroceryRight"))
                .HourlyWages = CInt(_Contract.Rows(0)("HourlyWages"))
                .DailyWages = If(_Contract.Rows(0)("DailyWages") Is DBNull.Value, 0, CInt(_Contract.Rows(0)("DailyWages")))
                ' Factors are stored in tenths, so a column value of 15 becomes 1.5.
                .DelayFactor = _Contract.Rows(0)("DelayFactor") / 10
                .MissionFactor = _Contract.Rows(0)("MissionFactor") / 10
                .OvertimeFactor = _Contract.Rows(0)("OvertimeFactor") / 10
                ' A DBNull or zero clearance period is replaced by 1.
                .LeaveClearanceInMonth = If(_Contract.Rows(0)("LeaveClearanceInMonth") Is DBNull.Value OrElse _Contract.Rows(0)("LeaveClearanceInMonth") = 0, 1, _Contract.Rows(0)("LeaveClearanceInMonth"))
                .LeaveBalance = If(_Contract.Rows(0)("LeaveBalance") Is DBNull.Value, 0, _Contract.Rows(0)("LeaveBalance"))
                .EffectiveDate = If(_Contract.Rows(0)("EffectiveDate") Is DBNull.Value, 0, _Contract.Rows(0)("EffectiveDate"))
                ' DueDate keeps a zero-based month index, not the raw value; text "140307" gives
                ' Substring(4) = "07", so CInt gives 7 and the result is 6.
                .DueDate = CInt(If(_Contract.Rows(0)("DueDate") Is DBNull.Value, Date_Zero, _Contract.Rows(0)("DueDate").ToString.Substring(4))) - 1
                .WorkhouseID = If(_Contract.Rows(0)("WorkhouseID") Is DBNull.Value, 0, _Contract.Rows(0)("WorkhouseID"))
                ' Both Nothing and DBNull fall back to 0 here.
                .CostCenterID = If(_Contract.Rows(0)("CostCenterID") IsNot Nothing AndAlso _Contract.Rows(0)("CostCenterID") IsNot DBNull.Value, _Contract.Rows(0)("CostCenterID"), 0)
                .HeadlineCostCenterID = If(_Contract.Rows(0)("HeadlineCostCenterID") IsNot DBNull.Value AndAlso _Contract.Rows(0)("HeadlineCostCenterID") IsNot Nothing, _Contract.Rows(0)("HeadlineCostCenterID"), 0)
                .WorkPlan = _Contract.Rows(0)("WorkPlan")
                .JobPosition = FieldToString(_Contract.Rows(0)("JobPosition"))

            End With

            ContractID = _Contract.Rows(0)("ID")

            ' The text boxes first receive the raw column values and are reformatted with
            ' separators at the end of the method.
            Txt_SeverancePay.Text = _Contract.Rows(0)("SeverancePay")
            Txt_InsuranceDeduction.Text = _Contract.Rows(0)("InsuranceDeduction")
            Txt_TaxDeduction.Text = FieldToString(_Contract.Rows(0)("TaxDeduction"))
            Txt_ComplementaryInsuranceDeduction.Text = _Contract.Rows(0)("ComplementaryInsuranceDeduction")
            Txt_OtherDeductions.Text = FieldToString(_Contract.Rows(0)("OtherDeductions"))
            Txt_LoanDeduction.Text = _Contract.Rows(0)("LoanDeduction")
            Txt_Insurance.Text = _Contract.Rows(0)("Insurance")
            Txt_ComplementaryInsurance.Text = _Contract.Rows(0)("ComplementaryInsurance")
            Txt_OfficialSalary.Text = _Contract.Rows(0)("OfficialSalary")
            Txt_OfficialJobAllowance.Text = If(_Contract.Rows(0)("OfficialJobAllowance") Is DBNull.Value, 0, _Contract.Rows(0)("OfficialJobAllowance"))
            Txt_MonthlySalary.Text = _Contract.Rows(0)("MonthlySalary")
            Txt_MonthlySalaryBalance.Text = FieldToString(_Contract.Rows(0)("MonthlySalaryBalance"))
            Txt_PromissoryNoteAmount.Text = _Contract.Rows(0)("PromissoryNoteAmount")
            Txt_RentRebate.Text = _Contract.Rows(0)("RentRebate")
            Txt_ResponsibilityRight.Text = If(_Contract.Rows(0)("ResponsibilityRight") Is DBNull.Value, 0, _Contract.Rows(0)("ResponsibilityRight"))
            Txt_PositionAllowance.Text = If(_Contract.Rows(0)("PositionAllowance") Is DBNull.Value, 0, _Contract.Rows(0)("PositionAllowance"))
            Txt_BasicYears.Text = If(_Contract.Rows(0)("BasicYears") Is DBNull.Value, 0, _Contract.Rows(0)("BasicYears"))
            Txt_FamilyAllowance.Text = FieldToString(_Contract.Rows(0)("FamilyAllowance"))
            Txt_ChildrenAllowance.Text = _Contract.Rows(0)("ChildrenAllowance")
            Txt_MeritPay.Text = FieldToString(_Contract.Rows(0)("MeritPay"))
            Txt_FreightAllowance.Text = _Contract.Rows(0)("FreightAllowance")
            Txt_GroceryRight.Text = _Contract.Rows(0)("GroceryRight")
            Txt_HourlyWages.Text = _Contract.Rows(0)("HourlyWages")
            Txt_DailyWages.Text = If(_Contract.Rows(0)("DailyWages") Is DBNull.Value, 0, _Contract.Rows(0)("DailyWages"))
            ' The same tenths scaling as above; each value must lie within the control's Minimum
            ' and Maximum, or NumericUpDown throws.
            NUD_DelayFactor.Value = _Contract.Rows(0)("DelayFactor") / 10
            NUD_MissionFactor.Value = _Contract.Rows(0)("MissionFactor") / 10
            NUD_OvertimeFactor.Value = _Contract.Rows(0)("OvertimeFactor") / 10
            NUD_LeaveClearanceInMonth.Value = If(_Contract.Rows(0)("LeaveClearanceInMonth") Is DBNull.Value OrElse _Contract.Rows(0)("LeaveClearanceInMonth") = 0, 1, _Contract.Rows(0)("LeaveClearanceInMonth"))
            NUD_LeaveBalance.Value = If(_Contract.Rows(0)("LeaveBalance") Is DBNull.Value, 0, _Contract.Rows(0)("LeaveBalance"))
            ' Both month combos use the characters after the fourth as a one-based month and
            ' subtract 1 to get the item index.
            CB_Month.SelectedIndex = CInt(If(_Contract.Rows(0)("EffectiveDate") Is DBNull.Value, Date_Zero, _Contract.Rows(0)("EffectiveDate").ToString.Substring(4))) - 1
            CB_Month_End.SelectedIndex = CInt(If(_Contract.Rows(0)("DueDate") Is DBNull.Value, Date_Zero, _Contract.Rows(0)("DueDate").ToString.Substring(4))) - 1
            CB_Workhouse.SelectedValue = _Contract.Rows(0)("WorkhouseID")
            CB_TaxOffice.SelectedValue = _Contract.Rows(0)("MedicalInsuranceID")
            CB_CostCenter.SelectedValue = _Contract.Rows(0)("CostCenterID")
            ' A Nothing headline cost centre is passed on as DBNull.Value to the combo.
            CB_HeadlineCostCenter.SelectedValue = If(_Contract.Rows(0)("HeadlineCostCenterID") Is Nothing, DBNull.Value, _Contract.Rows(0)("HeadlineCostCenterID"))
            Txt_JobPosition.Text = FieldToString(_Contract.Rows(0)("JobPosition"))

            ' WorkPlan must hold at least 36 bytes: byte 0 is the weekday mask and bytes 1 to 35
            ' feed the time spinners.
            Dim d() As Byte = _Contract.Rows(0)("WorkPlan")
            Dim Sum As Integer = 0

            Dim Days() As Button = New Button() {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
            For p As Integer = 1 To 7
                ' Bit p-1 of the mask marks day p; for a mask of 5 (binary 101), days 1 and 3 turn
                ' Lime and day 2 keeps the form's BackColor.
                If ((d(0) Mod 2 ^ p) \ (2 ^ (p - 1))) = 0 Then
                    Days(p - 1).BackColor = BackColor
                Else
                    Days(p - 1).BackColor = Color.Lime
                End If
            Next

            ' The order forms five groups of seven, one spinner per weekday, so spinner index is
            ' group * 7 + day; the loops below rely on this layout.
            Dim WorkTime() As NumericUpDown = {NUD_I_1, NUD_I_2, NUD_I_3, NUD_I_4, NUD_I_5, NUD_I_6, NUD_I_7, NUD_F_1, NUD_F_2, NUD_F_3, NUD_F_4, NUD_F_5, NUD_F_6, NUD_F_7,
            NUD_O_1, NUD_O_2, NUD_O_3, NUD_O_4, NUD_O_5, NUD_O_6, NUD_O_7, NUD_D_1, NUD_D_2, NUD_D_3, NUD_D_4, NUD_D_5, NUD_D_6, NUD_D_7, NUD_R_1, NUD_R_2, NUD_R_3, NUD_R_4, NUD_R_5, NUD_R_6, NUD_R_7}

            For I As Integer = 0 To WorkTime.Length - 1
                ' Bytes hold tenths, so byte 85 sets a spinner to 8.5.
                WorkTime(I).Value = d(I + 1) / 10
            Next I

            ' Only days marked Lime by the mask loop add to the weekly total.
            For o As Integer = 0 To 6
                If Days(o).BackColor = Color.Lime Then
                    ' For each active day, the first-group (NUD_I) and fifth-group (NUD_R) values
                    ' are subtracted from the second-group (NUD_F) value; each is scaled back to
                    ' tenths, passed through TimeToDecimal and multiplied by 100. The Double
                    ' result is converted when added to the Integer Sum.
                    Sum += (TimeToDecimal(CInt(WorkTime(7 + o).Value * 10)) * 100 - TimeToDecimal(CInt(WorkTime(o).Value * 10)) * 100 - TimeToDecimal(CInt(WorkTime(28 + o).Value * 10)) * 100)
                End If
            Next

            ' For Sum = 12345, Sum / 10 = 1234.5, which CInt rounds to the even 1234, giving 12.34
            ' on the label.
            Lb_THour_Week.Text = CInt(Sum / 10) / 100

        End If

        ' Runs for both branches, so the 23 money boxes always end up formatted, including the
        ' zeros from the default path.
        Dim ListOfMoneys As TextBox() = {Txt_Insurance, Txt_ComplementaryInsurance, Txt_RentRebate, Txt_FamilyAllowance, Txt_ChildrenAllowance, Txt_FreightAllowance, Txt_GroceryRight, Txt_SeverancePay,
            Txt_LoanDeduction, Txt_InsuranceDeduction, Txt_ComplementaryInsuranceDeduction, Txt_MeritPay, Txt_OtherDeductions, Txt_MonthlySalary, Txt_MonthlySalaryBalance, Txt_OfficialSalary, Txt_OfficialJobAllowance, Txt_PromissoryNoteAmount,
            Txt_HourlyWages, Txt_DailyWages, Txt_PositionAllowance, Txt_ResponsibilityRight, Txt_BasicYears}

        For I As Integer = 0 To ListOfMoneys.Length - 1
            ' Each box's text is parsed with CInt and rewritten with N0, the current culture's
            ' grouping and no decimals; 1500000 shows as 1,500,000 where the group separator is a
            ' comma.
            ListOfMoneys(I).Text = CInt(ListOfMoneys(I).Text).ToString("N0")
        Next

    End Sub


End Class
End Namespace
