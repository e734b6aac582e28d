Namespace RenreNo
Partial Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label14 As Label
    Friend WithEvents YEARCOMBOF As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents PrintButt As Button
    Friend WithEvents DGV_Inventory As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents SearchTxtIngredient As TextBox
    Friend WithEvents SavePurchase As Button
    Friend WithEvents PrintPurchase As Button
    Friend WithEvents DGVPurchase As DataGridView
    Friend WithEvents SearchPurchase As Button
    Friend WithEvents RBDaily As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents RBMonthly As RadioButton
    Friend WithEvents Label6 As Label
    Friend WithEvents CBMonthF As ComboBox
    Friend WithEvents CBDayF As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CBDayI As ComboBox
    Friend WithEvents CBYearI As ComboBox
    Friend WithEvents CBMonthI As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents CBYearF As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents GBPurchase As GroupBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents DGVPurchaseOrder As DataGridView
    Friend WithEvents RBIngredient As RadioButton
    Friend WithEvents RBGood As RadioButton
    Friend WithEvents CBStore As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents CBStoreInventory As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents RBIngredient1 As RadioButton
    Friend WithEvents RBGood1 As RadioButton
    Friend WithEvents RBIngredient2 As RadioButton
    Friend WithEvents RBGood2 As RadioButton
    Friend WithEvents RadioGoods As RadioButton
    Friend WithEvents RadioMinVal As RadioButton
    Friend WithEvents RadioAlarmVal As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label17 As Label
End Class
End Namespace
