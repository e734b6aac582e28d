Namespace RenreNo
Partial Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents ExportOrderReportButt As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Butt_Import As System.Windows.Forms.Button
    Friend WithEvents BespokenIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol_Bes As DataGridViewTextBoxColumn
    Friend WithEvents Topic_EnCol_Bes As DataGridViewTextBoxColumn
    Friend WithEvents Topic_ArCol_Bes As DataGridViewTextBoxColumn
    Friend WithEvents BespokenIDNetCol_Bes As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol_Bes As DataGridViewTextBoxColumn
    Friend WithEvents ImaCol_Bes As DataGridViewImageColumn
    Friend WithEvents PrinterIDCol_Bes As DataGridViewComboBoxColumn
    Friend WithEvents ActiveCol_Bes As DataGridViewCheckBoxColumn
    Friend WithEvents LastUpdateCol_Bes As DataGridViewTextBoxColumn
    Friend WithEvents LastImageUpdateCol_Bes As DataGridViewTextBoxColumn
    Friend WithEvents MandatoryCol_Bes As DataGridViewCheckBoxColumn
    Friend WithEvents DefualtCol_Bes As DataGridViewCheckBoxColumn
    Friend WithEvents GoodTypeIDCol1 As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol1 As DataGridViewTextBoxColumn
    Friend WithEvents TopicEnCol1 As DataGridViewTextBoxColumn
    Friend WithEvents TopicArCol1 As DataGridViewTextBoxColumn
    Friend WithEvents TopicKuCol1 As DataGridViewTextBoxColumn
    Friend WithEvents TopicTrCol1 As DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents ActiveNetCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents ActiveKioskCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents SelectableCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents ImaCol1 As DataGridViewImageColumn
    Friend WithEvents Ima16Col As DataGridViewImageColumn
    Friend WithEvents Ima6Col As DataGridViewImageColumn
    Friend WithEvents Ima8Col As DataGridViewImageColumn
    Friend WithEvents GifCol1 As DataGridViewImageColumn
    Friend WithEvents LayOutIDCol1 As DataGridViewComboBoxColumn
    Friend WithEvents CategoryIDCol As DataGridViewComboBoxColumn
    Friend WithEvents LastUpdateCol As DataGridViewTextBoxColumn
    Friend WithEvents LastImageUpdateCol As DataGridViewTextBoxColumn
    Friend WithEvents LayoutIndexCol As DataGridViewTextBoxColumn
    Friend WithEvents EditCol As DataGridViewButtonColumn
    Friend WithEvents ParentIDCol As DataGridViewButtonColumn
    Friend WithEvents XDelCol As DataGridViewButtonColumn
    Friend WithEvents BespokenIDsCol As DataGridViewButtonColumn
    Friend WithEvents ScoopIDsCol As DataGridViewButtonColumn
    Friend WithEvents PackingIDsCol As DataGridViewButtonColumn
    Friend WithEvents PrinterIDCol1 As DataGridViewComboBoxColumn
    Friend WithEvents KioskPrinterIDCol1 As DataGridViewComboBoxColumn
    Friend WithEvents ColorCol1 As DataGridViewButtonColumn
    Friend WithEvents SecondaryCol As DataGridViewCheckBoxColumn
    Friend WithEvents ScoopActiveCol As DataGridViewCheckBoxColumn
    Friend WithEvents StoreIDsCol1 As DataGridViewButtonColumn
    Friend WithEvents DiscountPerCol1 As DataGridViewTextBoxColumn
    Friend WithEvents SpecialDiscountPerCol1 As DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeIDNetCol1 As DataGridViewTextBoxColumn
    Friend WithEvents KioskIDsCol1 As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDCol As DataGridViewTextBoxColumn
    Friend WithEvents PageManagementCol As DataGridViewTextBoxColumn
    Friend WithEvents OfferManagementCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Settings As DataGridViewTextBoxColumn
    Friend WithEvents Col_Message As DataGridViewTextBoxColumn
    Friend WithEvents CB_IngredientType As ComboBox
End Class
End Namespace
