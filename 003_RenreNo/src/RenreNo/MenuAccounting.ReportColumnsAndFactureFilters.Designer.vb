Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents GoodID_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Topic_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecieveDate_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cost_Number_Col_Reort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cost_Price_Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cost_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDate_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Number_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Price_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalPrice_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remain_Number As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remain_Price_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Remain_TPrice_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeID_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderTime_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderID_Col_Report As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CB_Zero As CheckBox
    Friend WithEvents TabPage_BalanceCostBenefit As TabPage
    Friend WithEvents TabControl_Balance As TabControl
    Friend WithEvents TabPage_Balance As TabPage
    Friend WithEvents TabPage_CostBenefit As TabPage
    Friend WithEvents CB_Pay As CheckBox
    Friend WithEvents CB_NotPay As CheckBox
    Friend WithEvents CB_NotPSP As CheckBox
    Friend WithEvents Butt_TransfereTreasury As Button
    Friend WithEvents CB_FiscalYear As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Butt_Save_Settings As Button
    Friend WithEvents Txt_Sum As TextBox
    Friend WithEvents CB_Storable As CheckBox
    Friend WithEvents CB_Storable_ As CheckBox
    Friend WithEvents CB_CB_ReservedYes As CheckBox
    Friend WithEvents CB_FactureDate As CheckBox
    Friend WithEvents CB_Aggregate_Treasury As CheckBox
    Friend WithEvents CB_OfficialNumber_Treasury As CheckBox
    Friend WithEvents CB_Fast As CheckBox
    Friend WithEvents CB_nonOfficial As CheckBox
    Friend WithEvents CB_NoOfficialFacture As CheckBox
    Friend WithEvents RB_FactureDate As RadioButton
    Friend WithEvents CLB_Included As CheckedListBox
    Friend WithEvents Butt_ProduceDoc As Button
    Friend WithEvents CBL_PayTypes As CheckedListBox
    Friend WithEvents CB_PayFacture As CheckBox
    Friend WithEvents CB_NotPayFacture As CheckBox
    Friend WithEvents CB_Ready As CheckBox
    Friend WithEvents CB_Repair As CheckBox
    Friend WithEvents CB_Sale As CheckBox
    Friend WithEvents Butt_ColumnSelectTreasury As Button
    Friend WithEvents Radif_Col_Inventory As DataGridViewTextBoxColumn
    Friend WithEvents StuffIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicParent_Col_Inventory As DataGridViewTextBoxColumn
    Friend WithEvents Topic_Col_Inventory As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents CalCol_Stuff As DataGridViewButtonColumn
    Friend WithEvents Quantity_First_Col As DataGridViewTextBoxColumn
End Class
End Namespace
