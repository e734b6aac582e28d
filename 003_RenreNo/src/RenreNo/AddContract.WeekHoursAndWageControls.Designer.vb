Namespace RenreNo
Partial Class AddContract
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label2 As Label
    Friend WithEvents FullNameTxt As TextBox
    Friend WithEvents NUD_OvertimeFactor As NumericUpDown
    Friend WithEvents Label27 As Label
    Friend WithEvents NUD_F_7 As NumericUpDown
    Friend WithEvents NUD_I_7 As NumericUpDown
    Friend WithEvents NUD_F_6 As NumericUpDown
    Friend WithEvents NUD_I_6 As NumericUpDown
    Friend WithEvents NUD_F_5 As NumericUpDown
    Friend WithEvents NUD_I_5 As NumericUpDown
    Friend WithEvents NUD_F_4 As NumericUpDown
    Friend WithEvents NUD_I_4 As NumericUpDown
    Friend WithEvents NUD_F_3 As NumericUpDown
    Friend WithEvents NUD_I_3 As NumericUpDown
    Friend WithEvents NUD_F_2 As NumericUpDown
    Friend WithEvents NUD_I_2 As NumericUpDown
    Friend WithEvents NUD_F_1 As NumericUpDown
    Friend WithEvents NUD_I_1 As NumericUpDown
    Friend WithEvents DayofWeek7 As Button
    Friend WithEvents DayofWeek6 As Button
    Friend WithEvents DayofWeek5 As Button
    Friend WithEvents DayofWeek4 As Button
    Friend WithEvents DayofWeek3 As Button
    Friend WithEvents DayofWeek2 As Button
    Friend WithEvents DayofWeek1 As Button
    Friend WithEvents Txt_MonthlySalary As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Txt_HourlyWages As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Txt_PersonalCode As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Txt_InsuranceCode As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents NUD_DelayFactor As NumericUpDown
    Friend WithEvents Label34 As Label
    Friend WithEvents NUD_MissionFactor As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents NUD_O_7 As NumericUpDown
    Friend WithEvents NUD_O_6 As NumericUpDown
    Friend WithEvents NUD_O_5 As NumericUpDown
    Friend WithEvents NUD_O_4 As NumericUpDown
    Friend WithEvents NUD_O_3 As NumericUpDown
    Friend WithEvents NUD_O_2 As NumericUpDown
    Friend WithEvents NUD_O_1 As NumericUpDown
    Friend WithEvents NUD_D_7 As NumericUpDown
    Friend WithEvents NUD_D_6 As NumericUpDown
    Friend WithEvents NUD_D_5 As NumericUpDown
    Friend WithEvents NUD_D_4 As NumericUpDown
    Friend WithEvents NUD_D_3 As NumericUpDown
    Friend WithEvents NUD_D_2 As NumericUpDown
    Friend WithEvents NUD_D_1 As NumericUpDown
End Class
End Namespace
