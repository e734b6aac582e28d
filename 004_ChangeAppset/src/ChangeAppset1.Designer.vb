Partial Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Btn_FileDel As System.Windows.Forms.Button
    Friend WithEvents Btn_FileAdd As System.Windows.Forms.Button
    Friend WithEvents Btn_Save As System.Windows.Forms.Button
    Friend WithEvents Btn_Clear As System.Windows.Forms.Button
    Friend WithEvents Btn_Del As System.Windows.Forms.Button
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Txt_APLS As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ValueENCR As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ValueCRYPT As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ValueALG As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ValueVAL As System.Windows.Forms.TextBox
    Friend WithEvents Nud_MinTxtLengthVAL As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nud_MinTxtLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_OpenUnEnrypt As System.Windows.Forms.Button
    Friend WithEvents Btn_OpenEncrypt As System.Windows.Forms.Button
    Friend WithEvents Nud_MajorVersion As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nud_MinNumericValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Txt_FileUnEncrypt As System.Windows.Forms.TextBox
    Friend WithEvents Txt_FileEncrypt As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CounterSetup As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CounterPluginsPath As System.Windows.Forms.TextBox
    Friend WithEvents Txt_FileALGpath As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Counter As System.Windows.Forms.TextBox
    Friend WithEvents Btn_CounterDel As System.Windows.Forms.Button
    Friend WithEvents Btn_CounterAdd As System.Windows.Forms.Button
    Friend WithEvents Nud_MinTxtLengthALG As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nud_MajorCounter As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_DelALG As System.Windows.Forms.Button
    Friend WithEvents Btn_AddALG As System.Windows.Forms.Button
    Friend WithEvents Txt_FileList As System.Windows.Forms.TextBox
    Friend WithEvents Txt_File As System.Windows.Forms.TextBox
    Friend WithEvents Nud_MajorLoader As System.Windows.Forms.NumericUpDown
    Friend WithEvents Nud_MinorLoader As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_DelVAL As System.Windows.Forms.Button
    Friend WithEvents Txt_Replacements As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Delimiters As System.Windows.Forms.TextBox
    Friend WithEvents Btn_AddVAL As System.Windows.Forms.Button
End Class
