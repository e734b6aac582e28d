Namespace RenreNo
Partial Class AddGoodType
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TopicTxt As System.Windows.Forms.TextBox
    Friend WithEvents AttachM As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents MidPic As System.Windows.Forms.PictureBox
    Friend WithEvents CBActive As System.Windows.Forms.CheckBox
    Friend WithEvents CBLayout As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CBCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColorSelectButt As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents CBPrinterID As ComboBox
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents GoodTypeIDTxt As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Lb_TopicAr As Label
    Friend WithEvents TopicArTxt As TextBox
    Friend WithEvents Lb_TopicEn As Label
    Friend WithEvents TopicEnTxt As TextBox
    Friend WithEvents CBScoopActive As CheckBox
    Friend WithEvents CBPrinterIDKiosk As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents CBSecondary As CheckBox
    Friend WithEvents NUDDiscountPer As NumericUpDown
    Friend WithEvents Label32 As Label
    Friend WithEvents NUDSpecialDiscountPer As NumericUpDown
    Friend WithEvents Label9 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents CBSelectable As CheckBox
    Friend WithEvents CBActiveNet As CheckBox
    Friend WithEvents CBActiveKiosk As CheckBox
    Friend WithEvents ButtSelectKiosk As Button
    Friend WithEvents CLB_Stores As CheckedListBox
    Friend WithEvents DelM As Button
    Friend WithEvents ButtPagesManagement As Button
    Friend WithEvents ButtOfferManagement As Button
    Friend WithEvents CLB_Settings As CheckedListBox
    Friend WithEvents Txt_Msg As TextBox
    Friend WithEvents Butt_AddFullName As Button
    Friend WithEvents Butt_AddGoodTypeTopic As Button
    Friend WithEvents Butt_AddAmount As Button
    Friend WithEvents Butt_AddDate As Button
    Friend WithEvents Butt_AddNumber As Button
    Friend WithEvents Butt_AddMelliCode As Button
    Friend WithEvents Butt_AddMobile As Button
    Friend WithEvents Butt_AddFatherName As Button
End Class
End Namespace
