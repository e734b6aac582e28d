Namespace RenreNo
Partial Class SelectedOrder
    Inherits System.Windows.Forms.Form

    Friend WithEvents TotalPriceTxt As System.Windows.Forms.TextBox
    Friend WithEvents DiscountLb As System.Windows.Forms.Label
    Friend WithEvents DiscountTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents OrderNumberTxt As System.Windows.Forms.TextBox
    Friend WithEvents TotalPriceLb As System.Windows.Forms.Label
    Friend WithEvents StatusTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DGVGoods As System.Windows.Forms.DataGridView
    Friend WithEvents CourierCostLb As System.Windows.Forms.Label
    Friend WithEvents CourierCostTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PayButt As System.Windows.Forms.Button
    Friend WithEvents CourierName As System.Windows.Forms.TextBox
    Friend WithEvents Lb_CourierName As System.Windows.Forms.Label
    Friend WithEvents CustomerFullNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents PartnerCompanyNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents PayTypeTxt As System.Windows.Forms.TextBox
    Friend WithEvents DGVOrderArchive As DataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents Label5 As Label
    Friend WithEvents LbOrderType As TextBox
    Friend WithEvents Txt_Address As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TaxTxt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Txt_Des As TextBox
    Friend WithEvents Txt_SupportDes As TextBox
    Friend WithEvents Col_Radif As DataGridViewTextBoxColumn
    Friend WithEvents IDCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderIDCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderTypeIDCol As DataGridViewComboBoxColumn
    Friend WithEvents PersonalID_KioskIDCol As DataGridViewComboBoxColumn
    Friend WithEvents DiscountCol As DataGridViewTextBoxColumn
    Friend WithEvents TaxCol As DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol As DataGridViewTextBoxColumn
    Friend WithEvents GoodIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
    Friend WithEvents NumberCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountPersCol As DataGridViewTextBoxColumn
    Friend WithEvents TaxesCol As DataGridViewTextBoxColumn
    Friend WithEvents BespokenIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Descriptions As DataGridViewTextBoxColumn
    Friend WithEvents RecordTimeCol As DataGridViewTextBoxColumn
    Friend WithEvents RecordDateCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param1 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param2 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param3 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param4 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param5 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param6 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param7 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param8 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param9 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param10 As DataGridViewTextBoxColumn
End Class
End Namespace
