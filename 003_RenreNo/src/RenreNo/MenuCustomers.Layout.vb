Namespace RenreNo
    ' The layout of MenuCustomers: its controls, the tabs and panels that hold them, the columns of its
    ' grids with the fields they show, and the lists of its boxes. No positions: each tab's controls
    ' flow in a panel.
    Partial Public Class MenuCustomers
        Friend WithEvents CommissonCourierCol As DataGridViewTextBoxColumn
        Friend WithEvents IDCardColCurier As DataGridViewTextBoxColumn
        Friend WithEvents IDCartColCurier As DataGridViewTextBoxColumn

        Private Sub InitializeComponent()
            Me.TabControl1 = New TabControl With {.Name = "TabControl1"}
            Me.Exit_But = New Button With {.Name = "Exit_But", .Text = "Exit_But", .AutoSize = True}
            Me.Panel1 = New Panel With {.Name = "Panel1", .Size = New Size(900, 60)}
            Me.Label5 = New Label With {.Name = "Label5", .Text = "Label5", .AutoSize = True}
            Me.TSell = New TextBox With {.Name = "TSell", .Width = 150}
            Me.Label8 = New Label With {.Name = "Label8", .Text = "Label8", .AutoSize = True}
            Me.Pony = New TextBox With {.Name = "Pony", .Width = 150}
            Me.Label10 = New Label With {.Name = "Label10", .Text = "Label10", .AutoSize = True}
            Me.NotPony = New TextBox With {.Name = "NotPony", .Width = 150}
            Me.Label25 = New Label With {.Name = "Label25", .Text = "Label25", .AutoSize = True}
            Me.CourierCost = New TextBox With {.Name = "CourierCost", .Width = 150}
            Me.Panel2 = New Panel With {.Name = "Panel2", .Size = New Size(900, 60)}
            Me.PrintButt = New Button With {.Name = "PrintButt", .Text = "PrintButt", .AutoSize = True}
            Me.PayBillButt = New Button With {.Name = "PayBillButt", .Text = "PayBillButt", .AutoSize = True}
            Me.TabCustomers = New TabPage With {.Name = "TabCustomers", .Text = "TabCustomers"}
            Me.SearchCustomerTxt = New TextBox With {.Name = "SearchCustomerTxt", .Width = 150}
            Me.SearchCustomerButt = New Button With {.Name = "SearchCustomerButt", .Text = "SearchCustomerButt", .AutoSize = True}
            Me.SearchBestCustomerButt = New Button With {.Name = "SearchBestCustomerButt", .Text = "SearchBestCustomerButt", .AutoSize = True}
            Me.CBCompany1 = New ComboBox With {.Name = "CBCompany1", .Width = 150}
            Me.CBActive = New CheckBox With {.Name = "CBActive", .Text = "CBActive", .AutoSize = True}
            Me.NUD_MaxNumber = New NumericUpDown With {.Name = "NUD_MaxNumber", .Minimum = 0, .Maximum = 100000}
            Me.CB_InternetOrder = New CheckBox With {.Name = "CB_InternetOrder", .Text = "CB_InternetOrder", .AutoSize = True}
            Me.CB_Staff = New CheckBox With {.Name = "CB_Staff", .Text = "CB_Staff", .AutoSize = True}
            Me.CBIYear = New ComboBox With {.Name = "CBIYear", .Width = 150}
            Me.CBIMonth = New ComboBox With {.Name = "CBIMonth", .Width = 150}
            Me.CBIDay = New ComboBox With {.Name = "CBIDay", .Width = 150}
            Me.CBDYear = New ComboBox With {.Name = "CBDYear", .Width = 150}
            Me.CBDMonth = New ComboBox With {.Name = "CBDMonth", .Width = 150}
            Me.CBDDay = New ComboBox With {.Name = "CBDDay", .Width = 150}
            Me.AddButtCustomer = New Button With {.Name = "AddButtCustomer", .Text = "AddButtCustomer", .AutoSize = True}
            Me.SaveCustomer = New Button With {.Name = "SaveCustomer", .Text = "SaveCustomer", .AutoSize = True}
            Me.ExportCustomerButt = New Button With {.Name = "ExportCustomerButt", .Text = "ExportCustomerButt", .AutoSize = True}
            Me.ImportFileCustomerButt = New Button With {.Name = "ImportFileCustomerButt", .Text = "ImportFileCustomerButt", .AutoSize = True}
            Me.SaveImportFileButt = New Button With {.Name = "SaveImportFileButt", .Text = "SaveImportFileButt", .AutoSize = True}
            Me.SendSMSButt = New Button With {.Name = "SendSMSButt", .Text = "SendSMSButt", .AutoSize = True}
            Me.DGVCustomer = New DataGridView With {.Name = "DGVCustomer", .Size = New Size(900, 300)}
            Me.CompanyTab = New TabPage With {.Name = "CompanyTab", .Text = "CompanyTab"}
            Me.SearchCompanyTxt = New TextBox With {.Name = "SearchCompanyTxt", .Width = 150}
            Me.SearchCompanyCustomerButt = New Button With {.Name = "SearchCompanyCustomerButt", .Text = "SearchCompanyCustomerButt", .AutoSize = True}
            Me.AddCompanyCustomerButt = New Button With {.Name = "AddCompanyCustomerButt", .Text = "AddCompanyCustomerButt", .AutoSize = True}
            Me.SaveCompanyCustomer = New Button With {.Name = "SaveCompanyCustomer", .Text = "SaveCompanyCustomer", .AutoSize = True}
            Me.Lb_CompanyCustomer = New Label With {.Name = "Lb_CompanyCustomer", .Text = "Lb_CompanyCustomer", .AutoSize = True}
            Me.DGVCompanyCustomer = New DataGridView With {.Name = "DGVCompanyCustomer", .Size = New Size(900, 300)}
            Me.SaveCompanyPartner = New Button With {.Name = "SaveCompanyPartner", .Text = "SaveCompanyPartner", .AutoSize = True}
            Me.Lb_CompanyPartner = New Label With {.Name = "Lb_CompanyPartner", .Text = "Lb_CompanyPartner", .AutoSize = True}
            Me.DGVCompanyPartner = New DataGridView With {.Name = "DGVCompanyPartner", .Size = New Size(900, 300)}
            Me.NeighbourhoodTab = New TabPage With {.Name = "NeighbourhoodTab", .Text = "NeighbourhoodTab"}
            Me.LabCBDeliveryType = New Label With {.Name = "LabCBDeliveryType", .Text = "LabCBDeliveryType", .AutoSize = True}
            Me.CBDeliveryType = New ComboBox With {.Name = "CBDeliveryType", .Width = 150}
            Me.SaveNeighbourhood = New Button With {.Name = "SaveNeighbourhood", .Text = "SaveNeighbourhood", .AutoSize = True}
            Me.DGVNeighbourhood = New DataGridView With {.Name = "DGVNeighbourhood", .Size = New Size(900, 300)}
            Me.TabCuriers = New TabPage With {.Name = "TabCuriers", .Text = "TabCuriers"}
            Me.SearchCourierTxt = New TextBox With {.Name = "SearchCourierTxt", .Width = 150}
            Me.SearchCourierButt = New Button With {.Name = "SearchCourierButt", .Text = "SearchCourierButt", .AutoSize = True}
            Me.AddButtCourier = New Button With {.Name = "AddButtCourier", .Text = "AddButtCourier", .AutoSize = True}
            Me.SaveCurier = New Button With {.Name = "SaveCurier", .Text = "SaveCurier", .AutoSize = True}
            Me.DGVCourier = New DataGridView With {.Name = "DGVCourier", .Size = New Size(900, 300)}
            Me.TabCourierFinance = New TabPage With {.Name = "TabCourierFinance", .Text = "TabCourierFinance"}
            Me.Label3 = New Label With {.Name = "Label3", .Text = "Label3", .AutoSize = True}
            Me.CBCourier = New ComboBox With {.Name = "CBCourier", .Width = 150}
            Me.CBPony = New ComboBox With {.Name = "CBPony", .Width = 150}
            Me.YEARCOMBOS = New ComboBox With {.Name = "YEARCOMBOS", .Width = 150}
            Me.MONTHCOMBOS = New ComboBox With {.Name = "MONTHCOMBOS", .Width = 150}
            Me.DAYCOMBOS = New ComboBox With {.Name = "DAYCOMBOS", .Width = 150}
            Me.Lb_FDate_1 = New Label With {.Name = "Lb_FDate_1", .Text = "Lb_FDate_1", .AutoSize = True}
            Me.YEARCOMBOF = New ComboBox With {.Name = "YEARCOMBOF", .Width = 150}
            Me.Lb_FDate_2 = New Label With {.Name = "Lb_FDate_2", .Text = "Lb_FDate_2", .AutoSize = True}
            Me.MONTHCOMBOF = New ComboBox With {.Name = "MONTHCOMBOF", .Width = 150}
            Me.Lb_FDate_3 = New Label With {.Name = "Lb_FDate_3", .Text = "Lb_FDate_3", .AutoSize = True}
            Me.DAYCOMBOF = New ComboBox With {.Name = "DAYCOMBOF", .Width = 150}
            Me.HourI = New NumericUpDown With {.Name = "HourI", .Minimum = 0, .Maximum = 23}
            Me.MinI = New NumericUpDown With {.Name = "MinI", .Minimum = 0, .Maximum = 59}
            Me.HourF = New NumericUpDown With {.Name = "HourF", .Minimum = 0, .Maximum = 23}
            Me.MinF = New NumericUpDown With {.Name = "MinF", .Minimum = 0, .Maximum = 59}
            Me.NowDayRButt = New RadioButton With {.Name = "NowDayRButt", .Text = "NowDayRButt", .AutoSize = True}
            Me.NowMonthRButt = New RadioButton With {.Name = "NowMonthRButt", .Text = "NowMonthRButt", .AutoSize = True}
            Me.CBToday = New CheckBox With {.Name = "CBToday", .Text = "CBToday", .AutoSize = True}
            Me.CBTotalReportCourier = New CheckBox With {.Name = "CBTotalReportCourier", .Text = "CBTotalReportCourier", .AutoSize = True}
            Me.SearchOrderButt = New Button With {.Name = "SearchOrderButt", .Text = "SearchOrderButt", .AutoSize = True}
            Me.DGVCourierOrder = New DataGridView With {.Name = "DGVCourierOrder", .Size = New Size(900, 300)}
            Me.TabCustomerReport = New TabPage With {.Name = "TabCustomerReport", .Text = "TabCustomerReport"}
            Me.RBReport = New RadioButton With {.Name = "RBReport", .Text = "RBReport", .AutoSize = True}
            Me.RBActive = New RadioButton With {.Name = "RBActive", .Text = "RBActive", .AutoSize = True}
            Me.RBPassived = New RadioButton With {.Name = "RBPassived", .Text = "RBPassived", .AutoSize = True}
            Me.NUDNumberTimeInterval = New NumericUpDown With {.Name = "NUDNumberTimeInterval", .Minimum = 0, .Maximum = 24}
            Me.Label38 = New Label With {.Name = "Label38", .Text = "Label38", .AutoSize = True}
            Me.NUDMinOrder = New NumericUpDown With {.Name = "NUDMinOrder", .Minimum = 0, .Maximum = 100000}
            Me.Label39 = New Label With {.Name = "Label39", .Text = "Label39", .AutoSize = True}
            Me.MinBuyTxt = New TextBox With {.Name = "MinBuyTxt", .Width = 150}
            Me.Label40 = New Label With {.Name = "Label40", .Text = "Label40", .AutoSize = True}
            Me.SearchCustomerReport = New Button With {.Name = "SearchCustomerReport", .Text = "SearchCustomerReport", .AutoSize = True}
            Me.SendSMSButt2 = New Button With {.Name = "SendSMSButt2", .Text = "SendSMSButt2", .AutoSize = True}
            Me.ExportCustomerReportButt = New Button With {.Name = "ExportCustomerReportButt", .Text = "ExportCustomerReportButt", .AutoSize = True}
            Me.DGVCustomerReport = New DataGridView With {.Name = "DGVCustomerReport", .Size = New Size(900, 300)}
            Me.TabBones = New TabPage With {.Name = "TabBones", .Text = "TabBones"}
            Me.CBCompany = New ComboBox With {.Name = "CBCompany", .Width = 150}
            Me.Label23 = New Label With {.Name = "Label23", .Text = "Label23", .AutoSize = True}
            Me.CompanyNameTxt = New TextBox With {.Name = "CompanyNameTxt", .Width = 150}
            Me.Label20 = New Label With {.Name = "Label20", .Text = "Label20", .AutoSize = True}
            Me.MaxValTxt = New TextBox With {.Name = "MaxValTxt", .Width = 150}
            Me.Label21 = New Label With {.Name = "Label21", .Text = "Label21", .AutoSize = True}
            Me.HeaderNameTxt = New TextBox With {.Name = "HeaderNameTxt", .Width = 150}
            Me.Label19 = New Label With {.Name = "Label19", .Text = "Label19", .AutoSize = True}
            Me.HeaderMobileTxt = New TextBox With {.Name = "HeaderMobileTxt", .Width = 150}
            Me.SaveBoneCodeButt = New Button With {.Name = "SaveBoneCodeButt", .Text = "SaveBoneCodeButt", .AutoSize = True}
            Me.SearchBoneCodeTxt = New TextBox With {.Name = "SearchBoneCodeTxt", .Width = 150}
            Me.SearchBoneCodeButt = New Button With {.Name = "SearchBoneCodeButt", .Text = "SearchBoneCodeButt", .AutoSize = True}
            Me.CBUsedBone = New CheckBox With {.Name = "CBUsedBone", .Text = "CBUsedBone", .AutoSize = True}
            Me.PrintBoneCodeButt = New Button With {.Name = "PrintBoneCodeButt", .Text = "PrintBoneCodeButt", .AutoSize = True}
            Me.ImportFileButt = New Button With {.Name = "ImportFileButt", .Text = "ImportFileButt", .AutoSize = True}
            Me.ExportExcelButt = New Button With {.Name = "ExportExcelButt", .Text = "ExportExcelButt", .AutoSize = True}
            Me.Label24 = New Label With {.Name = "Label24", .Text = "Label24", .AutoSize = True}
            Me.TBuyPriceTxt = New TextBox With {.Name = "TBuyPriceTxt", .Width = 150}
            Me.DGVBoneCode = New DataGridView With {.Name = "DGVBoneCode", .Size = New Size(900, 300)}
            Me.TabSMS = New TabPage With {.Name = "TabSMS", .Text = "TabSMS"}
            Me.ImportFileButt1 = New Button With {.Name = "ImportFileButt1", .Text = "ImportFileButt1", .AutoSize = True}
            Me.SendSMSButt1 = New Button With {.Name = "SendSMSButt1", .Text = "SendSMSButt1", .AutoSize = True}
            Me.DGVSMS = New DataGridView With {.Name = "DGVSMS", .Size = New Size(900, 300)}
            Me.CustomerIDCol = New DataGridViewTextBoxColumn With {.Name = "CustomerIDCol", .DataPropertyName = "CustomerID", .HeaderText = "CustomerID"}
            Me.CustomerCodeCol = New DataGridViewTextBoxColumn With {.Name = "CustomerCodeCol", .DataPropertyName = "CustomerCode", .HeaderText = "CustomerCode"}
            Me.FullNameCol = New DataGridViewTextBoxColumn With {.Name = "FullNameCol", .DataPropertyName = "FullName", .HeaderText = "FullName"}
            Me.MobileCol = New DataGridViewTextBoxColumn With {.Name = "MobileCol", .DataPropertyName = "Mobile", .HeaderText = "Mobile"}
            Me.PhoneCol = New DataGridViewTextBoxColumn With {.Name = "PhoneCol", .DataPropertyName = "Phone", .HeaderText = "Phone"}
            Me.AddressColCustomer = New DataGridViewTextBoxColumn With {.Name = "AddressColCustomer", .DataPropertyName = "Address", .HeaderText = "Address"}
            Me.RegistrationDateCol = New DataGridViewTextBoxColumn With {.Name = "RegistrationDateCol", .DataPropertyName = "RegistrationDate", .HeaderText = "RegistrationDate"}
            Me.CourierCostColCustomer = New DataGridViewTextBoxColumn With {.Name = "CourierCostColCustomer", .DataPropertyName = "CourierCost", .HeaderText = "CourierCost"}
            Me.TotalBuyCol = New DataGridViewTextBoxColumn With {.Name = "TotalBuyCol", .DataPropertyName = "TotalBuy", .HeaderText = "TotalBuy"}
            Me.CompanyCodeCol = New DataGridViewComboBoxColumn With {.Name = "CompanyCodeCol", .DataPropertyName = "CompanyID", .HeaderText = "CompanyID"}
            Me.NeighbourhoodIDCol = New DataGridViewComboBoxColumn With {.Name = "NeighbourhoodIDCol", .DataPropertyName = "NeighbourhoodID", .HeaderText = "NeighbourhoodID"}
            Me.ElseTelCol = New DataGridViewButtonColumn With {.Name = "ElseTelCol", .DataPropertyName = "ElseTels", .HeaderText = "ElseTels"}
            Me.EditCol = New DataGridViewButtonColumn With {.Name = "EditCol", .HeaderText = "EditCol"}
            Me.OrdersCol = New DataGridViewButtonColumn With {.Name = "OrdersCol", .HeaderText = "OrdersCol"}
            Me.SelectCol = New DataGridViewCheckBoxColumn With {.Name = "SelectCol", .HeaderText = "SelectCol"}
            Me.ChangedCol = New DataGridViewCheckBoxColumn With {.Name = "ChangedCol", .HeaderText = "ChangedCol"}
            Me.CompanyCustomerName = New DataGridViewTextBoxColumn With {.Name = "CompanyCustomerName", .DataPropertyName = "FullName", .HeaderText = "FullName"}
            Me.EditColCompany = New DataGridViewButtonColumn With {.Name = "EditColCompany", .HeaderText = "EditColCompany"}
            Me.DelCol = New DataGridViewButtonColumn With {.Name = "DelCol", .HeaderText = "DelCol"}
            Me.CompanyPartnerName = New DataGridViewTextBoxColumn With {.Name = "CompanyPartnerName", .DataPropertyName = "PartnerName", .HeaderText = "PartnerName"}
            Me.CompanyPartnerPercent = New DataGridViewTextBoxColumn With {.Name = "CompanyPartnerPercent", .DataPropertyName = "LendingPercent", .HeaderText = "LendingPercent"}
            Me.TopicCol5 = New DataGridViewTextBoxColumn With {.Name = "TopicCol5", .DataPropertyName = "Topic", .HeaderText = "Topic"}
            Me.CostCol5 = New DataGridViewTextBoxColumn With {.Name = "CostCol5", .DataPropertyName = "Cost", .HeaderText = "Cost"}
            Me.DeliveryTypeIDCol = New DataGridViewComboBoxColumn With {.Name = "DeliveryTypeIDCol", .DataPropertyName = "DeliveryTypeID", .HeaderText = "DeliveryTypeID"}
            Me.FullNameCol1 = New DataGridViewTextBoxColumn With {.Name = "FullNameCol1", .DataPropertyName = "FullName", .HeaderText = "FullName"}
            Me.PhoneCol1 = New DataGridViewTextBoxColumn With {.Name = "PhoneCol1", .DataPropertyName = "Phone", .HeaderText = "Phone"}
            Me.MobileCol1 = New DataGridViewTextBoxColumn With {.Name = "MobileCol1", .DataPropertyName = "Mobile", .HeaderText = "Mobile"}
            Me.NumberPlateCol1 = New DataGridViewTextBoxColumn With {.Name = "NumberPlateCol1", .DataPropertyName = "PickNumberPlate", .HeaderText = "PickNumberPlate"}
            Me.AddressCol1 = New DataGridViewTextBoxColumn With {.Name = "AddressCol1", .DataPropertyName = "Address", .HeaderText = "Address"}
            Me.CommissonCourierCol = New DataGridViewTextBoxColumn With {.Name = "CommissonCourierCol", .DataPropertyName = "Commission", .HeaderText = "Commission"}
            Me.IDCardColCurier = New DataGridViewTextBoxColumn With {.Name = "IDCardColCurier", .DataPropertyName = "IDCardNo", .HeaderText = "IDCardNo"}
            Me.IDCartColCurier = New DataGridViewTextBoxColumn With {.Name = "IDCartColCurier", .DataPropertyName = "NationalCardNo", .HeaderText = "NationalCardNo"}
            Me.CustomerFullNameCol = New DataGridViewTextBoxColumn With {.Name = "CustomerFullNameCol", .DataPropertyName = "CustomerName", .HeaderText = "CustomerName"}
            Me.OrderNumberCol = New DataGridViewTextBoxColumn With {.Name = "OrderNumberCol", .DataPropertyName = "OrderNumber", .HeaderText = "OrderNumber"}
            Me.OrderIDCol = New DataGridViewTextBoxColumn With {.Name = "OrderIDCol", .DataPropertyName = "OrderID", .HeaderText = "OrderID"}
            Me.OrderTimeCol = New DataGridViewTextBoxColumn With {.Name = "OrderTimeCol", .DataPropertyName = "OrderTime", .HeaderText = "OrderTime"}
            Me.AddressCol = New DataGridViewTextBoxColumn With {.Name = "AddressCol", .DataPropertyName = "Address", .HeaderText = "Address"}
            Me.TPriceCol = New DataGridViewTextBoxColumn With {.Name = "TPriceCol", .DataPropertyName = "TotalPrice", .HeaderText = "TotalPrice"}
            Me.CourierCostCol = New DataGridViewTextBoxColumn With {.Name = "CourierCostCol", .DataPropertyName = "CostSend", .HeaderText = "CostSend"}
            Me.PayBillCol = New DataGridViewCheckBoxColumn With {.Name = "PayBillCol", .DataPropertyName = "PayBill", .HeaderText = "PayBill"}
            Me.CustomerCodeColReport = New DataGridViewTextBoxColumn With {.Name = "CustomerCodeColReport", .DataPropertyName = "CustomerCode", .HeaderText = "CustomerCode"}
            Me.FullNameColReport = New DataGridViewTextBoxColumn With {.Name = "FullNameColReport", .DataPropertyName = "FullName", .HeaderText = "FullName"}
            Me.MobileColReport = New DataGridViewTextBoxColumn With {.Name = "MobileColReport", .DataPropertyName = "Mobile", .HeaderText = "Mobile"}
            Me.TotalBuyColReport = New DataGridViewTextBoxColumn With {.Name = "TotalBuyColReport", .DataPropertyName = "TotalBuy", .HeaderText = "TotalBuy"}
            Me.CountBuyReport = New DataGridViewTextBoxColumn With {.Name = "CountBuyReport", .DataPropertyName = "CountBuy", .HeaderText = "CountBuy"}
            Me.TotalBuy1Col = New DataGridViewTextBoxColumn With {.Name = "TotalBuy1Col", .DataPropertyName = "TotalBuy1", .HeaderText = "TotalBuy1"}
            Me.CountBuy1Col = New DataGridViewTextBoxColumn With {.Name = "CountBuy1Col", .DataPropertyName = "CountBuy1", .HeaderText = "CountBuy1"}
            Me.TotalBuy2Col = New DataGridViewTextBoxColumn With {.Name = "TotalBuy2Col", .DataPropertyName = "TotalBuy2", .HeaderText = "TotalBuy2"}
            Me.CountBuy2Col = New DataGridViewTextBoxColumn With {.Name = "CountBuy2Col", .DataPropertyName = "CountBuy2", .HeaderText = "CountBuy2"}
            Me.SelectColReport = New DataGridViewCheckBoxColumn With {.Name = "SelectColReport", .DataPropertyName = "Select", .HeaderText = "Select"}
            Me.BuyPriceCol3 = New DataGridViewTextBoxColumn With {.Name = "BuyPriceCol3", .DataPropertyName = "BuyPrice", .HeaderText = "BuyPrice"}
            Me.CompanyIDCol3 = New DataGridViewComboBoxColumn With {.Name = "CompanyIDCol3", .DataPropertyName = "CompanyID", .HeaderText = "CompanyID"}
            Me.FullNameCol4 = New DataGridViewTextBoxColumn With {.Name = "FullNameCol4", .DataPropertyName = "FullName", .HeaderText = "FullName"}
            Me.MobileCol4 = New DataGridViewTextBoxColumn With {.Name = "MobileCol4", .DataPropertyName = "Mobile", .HeaderText = "Mobile"}
            Me.SelectCol4 = New DataGridViewCheckBoxColumn With {.Name = "SelectCol4", .DataPropertyName = "Select", .HeaderText = "Select"}
            Me.CBPony.Items.AddRange(New Object() {"All", "Pony", "NotPony"})
            Me.YEARCOMBOS.Items.AddRange(New Object() {"1400", "1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410"})
            Me.YEARCOMBOF.Items.AddRange(New Object() {"1400", "1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410"})
            Me.CBIYear.Items.AddRange(New Object() {"1400", "1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410"})
            Me.CBDYear.Items.AddRange(New Object() {"1400", "1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410"})
            Me.MONTHCOMBOS.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
            Me.MONTHCOMBOF.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
            Me.CBIMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
            Me.CBDMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
            Me.DAYCOMBOS.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
            Me.DAYCOMBOF.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
            Me.CBIDay.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
            Me.CBDDay.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
            Me.DGVCustomer.Columns.AddRange(New DataGridViewColumn() {Me.CustomerIDCol, Me.CustomerCodeCol, Me.FullNameCol, Me.MobileCol, Me.PhoneCol, Me.AddressColCustomer, Me.RegistrationDateCol, Me.CourierCostColCustomer, Me.TotalBuyCol, Me.CompanyCodeCol, Me.NeighbourhoodIDCol, Me.ElseTelCol, Me.EditCol, Me.OrdersCol, Me.SelectCol, Me.ChangedCol})
            Me.DGVCompanyCustomer.Columns.AddRange(New DataGridViewColumn() {Me.CompanyCustomerName, Me.EditColCompany, Me.DelCol})
            Me.DGVCompanyPartner.Columns.AddRange(New DataGridViewColumn() {Me.CompanyPartnerName, Me.CompanyPartnerPercent})
            Me.DGVNeighbourhood.Columns.AddRange(New DataGridViewColumn() {Me.TopicCol5, Me.CostCol5, Me.DeliveryTypeIDCol})
            Me.DGVCourier.Columns.AddRange(New DataGridViewColumn() {Me.FullNameCol1, Me.PhoneCol1, Me.MobileCol1, Me.NumberPlateCol1, Me.AddressCol1, Me.CommissonCourierCol, Me.IDCardColCurier, Me.IDCartColCurier})
            Me.DGVCourierOrder.Columns.AddRange(New DataGridViewColumn() {Me.CustomerFullNameCol, Me.OrderNumberCol, Me.OrderIDCol, Me.OrderTimeCol, Me.AddressCol, Me.TPriceCol, Me.CourierCostCol, Me.PayBillCol})
            Me.DGVCustomerReport.Columns.AddRange(New DataGridViewColumn() {Me.CustomerCodeColReport, Me.FullNameColReport, Me.MobileColReport, Me.TotalBuyColReport, Me.CountBuyReport, Me.TotalBuy1Col, Me.CountBuy1Col, Me.TotalBuy2Col, Me.CountBuy2Col, Me.SelectColReport})
            Me.DGVBoneCode.Columns.AddRange(New DataGridViewColumn() {Me.BuyPriceCol3, Me.CompanyIDCol3})
            Me.DGVSMS.Columns.AddRange(New DataGridViewColumn() {Me.FullNameCol4, Me.MobileCol4, Me.SelectCol4})
            Me.Panel1.Controls.Add(Flow(Me.Label5, Me.TSell, Me.Label8, Me.Pony, Me.Label10, Me.NotPony, Me.Label25, Me.CourierCost))
            Me.Panel2.Controls.Add(Flow(Me.PrintButt, Me.PayBillButt))
            Me.TabCustomers.Controls.Add(Flow(Me.SearchCustomerTxt, Me.SearchCustomerButt, Me.SearchBestCustomerButt, Me.CBCompany1, Me.CBActive, Me.NUD_MaxNumber, Me.CB_InternetOrder, Me.CB_Staff, Me.CBIYear, Me.CBIMonth, Me.CBIDay, Me.CBDYear, Me.CBDMonth, Me.CBDDay, Me.AddButtCustomer, Me.SaveCustomer, Me.ExportCustomerButt, Me.ImportFileCustomerButt, Me.SaveImportFileButt, Me.SendSMSButt, Me.DGVCustomer))
            Me.CompanyTab.Controls.Add(Flow(Me.SearchCompanyTxt, Me.SearchCompanyCustomerButt, Me.AddCompanyCustomerButt, Me.SaveCompanyCustomer, Me.Lb_CompanyCustomer, Me.DGVCompanyCustomer, Me.SaveCompanyPartner, Me.Lb_CompanyPartner, Me.DGVCompanyPartner))
            Me.NeighbourhoodTab.Controls.Add(Flow(Me.LabCBDeliveryType, Me.CBDeliveryType, Me.SaveNeighbourhood, Me.DGVNeighbourhood))
            Me.TabCuriers.Controls.Add(Flow(Me.SearchCourierTxt, Me.SearchCourierButt, Me.AddButtCourier, Me.SaveCurier, Me.DGVCourier))
            Me.TabCourierFinance.Controls.Add(Flow(Me.Label3, Me.CBCourier, Me.CBPony, Me.YEARCOMBOS, Me.MONTHCOMBOS, Me.DAYCOMBOS, Me.Lb_FDate_1, Me.YEARCOMBOF, Me.Lb_FDate_2, Me.MONTHCOMBOF, Me.Lb_FDate_3, Me.DAYCOMBOF, Me.HourI, Me.MinI, Me.HourF, Me.MinF, Me.NowDayRButt, Me.NowMonthRButt, Me.CBToday, Me.CBTotalReportCourier, Me.SearchOrderButt, Me.Panel1, Me.Panel2, Me.DGVCourierOrder))
            Me.TabCustomerReport.Controls.Add(Flow(Me.RBReport, Me.RBActive, Me.RBPassived, Me.NUDNumberTimeInterval, Me.Label38, Me.NUDMinOrder, Me.Label39, Me.MinBuyTxt, Me.Label40, Me.SearchCustomerReport, Me.SendSMSButt2, Me.ExportCustomerReportButt, Me.DGVCustomerReport))
            Me.TabBones.Controls.Add(Flow(Me.CBCompany, Me.Label23, Me.CompanyNameTxt, Me.Label20, Me.MaxValTxt, Me.Label21, Me.HeaderNameTxt, Me.Label19, Me.HeaderMobileTxt, Me.SaveBoneCodeButt, Me.SearchBoneCodeTxt, Me.SearchBoneCodeButt, Me.CBUsedBone, Me.PrintBoneCodeButt, Me.ImportFileButt, Me.ExportExcelButt, Me.Label24, Me.TBuyPriceTxt, Me.DGVBoneCode))
            Me.TabSMS.Controls.Add(Flow(Me.ImportFileButt1, Me.SendSMSButt1, Me.DGVSMS))
            Me.TabControl1.Dock = DockStyle.Fill
            Me.TabControl1.TabPages.AddRange(New TabPage() {Me.TabCustomers, Me.CompanyTab, Me.NeighbourhoodTab, Me.TabCuriers, Me.TabCourierFinance, Me.TabCustomerReport, Me.TabBones, Me.TabSMS})
            Me.Exit_But.Dock = DockStyle.Top
            Me.Controls.AddRange(New Control() {Me.TabControl1, Me.Exit_But})
            Me.Name = "MenuCustomers"
            Me.Text = "MenuCustomers"
            Me.ClientSize = New Size(1000, 700)
        End Sub

        ''' <summary>A panel in which these controls flow, each grid on a line of its own.</summary>
        Private Shared Function Flow(ByVal ParamArray controls As Control()) As FlowLayoutPanel
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
            panel.Controls.AddRange(controls)
            For Each control As Control In controls
                If TypeOf control Is DataGridView OrElse TypeOf control Is Panel OrElse TypeOf control Is TreeView Then panel.SetFlowBreak(control, True)
            Next
            Return panel
        End Function
    End Class
End Namespace
