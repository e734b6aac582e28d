Namespace RenreNo
Partial Class MenuReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadifCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDateCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CashCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InternetCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrePriceCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TPriceCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayPriceCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxCol_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CancelCol1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PayBillCol1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Butt_PrintTotal As Button
    Friend WithEvents NUD_Account As NumericUpDown
    Friend WithEvents CBCustomersGood As CheckBox
    Friend WithEvents CB_Delivered As CheckBox
    Friend WithEvents CB_DeliveredGoods As CheckBox
    Friend WithEvents Col_Topic_TotalReporrt As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents TotalOrderCol As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents Col_TCash As DataGridViewTextBoxColumn
    Friend WithEvents Col_TCard As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol As DataGridViewTextBoxColumn
    Friend WithEvents RadifCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicBesCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerNameCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrePriceCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AfterDiscountCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalPriceCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Cost_Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BenefitCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PercentCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeIDCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDateCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderTimeCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderNumberCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodIDPartnerCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerIDCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RadifCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrePriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AfterDiscountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BenefitCol As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
