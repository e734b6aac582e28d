' Declares two value-type records, nested in the payroll form, that group the fields of a
' per-staff wage statement and of an employment contract. Neither structure has members beyond
' public fields, so any validation or calculation happens in the code that fills or reads them.
' Because both are structures, assigning one to a variable or passing it ByVal copies its fields,
' and changes to the copy do not reach the original.
Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits Form

#Region "Declarations"

    ''' <summary>
    ''' Money fields here mix ULong and Integer, and ULong cannot hold a negative value, so
    ''' arithmetic across them needs conversions. With Visual Basic's default overflow checking, a
    ''' result below zero stored into a ULong raises an overflow error.
    ''' </summary>
    Public Structure Wage
        Public StaffName As String
        Public Month As String
        Public WageID As Guid
        Public ContractID As Guid
        Public StaffCode As Integer
        Public StaffMelliCode As String
        ''' <summary>
        ''' RegDate and Date are plain Integers rather than DateTime values, so comparing or sorting
        ''' them uses ordinary integer order.
        ''' </summary>
        Public RegDate As Integer
        Public [Date] As Integer
        Public WorkHours As Decimal
        Public LeaveHours As Decimal
        Public LeaveHoursInMonth As Decimal
        Public RemainLeaveHours As Decimal
        Public MissionHours As Decimal
        Public VacationHours As Decimal
        Public DeductionHours As Decimal
        Public OvertimeHours As Decimal
        Public DelayHours As Decimal
        Public DutyHours As Decimal
        Public RestHours As Decimal
        Public ac As ULong
        Public NetPay As ULong
        Public Reward As ULong
        Public leaveBalance As Integer
        Public Porsant As ULong
        Public RentRebate As Integer

        Public BasicYears As Integer
        Public ResponsibilityRight As Integer
        Public PositionAllowance As Integer
        Public FamilyAllowance As Integer
        Public ChildrenAllowance As Integer
        Public FreightAllowance As Integer

        Public GroceryRight As Integer
        Public SeverancePay As Integer
        Public AdvancePayment As ULong
        Public AdvancePaymentDeduction As Integer
        Public LoanDeduction As Integer
        Public Loan As Integer
        Public InsuranceDeduction As Integer
        Public InsuranceEmployer As Integer
        Public TaxDeduction As Integer
        Public ComplementaryInsuranceDeduction As Integer
        Public MeritPay As ULong
        Public OtherDeductions As Integer
        Public OtherBenefits As ULong
        Public OfficialSalary As Integer
        Public OfficialJobAllowance As Integer
        Public Email As String
        ''' <summary>
        ''' Remaining is the only signed 64-bit field, so unlike the ULong amounts it can hold a
        ''' negative balance.
        ''' </summary>
        Public Remaining As Long
    End Structure

    ''' <summary>
    ''' Every amount here is an Integer, so moving MeritPay or OtherBenefits into the matching ULong
    ''' fields of Wage needs a conversion that throws for negative values.
    ''' </summary>
    Public Structure Contract
        Public ID As Guid
        Public StaffCode As Integer
        Public Regdate As Integer
        Public EffectiveDate As Integer
        Public DueDate As Integer
        Public Insurance As Integer
        Public ComplementaryInsurance As Integer
        Public RentRebate As Integer

        Public BasicYears As Integer
        Public ResponsibilityRight As Integer
        Public PositionAllowance As Integer
        Public FamilyAllowance As Integer
        Public ChildrenAllowance As Integer
        Public FreightAllowance As Integer

        Public GroceryRight As Integer
        Public SeverancePay As Integer

        Public LoanDeduction As Integer
        Public InsuranceDeduction As Integer
        Public TaxDeduction As Integer
        Public ComplementaryInsuranceDeduction As Integer
        Public MeritPay As Integer
        Public OtherDeductions As Integer
        Public OtherBenefits As Integer
        Public MonthlySalary As Integer
        Public MonthlySalaryBalance As Integer
        Public OfficialSalary As Integer
        Public OfficialJobAllowance As Integer
        Public WeeklySalaries As Integer
        Public DailyWages As Integer
        Public HourlyWages As Integer
        ''' <summary>
        ''' The three factors are Decimal, so fractional multipliers keep exact base-10 precision.
        ''' </summary>
        Public DelayFactor As Decimal
        Public MissionFactor As Decimal
        Public OvertimeFactor As Decimal
        Public LeaveClearanceInMonth As Integer
        Public LeaveInWeek As Integer
        ''' <summary>
        ''' WorkPlan is an array, a reference type, so copying a Contract copies only the reference,
        ''' and both copies share the same bytes.
        ''' </summary>
        Public WorkPlan As Byte()
        Public PromissoryNoteAmount As Integer
        Public CostCenterID As Integer
        Public HeadlineCostCenterID As Integer
        Public WorkhouseID As Integer

        Public LeaveBalance As Integer
        Public JobPosition As String
    End Structure

#End Region

End Class
End Namespace
