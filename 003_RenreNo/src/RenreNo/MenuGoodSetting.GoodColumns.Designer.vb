Namespace RenreNo
Partial Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GoodIDCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_CodeGood As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicEnCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicArCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicKuCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicTrCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeIDCol3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents UnitIDCol3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PriceCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceKioskCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ActiveKioskCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ActiveNetCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents BestSellingCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ProposedCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SeleCtebleCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SerializeCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ShowBespokenCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ImaCol3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Ima_LargeCol3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Ima_ShopCol3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents PrinterIDsCol3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents LayOutIDCol3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SizeTypeIDCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrandCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastUpdateCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastImageUpdateCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LayOutIndexCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LayOutIndexKioskCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LayOutIndexNetCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreparationTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildIDsCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DelCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents BespokenIDsCol3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents GoodIDBehinehCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BarcodeCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EditCol3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesEnCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesArCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesKuCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesTrCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Store_MinValCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StoreKiosk_MinValCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Selling_MinValCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Selling_MaxValCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodTypesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BespokensCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AttributtesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ScoopNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StoreIDsCol3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents StoreIDCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SpecialDiscountperCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodIDNetCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WeekPlanCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KioskIDsCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
