' Handles the contracts grid and the payroll calculator buttons of the contract form. A grid click
' either disables a contract and reloads the staff member's list, or loads the chosen contract
' through EnableContract; in both cases the total payment is then recomputed. Calculate serves
' several buttons by branching on the sender's name, and uses Dt_Staffcostsayali to decide which
' amount boxes feed its two running sums. Amount boxes have their thousands separators stripped
' before any arithmetic and are put back into "N0" display form at the end, so each handler leaves
' them formatted. The handlers share WhereClause, Year, StaffCode and the sqlcn connection.
Imports LanviRa.Print
Imports System.Drawing.Drawing2D
Namespace RenreNo
Partial Public Class AddContract
    Inherits Form

    Private Sub DGVContracts_CellContentClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVContracts.CellContentClick
        ' Row index -1 is the header row, so header clicks do nothing, not even the total
        ' recalculation.
        If e.RowIndex > -1 Then
            Dim dt As DataTable

            ' A click in the DelCol column takes the disable path after a Yes/No confirmation; any
            ' other column loads that row's contract into the form.
            If sender.Columns(DelCol.Name).Index = e.ColumnIndex Then
                Dim Result2 As DialogResult = MsgBox(Messages(25), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Head(19))

                If Result2 = DialogResult.Yes Then
                    ' The contract row is not deleted: its IsEnable flag is set to 0, and its id
                    ' is quoted through SqlText.
                    Dim res As Object = sqlcn.Execute(qolum + DMath.Info.Phase + "Set IsEnable = 0 " + Sort + qcontractid + SqlText(sender.Rows(e.RowIndex).Cells(ContractIDCol.Name).Value) & "'", False, True, True, 30UI, False, True)
                    sqlcn.Execute("" + SqlText(sender.Rows(e.RowIndex).Cells(ContractIDCol.Name).Value) & "'", False, True, True, 30UI, False, True)
                    ' Success is judged only by an empty LastError, after which the grid is
                    ' refilled with this staff code and year through the shared WhereClause.
                    If sqlcn.LastError = "" Then
                        MsgBox(Messages(28), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Head(46))
                        WhereClause = qStaffcodeyear + CStr(Year) + qAnd + qStaffcode + CStr(StaffCode)
                        Dim dt2 As DataTable = sqlcn.Execute(qRowCount + Sort + WhereClause, True, True, True, 30UI, False, True)
                        DGVContracts.DataSource = dt2
                    End If

                End If
            Else

                ' Looks the contract up by id. Nothing means the query failed and its error text
                ' is shown, zero rows gives a not-found message, and only a found row reaches
                ' EnableContract.
                WhereClause = qcontractid + SqlText(sender.Rows(e.RowIndex).Cells(ContractIDCol.Name).Value) & "'"
                dt = sqlcn.Execute(qRowCount + Sort + WhereClause, True, True, True, 30UI, False, True)
                If dt Is Nothing Then
                    Dim Result As MsgBoxResult = MsgBox(sqlcn.LastError, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, Head(15))
                ElseIf dt.Rows.Count = 0 Then
                    Dim Result As MsgBoxResult = MsgBox(Messages(12), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, Head(15))
                Else
                    EnableContract(dt)
                End If
            End If
            ' Runs on both paths, so the total box always matches whatever the form now holds.
            CalTPayment_Click(Butt_CalTPayment, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; callers add the
    ''' closing quote. A Nothing value throws on ToString.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return value.ToString().Replace("'", "''")
    End Function
    ''' <summary>
    ''' The two sums built first feed only some branches. GoSazmian is the taxable base for the tax
    ''' branch, and insur is the base for both insurance branches.
    ''' </summary>
    Private Sub Calculate(sender As Button, e As EventArgs)
        Dim GoSazmian As Long = 0
        Dim insur As Integer = 0

        ' Also the set of boxes that are reformatted at the end, so Txt_TaxDeduction and
        ' Txt_DailyWages, which branches below overwrite, come out formatted.
        Dim texts() As TextBox = {Txt_RentRebate, Txt_FamilyAllowance, Txt_ChildrenAllowance, Txt_FreightAllowance, Txt_GroceryRight, Txt_SeverancePay, Txt_LoanDeduction, Txt_InsuranceDeduction, Txt_ComplementaryInsuranceDeduction, Txt_TaxDeduction, Txt_OfficialSalary, Txt_PositionAllowance, Txt_ResponsibilityRight, Txt_BasicYears, Txt_DailyWages, Txt_OfficialJobAllowance}
        If Dt_Staffcostsayali.Rows.Count > 0 Then
            For d As Integer = 0 To texts.Length - 1
                texts(d).Text = texts(d).Text.Replace(",", "")
                If texts(d).Text Is Nothing OrElse texts(d).Text = "" Then
                    texts(d).Text = 0
                End If
                ' Matches the box name without "Txt_" against CostName. 'sayli' rows add the box
                ' to GoSazmian and 'Sotooh' rows add it to insur, and a box listed under both
                ' counts in both. When the table is empty, both sums stay 0.
                If Dt_Staffcostsayali.Select("PayOrDeduct like 'sayli' and CostName like'" + texts(d).Name.Replace("Txt_", "") + "'").Length > 0 Then
                    GoSazmian += texts(d).Text
                End If
                If Dt_Staffcostsayali.Select("PayOrDeduct like 'Sotooh' and CostName like'" + texts(d).Name.Replace("Txt_", "") + "'").Length > 0 Then
                    insur += texts(d).Text
                End If
            Next
        End If

        If sender.Name = Butt_CalHourWage.Name Then
            Dim salary As Integer = If(Txt_MonthlySalaryBalance.Text.Replace(",", "") = "", 0, Txt_MonthlySalaryBalance.Text.Replace(",", ""))
            Dim shaghleh As Integer = If(Txt_PositionAllowance.Text.Replace(",", "") = "", 0, Txt_PositionAllowance.Text.Replace(",", ""))
            ' Hourly wage uses 192 and daily wage uses 30 as divisors of salary balance plus
            ' position allowance. For example, 9,600,000 + 0 gives 50,000 hourly and 320,000
            ' daily.
            Txt_HourlyWages.Text = ((salary + shaghleh) / 192).ToString("N0")
            Txt_DailyWages.Text = ((salary + shaghleh) / 30).ToString("N0")
        ElseIf sender.Name = Butt_CalSalaryBalance.Name Then
            Dim amlkard As Decimal = 0.0D
            ' The seven-per-group order matters: indexes 0–6 are I, 7–13 F, 14–20 O, 21–27 D and
            ' 28–34 R, one per day.
            Dim pointsKAR() As NumericUpDown = {NUD_I_1, NUD_I_2, NUD_I_3, NUD_I_4, NUD_I_5, NUD_I_6, NUD_I_7, NUD_F_1, NUD_F_2, NUD_F_3, NUD_F_4, NUD_F_5, NUD_F_6, NUD_F_7, NUD_O_1, NUD_O_2, NUD_O_3, NUD_O_4, NUD_O_5, NUD_O_6, NUD_O_7, NUD_D_1, NUD_D_2, NUD_D_3, NUD_D_4, NUD_D_5, NUD_D_6, NUD_D_7, NUD_R_1, NUD_R_2, NUD_R_3, NUD_R_4, NUD_R_5, NUD_R_6, NUD_R_7}
            Dim Days() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}

            For dayIndex As Integer = 0 To 6
                If Days(dayIndex).BackColor = Color.Lime Then
                    amlkard += DMath.ToHours(CInt(pointsKAR(7 + dayIndex).Value * 10)) - DMath.ToHours(CInt(pointsKAR(dayIndex).Value * 10)) - DMath.ToHours(CInt(pointsKAR(28 + dayIndex).Value * 10))
                End If
            Next

            ' The divisor is 513.3333 when the seventh day is active and 440 otherwise. For
            ' example, a balance of 44,000,000 with 44 hours over 440 gives 4,400,000.
            If Days(6).BackColor = Color.Lime Then

                Txt_MonthlySalary.Text = CInt(((Txt_MonthlySalaryBalance.Text.Replace(",", "")) * Convert.ToDouble(amlkard)) / 513.3333).ToString("N0")
            Else
                Txt_MonthlySalary.Text = CInt(((Txt_MonthlySalaryBalance.Text.Replace(",", "")) * Convert.ToDouble(amlkard)) / 440).ToString("N0")
            End If
        ElseIf sender.Name = Butt_CalInsurance.Name Then
            ' 30% of insur, so an insur of 10,000,000 gives 3,000,000; the next branch takes 7%,
            ' giving 700,000.
            Txt_Insurance.Text = CInt(insur / 100 * 30).ToString("N0")
        ElseIf sender.Name = Butt_CalInsuranceDeduction.Name Then
            Txt_InsuranceDeduction.Text = CInt(insur / 100 * 7).ToString("N0")
        ElseIf sender.Name = Butt_CalTaxDeduction.Name Then
            Dim freemount(5) As Integer
            Dim AZmablaqHA() As Integer = {10, 15, 20, 25, 30, 35}
            Dim Round1 As Integer = 10
            Dim Round2 As Integer = 15
            Dim Round3 As Integer = 20
            Dim Round4 As Integer = 25
            Dim Round5 As Integer = 30
            Dim Round6 As Integer = 35

            Dim Azmishdeh1 As Integer
            Dim Azmishdeh2 As Integer
            Dim Azmishdeh3 As Integer
            Dim Azmishdeh4 As Integer
            Dim Azmishdeh5 As Integer
            Dim Azmishdeh6 As Integer

            ' Bracket thresholds are chosen per Year. A zero threshold is skipped by the loop
            ' below, and a Year not listed leaves all six at zero, so the tax is 0.
            If Year = 1399 Then
                Azmishdeh1 = 30000000
                Azmishdeh2 = 75000000
                Azmishdeh3 = 105000000
                Azmishdeh4 = 150000000
                Azmishdeh5 = 0
                Azmishdeh6 = 0
            ElseIf Year = 1400 Then
                Azmishdeh1 = 40000000
                Azmishdeh2 = 80000000
                Azmishdeh3 = 120000000
                Azmishdeh4 = 180000000
                Azmishdeh5 = 240000000
                Azmishdeh6 = 320000000
            ElseIf Year = 1401 Then
                Azmishdeh1 = 56000000
                Azmishdeh2 = 150000000
                Azmishdeh3 = 250000000
                Azmishdeh4 = 0
                Azmishdeh5 = 350000000
                Azmishdeh6 = 0
            ElseIf Year = 1402 Then
                Azmishdeh1 = 100000000
                Azmishdeh2 = 140000000
                Azmishdeh3 = 230000000
                Azmishdeh4 = 0
                Azmishdeh5 = 340000000
                Azmishdeh6 = 0
            ElseIf Year = 1403 Then
                Azmishdeh1 = 120000000
                Azmishdeh2 = 165000000
                Azmishdeh3 = 270000000
                Azmishdeh4 = 0
                Azmishdeh5 = 400000000
                Azmishdeh6 = 0
            ElseIf Year = 1404 Then
                Azmishdeh1 = 240000000
                Azmishdeh2 = 300000000
                Azmishdeh3 = 380000000
                Azmishdeh4 = 500000000
                Azmishdeh5 = 660000000
                Azmishdeh6 = 0
            ElseIf Year = 1405 Then
                Azmishdeh1 = 400000000
                Azmishdeh2 = 800000000
                Azmishdeh3 = 1000000000
                Azmishdeh4 = 1200000000
                Azmishdeh5 = 1400000000
                Azmishdeh6 = 0
            End If
            ' For every Year except 1404, 7% of insur is taken off the taxable base before the
            ' brackets apply.
            If Year <> 1404 Then
                GoSazmian -= Convert.ToUInt64(insur) * 7 / 100
            End If

            Dim run As Boolean = True
            freemount(0) = Azmishdeh1
            freemount(1) = Azmishdeh2
            freemount(2) = Azmishdeh3
            freemount(3) = Azmishdeh4
            freemount(4) = Azmishdeh5
            freemount(5) = Azmishdeh6

            Dim taxt As Long = 0
            Dim remaininggoveiri As Long = 0
            Dim remaininggomrok As Long = GoSazmian

            ' Walks the brackets from highest to lowest. The part above each positive threshold is
            ' taxed at that index's rate in AZmablaqHA, then the remainder is capped at the
            ' threshold. Year 1402 with a base of 150,000,000: 10,000,000 over 140,000,000 at 15%
            ' is 1,500,000, and 40,000,000 over 100,000,000 at 10% is 4,000,000, for a total of
            ' 5,500,000.
            For vv As Integer = 5 To 0 Step -1
                If remaininggomrok > freemount(vv) AndAlso freemount(vv) > 0 Then
                    taxt += ((remaininggomrok - freemount(vv)) * AZmablaqHA(vv)) / 100
                    remaininggomrok = freemount(vv)
                    remaininggoveiri = freemount(vv)

                End If

            Next

            ' Written unformatted here; the final loop adds separators because this box is in
            ' texts.
            Txt_TaxDeduction.Text = taxt
        ElseIf sender.Name = Butt_CalDayWage.Name Then

            Dim salary As Integer = If(Txt_MonthlySalaryBalance.Text.Replace(",", "") = "", 0, Txt_MonthlySalaryBalance.Text.Replace(",", ""))
            Dim shaghleh As Integer = If(Txt_PositionAllowance.Text.Replace(",", "") = "", 0, Txt_PositionAllowance.Text.Replace(",", ""))
            Txt_DailyWages.Text = ((salary + shaghleh) / 30).ToString("N0")
        End If
        ' Each box must hold a number within Integer range at this point, since CInt converts it
        ' before formatting.
        For t As Integer = 0 To texts.Length - 1
            texts(t).Text = CInt(texts(t).Text).ToString("N0")
        Next
    End Sub
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Exit_But.Click
        Dim Result As DialogResult
        ' A Nothing e means a call from code, which closes the form without asking.
        If e Is Nothing Then
            Result = DialogResult.Yes
        Else
            Result = MsgBox(Messages(25), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Head(19))
        End If

        If Result = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Marks days one to six active and resets day seven to the form's own colour. This makes
    ''' Calculate skip day seven and use the 440 divisor.
    ''' </summary>
    Private Sub Butt_SetDefualt_Click(sender As Object, e As EventArgs) Handles Butt_SetDefualt.Click
        Dim dayofweeks() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
        For i As Integer = 1 To 7
            If i <> 7 Then
                dayofweeks(i - 1).BackColor = Color.Lime
            Else
                dayofweeks(i - 1).BackColor = BackColor
            End If
        Next
        Dim numericNUDs() As NumericUpDown = {NUD_I_1, NUD_I_2, NUD_I_3, NUD_I_4, NUD_I_5, NUD_I_6, NUD_I_7, NUD_F_1, NUD_F_2, NUD_F_3, NUD_F_4, NUD_F_5, NUD_F_6, NUD_F_7, NUD_O_1, NUD_O_2, NUD_O_3, NUD_O_4, NUD_O_5, NUD_O_6, NUD_O_7, NUD_D_1, NUD_D_2, NUD_D_3, NUD_D_4, NUD_D_5, NUD_D_6, NUD_D_7, NUD_R_1, NUD_R_2, NUD_R_3, NUD_R_4, NUD_R_5, NUD_R_6, NUD_R_7}
        Dim V1() As Decimal = {17.3, 17.3, 17.3, 17.3, 17.3, 13, 16.2}
        Dim V2() As Decimal = {0.3, 0.3, 0.3, 0.3, 0.3, 0, 0}
        Dim V3() As Decimal = {4, 4, 4, 4, 4, 4, 0}
        For i As Integer = 0 To numericNUDs.Length - 1
            If numericNUDs(i).Name.Contains("NUD_I") Then
                numericNUDs(i).Value = 9
            ElseIf numericNUDs(i).Name.Contains("NUD_F") Then
                numericNUDs(i).Value = V1(i Mod 7)
            ElseIf numericNUDs(i).Name.Contains("NUD_O") Then
                numericNUDs(i).Value = V3(i Mod 7)
            ElseIf numericNUDs(i).Name.Contains("NUD_D") Then
                numericNUDs(i).Value = Decimal.Zero
            ElseIf numericNUDs(i).Name.Contains("NUD_R") Then
                numericNUDs(i).Value = V2(i Mod 7)
            End If
        Next
    End Sub
    Private Sub DGVContracts_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs)
        ' Shows the grid's data error text to the user.
        Dim a As MsgBoxResult = MsgBox(e.Exception.Message)
    End Sub
    ''' <summary>
    ''' Some boxes here, such as Txt_OfficialSalary, Txt_HourlyWages and Txt_Insurance, are
    ''' normalised and reformatted but not used in the total.
    ''' </summary>
    Private Sub CalTPayment_Click(sender As Button, e As EventArgs)
        Dim names() As TextBox = {Txt_Insurance, Txt_ComplementaryInsurance, Txt_RentRebate, Txt_FamilyAllowance, Txt_ChildrenAllowance, Txt_FreightAllowance, Txt_GroceryRight, Txt_SeverancePay, Txt_LoanDeduction, Txt_InsuranceDeduction, Txt_ComplementaryInsuranceDeduction, Txt_MeritPay, Txt_OtherDeductions, Txt_MonthlySalary, Txt_MonthlySalaryBalance, Txt_OfficialSalary, Txt_OfficialJobAllowance, Txt_PromissoryNoteAmount, Txt_HourlyWages, Txt_DailyWages, Txt_PositionAllowance, Txt_ResponsibilityRight, Txt_BasicYears, Txt_TPayment}

        For a As Integer = 0 To names.Length - 1
            names(a).Text = names(a).Text.Replace(",", "")
            If names(a).Text Is Nothing OrElse names(a).Text = "" Then
                names(a).Text = 0
            End If
        Next
        ' Twelve earning boxes are added and five deduction boxes subtracted. For example,
        ' 4,400,000 salary plus 600,000 grocery right minus 700,000 insurance deduction gives
        ' 4,300,000 when every other box is 0.
        Txt_TPayment.Text = CInt(Txt_MonthlySalary.Text) + CInt(Txt_GroceryRight.Text) + CInt(Txt_RentRebate.Text) + CInt(Txt_FamilyAllowance.Text) + CInt(Txt_ChildrenAllowance.Text) + CInt(Txt_BasicYears.Text) + CInt(Txt_FreightAllowance.Text) + CInt(Txt_PositionAllowance.Text) + CInt(Txt_ResponsibilityRight.Text) + CInt(Txt_MeritPay.Text) + CInt(Txt_SeverancePay.Text) + CInt(Txt_ComplementaryInsurance.Text) - CInt(Txt_InsuranceDeduction.Text) - CInt(Txt_TaxDeduction.Text) - CInt(Txt_LoanDeduction.Text) - CInt(Txt_OtherDeductions.Text) - CInt(Txt_ComplementaryInsuranceDeduction.Text)

        For a As Integer = 0 To names.Length - 1
            ' Restores separators on every box, including the new total.
            names(a).Text = CInt(names(a).Text).ToString("N0")
        Next
    End Sub
End Class
End Namespace
