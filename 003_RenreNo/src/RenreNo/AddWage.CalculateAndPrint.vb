' Computes a monthly payslip on the wage form and then prints or emails it. CalWage reads the hour
' counters and the Customer's pay terms and derives shortfall and overtime hours. It fills the
' amount boxes, builds the employee and employer tax bases from the dtTotalTaxes flags, applies
' insurance and bracketed income tax, and sums the net pay. Every box is stripped of thousands
' separators before the arithmetic and regrouped at the end, so the boxes hold plain numbers only
' during the calculation. The print and email handlers render payslip images for CurrentWage only
' once its ID is non-empty, that is, once the wage has been saved.
Imports RenreNo.Enums.Enums
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports RenreNo.Misc
Imports LanviRa
Imports CalraRel
Imports TaxCollectData.Library
Imports TaxCollectData.Methods
Imports System.Drawing.Drawing2D
Imports LanviRa.Utilities
Imports <xmlns:ns="http://payroll.example/Sample.xsd">
Imports Newtonsoft.Json
Imports TaxCollectData

Namespace RenreNo
Partial Public Class AddWage
    Inherits Form

    ''' <summary>
    ''' Handles the calculate button, and can also run with e set to Nothing. In that case every
    ''' prompt and every reload of amounts from Customer is skipped, and the values already in the
    ''' boxes are used.
    ''' </summary>
    Private Sub CalWage(ByVal Butt_SendEmail As Button, ByVal e As EventArgs) Handles CalculateWageButt.Click
        ' Mission and vacation hours may not exceed the month's duty hours. When they do, nothing
        ' is recalculated.
        If NUD_MissionHours.Value + NUD_VacationHours.Value > CType(Txt_DutyHours.Text, Double) Then
            MsgBox("LeaveMissionsMoreThanTotalMonthHours", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec")
        Else
            ' These boxes are processed together three times: commas are stripped, each box is
            ' tested by name against the tax flags, and each is reformatted at the end.
            Dim O() As TextBox = {Txt_LeaveHoursInMonth, Txt_RemainLeaveHours, Txt_DeductionHours, Txt_OvertimeHours, Txt_DutyHours, Txt_NetPay, Txt_Wage, Txt_Wage1, Txt_Reward, Txt_LeaveBalance, Txt_RentRebate, Txt_FamilyAllowance, Txt_ChildrenAllowance, Txt_FreightAllowance, Txt_GroceryRight, Txt_SeverancePay, Txt_LoanDeduction, Txt_InsuranceDeduction, Txt_InsuranceEmployer, Txt_ComplementaryInsuranceDeduction, Txt_MeritPay, Txt_OtherDeduction, Txt_OtherBenefits, Txt_AdvancePayment, Txt_AdvancePaymentDeduction, Txt_AllowOvertimeHours, Txt_Loan, Txt_TaxDeduction, Txt_OfficialSalary, Txt_OfficialJobAllowance, Txt_OverTime, Txt_Delay, Txt_Mission, Txt_Deduction, Txt_Porsant, Txt_PositionAllowance, Txt_ResponsibilityRight, Txt_BasicYears, Txt_RemainingBefore, Txt_Remaining}
            ' W gathers the employer-side tax base and M the employee-side base.
            Dim W, M As Long
            W = 0
            M = 0
            Dim Deduction As Double = 0
            Dim Over As Double = 0
            Dim Hours As Double = NUD_WorkHours.Value + NUD_LeaveHours.Value + NUD_MissionHours.Value + NUD_VacationHours.Value

            ' Both deduction assignments reduce to DutyHours − WorkHours − LeaveHours. With 192
            ' duty, 170 work, 10 leave and 8 mission hours, Hours is 188 and Deduction is 12. When
            ' HourlyData is 0, both Deduction and Over stay 0.
            If HourlyData > 0 Then
                If Hours - Txt_DutyHours.Text > 0 Then
                    If Hours - Txt_DutyHours.Text - NUD_MissionHours.Value - NUD_VacationHours.Value < 0 Then
                        Deduction = -Hours + NUD_MissionHours.Value + NUD_VacationHours.Value + Txt_DutyHours.Text
                        Over = 0
                    End If
                Else
                    Over = 0
                    Deduction = -Hours + NUD_MissionHours.Value + NUD_VacationHours.Value + Txt_DutyHours.Text
                End If
                ' This reduces to WorkHours + LeaveHours − DutyHours. With 190 work, 10 leave,
                ' 30 vacation and 192 duty hours, Over = 8.
                If Hours - Txt_DutyHours.Text - NUD_MissionHours.Value - NUD_VacationHours.Value > 0 Then
                    Over = Hours - Txt_DutyHours.Text - NUD_MissionHours.Value - NUD_VacationHours.Value
                End If
            End If

            ' Earlier runs leave amounts formatted like "1,234,567". The commas must go before the
            ' CLng conversions and the string-to-number additions below.
            For Each Tex In O
                Tex.Text = Tex.Text.Replace(",", "")
            Next

            If e IsNot Nothing Then
                If Customer.BasicYears > 0 Then
                    ' With WorkDays = 30 there is no prompt. Otherwise the amount is prorated only
                    ' if the user agrees. For example, 3,000,000 over 20 days gives 2,000,000.
                    If WorkDays = 30 OrElse MsgBox("ConverseToRealDays", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec") = MsgBoxResult.Yes Then
                        Txt_BasicYears.Text = CLng(Customer.BasicYears / 30 * WorkDays)
                    Else
                        Txt_BasicYears.Text = Customer.BasicYears
                    End If
                End If
                ' The same question is asked again here on its own, so a user can prorate this
                ' group of amounts and not the one above.
                If WorkDays = 30 OrElse MsgBox("ConverseToRealDays", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec") = MsgBoxResult.Yes Then
                    Txt_OfficialSalary.Text = CLng(Customer.OfficialSalary / 30 * WorkDays)
                    Txt_OfficialJobAllowance.Text = CLng(Customer.OfficialJobAllowance / 30 * WorkDays)
                    Txt_PositionAllowance.Text = CLng(Customer.PositionAllowance / 30 * WorkDays)
                Else
                    Txt_OfficialSalary.Text = Customer.OfficialSalary
                    Txt_OfficialJobAllowance.Text = Customer.OfficialJobAllowance
                    Txt_PositionAllowance.Text = Customer.PositionAllowance
                End If
                ' Each shortfall hour removes 1/192 of the Customer's monthly amount. With
                ' Deduction 12, an allowance of 1,920,000 becomes 1,800,000. The last three lines
                ' subtract from the already-prorated box values rather than from the Customer
                ' amounts.
                If Deduction > 0 AndAlso MsgBox("AddMinusDeduction?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec") = MsgBoxResult.Yes Then
                    Txt_BasicYears.Text = CLng(Txt_BasicYears.Text - (Deduction * Customer.BasicYears / 192))
                    Txt_RentRebate.Text = CLng(Customer.RentRebate * (1 - Deduction / 192))
                    Txt_FamilyAllowance.Text = CLng(Customer.FamilyAllowance * (1 - Deduction / 192))
                    Txt_ChildrenAllowance.Text = CLng(Customer.ChildrenAllowance * (1 - Deduction / 192))
                    Txt_FreightAllowance.Text = CLng(Customer.FreightAllowance * (1 - Deduction / 192))
                    Txt_GroceryRight.Text = CLng(Customer.GroceryRight * (1 - Deduction / 192))
                    Txt_OfficialSalary.Text = CLng(Txt_OfficialSalary.Text - (Deduction * Customer.OfficialSalary / 192))
                    Txt_OfficialJobAllowance.Text = CLng(Txt_OfficialJobAllowance.Text - (Deduction * Customer.OfficialJobAllowance / 192))
                    Txt_PositionAllowance.Text = CLng(Txt_PositionAllowance.Text - (Deduction * Customer.PositionAllowance / 192))
                Else
                    ' Without the shortfall cut, these five allowances take the full Customer
                    ' amount and are never prorated by WorkDays.
                    Txt_RentRebate.Text = (Customer.RentRebate)
                    Txt_FamilyAllowance.Text = (Customer.FamilyAllowance)
                    Txt_ChildrenAllowance.Text = (Customer.ChildrenAllowance)
                    Txt_FreightAllowance.Text = (Customer.FreightAllowance)
                    Txt_GroceryRight.Text = (Customer.GroceryRight)
                End If
            End If
            ' Hour values keep three decimals. The shortfall in money is truncated to a whole
            ' number by CLng.
            Txt_OvertimeHours.Text = Over.ToString("0.000")
            Txt_DeductionHours.Text = Deduction.ToString("0.000")
            Txt_Deduction.Text = CLng(Deduction * Customer.HourlyWages)

            Dim D As Double
            Txt_Mission.Text = (NUD_MissionHours.Value + NUD_VacationHours.Value) * Customer.HourlyWages * Customer.MissionFactor
            Txt_OverTime.Text = (Over * Customer.HourlyWages * Customer.OvertimeFactor)
            ' Only the part of DelayFactor above 1 is charged. For example, 5 hours at 100,000
            ' with a factor of 1.4 gives 200,000.
            Txt_Delay.Text = CULng(NUD_DelayHours.Value * Customer.HourlyWages * (Customer.DelayFactor - 1))
            Dim D1 As Long = 0
            ' Hourly staff are paid for all counted hours. Salaried staff get MonthlySalary scaled
            ' by WorkDays/30, plus overtime and mission pay. For example, 30,000,000 salary with 8
            ' overtime hours at 150,000 and a factor of 1.4 gives 31,680,000 before mission pay.
            ' Txt_Wage1 keeps only the base part.
            If HourlyData = 0 Then
                D = Hours * Customer.HourlyWages
                D1 = D
            Else
                D1 = Customer.MonthlySalary * (WorkDays / 30)
                D = Over * Customer.HourlyWages * Customer.OvertimeFactor + Customer.MonthlySalary * (WorkDays / 30) + (NUD_MissionHours.Value + NUD_VacationHours.Value) * Customer.HourlyWages * Customer.MissionFactor
            End If
            Txt_Wage1.Text = D1
            Txt_Wage.Text = CLng(D)
            ' Empty boxes are set to 0 so that the additions below can parse them.
            If dtTotalTaxes.Rows.Count > 0 Then
                For I = 0 To O.Length - 1
                    O(I).Text = O(I).Text.Replace(",", "")
                    If O(I).Text Is Nothing OrElse O(I).Text = "" Then O(I).Text = 0
                    ' A box counts toward a base when any row has a non-zero value in the column
                    ' named after the box without "Txt_". Each box name therefore needs matching
                    ' EmployerIncomeTax and EmployeeIncomeTax columns in dtTotalTaxes.
                    Dim Dr() As DataRow = dtTotalTaxes.Select("EmployerIncomeTax" & O(I).Name.Replace("Txt_", "") & "<>0")
                    If Dr.Length > 0 Then
                        W += O(I).Text
                    End If
                    Dr = dtTotalTaxes.Select("EmployeeIncomeTax" & O(I).Name.Replace("Txt_", "") & "<>0")
                    If Dr.Length > 0 Then
                        M += O(I).Text
                    End If
                Next
            End If
            Dim Answer As MsgBoxResult
            If e IsNot Nothing Then
                ' The user is asked only when there is an employee base. With M = 0 the answer
                ' defaults to Yes, and both insurance boxes become 0.
                If M > 0 Then
                    Answer = MsgBox("AddNormalTaxToWageStaff?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec")
                Else
                    Answer = MsgBoxResult.Yes
                End If
                If Answer = MsgBoxResult.Yes Then
                    ' The employee pays 7% and the employer 23% of M. For example, M = 20,000,000
                    ' gives 1,400,000 and 4,600,000.
                    Txt_InsuranceDeduction.Text = CULng(M) * 7 / 100
                    Txt_InsuranceEmployer.Text = CULng(M) * 23 / 100
                End If
                If W > 0 Then
                    Answer = MsgBox("AddNormalTaxToWageCompany?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec")
                Else
                    Answer = MsgBoxResult.Yes
                End If
                If Answer = MsgBoxResult.Yes Then
                    Dim F(5) As Integer
                    Dim Taxes() = {10, 15, 20, 25, 30, 35}
                    Dim TY1 As Integer = 10
                    Dim TY2 As Integer = 15
                    Dim TY3 As Integer = 20
                    Dim TY4 As Integer = 25
                    Dim TY5 As Integer = 30
                    Dim TY6 As Integer = 35
                    Dim TY1R, TY2R, TY3R, TY4R, TY5R, TY6R As Integer
                    ' Year selects the bracket thresholds. A threshold of 0 disables its bracket.
                    ' For any Year not listed, all six thresholds stay 0 and the tax comes out 0.
                    If Year = 1399 Then
                        TY1R = 30000000
                        TY2R = 75000000
                        TY3R = 105000000
                        TY4R = 150000000
                        TY5R = 0
                        TY6R = 0
                    ElseIf Year = 1400 Then
                        TY1R = 40000000
                        TY2R = 80000000
                        TY3R = 120000000
                        TY4R = 180000000
                        TY5R = 240000000
                        TY6R = 320000000
                    ElseIf Year = 1401 Then
                        TY1R = 56000000
                        TY2R = 150000000
                        TY3R = 250000000
                        TY4R = 0
                        TY5R = 350000000
                        TY6R = 0
                    ElseIf Year = 1402 Then
                        TY1R = 100000000
                        TY2R = 140000000
                        TY3R = 230000000
                        TY4R = 0
                        TY5R = 340000000
                        TY6R = 0
                    ElseIf Year = 1403 Then
                        TY1R = 120000000
                        TY2R = 165000000
                        TY3R = 270000000
                        TY4R = 0
                        TY5R = 400000000
                        TY6R = 0
                    ElseIf Year = 1404 Then
                        TY1R = 240000000
                        TY2R = 300000000
                        TY3R = 380000000
                        TY4R = 500000000
                        TY5R = 660000000
                        TY6R = 0
                    ElseIf Year = 1405 Then
                        TY1R = 400000000
                        TY2R = 800000000
                        TY3R = 1000000000
                        TY4R = 1200000000
                        TY5R = 1400000000
                        TY6R = 0
                    End If
                    ' For every listed Year but one, the employee's 7% insurance share is taken
                    ' off the taxable base first.
                    If Year <> 1404 Then
                        W = W - (CULng(M) * 7 / 100)
                    End If
                    Dim Twentysix As Boolean = True
                    F(0) = TY1R
                    F(1) = TY2R
                    F(2) = TY3R
                    F(3) = TY4R
                    F(4) = TY5R
                    F(5) = TY6R
                    Dim Tax As Long = 0
                    Dim Diff As Long = 0
                    Dim Ren As Long = W
                    ' The loop walks from the top bracket down. The part of Ren above each active
                    ' threshold is taxed at that bracket's rate, and Ren is then capped there;
                    ' anything below F(0) is untaxed. With thresholds 40M, 80M and 120M and a base
                    ' of 100M, the tax is 20M×15% + 40M×10% = 7,000,000.
                    For T = 5 To 0 Step -1
                        If Ren > F(T) AndAlso F(T) > 0 Then
                            Tax += CLng(Ren - F(T)) * Taxes(T) / 100
                            Ren = F(T)
                            Diff = F(T)
                        End If
                    Next
                    Txt_TaxDeduction.Text = Tax
                End If
            End If
            ' Overtime and mission pay are not added separately. For salaried staff they are
            ' already part of Txt_Wage. Every box used here must hold a number, which holds
            ' because empty boxes were set to 0 only when dtTotalTaxes has rows.
            Txt_NetPay.Text = (CLng(Txt_Wage.Text) + CLng(Txt_AdvancePayment.Text) - CLng(Txt_AdvancePaymentDeduction.Text) + CLng(Txt_FamilyAllowance.Text) + CLng(Txt_ChildrenAllowance.Text) - CLng(Txt_ComplementaryInsuranceDeduction.Text) + CLng(Txt_FreightAllowance.Text) + CLng(Txt_GroceryRight.Text) - CInt(Txt_InsuranceDeduction.Text) + CLng(Txt_Loan.Text) - CLng(Txt_LoanDeduction.Text) - CLng(Txt_OtherDeduction.Text) - CLng(Txt_TaxDeduction.Text) + CLng(Txt_OtherBenefits.Text) + CLng(Txt_RentRebate.Text) + CLng(Txt_BasicYears.Text) + CLng(Txt_ResponsibilityRight.Text) + CLng(Txt_PositionAllowance.Text) + CLng(Txt_Reward.Text) + CLng(Txt_LeaveBalance.Text) + CLng(Txt_Porsant.Text) + CLng(Txt_MeritPay.Text) + CLng(Txt_SeverancePay.Text) + CLng(Txt_Remaining.Text) - CLng(Txt_Deduction.Text) - CLng(Txt_Delay.Text))
            ' Amount boxes are regrouped with thousands separators, and any fraction is dropped by
            ' the split at ".". For example, "1234567.8" becomes "1,234,567". Boxes whose names
            ' contain "Hours" keep their decimals.
            For I = 0 To O.Length - 1
                If Not O(I).Name.Contains("Hours") Then
                    O(I).Text = CLng(O(I).Text.Replace(",", "").Split(".")(0)).ToString("N0")
                End If
            Next
            ' Both hour values are scaled by 10 and rounded to whole numbers, so they are compared
            ' at one decimal. Allowed 8.0 against 8.04 gives no warning, but 8.06 rounds to 81 and
            ' does.
            If CInt(Txt_AllowOvertimeHours.Text * 10) < CLng(Txt_OvertimeHours.Text * 10) Then
                Dim Q As MsgBoxResult = MsgBox("ObserverAllowOvertimeHoursToCongegateAByOtherAdministrator", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "AdvancedWageSearch")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renders the official payslip and emails every rendered image to the address in Txt_Email.
    ''' The subject is built from the month and the staff name, and only the first page is
    ''' previewed.
    ''' </summary>
    Private Sub Butt_SendEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Butt_SendEmail.Click
        ' The ID without its zeros and dashes is empty only for an unsaved wage, which is not printed
        ' or sent.
        If CurrentWage.WageID.ToString().Replace("0", "").Replace("-", "") <> "" Then
            Dim Images() As Image = Printing.Payslips.Printer.Print_Payslip_Official(CurrentWage, Customer, False, False)
            If Images IsNot Nothing AndAlso Images.Length > 0 Then
                PB_Image.Image = Images(0)
                Dim Result As Object = Mail.SendEmail("PayslipMonth" & CB_Month.Text & "StaffSeparator" & StaffName, Txt_Email.Text, "", Nothing, Images)
            End If
        Else
            MsgBox("WageNotSaved", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec")
        End If
    End Sub

    Private Sub PrintButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintButt.Click
        If CurrentWage.WageID.ToString().Replace("0", "").Replace("-", "") <> "" Then
            ' The images are kept in PayslipImages rather than in a local variable. Only the first
            ' image is shown in the preview.
            PayslipImages = Printing.Payslips.Printer.Print_Payslip(CurrentWage, Customer, False, False)
            If PayslipImages IsNot Nothing AndAlso PayslipImages.Length > 0 Then PB_Image.Image = PayslipImages(0)
        Else
            Dim Q As MsgBoxResult = MsgBox("WageNotSaved", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Valtetec")
        End If
    End Sub

End Class
End Namespace
