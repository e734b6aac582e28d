Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveGift As Button
    Friend WithEvents SaveAwardSetting As Button
    Friend WithEvents WinSpaceVal As NumericUpDown
    Friend WithEvents MaxAwardVal As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents TabSaloon As TabPage
    Friend WithEvents CBSaloon As ComboBox
    Friend WithEvents Label33 As Label
    Friend WithEvents DGVTable As DataGridView
    Friend WithEvents TableIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicColTable As DataGridViewTextBoxColumn
    Friend WithEvents DelColTable As DataGridViewButtonColumn
    Friend WithEvents ActiveColTable As DataGridViewCheckBoxColumn
    Friend WithEvents KioskActiveCol As DataGridViewCheckBoxColumn
    Friend WithEvents TableStatusIDCol As DataGridViewTextBoxColumn
    Friend WithEvents SaloonIDColTable As DataGridViewComboBoxColumn
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents DGVSaloon As DataGridView
    Friend WithEvents SaveTable As Button
    Friend WithEvents SaveSaloon As Button
    Friend WithEvents TabSMSPanel As TabPage
    Friend WithEvents FullNamTxtAdd As Button
    Friend WithEvents SMSTableEmptyTxt As TextBox
    Friend WithEvents Label55 As Label
    Friend WithEvents SMSCourierTxt As TextBox
    Friend WithEvents Label50 As Label
    Friend WithEvents OrderingNumTxtAdd As Button
    Friend WithEvents SMSReadyTxt As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents SMSSellTxt As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents NUDLineType As NumericUpDown
    Friend WithEvents Label51 As Label
    Friend WithEvents SMSTrackingButt As Button
    Friend WithEvents CBSMSPanel As ComboBox
    Friend WithEvents SMSCode As TextBox
    Friend WithEvents SMSPass As TextBox
    Friend WithEvents SMSUser As TextBox
    Friend WithEvents CreditButt As Button
    Friend WithEvents CreditTxt As TextBox
End Class
End Namespace
