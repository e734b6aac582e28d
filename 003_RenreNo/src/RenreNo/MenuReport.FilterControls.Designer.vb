Namespace RenreNo
Partial Class MenuReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents CLPayBillType As System.Windows.Forms.CheckedListBox
    Friend WithEvents CLPayBillType1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ExportGoodSellReportButt As System.Windows.Forms.Button
    Friend WithEvents CLOrderType As System.Windows.Forms.CheckedListBox
    Friend WithEvents CBOrderType As System.Windows.Forms.ComboBox
    Friend WithEvents CBPersonalKioskTabletID As System.Windows.Forms.ComboBox
    Friend WithEvents LbPerSonalKioskTablet As System.Windows.Forms.Label
    Friend WithEvents ExportIngredientSellReportButt As System.Windows.Forms.Button
    Friend WithEvents ChartButtIngredient As System.Windows.Forms.Button
    Friend WithEvents RBBespoken As System.Windows.Forms.RadioButton
    Friend WithEvents RBIngredient As System.Windows.Forms.RadioButton
    Friend WithEvents CB_Bespoken As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Purchase As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_RRN As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CB_Legal As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Natural As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Panel_PayTypeAmount As System.Windows.Forms.Panel
    Friend WithEvents Butt_ColSelect_C As System.Windows.Forms.Button
    Friend WithEvents CBGood_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents CBOrderSeverance As System.Windows.Forms.CheckBox
    Friend WithEvents CB_full As System.Windows.Forms.CheckBox
    Friend WithEvents CB_PayTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents CB_DateType As System.Windows.Forms.ComboBox
    Friend WithEvents CB_IngredientType As System.Windows.Forms.ComboBox
    Friend WithEvents CBIngredientType As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Ledger As System.Windows.Forms.ComboBox
    Friend WithEvents CBLedger As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Customers As System.Windows.Forms.ComboBox
    Friend WithEvents CBCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents CB_CustomerOrder As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Official As System.Windows.Forms.CheckBox
    Friend WithEvents NUD_ContractNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents LB_Search As System.Windows.Forms.ListBox
    Friend WithEvents CB_OrderNumber As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Fast As System.Windows.Forms.CheckBox
    Friend WithEvents CBChartType_ As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_1 As System.Windows.Forms.Panel
    Friend WithEvents Lb_Cost_Unit As System.Windows.Forms.Label
    Friend WithEvents Txt_Cost As System.Windows.Forms.TextBox
    Friend WithEvents Lb_Cost As System.Windows.Forms.Label
    Friend WithEvents Lb_Benefit_Unit As System.Windows.Forms.Label
    Friend WithEvents Txt_Benefit As System.Windows.Forms.TextBox
    Friend WithEvents Lb_Benefit As System.Windows.Forms.Label
    Friend WithEvents PrintDate As System.Windows.Forms.Button
    Friend WithEvents PrintGoods As System.Windows.Forms.Button
    Friend WithEvents PrintIngredient As System.Windows.Forms.Button
    Friend WithEvents TDeliveryTxt As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents CBDeliver As CheckBox
End Class
End Namespace
