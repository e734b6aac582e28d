Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents SearchTxtIngredient As System.Windows.Forms.TextBox
    Friend WithEvents Butt_Overhead As System.Windows.Forms.Button
    Friend WithEvents LBSellPrice As System.Windows.Forms.Label
    Friend WithEvents Butt_Excel_Inventory As System.Windows.Forms.Button
    Friend WithEvents Butt_Back_Inventory As System.Windows.Forms.Button
    Friend WithEvents DGV_MainInventory As System.Windows.Forms.DataGridView
    Friend WithEvents CB_Day_Inventory As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Year_Inventory As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Month_Inventory As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Butt_Search_Inventory As System.Windows.Forms.Button
    Friend WithEvents Panel_Facture As System.Windows.Forms.Panel
    Friend WithEvents Butt_Print_Inventory As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CB_Day_Inventory_I As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Month_Inventory_I As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Butt_ExportExcelFactor As System.Windows.Forms.Button
    Friend WithEvents CB_DocRegistered As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Docs As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Store As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Account As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Account As System.Windows.Forms.Label
    Friend WithEvents CB_TreasuryStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_TreasuryStatus As System.Windows.Forms.Label
    Friend WithEvents CBDetailAccountFacture_Treasury As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Butt_Save_Treasury As System.Windows.Forms.Button
    Friend WithEvents RB_Bank As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cash As System.Windows.Forms.RadioButton
    Friend WithEvents DGV_Treasury As System.Windows.Forms.DataGridView
    Friend WithEvents Butt_Cost As System.Windows.Forms.Button
    Friend WithEvents But_Reset As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_DuoDate As System.Windows.Forms.RadioButton

End Class
End Namespace
