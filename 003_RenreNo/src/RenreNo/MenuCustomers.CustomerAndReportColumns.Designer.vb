Namespace RenreNo
Partial Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Friend WithEvents DeliveryTypeIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents CustomerIDColCourier As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CurierIDCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PhoneCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MobileCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberPlateCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddressCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AddCompanyCustomerButt As System.Windows.Forms.Button
    Friend WithEvents SearchCompanyCustomerButt As System.Windows.Forms.Button
    Friend WithEvents SearchCompanyTxt As System.Windows.Forms.TextBox
    Friend WithEvents CompanyCustomerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EditColCompany As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DelCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents CompanyCustomerCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerCodeColReport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FullNameColReport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MobileColReport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalBuyColReport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CountBuyReport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalBuy1Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CountBuy1Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalBuy2Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CountBuy2Col As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PostalCodeCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SelectColReport As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CBToday As System.Windows.Forms.CheckBox
    Friend WithEvents NowMonthRButt As System.Windows.Forms.RadioButton
    Friend WithEvents NowDayRButt As System.Windows.Forms.RadioButton
    Friend WithEvents YEARCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents DAYCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_FDate_3 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents MONTHCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_FDate_1 As System.Windows.Forms.Label
    Friend WithEvents Lb_FDate_2 As System.Windows.Forms.Label
    Friend WithEvents Panel_BonSetting As System.Windows.Forms.Panel
    Friend WithEvents FullNameCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MelliCodeCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BuyPriceCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyIDCol3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DependantsNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MobileCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PhoneCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddressColCustomer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmailCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElseTelCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents EditCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents OrdersCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents MelliCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RegistrationDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountPercentCol As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
