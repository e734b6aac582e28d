Namespace RenreNo
Partial Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Friend WithEvents CBDetailAccountFacture As ComboBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents CBFactoreType As ComboBox
    Friend WithEvents Label28 As Label
    Friend WithEvents CBSN As CheckBox
    Friend WithEvents RB_Return As RadioButton
    Friend WithEvents CBRegistered As CheckBox
    Friend WithEvents DGVInventory As DataGridView
    Friend WithEvents DGV_SN As DataGridView
    Friend WithEvents StuffID_SN As DataGridViewTextBoxColumn
    Friend WithEvents SNCol_SN As DataGridViewTextBoxColumn
    Friend WithEvents Butt_Export_Excel As Button
    Friend WithEvents Butt_Export_Excel_Recieve As Button
    Friend WithEvents Butt_Reg_Zero As Button
    Friend WithEvents Butt_Excel_Facture As Button
    Friend WithEvents DGVFacture_ As DataGridView
    Friend WithEvents CB_Teammate As CheckBox
    Friend WithEvents StoreIDCol1 As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol1 As DataGridViewTextBoxColumn
    Friend WithEvents IngredientStoreIDCol1 As DataGridViewComboBoxColumn
    Friend WithEvents ActiveCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents RepairCol As DataGridViewCheckBoxColumn
    Friend WithEvents ShowCol As DataGridViewCheckBoxColumn
    Friend WithEvents UserIDsCol As DataGridViewButtonColumn
    Friend WithEvents toUserIDsCol As DataGridViewButtonColumn
    Friend WithEvents Butt_SetInitialValue As Button
    Friend WithEvents Butt_Export_Excel_Purchase As Button
    Friend WithEvents SearchTxtIngredient_Purchase As TextBox
    Friend WithEvents StoreIDCol As DataGridViewTextBoxColumn
    Friend WithEvents StoreTopicCol As DataGridViewTextBoxColumn
    Friend WithEvents InventoryCol As DataGridViewTextBoxColumn
    Friend WithEvents LB_Search As ListBox
    Friend WithEvents CBSpecificStuffInventory As ComboBox
    Friend WithEvents CB_Exit As CheckBox
    Friend WithEvents CB_Enter As CheckBox
    Friend WithEvents CB_Customer As CheckBox
    Friend WithEvents CB_SN_Inventory As CheckBox
    Friend WithEvents CB_WithoutSN As CheckBox
    Friend WithEvents CB_Status As ComboBox
    Friend WithEvents CB_Unzero As CheckBox
    Friend WithEvents CB_Active As CheckBox
    Friend WithEvents Butt_Search_Inventory As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents CB_Repairable As CheckBox
    Friend WithEvents Butt_ColumnSelect As Button
    Friend WithEvents CB_Status_Facture As ComboBox
End Class
End Namespace
