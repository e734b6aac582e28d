Namespace RenreNo
Partial Class MenuReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents Exit_But As System.Windows.Forms.Button
    Friend WithEvents Lb_Tax_Unit As System.Windows.Forms.Label
    Friend WithEvents AddedValueTax As System.Windows.Forms.TextBox
    Friend WithEvents LbTax As System.Windows.Forms.Label
    Friend WithEvents TCancelTxt As System.Windows.Forms.TextBox
    Friend WithEvents TnotPayTxt As System.Windows.Forms.TextBox
    Friend WithEvents LbNotPay As System.Windows.Forms.Label
    Friend WithEvents LbCancel As System.Windows.Forms.Label
    Friend WithEvents TCardTxt As System.Windows.Forms.TextBox
    Friend WithEvents LbCard As System.Windows.Forms.Label
    Friend WithEvents TBoneTxt As System.Windows.Forms.TextBox
    Friend WithEvents LbBone As System.Windows.Forms.Label
    Friend WithEvents TCreditTxt As System.Windows.Forms.TextBox
    Friend WithEvents LbCredit As System.Windows.Forms.Label
    Friend WithEvents TInternetTxt As System.Windows.Forms.TextBox
    Friend WithEvents LbInternet As System.Windows.Forms.Label
    Friend WithEvents CBCompanyPartner As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_companyPartner As System.Windows.Forms.Label
    Friend WithEvents CBTotalReport As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabOrder As System.Windows.Forms.TabPage
    Friend WithEvents CBGood As System.Windows.Forms.ComboBox
    Friend WithEvents CBCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents SearchOrder As System.Windows.Forms.Button
    Friend WithEvents CBPay As System.Windows.Forms.CheckBox
    Friend WithEvents CBNotPay As System.Windows.Forms.CheckBox
    Friend WithEvents CBCancel As System.Windows.Forms.CheckBox
    Friend WithEvents TPriceVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents DateTab As System.Windows.Forms.TabPage
    Friend WithEvents SearchDate As System.Windows.Forms.Button
    Friend WithEvents TabGood As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CBGood3 As System.Windows.Forms.ComboBox
    Friend WithEvents CBGoodType As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CBGood2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBGood1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBElse As System.Windows.Forms.CheckBox
    Friend WithEvents CBVitamineh As System.Windows.Forms.CheckBox
    Friend WithEvents SearchGoods As System.Windows.Forms.Button
    Friend WithEvents CBWorkDate As System.Windows.Forms.CheckBox
    Friend WithEvents LbTCash_Unit As System.Windows.Forms.Label
    Friend WithEvents TCash As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TOrderNumber As System.Windows.Forms.TextBox
    Friend WithEvents Lb_Discount_Unit As System.Windows.Forms.Label
    Friend WithEvents TDiscount As System.Windows.Forms.TextBox
    Friend WithEvents PrintOrder As System.Windows.Forms.Button
    Friend WithEvents Lb_TSell_Unit As System.Windows.Forms.Label
    Friend WithEvents TSell As System.Windows.Forms.TextBox
    Friend WithEvents CBToday As System.Windows.Forms.CheckBox
    Friend WithEvents NowMonthRButt As System.Windows.Forms.RadioButton
End Class
End Namespace
