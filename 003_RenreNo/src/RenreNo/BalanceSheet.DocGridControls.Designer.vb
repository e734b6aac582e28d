Namespace RenreNo
Partial Class BalanceSheet
    Inherits System.Windows.Forms.Form

    Friend WithEvents RB_ProfitandLoss As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Balance As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Txt_DocNo_F As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DocNo_I As System.Windows.Forms.TextBox
    Friend WithEvents CB_SixCol As System.Windows.Forms.CheckBox
    Friend WithEvents CB_TempAccount As System.Windows.Forms.CheckBox
    Friend WithEvents CB_FAccount As System.Windows.Forms.CheckBox
    Friend WithEvents GB_Detail As System.Windows.Forms.GroupBox
    Friend WithEvents RBDetail2 As System.Windows.Forms.RadioButton
    Friend WithEvents RBDetail1 As System.Windows.Forms.RadioButton
    Friend WithEvents BackDocButt As System.Windows.Forms.Button
    Friend WithEvents DGVDoc As System.Windows.Forms.DataGridView
    Friend WithEvents PrintButt As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BalanceCreditTxt As System.Windows.Forms.TextBox
    Friend WithEvents BalanceDebitTxt As System.Windows.Forms.TextBox
    Friend WithEvents TotalDebitTxt As System.Windows.Forms.TextBox
    Friend WithEvents TotalCreditTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Sum As System.Windows.Forms.TextBox
    Friend WithEvents LB_Search As System.Windows.Forms.ListBox
    Friend WithEvents Butt_Close As System.Windows.Forms.Button
    Friend WithEvents Radif_ColDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecorderIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents IDCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LedgerIDCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DocumentNumberCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReffNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegDateCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecordDateCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DebitCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreditCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceOnlineCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Opening_Debit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Opening_Credit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceDebitCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceCreditCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DetailAccountIDCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DetailAccountID1Col2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EditCol_Doc As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents CB_Manual As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_OpeningCredit As System.Windows.Forms.TextBox
    Friend WithEvents Txt_OpeningDebit As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
End Namespace
