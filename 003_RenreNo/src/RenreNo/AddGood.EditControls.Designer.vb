Namespace RenreNo
Partial Class AddGood
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveButt As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents TopicTxt As TextBox
    Friend WithEvents AttachM As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents PicM As PictureBox
    Friend WithEvents CBActive As CheckBox
    Friend WithEvents CBGoodTypeID As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CBBestSelling As CheckBox
    Friend WithEvents CBProPosed As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents BrandTxt As TextBox
    Friend WithEvents CBLayOutID As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PriceTxt As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents SizeTypeIDVal As NumericUpDown
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents CBActiveKiosk As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents PicL As PictureBox
    Friend WithEvents AttachL As Button
    Friend WithEvents CBUnit As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents BarcodeTxt As TextBox
    Friend WithEvents Lb_TopicEn As Label
    Friend WithEvents TopicEnTxt As TextBox
    Friend WithEvents Lb_TopicAr As Label
    Friend WithEvents TopicArTxt As TextBox
    Friend WithEvents GoodIDTxt As TextBox
    Friend WithEvents Butt_Bespoken As Button
    Friend WithEvents Lb_Des As Label
    Friend WithEvents DesTxt As TextBox
    Friend WithEvents Lb_DesEn As Label
    Friend WithEvents DesEnTxt As TextBox
    Friend WithEvents Lb_DesAr As Label
    Friend WithEvents DesArTxt As TextBox
    Friend WithEvents CBSelecteble As CheckBox
    Friend WithEvents NUDStoreKioskMinVal As NumericUpDown
    Friend WithEvents Label24 As Label
    Friend WithEvents NUDSellingMaxVal As NumericUpDown
    Friend WithEvents Lb_SellingMax As Label
    Friend WithEvents NUDStoreMinVal As NumericUpDown
    Friend WithEvents Label26 As Label
    Friend WithEvents NUDPreparationTime As NumericUpDown
End Class
End Namespace
