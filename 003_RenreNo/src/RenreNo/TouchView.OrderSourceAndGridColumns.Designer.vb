Namespace RenreNo
Partial Class TouchView
    Inherits System.Windows.Forms.Form

    Friend WithEvents DeliveryButt As Button
    Friend WithEvents Butt_NetOrder As Button
    Friend WithEvents Butt_KioskOrder As Button
    Friend WithEvents Butt_CashierOrder As Button
    Friend WithEvents CustomOrder3 As Button
    Friend WithEvents CustomOrder4 As Button
    Friend WithEvents CustomEdit3 As Button
    Friend WithEvents CustomEdit4 As Button
    Friend WithEvents LineButt3 As Button
    Friend WithEvents LineButt4 As Button
    Friend WithEvents TelNumber4 As Label
    Friend WithEvents CustomerName3 As Label
    Friend WithEvents CustomerName4 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents CustomerCode3 As Label
    Friend WithEvents CustomerCode4 As Label
    Friend WithEvents TelNumber3 As Label
    Friend WithEvents OrderIDCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderNumberCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderTimeCol As DataGridViewTextBoxColumn
    Friend WithEvents PrintValCol As DataGridViewCheckBoxColumn
    Friend WithEvents ReadyCol As DataGridViewCheckBoxColumn
    Friend WithEvents DeliveryValCol As DataGridViewCheckBoxColumn
    Friend WithEvents NotificationValCol As DataGridViewCheckBoxColumn
    Friend WithEvents CustomerNameCol As DataGridViewTextBoxColumn
    Friend WithEvents GuestNumberCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderTypeIDCol As DataGridViewTextBoxColumn
    Friend WithEvents DeliveryTypeIDCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderIDCol1 As DataGridViewTextBoxColumn
    Friend WithEvents OrderNumberCol1 As DataGridViewTextBoxColumn
    Friend WithEvents OrderTimeCol1 As DataGridViewTextBoxColumn
    Friend WithEvents PrintValCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents ReadyCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents DeliveryValCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents NotificationValCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents CustomerNameCol1 As DataGridViewTextBoxColumn
    Friend WithEvents GuestNumberCol1 As DataGridViewTextBoxColumn
    Friend WithEvents OrderTypeIDCol1 As DataGridViewTextBoxColumn
    Friend WithEvents DeliveryTypeIDCol1 As DataGridViewTextBoxColumn
    Friend WithEvents OrderIDCol2 As DataGridViewTextBoxColumn
    Friend WithEvents OrderNumberCol2 As DataGridViewTextBoxColumn
    Friend WithEvents OrderTimeCol2 As DataGridViewTextBoxColumn
    Friend WithEvents PrintValCol2 As DataGridViewCheckBoxColumn
    Friend WithEvents ReadyCol2 As DataGridViewCheckBoxColumn
    Friend WithEvents DeliveryValCol2 As DataGridViewCheckBoxColumn
    Friend WithEvents NotificationValCol2 As DataGridViewCheckBoxColumn
    Friend WithEvents CustomerNameCol2 As DataGridViewTextBoxColumn
    Friend WithEvents GuestNumberCol2 As DataGridViewTextBoxColumn
    Friend WithEvents OrderTypeIDCol2 As DataGridViewTextBoxColumn
    Friend WithEvents DeliveryTypeIDCol2 As DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents Radif As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol_ As DataGridViewTextBoxColumn
    Friend WithEvents KindIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents DelCol As DataGridViewImageColumn
    Friend WithEvents IncreaseCol As DataGridViewImageColumn
    Friend WithEvents DecreaseCol As DataGridViewImageColumn
End Class
End Namespace
