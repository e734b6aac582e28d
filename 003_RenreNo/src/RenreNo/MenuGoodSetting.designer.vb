Namespace RenreNo
Partial Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabGoodType As TabPage
    Friend WithEvents TabIngredient As TabPage
    Friend WithEvents TabGood As TabPage
    Friend WithEvents DGVGoodType As DataGridView
    Friend WithEvents SaveGoodType As Button
    Friend WithEvents AddButtGoodType As Button
    Friend WithEvents DGVIngredient As DataGridView
    Friend WithEvents SaveIngredientButt As Button
    Friend WithEvents AddButtIngredient As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents SearchTxtIngredient As TextBox
    Friend WithEvents ResetButt As Button
    Friend WithEvents CBGoodType As ComboBox
    Friend WithEvents DateLab As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents SearchTxtGood As TextBox
    Friend WithEvents DGVGood As DataGridView
    Friend WithEvents SaveGood As Button
    Friend WithEvents AddButtGood As Button
    Friend WithEvents TabBespoken As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents SearchTxtBespoken As TextBox
    Friend WithEvents DGVBespoken As DataGridView
    Friend WithEvents SaveBespoken As Button
    Friend WithEvents TabGoodIngredient As TabPage
    Friend WithEvents TotalCostLb As Label
    Friend WithEvents Lb_TCost As Label
    Friend WithEvents CBIngredient As ComboBox
    Friend WithEvents Lb_Ingredient As Label
    Friend WithEvents RBBespoken As RadioButton
    Friend WithEvents RBGood As RadioButton
    Friend WithEvents DGVGood_Ingredient As DataGridView
End Class
End Namespace
