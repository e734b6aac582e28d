Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents CB_Status As System.Windows.Forms.ComboBox
    Friend WithEvents Lab_Status As System.Windows.Forms.Label
    Friend WithEvents DGV_Signs As System.Windows.Forms.DataGridView
    Friend WithEvents Col_SignID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Topic_Sign As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Ima_Sign As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Col_Del_Sign As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Col_Active_Sign As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Radif_ColDoc_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecorderIDCol_Doc As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents IDCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LedgerIDCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DocumentNumberCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReffNumberCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegDateCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DebitCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreditCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceDebitCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceCreditCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BalanceOnlineCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DetailAccountIDCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DetailAccountID1Col_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecordDateCol_Doc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Draft As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EditCol_Doc_Doc As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents VerifyCol_Doc As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Butt_AggregateInvoice As System.Windows.Forms.Button
    Friend WithEvents Butt_SearchSpecial1 As System.Windows.Forms.Button
    Friend WithEvents CB_OfficialInvoiceRegistered As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Draft As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_Porsant As System.Windows.Forms.Button
    Friend WithEvents CB_PSPFacture As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Support As System.Windows.Forms.CheckBox
    Friend WithEvents CB_ActiveStuff As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Buffer As System.Windows.Forms.CheckBox
    Friend WithEvents RB_PayDate As System.Windows.Forms.RadioButton
    Friend WithEvents CB_Marketer As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Marketer As System.Windows.Forms.Label
    Friend WithEvents Radif_Col_Stuff As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FactureID_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Topic_Col_Stuff As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecieveTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StoreIDCol__ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnterNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnterPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnterTPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExiteNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExitPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExitTPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemainNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemainPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemainTPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesCol__ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Radif_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
