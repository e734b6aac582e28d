Namespace RenreNo
Partial Class AddWage
    Inherits System.Windows.Forms.Form

    Friend WithEvents Txt_StaffName As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PrintButt As Button
    Friend WithEvents SaveButt As Button
    Friend WithEvents Label69 As Label
    Friend WithEvents Txt_SeverancePay As TextBox
    Friend WithEvents Label68 As Label
    Friend WithEvents Txt_AdvancePayment As TextBox
    Friend WithEvents Label66 As Label
    Friend WithEvents Txt_Reward As TextBox
    Friend WithEvents Label65 As Label
    Friend WithEvents Txt_LoanDeduction As TextBox
    Friend WithEvents Label61 As Label
    Friend WithEvents Txt_ComplementaryInsuranceDeduction As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents Txt_InsuranceDeduction As TextBox
    Friend WithEvents Label59 As Label
    Friend WithEvents Txt_DeductionHours As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Txt_OvertimeHours As TextBox
    Friend WithEvents Label54 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Txt_RemainLeaveHours As TextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents Txt_DutyHours As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents NUD_VacationHours As NumericUpDown
    Friend WithEvents Label43 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents NUD_DelayHours As NumericUpDown
    Friend WithEvents Label41 As Label
    Friend WithEvents NUD_WorkHours As NumericUpDown
    Friend WithEvents Label40 As Label
    Friend WithEvents NUD_MissionHours As NumericUpDown
    Friend WithEvents Label31 As Label
    Friend WithEvents NUD_LeaveHours As NumericUpDown
    Friend WithEvents Label30 As Label
    Friend WithEvents CB_Month As ComboBox
    Friend WithEvents Txt_OtherBenefits As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Txt_FreightAllowance As TextBox
    Friend WithEvents Label24 As Label
End Class
End Namespace
