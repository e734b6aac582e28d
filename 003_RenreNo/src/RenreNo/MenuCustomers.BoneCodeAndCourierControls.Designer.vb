Namespace RenreNo
Partial Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveBoneCodeButt As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CBCompany As System.Windows.Forms.ComboBox
    Friend WithEvents HeaderMobileTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents HeaderNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents MaxValTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents SearchBoneCodeTxt As System.Windows.Forms.TextBox
    Friend WithEvents SearchBoneCodeButt As System.Windows.Forms.Button
    Friend WithEvents SearchCourierButt As System.Windows.Forms.Button
    Friend WithEvents SearchCustomerButt As System.Windows.Forms.Button
    Friend WithEvents PrintBoneCodeButt As System.Windows.Forms.Button
    Friend WithEvents CompanyNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents SendSMSButt As System.Windows.Forms.Button
    Friend WithEvents TabSMS As System.Windows.Forms.TabPage
    Friend WithEvents ImportFileButt1 As System.Windows.Forms.Button
    Friend WithEvents SendSMSButt1 As System.Windows.Forms.Button
    Friend WithEvents DGVSMS As System.Windows.Forms.DataGridView
    Friend WithEvents FullNameCol4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MobileCol4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SelectCol4 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ImportFileCustomerButt As System.Windows.Forms.Button
    Friend WithEvents CBUsedBone As System.Windows.Forms.CheckBox
    Friend WithEvents ExportExcelButt As System.Windows.Forms.Button
    Friend WithEvents TBuyPriceTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PayBillButt As System.Windows.Forms.Button
    Friend WithEvents SaveImportFileButt As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents CourierCost As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CBTotalReportCourier As System.Windows.Forms.CheckBox
    Friend WithEvents CustomerFullNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddressCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayBillCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExportCustomerButt As System.Windows.Forms.Button
    Friend WithEvents CBDYear As System.Windows.Forms.ComboBox
    Friend WithEvents CBIYear As System.Windows.Forms.ComboBox
    Friend WithEvents CBDDay As System.Windows.Forms.ComboBox
End Class
End Namespace
