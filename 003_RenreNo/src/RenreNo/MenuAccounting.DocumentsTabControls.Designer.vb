Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents RB_RegDate As System.Windows.Forms.RadioButton
    Friend WithEvents Tab_Doc As System.Windows.Forms.TabPage
    Friend WithEvents TabControl_Docs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Docs As System.Windows.Forms.TabPage
    Friend WithEvents Butt_Doc As System.Windows.Forms.Button
    Friend WithEvents DGVDoc_Doc As System.Windows.Forms.DataGridView
    Friend WithEvents Txt_DocDes_Doc As Windows.Forms.TextBox
    Friend WithEvents Butt_ExportExcell_Doc As System.Windows.Forms.Button
    Friend WithEvents RefreshButt_Doc As System.Windows.Forms.Button
    Friend WithEvents CB_Final_Year_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Final_Month_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents SearchDocButt_Doc As System.Windows.Forms.Button
    Friend WithEvents DocumentNumberTxt_Doc As Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents LbDocNum_Doc As System.Windows.Forms.Label
    Friend WithEvents Txt_DocNo_F_Doc As Windows.Forms.TextBox
    Friend WithEvents Txt_DocNo_I_Doc As Windows.Forms.TextBox
    Friend WithEvents AddDocsButt_Doc As System.Windows.Forms.Button
    Friend WithEvents CBDetailAccounts2_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CBParentDetail_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents CBParentCode_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents CBParentParentCode_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents CBDetailAccounts1_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents CBLedger_Doc As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents PrintButtLedger_Doc As System.Windows.Forms.Button
    Friend WithEvents PrintButt_Doc As System.Windows.Forms.Button
    Friend WithEvents Panel1_Doc As System.Windows.Forms.Panel
    Friend WithEvents BalanceCreditTxt_Doc As System.Windows.Forms.TextBox
    Friend WithEvents BalanceDebitTxt_Doc As System.Windows.Forms.TextBox
    Friend WithEvents TotalDebitTxt_Doc As System.Windows.Forms.TextBox
    Friend WithEvents TotalCreditTxt_Doc As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
End Class
End Namespace
