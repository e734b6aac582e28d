Imports System.Data.SqlClient

Namespace RenreNo
''' <summary>
''' The wage screen's members that its files use and no file holds, written from their callers: the
''' month's contract and state under the names the files read them by, the queries, the wage's save
''' and the payslip printers and e-mail sender (MenuPayroll's and the modules') by the paths it calls.
''' </summary>
Partial Public Class AddWage
    Inherits System.Windows.Forms.Form

#Region "The month's contract and state"
    ''' <summary>The contract in force in the chosen month (AddWage.OfficialPrintAndHours.vb's Contract) under the names the other files read it by.</summary>
    Private Property ContractOnMonth As MenuPayroll.Contract
        Get
            Return Contract
        End Get
        Set(value As MenuPayroll.Contract)
            Contract = value
        End Set
    End Property
    Private ReadOnly Property Customer As MenuPayroll.Contract
        Get
            Return Contract
        End Get
    End Property
    ''' <summary>A contract with a monthly salary pays it by the month; one without, by the hour.</summary>
    Private ReadOnly Property HourlyData As Integer
        Get
            Return Contract.MonthlySalary
        End Get
    End Property
    ''' <summary>The month's days, which prorate the 30-day amounts (set by LoadWages as EndDay).</summary>
    Private ReadOnly Property WorkDays As Integer
        Get
            Return EndDay
        End Get
    End Property
    ''' <summary>Load sets NeedToSave once the combos are filled: the month's contract loads from then on.</summary>
    Private ReadOnly Property LoadingEmployeeContract As Boolean
        Get
            Return NeedToSave
        End Get
    End Property
    ''' <summary>The year's calendar Load reads (WorkDays): one bit a day, set for a working day.</summary>
    Private ReadOnly Property Holidays As UInteger()
        Get
            Return InitialWorkDays
        End Get
    End Property
    ''' <summary>The fiscal year's leave hours Load takes as LeaveHoursPeriod.</summary>
    Private ReadOnly Property LeaveHoursInYear As Integer
        Get
            Return LeaveHoursPeriod
        End Get
    End Property
    ' The leave of the clearance period's months, as LoadWages fills them and the leave button shows them.
    Private Property tLeaveList As List(Of Integer)
        Get
            Return AuditID
        End Get
        Set(value As List(Of Integer))
            AuditID = value
        End Set
    End Property
    Private Property lc0List As List(Of Integer)
        Get
            Return ChangeID
        End Get
        Set(value As List(Of Integer))
            ChangeID = value
        End Set
    End Property
    Private Property DateList As List(Of String)
        Get
            Return ChangeType
        End Get
        Set(value As List(Of String))
            ChangeType = value
        End Set
    End Property
    Private Property PayslipImages As Image()
        Get
            Return printablePictures
        End Get
        Set(value As Image())
            printablePictures = value
        End Set
    End Property
    Private SqlCondition As String
    Private SelectedMonth As String = ""
    Private TotalDutyHours, TotalHolidayHours, TotalHolidayRestHours, TotalRestHours, LeaveBalance As Decimal
    Private EndDay As Integer
    Private ReadOnly Property Windowtitle As String
        Get
            Return Text
        End Get
    End Property
    Private taxTable As DataTable
    ''' <summary>The tax and insurance settings: a nonzero EmployerIncomeTax/EmployeeIncomeTax column counts its amount in the taxable/insurable base.</summary>
    Private ReadOnly Property dtTotalTaxes As DataTable
        Get
            If taxTable Is Nothing Then taxTable = ExecuteQuery("SELECT * FROM TotalTaxes", True)
            Return taxTable
        End Get
    End Property
#End Region

#Region "Lookups, checks and the program's modules under the names the files call them by"
    Private NotInheritable Class Clinic
        Public Shared Function GetDataTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared ReadOnly Property MonthNames As String()
            Get
                Return Functions.MonthNames
            End Get
        End Property
        Public Shared Sub ShowException(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Class

    ''' <summary>The cost centres (the Employment table), loaded once until ResetEmployment.</summary>
    Private NotInheritable Class RunTimeEmployee
        Public Class Employment
            Public PostId As Integer, PostTitle As String, HeadlineEmploymentId As Guid
        End Class
        Private Shared list As List(Of Employment)
        Public Shared ReadOnly Property LstEmployment As List(Of Employment)
            Get
                If list Is Nothing Then
                    Dim dt As DataTable = ExecuteQuery("SELECT PostId, PostTitle, HeadlineEmploymentId FROM Employment", True)
                    If dt Is Nothing Then Return Nothing
                    list = dt.Rows.Cast(Of DataRow).Select(Function(r) New Employment With {.PostId = r(0), .PostTitle = If(r(1) Is DBNull.Value, "", r(1)), .HeadlineEmploymentId = If(r(2) Is DBNull.Value, Guid.Empty, r(2))}).ToList()
                End If
                Return list
            End Get
        End Property
        Public Shared Sub ResetEmployment()
            list = Nothing
        End Sub
    End Class

    ''' <summary>The fiscal year chosen in the payroll menu: its yearly leave hours (none when it is not open).</summary>
    Private Structure FiscalYear
        Public LeaveHoursInYear As Integer
    End Structure
    Private NotInheritable Class RunTime
        Public Shared ReadOnly Property SelectedFiscalYear As FiscalYear
            Get
                Dim menu As MenuPayroll = Application.OpenForms.OfType(Of MenuPayroll)().FirstOrDefault()
                Return New FiscalYear With {.LeaveHoursInYear = If(menu Is Nothing, 0, menu.LeaveHoursInYear)}
            End Get
        End Property
    End Class

    ''' <summary>The folder of the program's files (the items' PDF).</summary>
    Private NotInheritable Class Component
        Public Shared ReadOnly DBFolder As String = Application.StartupPath & "\"
        Public Const BackNamesFolder As String = ""
    End Class

    Private NotInheritable Class lw
        Public Shared Function Read_Contract(ByVal DT As DataTable) As MenuPayroll.Contract
            Return MenuPayroll.Read_Contract(DT)
        End Function
    End Class

    ''' <summary>MenuPayroll's payslip printers under the path the wage screen calls them by.</summary>
    Private NotInheritable Class Printing
        Public NotInheritable Class Payslips
            Public NotInheritable Class Printer
                Public Shared Function Print_Payslip(ByVal w As MenuPayroll.Wage, ByVal c As MenuPayroll.Contract, ByVal advanceDeactive As Boolean, ByVal fast As Boolean) As Image()
                    Return MenuPayroll.Print_Payslip(w, c, advanceDeactive, fast)
                End Function
                Public Shared Function Print_Payslip_Official(ByVal w As MenuPayroll.Wage, ByVal c As MenuPayroll.Contract, ByVal advanceDeactive As Boolean, ByVal fast As Boolean) As Image()
                    Return MenuPayroll.Print_Payslip_Official(w, c, advanceDeactive, fast)
                End Function
            End Class
        End Class
    End Class

    ''' <summary>The program's mail sender (the modules' SendMail: subject, recipient, body, file, pictures).</summary>
    Private NotInheritable Class Mail
        Public Shared Function SendEmail(ByVal subject As String, ByVal recipient As String, ByVal body As String, ByVal attachFile As String, ByVal images As Image()) As Object
            Return SendMail(subject, recipient, body, attachFile, images)
        End Function
    End Class

    Private Shared Function IfRoleExist(ByVal role As String) As Boolean
        Return HasAccess(role)
    End Function

    Private Shared Function ToDecimalValue(ByVal time As Integer) As Decimal
        Return TimeToDecimal(time)
    End Function

    Private Sub CB_Month_SelectedValueChanged(ByVal sender As ComboBox, ByVal e As EventArgs)
        LoadWages(sender, e)
    End Sub

    Private Sub NumberText_KeyPresses(sender As Object, e As KeyPressEventArgs) Handles Txt_BasicYears.KeyPress, Txt_ChildrenAllowance.KeyPress, Txt_ComplementaryInsuranceDeduction.KeyPress, Txt_DailyWages.KeyPress, Txt_FreightAllowance.KeyPress, Txt_GroceryRight.KeyPress, Txt_HourlyWages.KeyPress, Txt_InsuranceDeduction.KeyPress, Txt_Loan.KeyPress, Txt_LoanDeduction.KeyPress, Txt_MeritPay.KeyPress, Txt_MonthlySalary.KeyPress, Txt_OtherBenefits.KeyPress, Txt_Porsant.KeyPress, Txt_PositionAllowance.KeyPress, Txt_RentRebate.KeyPress, Txt_ResponsibilityRight.KeyPress, Txt_SeverancePay.KeyPress
        NumberText_KeyPress(sender, e)
    End Sub
    Private Sub OnlyNumberTxt(ByVal sender As TextBox, ByVal e As KeyPressEventArgs)
        NumberText_KeyPress(sender, e)
    End Sub
    ''' <summary>A box's amount with thousands separators.</summary>
    Private Sub SetComasNom(ByVal sender As TextBox, ByVal e As EventArgs)
        sender.Text = CLng(Val(sender.Text.Replace(",", ""))).ToString("N0")
    End Sub
#End Region

#Region "The wage's save"
    ''' <summary>
    ''' Saves the month's wage as the boxes hold it (hours in tenths, as LoadWages reads them): a new
    ''' row, or the loaded one; then reloads the month so the saved wage is the current one.
    ''' </summary>
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        If SelectedMonth = "" Then Exit Sub
        Dim n = Function(box As Control) CDec(Val(box.Text.Replace(",", "")))
        Dim orNull = Function(v As Object) If(v, DBNull.Value)
        Dim values As New Dictionary(Of String, Object) From {
            {"Year", Year}, {"Month", CInt(SelectedMonth)}, {"Date", Year * 100 + CInt(SelectedMonth)}, {"StaffCode", StaffCode}, {"ContractID", Contract.ID},
            {"Wage", n(Txt_Wage)}, {"NetPay", n(Txt_NetPay)}, {"Remaining", n(Txt_Remaining)}, {"Reward", n(Txt_Reward)}, {"leaveBalance", n(Txt_LeaveBalance)},
            {"Porsant", n(Txt_Porsant)}, {"MeritPay", n(Txt_MeritPay)}, {"SeverancePay", n(Txt_SeverancePay)}, {"OtherBenefits", n(Txt_OtherBenefits)},
            {"OtherDeductions", n(Txt_OtherDeduction)}, {"TaxDeduction", n(Txt_TaxDeduction)}, {"AdvancePayment", n(Txt_AdvancePayment)},
            {"AdvancePaymentDeduction", n(Txt_AdvancePaymentDeduction)}, {"LoanDeduction", n(Txt_LoanDeduction)}, {"Loan", n(Txt_Loan)},
            {"FamilyAllowance", n(Txt_FamilyAllowance)}, {"ChildrenAllowance", n(Txt_ChildrenAllowance)}, {"FreightAllowance", n(Txt_FreightAllowance)},
            {"GroceryRight", n(Txt_GroceryRight)}, {"RentRebate", n(Txt_RentRebate)}, {"BasicYears", n(Txt_BasicYears)}, {"ResponsibilityRight", n(Txt_ResponsibilityRight)},
            {"PositionAllowance", n(Txt_PositionAllowance)}, {"InsuranceDeduction", n(Txt_InsuranceDeduction)}, {"ComplementaryInsuranceDeduction", n(Txt_ComplementaryInsuranceDeduction)},
            {"OfficialSalary", n(Txt_OfficialSalary)}, {"OfficialJobAllowance", n(Txt_OfficialJobAllowance)},
            {"DutyHours", n(Txt_DutyHours) * 10}, {"OvertimeHours", n(Txt_OvertimeHours) * 10}, {"DeductionHours", n(Txt_DeductionHours) * 10},
            {"LeaveHoursInMonth", n(Txt_LeaveHoursInMonth) * 10}, {"AllowOvertimeHours", n(Txt_AllowOvertimeHours) * 10}, {"WorkHoursInMonth", NUD_WorkHours.Value * 10},
            {"DelayHours", NUD_DelayHours.Value * 10}, {"LeaveHours", NUD_LeaveHours.Value * 10}, {"VacationHours", NUD_VacationHours.Value * 10},
            {"MissionHours", (NUD_MissionHours.Value + NUD_VacationHours.Value) * 10},
            {"CostCenterID", orNull(CB_CostCenter.SelectedValue)}, {"HeadlineCostCenterID", orNull(CB_HeadlineCostCenter.SelectedValue)}, {"WorkhouseID", orNull(CB_Workhouse.SelectedValue)}}
        Dim isNew As Boolean = CurrentWage.WageID = Guid.Empty
        Dim sql As String = If(isNew, "INSERT INTO Wage (ID, " & String.Join(", ", values.Keys) & ") VALUES (@ID, @" & String.Join(", @", values.Keys) & ")",
                               "UPDATE Wage SET " & String.Join(", ", values.Keys.Select(Function(k) k & " = @" & k)) & " WHERE ID = @ID")
        Dim parameters As List(Of SqlParameter) = values.Select(Function(v) New SqlParameter("@" & v.Key, v.Value)).ToList()
        parameters.Add(New SqlParameter("@ID", If(isNew, Guid.NewGuid(), CurrentWage.WageID)))
        If ExecuteQuery(sql, False, True, True, 30UI, False, True, parameters.ToArray()) Then LoadWages(CB_Month, Nothing)
    End Sub
#End Region
End Class
End Namespace
