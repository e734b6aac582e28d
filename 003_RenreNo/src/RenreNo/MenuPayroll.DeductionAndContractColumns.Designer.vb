Namespace RenreNo
Partial Class MenuPayroll
    Inherits System.Windows.Forms.Form

    Friend WithEvents MeritPayCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LeaveBalanceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OtherBenefitsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemainingBeforePlus_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalBenefitsIncludedInsuranceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalBenefitsIncludedTaxCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalBenefitsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeductionHoursWageCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeductionDelay_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AdvancePaymentDeductionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LoanDeductionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InsuranceDeductionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ComplementaryInsuranceDeductionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxDeductionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OtherDeductionsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemainingBeforeMinus_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDeductionsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Insurance23Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetPayCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Payment1_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Payment2_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OfficialSalary_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OfficialJobAllowance_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NetOfficialSalary_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UserIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmailCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HourlyWagesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DailyWagesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Item_ID_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Topic_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Select_Tax_Col As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Select_Insurance_Col As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ActiveCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Payment1Col As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Payment2Col As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Payslip_OfficialCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DB_FieldName_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Butt_Save_EmailSetting As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Txt_UserName As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Txt_Email As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NUD_LeaveHuorseInYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadifCol_C As DataGridViewTextBoxColumn
    Friend WithEvents ContractIDCol_C As DataGridViewTextBoxColumn
    Friend WithEvents StaffCodeCol_C As DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol_C As DataGridViewTextBoxColumn
    Friend WithEvents EditCol_C As DataGridViewButtonColumn
    Friend WithEvents PrintCol_C As DataGridViewButtonColumn
    Friend WithEvents DelCol_C As DataGridViewButtonColumn
    Friend WithEvents RegdateCol_C As DataGridViewTextBoxColumn
    Friend WithEvents EffectiveDateCol_C As DataGridViewTextBoxColumn
    Friend WithEvents DueDateCol_C As DataGridViewTextBoxColumn
    Friend WithEvents InsuranceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents ComplementaryInsuranceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents GroceryRightCol_C As DataGridViewTextBoxColumn
End Class
End Namespace
