Namespace RenreNo
Partial Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveGood_Ingredient As Button
    Friend WithEvents CBGood As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Good As System.Windows.Forms.Label
    Friend WithEvents Lb_IngredientTopic As System.Windows.Forms.Label
    Friend WithEvents SearchTxtIngredient1 As TextBox
    Friend WithEvents RemoveButt As Button
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents AddButt As Button
    Friend WithEvents TabScoop As TabPage
    Friend WithEvents GoodTypesButt As Button
    Friend WithEvents GoodsButt As Button
    Friend WithEvents ScoopsButt As Button
    Friend WithEvents IngredientsButt As Button
    Friend WithEvents GoodIngredientButt As Button
    Friend WithEvents DGVScoops As DataGridView
    Friend WithEvents TabPacking As TabPage
    Friend WithEvents SaveScoop As Button
    Friend WithEvents SavePacking As Button
    Friend WithEvents DGVPackings As DataGridView
    Friend WithEvents BespokenButt As Button
    Friend WithEvents AddButtScoop As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents SearchTxtScoop As TextBox
    Friend WithEvents AddButtPacking As Button
    Friend WithEvents SearchTxtPacking As TextBox
    Friend WithEvents ResetButtGoodIngredient As Button
    Friend WithEvents AddButtBespoken As Button
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents ScoopID6 As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol6 As DataGridViewTextBoxColumn
    Friend WithEvents LayoutIndexCol6 As DataGridViewTextBoxColumn
    Friend WithEvents ImaCol6 As DataGridViewImageColumn
    Friend WithEvents ImaFruitCol6 As DataGridViewImageColumn
    Friend WithEvents LastUpdateCol6 As DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol6 As DataGridViewCheckBoxColumn
    Friend WithEvents PackingIDCol7 As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol7 As DataGridViewTextBoxColumn
    Friend WithEvents MinCol7 As DataGridViewTextBoxColumn
End Class
End Namespace
