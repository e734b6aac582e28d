Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGV_Facture As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CBDetailAccount As System.Windows.Forms.ComboBox
    Friend WithEvents TreeView_DetailAccount As System.Windows.Forms.TreeView
    Friend WithEvents Tab_Treasury As System.Windows.Forms.TabPage
    Friend WithEvents RBRecievable As System.Windows.Forms.RadioButton
    Friend WithEvents RBPayable As System.Windows.Forms.RadioButton
    Friend WithEvents Butt_SearchTreasury As System.Windows.Forms.Button
    Friend WithEvents CB_Final_Year_Cheque As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Final_Day_Cheque As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Final_Month_Cheque As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents CB_Initial_Year_Cheque As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Initial_Day_Cheque As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Initial_Month_Cheque As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents SaveChequeButt As System.Windows.Forms.Button
    Friend WithEvents RB_Credit As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cheque As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FactureButt As System.Windows.Forms.Button
    Friend WithEvents ChequeButt As System.Windows.Forms.Button
    Friend WithEvents ProfitandLossButt As System.Windows.Forms.Button
    Friend WithEvents BalanceButt As System.Windows.Forms.Button
    Friend WithEvents CodingsButt As System.Windows.Forms.Button
    Friend WithEvents TabConvert As System.Windows.Forms.TabPage
    Friend WithEvents ConvertButt As System.Windows.Forms.Button
    Friend WithEvents Butt_IncomExpense As System.Windows.Forms.Button
    Friend WithEvents CBYear As System.Windows.Forms.ComboBox
    Friend WithEvents ConvertBuyingGoodtoInventory As System.Windows.Forms.Button
    Friend WithEvents DepreciationButt As Button
    Friend WithEvents SaveTaxButt As Button
    Friend WithEvents ResetDocNumberButt As System.Windows.Forms.Button
End Class
End Namespace
