Namespace RenreNo
Partial Class AddDocs
    Inherits System.Windows.Forms.Form


    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CBYear As System.Windows.Forms.ComboBox
    Friend WithEvents CBDay As System.Windows.Forms.ComboBox
    Friend WithEvents CBMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DocumentNumberTxt As System.Windows.Forms.TextBox
    Friend WithEvents DGVDoc As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BalanceDebitTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TotalDebitTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TotalCreditTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DesTxt As System.Windows.Forms.TextBox
    Friend WithEvents BalanceCreditTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NexDocButt As System.Windows.Forms.Button
    Friend WithEvents PreDocButt As System.Windows.Forms.Button
    Friend WithEvents RecordDateTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents VerifyDateTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents VerifierTxt As System.Windows.Forms.TextBox
    Friend WithEvents RecorderTxt As System.Windows.Forms.TextBox
    Friend WithEvents VerifyButt As System.Windows.Forms.Button
    Friend WithEvents DelButt As System.Windows.Forms.Button
    Friend WithEvents PrintButt As System.Windows.Forms.Button
    Friend WithEvents Butt_Copy As System.Windows.Forms.Button
    Friend WithEvents Butt_Paste As System.Windows.Forms.Button
    Friend WithEvents Butt_ExportExcel As System.Windows.Forms.Button
    Friend WithEvents Butt_Close As System.Windows.Forms.Button
    Friend WithEvents Timer_Exit As System.Windows.Forms.Timer
    Friend WithEvents DGV_DocArchives As System.Windows.Forms.DataGridView
    Friend WithEvents Butt_FinalEddition As System.Windows.Forms.Button
    Friend WithEvents DocumentIDColArchive As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecordDateTimeColArchive As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecorderIDColArchive As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CBSort As System.Windows.Forms.CheckBox
End Class
End Namespace
