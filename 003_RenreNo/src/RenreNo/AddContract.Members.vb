Imports System.ComponentModel
Imports System.Data.SqlClient

Namespace RenreNo
''' <summary>
''' The contract screen's members that its files use and no file holds, written from their callers:
''' the query and its SQL pieces, the cost centres, the texts, the handlers under the names the files
''' call them by, and the contract's save.
''' </summary>
Partial Public Class AddContract
    Inherits System.Windows.Forms.Form

#Region "The query, its error and its SQL pieces"
    Private Shared Function Sql(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private NotInheritable Class sqlcn
        Public Shared Function Execute(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Sql(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared ReadOnly Property LastError As String
            Get
                Return DataAccess.ErrorMessage
            End Get
        End Property
    End Class
    Private Shared ReadOnly Property ErrSQLMsg As String
        Get
            Return DataAccess.ErrorMessage
        End Get
    End Property
    ' The contract list's SQL, in the pieces the delete and the row click join.
    Private Const qolum As String = "UPDATE Contract", Sort As String = "", qcontractid As String = " WHERE ID = '"
    Private Const qRowCount As String = "SELECT * FROM Contract", qStaffcodeyear As String = " WHERE EffectiveYear = ", qAnd As String = " AND ", qStaffcode As String = "StaffCode = "
    Private WhereClause As String
    Private NotInheritable Class DMath
        Public Class Contracts
            Public Const Phase As String = " "
        End Class
        Public Shared ReadOnly Info As New Contracts
        Public Shared Function ToHours(ByVal time As Integer) As Decimal
            Return TimeToDecimal(time)
        End Function
    End Class
    Private NotInheritable Class Helpers
        Public NotInheritable Class TimeCalc
            Public Shared Function Calculate(ByVal time As Integer) As Decimal
                Return TimeToDecimal(time)
            End Function
        End Class
    End Class
    ''' <summary>The staff costs' kinds: which amounts count toward the tax ('sayli') and insurance ('Sotooh') bases.</summary>
    Private ReadOnly Property Dt_Staffcostsayali As DataTable
        Get
            Return Sql("SELECT CostName, PayOrDeduct FROM StaffCosts", True)
        End Get
    End Property
#End Region

#Region "Cost centres, lists and texts"
    Private NotInheritable Class DataBaseManager
        Public Class FilterCostCenters
            Public CenterCode As Integer, CenterName As String, Mahout As Boolean
        End Class
        ''' <summary>The cost centres (Employment); a headline one has no headline above it.</summary>
        Public Shared ReadOnly Property CenterCodeDs As FilterCostCenters()
            Get
                Dim dt As DataTable = Sql("SELECT PostId, PostTitle, HeadlineEmploymentId FROM Employment", True)
                If dt Is Nothing Then Return Nothing
                Return dt.Rows.Cast(Of DataRow).Select(Function(r) New FilterCostCenters With {.CenterCode = r(0), .CenterName = If(r(1) Is DBNull.Value, "", r(1)), .Mahout = r(2) Is DBNull.Value OrElse CType(r(2), Guid) = Guid.Empty}).ToArray()
            End Get
        End Property
        Public Shared Sub EndLoading()
        End Sub
    End Class
    Private NotInheritable Class ValtetecMessenger
        Public NotInheritable Class DT
            Public Const DTName As String = "Title", DTCenterCode As String = "Number", DT_Workhouse As String = "Workhouse", DT_TaxOffice As String = "TaxOffice"
        End Class
    End Class
    Private NotInheritable Class DBM
        Public Shared Function ReadAllData(ByVal table As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Sql("SELECT * FROM [" & table & "]", returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared ReadOnly Property Months As String()
            Get
                Return Functions.MonthNames
            End Get
        End Property
        Public Shared Sub ShowError(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Class
    Private Const iniFN As String = "/"
    Private Const Date_Zero As String = "0"
    ' The program's texts of a refused right (MenuPayroll.GridClicks.vb's).
    Private Const Prb_Access_Denied As String = "شما مجوز ورود در این قسمت ندارید.", Msg_Title As String = "هشدار"
    ' The hidden-string lookup under the names of the message and title tables.
    Private Shared Function Messages(ByVal index As Integer) As String
        Return StringTable.GetString(index)
    End Function
    Private Shared Function Head(ByVal index As Integer) As String
        Return StringTable.GetString(index)
    End Function
    Private Shared Function FieldToString(ByVal value As Object) As String
        Return If(value Is DBNull.Value OrElse value Is Nothing, "", value.ToString())
    End Function
    Private NotInheritable Class PagesNames
        Public Const Contracts As String = "Contracts"
    End Class
    Private Shared Function SetPersonalAccess(ByVal page As String) As Boolean
        Return HasAccess(page)
    End Function
    ''' <summary>The payroll menu this contract is opened in.</summary>
    Private ReadOnly Property Form1 As MenuPayroll
        Get
            Return Application.OpenForms.OfType(Of MenuPayroll)().FirstOrDefault()
        End Get
    End Property
    Private ContractID As Guid
    Private Contract As MenuPayroll.Contract
#End Region

#Region "Handlers under the names the files call them by"
    Private Sub Refresh_Data(ByVal sender As Object, ByVal e As EventArgs)
        Butt_SetDefualt_Click(sender, e)
    End Sub
    Private Sub EnableContract(ByVal dt As DataTable)
        SetContract(dt)
    End Sub
    Private Sub DGVContracts_CellClick(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs)
        DGVContracts_CellContentClick(sender, e)
    End Sub
    Private Sub Exit_But_Click(ByVal sender As Object, ByVal e As EventArgs)
        ExitToolStripMenuItem_Click(sender, e)
    End Sub
    Private Sub DGV_DataError(ByVal sender As DataGridView, ByVal e As DataGridViewDataErrorEventArgs)
        DGVContracts_DataError(sender, e)
    End Sub
    Private Sub Butt_Cal_Click(ByVal sender As Button, ByVal e As EventArgs)
        Calculate(sender, e)
    End Sub
    Private Sub Butt_CalPayment_Click(ByVal sender As Button, ByVal e As EventArgs)
        CalTPayment_Click(sender, e)
    End Sub
    Private Sub TxtPay_Validating(ByVal sender As TextBox, ByVal e As CancelEventArgs) Handles Txt_ChildrenAllowance.Validating, Txt_ComplementaryInsurance.Validating, Txt_ComplementaryInsuranceDeduction.Validating, Txt_FreightAllowance.Validating, Txt_GroceryRight.Validating, Txt_HourlyWages.Validating, Txt_Insurance.Validating, Txt_InsuranceDeduction.Validating, Txt_LoanDeduction.Validating, Txt_MonthlySalary.Validating, Txt_MonthlySalaryBalance.Validating, Txt_OfficialSalary.Validating, Txt_OtherDeductions.Validating, Txt_PromissoryNoteAmount.Validating, Txt_RentRebate.Validating, Txt_SeverancePay.Validating
        Txt_ValidatingDay(sender, e)
    End Sub
    Private Sub TxtPay_KeyPress(ByVal sender As TextBox, ByVal e As KeyPressEventArgs) Handles Txt_ChildrenAllowance.KeyPress, Txt_ComplementaryInsurance.KeyPress, Txt_ComplementaryInsuranceDeduction.KeyPress, Txt_FreightAllowance.KeyPress, Txt_GroceryRight.KeyPress, Txt_HourlyWages.KeyPress, Txt_Insurance.KeyPress, Txt_InsuranceCode.KeyPress, Txt_InsuranceDeduction.KeyPress, Txt_LoanDeduction.KeyPress, Txt_MonthlySalary.KeyPress, Txt_MonthlySalaryBalance.KeyPress, Txt_OfficialSalary.KeyPress, Txt_OtherDeductions.KeyPress, Txt_PersonalCode.KeyPress, Txt_PromissoryNoteAmount.KeyPress, Txt_RentRebate.KeyPress, Txt_SeverancePay.KeyPress
        FamilyAllowanceTxt_KeyPress(sender, e)
    End Sub
    ''' <summary>A weekday is a working day (lime) or not.</summary>
    Private Sub DayofWeek_Click(ByVal sender As Button, ByVal e As EventArgs) Handles DayofWeek1.Click, DayofWeek2.Click, DayofWeek3.Click, DayofWeek4.Click, DayofWeek5.Click, DayofWeek6.Click, DayofWeek7.Click
        Butt_CalToggle_Click(sender, e)
    End Sub
    ''' <summary>The archive of the month's salary shows when the month has one.</summary>
    Private Sub ShowMonthSalary(ByVal dt As DataTable)
        DGV_ContractArchives.Visible = dt IsNot Nothing AndAlso dt.Rows.Count > 0
    End Sub
#End Region

#Region "The contract's save"
    ''' <summary>
    ''' Saves the contract as the form holds it (a new one, or the one loaded): its months in Year,
    ''' amounts, factors and leave, and its week (WorkPlan: byte 0 the working days' bits, then the
    ''' start, finish, overtime, D and rest times of the seven days in tenths); then lists the staff
    ''' member's contracts of the year again.
    ''' </summary>
    Private Sub SaveButt_Contract_Click(sender As Object, e As EventArgs) Handles SaveButt_Contract.Click
        If CB_Month.SelectedIndex < 0 OrElse CB_Month_End.SelectedIndex < CB_Month.SelectedIndex Then Exit Sub
        Dim days As Button() = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
        Dim times As NumericUpDown() = {NUD_I_1, NUD_I_2, NUD_I_3, NUD_I_4, NUD_I_5, NUD_I_6, NUD_I_7, NUD_F_1, NUD_F_2, NUD_F_3, NUD_F_4, NUD_F_5, NUD_F_6, NUD_F_7,
            NUD_O_1, NUD_O_2, NUD_O_3, NUD_O_4, NUD_O_5, NUD_O_6, NUD_O_7, NUD_D_1, NUD_D_2, NUD_D_3, NUD_D_4, NUD_D_5, NUD_D_6, NUD_D_7, NUD_R_1, NUD_R_2, NUD_R_3, NUD_R_4, NUD_R_5, NUD_R_6, NUD_R_7}
        Dim plan(35) As Byte
        For d As Integer = 0 To 6
            If days(d).BackColor = Color.Lime Then plan(0) += CByte(2 ^ d)
        Next
        For i As Integer = 0 To times.Length - 1
            plan(i + 1) = CByte(times(i).Value * 10)
        Next
        Dim n = Function(box As TextBox) CInt(Val(box.Text.Replace(",", "")))
        Dim orNull = Function(v As Object) If(v, DBNull.Value)
        Dim first As Integer = CB_Month.SelectedIndex + 1, last As Integer = CB_Month_End.SelectedIndex + 1
        Dim values As New Dictionary(Of String, Object) From {
            {"StaffCode", StaffCode}, {"EffectiveYear", Year}, {"EffectiveMonth", first}, {"DueYear", Year}, {"DueMonth", last},
            {"EffectiveDate", Year * 100 + first}, {"DueDate", Year * 100 + last}, {"RegDate", TimeNow}, {"IsEnable", True},
            {"MonthlySalary", n(Txt_MonthlySalary)}, {"MonthlySalaryBalance", n(Txt_MonthlySalaryBalance)}, {"OtherBenefits", 0}, {"OtherDeductions", n(Txt_OtherDeductions)},
            {"RentRebate", n(Txt_RentRebate)}, {"BasicYears", n(Txt_BasicYears)}, {"PositionAllowance", n(Txt_PositionAllowance)}, {"ResponsibilityRight", n(Txt_ResponsibilityRight)},
            {"FamilyAllowance", n(Txt_FamilyAllowance)}, {"ChildrenAllowance", n(Txt_ChildrenAllowance)}, {"MeritPay", n(Txt_MeritPay)}, {"FreightAllowance", n(Txt_FreightAllowance)},
            {"GroceryRight", n(Txt_GroceryRight)}, {"HourlyWages", n(Txt_HourlyWages)}, {"DailyWages", n(Txt_DailyWages)}, {"SeverancePay", n(Txt_SeverancePay)},
            {"LoanDeduction", n(Txt_LoanDeduction)}, {"InsuranceDeduction", n(Txt_InsuranceDeduction)}, {"Insurance", n(Txt_Insurance)}, {"ComplementaryInsurance", n(Txt_ComplementaryInsurance)},
            {"TaxDeduction", n(Txt_TaxDeduction)}, {"OfficialSalary", n(Txt_OfficialSalary)}, {"OfficialJobAllowance", n(Txt_OfficialJobAllowance)},
            {"ComplementaryInsuranceDeduction", n(Txt_ComplementaryInsuranceDeduction)}, {"PromissoryNoteAmount", n(Txt_PromissoryNoteAmount)},
            {"DelayFactor", NUD_DelayFactor.Value * 10}, {"MissionFactor", NUD_MissionFactor.Value * 10}, {"OvertimeFactor", NUD_OvertimeFactor.Value * 10},
            {"LeaveClearanceInMonth", NUD_LeaveClearanceInMonth.Value}, {"LeaveBalance", NUD_LeaveBalance.Value}, {"WorkPlan", plan}, {"JobPosition", Txt_JobPosition.Text},
            {"WorkhouseID", orNull(CB_Workhouse.SelectedValue)}, {"MedicalInsuranceID", orNull(CB_TaxOffice.SelectedValue)},
            {"CostCenterID", orNull(CB_CostCenter.SelectedValue)}, {"HeadlineCostCenterID", orNull(CB_HeadlineCostCenter.SelectedValue)}}
        Dim isNew As Boolean = ContractID = Guid.Empty
        Dim text As String = If(isNew, "INSERT INTO Contract (ID, " & String.Join(", ", values.Keys) & ") VALUES (@ID, @" & String.Join(", @", values.Keys) & ")",
                                "UPDATE Contract SET " & String.Join(", ", values.Keys.Select(Function(k) k & " = @" & k)) & " WHERE ID = @ID")
        Dim parameters As List(Of SqlParameter) = values.Select(Function(v) New SqlParameter("@" & v.Key, v.Value)).ToList()
        parameters.Add(New SqlParameter("@ID", If(isNew, Guid.NewGuid(), ContractID)))
        If ExecuteQuery(text, False, True, True, 30UI, False, True, parameters.ToArray()) Then
            DGVContracts.DataSource = ExecuteQuery("SELECT * FROM Contract WHERE IsEnable = 1 AND EffectiveYear = @Year AND StaffCode = @StaffCode", True, True, True, 30UI, False, True, {New SqlParameter("@Year", Year), New SqlParameter("@StaffCode", StaffCode)})
        End If
    End Sub
#End Region
End Class

''' <summary>A time of the contract's week as the form keeps it (hhm: hours and tens of minutes, 173 for 17:30) in tenths of an hour (175).</summary>
Friend Module WorkPlanTime
    Public Function TimeToDecimal(ByVal time As Integer) As Decimal
        Return (time \ 10) * 10 + (time Mod 10) * 10D / 6
    End Function
End Module
End Namespace
