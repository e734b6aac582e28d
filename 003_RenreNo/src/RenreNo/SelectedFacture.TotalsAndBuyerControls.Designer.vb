Namespace RenreNo
Partial Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Friend WithEvents Butt_Reset As Button
    Friend WithEvents FactureNumberTxt As TextBox
    Friend WithEvents Butt_SaveFacture As Button
    Friend WithEvents SearchStuffTxt As TextBox
    Friend WithEvents TotalPriceTxt As TextBox
    Friend WithEvents Lb_TPrice As Label
    Friend WithEvents TTaxTxt As TextBox
    Friend WithEvents Lb_TTax As Label
    Friend WithEvents TDiscountTxt As TextBox
    Friend WithEvents Lb_TDiscount As Label
    Friend WithEvents TPriceTxt As TextBox
    Friend WithEvents Lb_Price As Label
    Friend WithEvents DGV_SelectedStuffs As DataGridView
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents NUDDiscountPer As NumericUpDown
    Friend WithEvents NUDTax As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents DGVStuff As DataGridView
    Friend WithEvents CBFactoreType As ComboBox
    Friend WithEvents DiscountTxt As TextBox
    Friend WithEvents TaxTxt As TextBox
    Friend WithEvents PriceTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Butt_Print As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Lb_Discount As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PaymentTxt As TextBox
    Friend WithEvents CBBuyer As ComboBox
    Friend WithEvents Lb_Buyer As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DesTxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Lb_Cost As Label
    Friend WithEvents CourierTxt As TextBox
    Friend WithEvents CBType As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CBParentType As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents DeliveryButt As Button
End Class
End Namespace
