Namespace RenreNo
Partial Class AddContract
    Inherits System.Windows.Forms.Form

    Friend WithEvents NUD_R_5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_R_4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_R_3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_R_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_R_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Butt_CalSalaryBalance As System.Windows.Forms.Button
    Friend WithEvents Butt_CalHourWage As System.Windows.Forms.Button
    Friend WithEvents DGV_ContractArchives As System.Windows.Forms.DataGridView
    Friend WithEvents Butt_CalInsurance As System.Windows.Forms.Button
    Friend WithEvents Butt_CalInsuranceDeduction As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CB_Month_End As System.Windows.Forms.ComboBox
    Friend WithEvents ContractIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EffectiveDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DueDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DelCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Exit_But As System.Windows.Forms.Button
    Friend WithEvents Txt_TaxDeduction As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Txt_ResponsibilityRight As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Txt_PositionAllowance As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Txt_BasicYears As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Txt_MeritPay As System.Windows.Forms.TextBox
    Friend WithEvents Butt_SetDefualt As System.Windows.Forms.Button
    Friend WithEvents Butt_CalTaxDeduction As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Txt_TPayment As System.Windows.Forms.TextBox
    Friend WithEvents Butt_CalTPayment As System.Windows.Forms.Button
    Friend WithEvents ContractIDColArchive As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaffCodeColArchive As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EffectiveDateColArchive As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegDateColArchive As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UserIDColArchive As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Lb_THour_Week As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CB_Workhouse As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CB_CostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_DailyWages As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label

End Class
End Namespace
