Namespace RenreNo
Partial Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents MaxCol7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WeightCol7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImaCol7 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents LastUpdateCol7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SearchTxtGoodType As System.Windows.Forms.TextBox
    Friend WithEvents TabPackage As System.Windows.Forms.TabPage
    Friend WithEvents PackingsButt As System.Windows.Forms.Button
    Friend WithEvents PackageButt As System.Windows.Forms.Button
    Friend WithEvents AddButtPackage As System.Windows.Forms.Button
    Friend WithEvents DGVPackage As System.Windows.Forms.DataGridView
    Friend WithEvents SavePackage As System.Windows.Forms.Button
    Friend WithEvents SearchTxtPackage As System.Windows.Forms.TextBox
    Friend WithEvents TabPackageGood As System.Windows.Forms.TabPage
    Friend WithEvents CBGoodTypePackage As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DGVPackageGood As System.Windows.Forms.DataGridView
    Friend WithEvents CBPackage As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents AddBuut As System.Windows.Forms.Button
    Friend WithEvents TotalCostLbPackage As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SavePackage_Good As System.Windows.Forms.Button
    Friend WithEvents PackageGoodButt As System.Windows.Forms.Button
    Friend WithEvents Lb_TWeigth As System.Windows.Forms.Label
    Friend WithEvents TotalWeigthLb As System.Windows.Forms.Label
    Friend WithEvents Exit_But As System.Windows.Forms.Button
    Friend WithEvents PackageIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicColPackage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceColPackage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol6 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PackageIDCol6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberCol6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceCol6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DelCol6 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DGVIngredientType As System.Windows.Forms.DataGridView
    Friend WithEvents AddIngredientTypeButt As System.Windows.Forms.Button
    Friend WithEvents SaveIngredientTypeButt As System.Windows.Forms.Button
    Friend WithEvents SearchTxtIngredientType As System.Windows.Forms.TextBox
    Friend WithEvents RBIngredient As System.Windows.Forms.RadioButton
    Friend WithEvents CBPicShow As System.Windows.Forms.CheckBox
End Class
End Namespace
