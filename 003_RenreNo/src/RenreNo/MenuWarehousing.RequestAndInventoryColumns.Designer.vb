Namespace RenreNo
Partial Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lb_Status As Label
    Friend WithEvents CB_Status_Facture_ As ComboBox
    Friend WithEvents Label29 As Label
    Friend WithEvents CBDetailAccountFacture_ As ComboBox
    Friend WithEvents CB_Aggregate As CheckBox
    Friend WithEvents CB_Predict As CheckBox
    Friend WithEvents CL_Status As CheckedListBox
    Friend WithEvents CL_Status_Facture As CheckedListBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents CB_toStore_Request As ComboBox
    Friend WithEvents CB_fromStore_Request As ComboBox
    Friend WithEvents DGV_PurchaseOrder As DataGridView
    Friend WithEvents Butt_Reset_Request As Button
    Friend WithEvents CB_NotRegister As CheckBox
    Friend WithEvents CB_Register As CheckBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents Col_IngredientID_Request As DataGridViewTextBoxColumn
    Friend WithEvents Col_PurchaseOrderID_ As DataGridViewTextBoxColumn
    Friend WithEvents Col_ReceiveID_Request As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Quantity_Request As DataGridViewTextBoxColumn
    Friend WithEvents Col_FromStoreID_Request_ As DataGridViewTextBoxColumn
    Friend WithEvents Col_ToStoreID_Request_ As DataGridViewTextBoxColumn
    Friend WithEvents Col_Transfer As DataGridViewButtonColumn
    Friend WithEvents Col_Register_Request As DataGridViewCheckBoxColumn
    Friend WithEvents Col_DueDate_Request As DataGridViewTextBoxColumn
    Friend WithEvents Col_Des As DataGridViewTextBoxColumn
    Friend WithEvents Col_PurchaseOrderID As DataGridViewTextBoxColumn
    Friend WithEvents Date_Col As DataGridViewTextBoxColumn
    Friend WithEvents Time_Col As DataGridViewTextBoxColumn
    Friend WithEvents Col_RecorderID_Request As DataGridViewTextBoxColumn
    Friend WithEvents Col_FullName_Request As DataGridViewTextBoxColumn
    Friend WithEvents Col_fromStoreID_Request As DataGridViewComboBoxColumn
    Friend WithEvents Col_toStoreID As DataGridViewComboBoxColumn
    Friend WithEvents RadifCol As DataGridViewTextBoxColumn
    Friend WithEvents IngredientIDCol2 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Topic_Request As DataGridViewTextBoxColumn
    Friend WithEvents UnitIDCol2 As DataGridViewComboBoxColumn
    Friend WithEvents PriceCol2 As DataGridViewTextBoxColumn
    Friend WithEvents QuantityCol2 As DataGridViewTextBoxColumn
    Friend WithEvents BarcodeCol2 As DataGridViewTextBoxColumn
    Friend WithEvents Butt_ImportInventory As Button
    Friend WithEvents Col_Radif As DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDIDCol_ As DataGridViewComboBoxColumn
    Friend WithEvents TopicCol_ As DataGridViewTextBoxColumn
    Friend WithEvents QuantityCol_ As DataGridViewTextBoxColumn
    Friend WithEvents RealQuantityCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol_ As DataGridViewTextBoxColumn
    Friend WithEvents Col_NominalPrice As DataGridViewTextBoxColumn
    Friend WithEvents BarcodeCol_ As DataGridViewTextBoxColumn
    Friend WithEvents BarImageCol_ As DataGridViewImageColumn
    Friend WithEvents DesCol_ As DataGridViewTextBoxColumn
End Class
End Namespace
