Namespace RenreNo
Partial Class TouchView
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGVOrders As System.Windows.Forms.DataGridView
    Friend WithEvents DGVPayBillOrders As System.Windows.Forms.DataGridView
    Friend WithEvents DGVCanceledOrders As System.Windows.Forms.DataGridView
    Friend WithEvents NotCanceledOrderTxt As System.Windows.Forms.TextBox
    Friend WithEvents PayBilledOrderTxt As System.Windows.Forms.TextBox
    Friend WithEvents CanceledOrderTxt As System.Windows.Forms.TextBox
    Friend WithEvents DGVSelectedGoods As System.Windows.Forms.DataGridView
    Friend WithEvents LbTotalPriceUnit As System.Windows.Forms.Label
    Friend WithEvents OrderTimeTxt As System.Windows.Forms.TextBox
    Friend WithEvents TotalPriceTxt As System.Windows.Forms.TextBox
    Friend WithEvents StatusTxt As System.Windows.Forms.TextBox
    Friend WithEvents LbTotalPrice As System.Windows.Forms.Label
    Friend WithEvents OrderNumberTxt As System.Windows.Forms.TextBox
    Friend WithEvents SearchNumber As System.Windows.Forms.TextBox
    Friend WithEvents Search As System.Windows.Forms.Button
    Friend WithEvents PayBillButt As System.Windows.Forms.Button
    Friend WithEvents CancelButt As System.Windows.Forms.Button
    Friend WithEvents LbOrderNo As System.Windows.Forms.Label
    Friend WithEvents Reset As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GoodsButt As System.Windows.Forms.Button
    Friend WithEvents AccountingButt As System.Windows.Forms.Button
    Friend WithEvents StoreSettingButt As System.Windows.Forms.Button
    Friend WithEvents ReportButt As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents OrderInfo As System.Windows.Forms.Button
    Friend WithEvents CustomersButt As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents CustomerInfoText As System.Windows.Forms.TextBox
    Friend WithEvents StoreButt As System.Windows.Forms.Button
    Friend WithEvents YEARCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents DAYCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents MONTHCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CBNowDate As System.Windows.Forms.CheckBox
    Friend WithEvents Courier As System.Windows.Forms.Button
    Friend WithEvents LineButt1 As System.Windows.Forms.Button
    Friend WithEvents LineButt2 As System.Windows.Forms.Button
    Friend WithEvents Lb_Tel As System.Windows.Forms.Label
    Friend WithEvents TelNumber1 As System.Windows.Forms.Label
    Friend WithEvents TelNumber2 As System.Windows.Forms.Label
    Friend WithEvents Lb_CustomerCode As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CustomerCode2 As System.Windows.Forms.Label
End Class
End Namespace
