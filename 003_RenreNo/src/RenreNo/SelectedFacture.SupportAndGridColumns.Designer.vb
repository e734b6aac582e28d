Namespace RenreNo
Partial Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Friend WithEvents Butt_CalPorsant As Button
    Friend WithEvents Txt_Param1 As TextBox
    Friend WithEvents Lb_Param1 As Label
    Friend WithEvents Txt_Param2 As TextBox
    Friend WithEvents Lb_Param2 As Label
    Friend WithEvents Panel_Param As Panel
    Friend WithEvents Txt_SendDate As TextBox
    Friend WithEvents Lb_SendDate As Label
    Friend WithEvents Lb_FactureDate As Label
    Friend WithEvents Txt_SupportDes As TextBox
    Friend WithEvents Lb_SupportDes As Label
    Friend WithEvents CB_SupportStatus As ComboBox
    Friend WithEvents Lb_SupportStatus As Label
    Friend WithEvents CB_PSP As ComboBox
    Friend WithEvents Lb_PSP As Label
    Friend WithEvents CB_POS As CheckBox
    Friend WithEvents Butt_ClearEstablishmentDatePredection As Button
    Friend WithEvents Butt_ClearEstablishmentDate As Button
    Friend WithEvents Butt_ClearSendDatePredection As Button
    Friend WithEvents Butt_ClearSendDate As Button
    Friend WithEvents CB_Print As CheckBox
    Friend WithEvents Butt_ClearPSP As Button
    Friend WithEvents Butt_ClearSupportStatus As Button
    Friend WithEvents Butt_ChangePaymentCondition As Button
    Friend WithEvents CLB_Included As CheckedListBox
    Friend WithEvents RadifCol As DataGridViewTextBoxColumn
    Friend WithEvents StuffIDCol As DataGridViewComboBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDCol As DataGridViewComboBoxColumn
    Friend WithEvents UnitIDCol As DataGridViewComboBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
    Friend WithEvents NumberCol As DataGridViewTextBoxColumn
    Friend WithEvents TotalPriceBeforeCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueCol As DataGridViewTextBoxColumn
    Friend WithEvents TDiscountValueCol As DataGridViewTextBoxColumn
    Friend WithEvents TotalPriceAfterDiscountCol As DataGridViewTextBoxColumn
    Friend WithEvents TaxCol As DataGridViewTextBoxColumn
    Friend WithEvents TaxValueCol As DataGridViewTextBoxColumn
    Friend WithEvents TotalPriceCol As DataGridViewTextBoxColumn
    Friend WithEvents DesCol As DataGridViewTextBoxColumn
    Friend WithEvents BespokenIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents ExpDateCol As DataGridViewTextBoxColumn
    Friend WithEvents DelCol As DataGridViewButtonColumn
    Friend WithEvents FactureIDCol As DataGridViewTextBoxColumn
    Friend WithEvents CostCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_RepairItems As DataGridViewButtonColumn
    Friend WithEvents Col_HideUnitCost As DataGridViewCheckBoxColumn
    Friend WithEvents Col_ConsumerCode As DataGridViewComboBoxColumn
    Friend WithEvents Col_Porsant As DataGridViewTextBoxColumn
    Friend WithEvents CB_Delivery As CheckBox
    Friend WithEvents CB_Doc As CheckBox
    Friend WithEvents CB_Treasury As CheckBox
    Friend WithEvents Txt_FactureNos As TextBox
    Friend WithEvents Lb_FactureNos As Label
    Friend WithEvents IngredientIDCol As DataGridViewTextBoxColumn
End Class
End Namespace
