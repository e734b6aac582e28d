Namespace RenreNo
Partial Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabRecieveGood As System.Windows.Forms.TabPage
    Friend WithEvents TabReport As System.Windows.Forms.TabPage
    Friend WithEvents TabStore As System.Windows.Forms.TabPage
    Friend WithEvents Exit_But As System.Windows.Forms.Button
    Friend WithEvents TabPurchase As System.Windows.Forms.TabPage
    Friend WithEvents NumBack As System.Windows.Forms.Button
    Friend WithEvents NumButt000 As System.Windows.Forms.Button
    Friend WithEvents NumButt00 As System.Windows.Forms.Button
    Friend WithEvents NumButt0 As System.Windows.Forms.Button
    Friend WithEvents NumButt9 As System.Windows.Forms.Button
    Friend WithEvents NumButt8 As System.Windows.Forms.Button
    Friend WithEvents NumButt7 As System.Windows.Forms.Button
    Friend WithEvents NumButt6 As System.Windows.Forms.Button
    Friend WithEvents NumButt5 As System.Windows.Forms.Button
    Friend WithEvents NumButt4 As System.Windows.Forms.Button
    Friend WithEvents NumButt3 As System.Windows.Forms.Button
    Friend WithEvents NumButt2 As System.Windows.Forms.Button
    Friend WithEvents NumButt1 As System.Windows.Forms.Button
    Friend WithEvents UnitLb1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AddedQuantityTxt As System.Windows.Forms.TextBox
    Friend WithEvents BarcodeText1 As System.Windows.Forms.TextBox
    Friend WithEvents UnitLb As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents QuantityTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GoodNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents BarcodeText As System.Windows.Forms.TextBox
    Friend WithEvents Add_Butt As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Save As System.Windows.Forms.Button
    Friend WithEvents ResetStore As System.Windows.Forms.Button
    Friend WithEvents Print1 As System.Windows.Forms.Button
    Friend WithEvents DGVRecieveGood As System.Windows.Forms.DataGridView
    Friend WithEvents Search As System.Windows.Forms.Button
    Friend WithEvents CBSpecificStuff As System.Windows.Forms.ComboBox
    Friend WithEvents SpecificGood As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents MONTHCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents GoodGroup As System.Windows.Forms.CheckBox
    Friend WithEvents DAYCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DAYCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents YEARCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents MONTHCOMBOS As System.Windows.Forms.ComboBox
End Class
End Namespace
