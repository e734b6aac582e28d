Namespace RenreNo
Partial Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Friend WithEvents CBIDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CBDMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents CBIMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents SearchBestCustomerButt As System.Windows.Forms.Button
    Friend WithEvents CompanyTab As System.Windows.Forms.TabPage
    Friend WithEvents DGVCompanyPartner As System.Windows.Forms.DataGridView
    Friend WithEvents DGVCompanyCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents SaveCompanyCustomer As System.Windows.Forms.Button
    Friend WithEvents Lb_CompanyPartner As System.Windows.Forms.Label
    Friend WithEvents Lb_CompanyCustomer As System.Windows.Forms.Label
    Friend WithEvents SaveCompanyPartner As System.Windows.Forms.Button
    Friend WithEvents CompanyPartnerID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyPartnerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyPartnerPercent As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyPartnerActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CBCompany1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents CBActive As System.Windows.Forms.CheckBox
    Friend WithEvents NeighbourhoodTab As System.Windows.Forms.TabPage
    Friend WithEvents DGVNeighbourhood As System.Windows.Forms.DataGridView
    Friend WithEvents SaveNeighbourhood As System.Windows.Forms.Button
    Friend WithEvents TabCustomerReport As System.Windows.Forms.TabPage
    Friend WithEvents NUDNumberTimeInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents DGVCustomerReport As System.Windows.Forms.DataGridView
    Friend WithEvents SearchCustomerReport As System.Windows.Forms.Button
    Friend WithEvents RBPasive As System.Windows.Forms.RadioButton
    Friend WithEvents RBActive As System.Windows.Forms.RadioButton
    Friend WithEvents MinBuyTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents NUDMinOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents RBPassived As System.Windows.Forms.RadioButton
    Friend WithEvents SendSMSButt2 As System.Windows.Forms.Button
    Friend WithEvents RBReport As System.Windows.Forms.RadioButton
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents ExportCustomerReportButt As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabCBDeliveryType As System.Windows.Forms.Label
    Friend WithEvents CBDeliveryType As System.Windows.Forms.ComboBox
    Friend WithEvents NeighbourhoodIDCol5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostCol5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol5 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
End Namespace
