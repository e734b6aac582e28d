Namespace RenreNo
Partial Class BalanceSheet
    Inherits System.Windows.Forms.Form

    Friend WithEvents Butt_ClearDetail1 As Button
    Friend WithEvents Butt_ClearDetail2 As Button
    Friend WithEvents Butt_ClearLedger As Button
    Friend WithEvents Butt_ClearParentCode As Button
    Friend WithEvents CB_IAccount As CheckBox
    Friend WithEvents CBParentParentCode As SergeUtils.EasyCompletionComboBox
    Friend WithEvents Txt_DocDes As TextBox
    Friend WithEvents CBDetailAccounts2 As ComboBox
    Friend WithEvents Label39 As Label
    Friend WithEvents CBParentDetail As ComboBox
    Friend WithEvents ExportExcellButt As Button
    Friend WithEvents RefreshButt As Button
    Friend WithEvents CB_Final_Year As ComboBox
    Friend WithEvents CB_Final_Day As ComboBox
    Friend WithEvents CB_Final_Month As ComboBox

    Friend WithEvents CB_Initial_Day As ComboBox
    Friend WithEvents CBParentCode As ComboBox
    Friend WithEvents CBDetailAccounts1 As ComboBox
    Friend WithEvents CBLedger As ComboBox
    Friend WithEvents SearchDocButt As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents DocumentNumberTxt As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents RBArticle As RadioButton
    Friend WithEvents RBTotalTotally As RadioButton
    Friend WithEvents RBDetail As RadioButton
    Friend WithEvents RBTotalBalance As RadioButton
    Friend WithEvents RBLedger As RadioButton
    Friend WithEvents CB_Initial_Year As ComboBox
    Friend WithEvents CB_Initial_Month As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents LbDocNum As Label
End Class
End Namespace
