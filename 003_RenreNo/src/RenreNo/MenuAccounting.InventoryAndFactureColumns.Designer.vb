Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents Price_First_Col As DataGridViewTextBoxColumn
    Friend WithEvents TPrice_First_Col As DataGridViewTextBoxColumn
    Friend WithEvents Quantity_In_Col As DataGridViewTextBoxColumn
    Friend WithEvents Price_In_Col As DataGridViewTextBoxColumn
    Friend WithEvents TPrice_In_Col As DataGridViewTextBoxColumn
    Friend WithEvents Quantity_Ready_Col As DataGridViewTextBoxColumn
    Friend WithEvents Price_Ready_Col As DataGridViewTextBoxColumn
    Friend WithEvents TPrice_Ready_Col As DataGridViewTextBoxColumn
    Friend WithEvents Quantity_Out_Col As DataGridViewTextBoxColumn
    Friend WithEvents Price_Out_Col As DataGridViewTextBoxColumn
    Friend WithEvents TPrice_Out_Col As DataGridViewTextBoxColumn
    Friend WithEvents Quantity_Now_Col As DataGridViewTextBoxColumn
    Friend WithEvents Price_Now_Col As DataGridViewTextBoxColumn
    Friend WithEvents TPrice_Now_Col As DataGridViewTextBoxColumn
    Friend WithEvents Radif_Col_MainInventory As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDCol As DataGridViewTextBoxColumn
    Friend WithEvents Topic_Col_MainInventory As DataGridViewTextBoxColumn
    Friend WithEvents FirstInventoryCol As DataGridViewTextBoxColumn
    Friend WithEvents EnterInventoryCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_TotalInventory As DataGridViewTextBoxColumn
    Friend WithEvents ExitInventoryCol As DataGridViewTextBoxColumn
    Friend WithEvents InventoryCol As DataGridViewTextBoxColumn
    Friend WithEvents CalCol As DataGridViewButtonColumn
    Friend WithEvents ProduceCol As DataGridViewButtonColumn
    Friend WithEvents CB_Guaranty As CheckBox
    Friend WithEvents CB_DeliverDate As CheckBox
    Friend WithEvents CB_Contradiction As CheckBox
    Friend WithEvents CB_InsuranceDeposite As CheckBox
    Friend WithEvents CB_Prereceived As CheckBox
    Friend WithEvents CB_Official_Treasury As CheckBox
    Friend WithEvents CB_Cancel_ As CheckBox
    Friend WithEvents CB_BankAccount As CheckBox
    Friend WithEvents Txt_InvoiceNumber As TextBox
    Friend WithEvents CB_Staff As CheckBox
    Friend WithEvents RB_InvoiceDate As RadioButton
    Friend WithEvents TabControl_Factures As TabControl
    Friend WithEvents TP_Facture As TabPage
    Friend WithEvents Radif_Col_Facture As DataGridViewTextBoxColumn
    Friend WithEvents FactureNumberInYearCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_SelFacture As DataGridViewCheckBoxColumn
    Friend WithEvents FactureNumberInMonthCol As DataGridViewTextBoxColumn
    Friend WithEvents FactureNumberCol As DataGridViewTextBoxColumn
    Friend WithEvents FactureTimeCol As DataGridViewTextBoxColumn
    Friend WithEvents FactureDateCol As DataGridViewTextBoxColumn
    Friend WithEvents PersonalIDCol_Factore As DataGridViewComboBoxColumn
    Friend WithEvents DescriptionCol As DataGridViewTextBoxColumn
    Friend WithEvents FactureIDCol As DataGridViewTextBoxColumn
    Friend WithEvents PaymentsCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_InvoiceID As DataGridViewTextBoxColumn
    Friend WithEvents TaxCol As DataGridViewTextBoxColumn
    Friend WithEvents TTaxCol As DataGridViewTextBoxColumn
    Friend WithEvents TaxesCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountPersCol As DataGridViewTextBoxColumn
    Friend WithEvents PPriceCol As DataGridViewTextBoxColumn
    Friend WithEvents TPriceCol As DataGridViewTextBoxColumn
    Friend WithEvents PayBillCostCol As DataGridViewTextBoxColumn
    Friend WithEvents StuffIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents NumbersCol As DataGridViewTextBoxColumn
End Class
End Namespace
