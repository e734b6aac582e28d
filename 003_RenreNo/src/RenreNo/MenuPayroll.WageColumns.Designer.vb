Namespace RenreNo
Partial Class MenuPayroll
    Inherits System.Windows.Forms.Form

    Friend WithEvents Butt_SaveInclude As System.Windows.Forms.Button
    Friend WithEvents DGV_Tax_Insurance As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Contract As System.Windows.Forms.DataGridView
    Friend WithEvents Butt_ColSelect_C As System.Windows.Forms.Button
    Friend WithEvents Butt_Print_C As System.Windows.Forms.Button
    Friend WithEvents Butt_ExcelExport_C As System.Windows.Forms.Button
    Friend WithEvents Butt_Print_Payslip As System.Windows.Forms.Button
    Friend WithEvents Butt_Show As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CB_CostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents CB_HeadlineCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_FullName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_FullName_Con As System.Windows.Forms.TextBox
    Friend WithEvents RadifCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WageIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContractIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaffCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EditCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents PrintCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents PrintOfficialCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DelCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents UnitNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InsuranceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BasicWageCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DutyHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DutyDoHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LeaveHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LeaveHoursInMonthCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemainLeaveHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VacationHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OvertimeHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MissionHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeductionHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DelayHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkHoursCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WageCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PorsantCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RewardCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroceryRightCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RentRebateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BasicYearsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FamilyAllowanceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildrenAllowanceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FreightAllowanceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddedHoursWageCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MissionWageCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PositionAllowanceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ResponsibilityRightCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SeverancePayCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AdvancePaymentCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LoanCol As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
