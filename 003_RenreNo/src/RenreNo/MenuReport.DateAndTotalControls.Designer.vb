Namespace RenreNo
Partial Class MenuReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents NowDayRButt As System.Windows.Forms.RadioButton
    Friend WithEvents YEARCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents YEARCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents DAYCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents DAYCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MONTHCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents MONTHCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MinI As System.Windows.Forms.NumericUpDown
    Friend WithEvents HourI As System.Windows.Forms.NumericUpDown
    Friend WithEvents MinF As System.Windows.Forms.NumericUpDown
    Friend WithEvents HourF As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GBCash As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TGoodNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents LbTCash As System.Windows.Forms.Label
    Friend WithEvents LbFactorCount As System.Windows.Forms.Label
    Friend WithEvents LbDiscount As System.Windows.Forms.Label
    Friend WithEvents LbTSell As System.Windows.Forms.Label
    Friend WithEvents LbGoodCount As System.Windows.Forms.Label
    Friend WithEvents GBCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents CBCompany As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Company As System.Windows.Forms.Label
    Friend WithEvents CustomerCodeVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents CustomerNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TCashTxt As System.Windows.Forms.TextBox
    Friend WithEvents LbCash As System.Windows.Forms.Label
    Friend WithEvents Lb_Courier_Unit As System.Windows.Forms.Label
    Friend WithEvents TCorierCost As System.Windows.Forms.TextBox
    Friend WithEvents LbCourier As System.Windows.Forms.Label
    Friend WithEvents DGVOrders As System.Windows.Forms.DataGridView
    Friend WithEvents DGVTotalReport As System.Windows.Forms.DataGridView
    Friend WithEvents DGVReportByDay As DataGridView
    Friend WithEvents DGVReport As System.Windows.Forms.DataGridView
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents RBAllGoods As RadioButton
    Friend WithEvents RBActiveGoods As RadioButton
    Friend WithEvents CBDateSeverance As CheckBox
    Friend WithEvents CBTimeSeverance As System.Windows.Forms.CheckBox
End Class
End Namespace
