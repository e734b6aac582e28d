Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrintButt_Facture As Button
    Friend WithEvents SearchDeatailAccountButt As Button
    Friend WithEvents PrintCodingButt As Button
    Friend WithEvents PrintDetailAccountButt As Button
    Friend WithEvents ClosingAccountButt As Button
    Friend WithEvents OpenningAccountButt As Button
    Friend WithEvents TabPrimarySetting As TabPage
    Friend WithEvents PrimarySettingButt As Button
    Friend WithEvents DGVPrimaryCode As DataGridView
    Friend WithEvents SavePrimaryButt As Button
    Friend WithEvents DGVPrimaryCodeDetail As DataGridView
    Friend WithEvents SavePrimaryDeatailButt As Button
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents ParentDetailAccountIDColPrimaryDetail As DataGridViewComboBoxColumn
    Friend WithEvents RBLedger1 As RadioButton
    Friend WithEvents RBParentLedger1 As RadioButton
    Friend WithEvents RBParentParentLedger1 As RadioButton
    Friend WithEvents CBFactoreType As ComboBox
    Friend WithEvents CB_StoreRegistered As CheckBox
    Friend WithEvents Butt_Payroll As Button
    Friend WithEvents TimerAccounting As Timer
    Friend WithEvents Butt_HeadBreak As Button
    Friend WithEvents LBCost As Label
    Friend WithEvents TabWarehousing As TabPage
    Friend WithEvents DGV_Inventory As DataGridView
    Friend WithEvents Butt_Warehousing As Button
    Friend WithEvents DGV_Stuff As DataGridView
    Friend WithEvents RB_Ingredient As RadioButton
    Friend WithEvents RB_Good As RadioButton
    Friend WithEvents Lb_Inventory As Label
    Friend WithEvents CBStoreInventory As ComboBox
    Friend WithEvents Lb_Topic As Label
End Class
End Namespace
