Namespace RenreNo
Partial Class MenuPayroll
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Exit_But As System.Windows.Forms.Button
    Friend WithEvents Tab_SalaryList As TabPage
    Friend WithEvents SalaryListButt As Button
    Friend WithEvents StuffButt As Button
    Friend WithEvents Tab_PrimarySetting As TabPage
    Friend WithEvents PrimarySettingButt As Button
    Friend WithEvents Tab_Staff As TabPage
    Friend WithEvents DGVStaff As DataGridView
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents DGV_Wages As DataGridView
    Friend WithEvents Label29 As Label
    Friend WithEvents CB_Month As ComboBox
    Friend WithEvents Butt_Next As Button
    Friend WithEvents Butt_Pre As Button
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Lab_1 As Label
    Friend WithEvents Lab_0 As Label
    Friend WithEvents Text_Year As TextBox
    Friend WithEvents Text_Month As TextBox
    Friend WithEvents Butt_Save_WorkDays As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents CB_Staff As ComboBox
    Friend WithEvents DGV_Staff_Function As DataGridView
    Friend WithEvents Butt_Add As Button
    Friend WithEvents IDCol As DataGridViewTextBoxColumn
    Friend WithEvents DetailAccountIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents InsuranceCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents StartWorkDateCol As DataGridViewTextBoxColumn
    Friend WithEvents StartInsuranceDateCol As DataGridViewTextBoxColumn
    Friend WithEvents IDCol_Function As DataGridViewTextBoxColumn
    Friend WithEvents DetailAccountIDCol_Function As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol_Function As DataGridViewTextBoxColumn
    Friend WithEvents StartInsuranceDateCol_Function As DataGridViewTextBoxColumn
    Friend WithEvents StartWorkDateCol_Function As DataGridViewTextBoxColumn
    Friend WithEvents InsuranceCodeCol_Function As DataGridViewTextBoxColumn
    Friend WithEvents Butt_ExcelExport As Button
    Friend WithEvents Butt_Print As Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Butt_ColSelect As Button
End Class
End Namespace
