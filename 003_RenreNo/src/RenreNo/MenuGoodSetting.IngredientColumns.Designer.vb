Namespace RenreNo
    Partial Class MenuGoodSetting
        Inherits System.Windows.Forms.Form

        Friend WithEvents VendingIDsCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents PricesCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents DiscountPersCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents CB_Stores As System.Windows.Forms.ComboBox
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Butt_ExportExcel_Ingredient As System.Windows.Forms.Button
        Friend WithEvents Butt_ImportExcel_Ingredient As System.Windows.Forms.Button
        Friend WithEvents IngredientTypeIDIngredientType As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents TopicColIngredientType As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_TypeLevel As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents ActiveColIngredientType As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents TeammatableCol As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents ParentIDIngredientType As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents Col_Defect As System.Windows.Forms.DataGridViewButtonColumn
        Friend WithEvents Col_LedgerID As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_LedgerIDOfficial As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents LB_Search As System.Windows.Forms.ListBox
        Friend WithEvents IngredientIDCol4 As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents GoodIDCol4 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents UnitIDCol4 As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents QuantityCol4 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents PriceCol4 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents ShowValCol4 As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents DesCol4 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents IngredientIDCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_Code As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents TopicCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Topic_2Col2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_ManHour As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents IngredientTypeIDCol2 As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents UnitIDCol2 As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents PriceCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents MinValCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_OrderPoint As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents BarcodeCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents PrintCol As System.Windows.Forms.DataGridViewButtonColumn
        Friend WithEvents StoreIDsCol2 As System.Windows.Forms.DataGridViewButtonColumn
        Friend WithEvents StoreIDCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents LevelCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents ActiveCol2 As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents SerializeCol As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents Col_Ima As System.Windows.Forms.DataGridViewImageColumn
        Friend WithEvents Col_Des As System.Windows.Forms.DataGridViewTextBoxColumn
    End Class
End Namespace
