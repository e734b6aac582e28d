Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    ' Grid columns that the report code reads by name and no other file declares; and the date button.
    Friend WithEvents GoodsID_ As DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeID_ As DataGridViewTextBoxColumn
    Friend WithEvents Cost_ As DataGridViewTextBoxColumn
    Friend WithEvents Price_ As DataGridViewTextBoxColumn
    Friend WithEvents SmallPrice_ As DataGridViewTextBoxColumn
    Friend WithEvents Abrisham_ As DataGridViewTextBoxColumn
    Friend WithEvents WeightCol_ As DataGridViewTextBoxColumn
    Friend WithEvents TotalPurchaseCol_ As DataGridViewTextBoxColumn
    Friend WithEvents PricePurchaseCol_ As DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberCol_ As DataGridViewTextBoxColumn
    Friend WithEvents InviteCodeCol_ As DataGridViewTextBoxColumn
    Friend WithEvents MenuModeCol_ As DataGridViewTextBoxColumn
    Friend WithEvents DoughModeCol_ As DataGridViewTextBoxColumn
    Friend WithEvents PhotoCol_ As DataGridViewTextBoxColumn
    Friend WithEvents BesMargin As DataGridViewTextBoxColumn
    Friend WithEvents Pbtn_NowData As Button

    ''' <summary>
    ''' The report menu's controls in their plainest working form (no layout of it shipped): the
    ''' filters on top, the four report tabs, the totals on the right and the grids and the chart
    ''' panel filling the rest. Each control is named for its field; buttons and boxes show that name.
    ''' </summary>
    Private Sub InitializeComponent()
        GoodIDCol = New DataGridViewTextBoxColumn With {.Name = "GoodIDCol", .DataPropertyName = "GoodIDCol", .HeaderText = "GoodIDCol"}
        Col_BesTopic = New DataGridViewTextBoxColumn With {.Name = "Col_BesTopic", .DataPropertyName = "Col_BesTopic", .HeaderText = "Col_BesTopic"}
        NumberCol = New DataGridViewTextBoxColumn With {.Name = "NumberCol", .DataPropertyName = "NumberCol", .HeaderText = "NumberCol"}
        PriceCol = New DataGridViewTextBoxColumn With {.Name = "PriceCol", .DataPropertyName = "PriceCol", .HeaderText = "PriceCol"}
        GoodTypeIDCol = New DataGridViewTextBoxColumn With {.Name = "GoodTypeIDCol", .DataPropertyName = "GoodTypeIDCol", .HeaderText = "GoodTypeIDCol"}
        CustomerNameCol = New DataGridViewTextBoxColumn With {.Name = "CustomerNameCol", .DataPropertyName = "CustomerNameCol", .HeaderText = "CustomerNameCol"}
        Col_FatherName = New DataGridViewTextBoxColumn With {.Name = "Col_FatherName", .DataPropertyName = "Col_FatherName", .HeaderText = "Col_FatherName"}
        CustomerIDCol = New DataGridViewTextBoxColumn With {.Name = "CustomerIDCol", .DataPropertyName = "CustomerIDCol", .HeaderText = "CustomerIDCol"}
        ReservedCol = New DataGridViewCheckBoxColumn With {.Name = "ReservedCol", .DataPropertyName = "ReservedCol", .HeaderText = "ReservedCol"}
        CourierCostCol2 = New DataGridViewTextBoxColumn With {.Name = "CourierCostCol2", .DataPropertyName = "CourierCostCol2", .HeaderText = "CourierCostCol2"}
        PayBillTypeIDCol = New DataGridViewComboBoxColumn With {.Name = "PayBillTypeIDCol", .DataPropertyName = "PayBillTypeIDCol", .HeaderText = "PayBillTypeIDCol"}
        PayCodeCol = New DataGridViewTextBoxColumn With {.Name = "PayCodeCol", .DataPropertyName = "PayCodeCol", .HeaderText = "PayCodeCol"}
        Col_NetID = New DataGridViewTextBoxColumn With {.Name = "Col_NetID", .DataPropertyName = "Col_NetID", .HeaderText = "Col_NetID"}
        TerminalIDCol = New DataGridViewTextBoxColumn With {.Name = "TerminalIDCol", .DataPropertyName = "TerminalIDCol", .HeaderText = "TerminalIDCol"}
        PANIDCol = New DataGridViewTextBoxColumn With {.Name = "PANIDCol", .DataPropertyName = "PANIDCol", .HeaderText = "PANIDCol"}
        TrackingCodeCol = New DataGridViewTextBoxColumn With {.Name = "TrackingCodeCol", .DataPropertyName = "TrackingCodeCol", .HeaderText = "TrackingCodeCol"}
        AgeCol = New DataGridViewTextBoxColumn With {.Name = "AgeCol", .DataPropertyName = "AgeCol", .HeaderText = "AgeCol"}
        Col_Province = New DataGridViewComboBoxColumn With {.Name = "Col_Province", .DataPropertyName = "Col_Province", .HeaderText = "Col_Province"}
        Col_OrderChannel = New DataGridViewComboBoxColumn With {.Name = "Col_OrderChannel", .DataPropertyName = "Col_OrderChannel", .HeaderText = "Col_OrderChannel"}
        CompanyIDCol = New DataGridViewComboBoxColumn With {.Name = "CompanyIDCol", .DataPropertyName = "CompanyIDCol", .HeaderText = "CompanyIDCol"}
        NowDayRButt = New RadioButton With {.Name = "NowDayRButt", .Text = "NowDayRButt", .AutoSize = True}
        YEARCOMBOF = New ComboBox With {.Name = "YEARCOMBOF", .Width = 150}
        YEARCOMBOS = New ComboBox With {.Name = "YEARCOMBOS", .Width = 150}
        DAYCOMBOF = New ComboBox With {.Name = "DAYCOMBOF", .Width = 150}
        DAYCOMBOS = New ComboBox With {.Name = "DAYCOMBOS", .Width = 150}
        Label5 = New Label With {.Name = "Label5", .AutoSize = True}
        Label3 = New Label With {.Name = "Label3", .AutoSize = True}
        MONTHCOMBOF = New ComboBox With {.Name = "MONTHCOMBOF", .Width = 150}
        Label12 = New Label With {.Name = "Label12", .AutoSize = True}
        MONTHCOMBOS = New ComboBox With {.Name = "MONTHCOMBOS", .Width = 150}
        MinI = New NumericUpDown With {.Name = "MinI", .Maximum = 100000000}
        HourI = New NumericUpDown With {.Name = "HourI", .Maximum = 100000000}
        MinF = New NumericUpDown With {.Name = "MinF", .Maximum = 100000000}
        HourF = New NumericUpDown With {.Name = "HourF", .Maximum = 100000000}
        Label1 = New Label With {.Name = "Label1", .AutoSize = True}
        Label7 = New Label With {.Name = "Label7", .AutoSize = True}
        GBCash = New GroupBox With {.Name = "GBCash"}
        Label14 = New Label With {.Name = "Label14", .AutoSize = True}
        TGoodNumber = New TextBox With {.Name = "TGoodNumber"}
        Label23 = New Label With {.Name = "Label23", .AutoSize = True}
        LbTCash = New Label With {.Name = "LbTCash", .AutoSize = True}
        LbFactorCount = New Label With {.Name = "LbFactorCount", .AutoSize = True}
        LbDiscount = New Label With {.Name = "LbDiscount", .AutoSize = True}
        LbTSell = New Label With {.Name = "LbTSell", .AutoSize = True}
        LbGoodCount = New Label With {.Name = "LbGoodCount", .AutoSize = True}
        GBCustomer = New GroupBox With {.Name = "GBCustomer"}
        CBCompany = New ComboBox With {.Name = "CBCompany", .Width = 150}
        Lb_Company = New Label With {.Name = "Lb_Company", .AutoSize = True}
        CustomerCodeVal = New NumericUpDown With {.Name = "CustomerCodeVal", .Maximum = 100000000}
        CustomerNameTxt = New TextBox With {.Name = "CustomerNameTxt"}
        Label19 = New Label With {.Name = "Label19", .AutoSize = True}
        Label29 = New Label With {.Name = "Label29", .AutoSize = True}
        TCashTxt = New TextBox With {.Name = "TCashTxt"}
        LbCash = New Label With {.Name = "LbCash", .AutoSize = True}
        Lb_Courier_Unit = New Label With {.Name = "Lb_Courier_Unit", .AutoSize = True}
        TCorierCost = New TextBox With {.Name = "TCorierCost"}
        LbCourier = New Label With {.Name = "LbCourier", .AutoSize = True}
        DGVOrders = New DataGridView With {.Name = "DGVOrders"}
        DGVTotalReport = New DataGridView With {.Name = "DGVTotalReport"}
        DGVReportByDay = New DataGridView With {.Name = "DGVReportByDay"}
        DGVReport = New DataGridView With {.Name = "DGVReport", .RowHeadersVisible = False}
        VirtualKeyboardButt = New Button With {.Name = "VirtualKeyboardButt", .Text = "VirtualKeyboardButt", .AutoSize = True}
        RBAllGoods = New RadioButton With {.Name = "RBAllGoods", .Text = "RBAllGoods", .AutoSize = True}
        RBActiveGoods = New RadioButton With {.Name = "RBActiveGoods", .Text = "RBActiveGoods", .AutoSize = True}
        CBDateSeverance = New CheckBox With {.Name = "CBDateSeverance", .Text = "CBDateSeverance", .AutoSize = True}
        CBTimeSeverance = New CheckBox With {.Name = "CBTimeSeverance", .Text = "CBTimeSeverance", .AutoSize = True}
        CBChangedOrder = New CheckBox With {.Name = "CBChangedOrder", .Text = "CBChangedOrder", .AutoSize = True}
        PanelChart = New Panel With {.Name = "PanelChart"}
        ChartButtDate = New Button With {.Name = "ChartButtDate", .Text = "ChartButtDate", .AutoSize = True}
        CBChartType = New ComboBox With {.Name = "CBChartType", .Width = 150}
        ChartButtGood = New Button With {.Name = "ChartButtGood", .Text = "ChartButtGood", .AutoSize = True}
        CB_GoodType = New ComboBox With {.Name = "CB_GoodType", .Width = 150}
        ChartButt = New Button With {.Name = "ChartButt", .Text = "ChartButt", .AutoSize = True}
        ExportOrderReportButt = New Button With {.Name = "ExportOrderReportButt", .Text = "ExportOrderReportButt", .AutoSize = True}
        ExportDateReportButt = New Button With {.Name = "ExportDateReportButt", .Text = "ExportDateReportButt", .AutoSize = True}
        TabIngredient = New TabPage With {.Name = "TabIngredient", .Text = "TabIngredient"}
        CBTimeSeveranceIngredient = New CheckBox With {.Name = "CBTimeSeveranceIngredient", .Text = "CBTimeSeveranceIngredient", .AutoSize = True}
        CBDateSeveranceIngredient = New CheckBox With {.Name = "CBDateSeveranceIngredient", .Text = "CBDateSeveranceIngredient", .AutoSize = True}
        CBIngredient = New ComboBox With {.Name = "CBIngredient", .Width = 150}
        CB_SpecificIngredient = New CheckBox With {.Name = "CB_SpecificIngredient", .Text = "CB_SpecificIngredient", .AutoSize = True}
        SearchIngredient = New Button With {.Name = "SearchIngredient", .Text = "SearchIngredient", .AutoSize = True}
        CLDeliveryType1 = New CheckedListBox With {.Name = "CLDeliveryType1", .Height = 80}
        CLDeliveryType = New CheckedListBox With {.Name = "CLDeliveryType", .Height = 80}
        CLPayBillType = New CheckedListBox With {.Name = "CLPayBillType", .Height = 80}
        CLPayBillType1 = New CheckedListBox With {.Name = "CLPayBillType1", .Height = 80}
        ExportGoodSellReportButt = New Button With {.Name = "ExportGoodSellReportButt", .Text = "ExportGoodSellReportButt", .AutoSize = True}
        CLOrderType = New CheckedListBox With {.Name = "CLOrderType", .Height = 80}
        CBOrderType = New ComboBox With {.Name = "CBOrderType", .Width = 150}
        CBPersonalKioskTabletID = New ComboBox With {.Name = "CBPersonalKioskTabletID", .Width = 150}
        LbPerSonalKioskTablet = New Label With {.Name = "LbPerSonalKioskTablet", .AutoSize = True}
        ExportIngredientSellReportButt = New Button With {.Name = "ExportIngredientSellReportButt", .Text = "ExportIngredientSellReportButt", .AutoSize = True}
        ChartButtIngredient = New Button With {.Name = "ChartButtIngredient", .Text = "ChartButtIngredient", .AutoSize = True}
        RBBespoken = New RadioButton With {.Name = "RBBespoken", .Text = "RBBespoken", .AutoSize = True}
        RBIngredient = New RadioButton With {.Name = "RBIngredient", .Text = "RBIngredient", .AutoSize = True}
        CB_Bespoken = New CheckBox With {.Name = "CB_Bespoken", .Text = "CB_Bespoken", .AutoSize = True}
        CB_Purchase = New CheckBox With {.Name = "CB_Purchase", .Text = "CB_Purchase", .AutoSize = True}
        Txt_RRN = New TextBox With {.Name = "Txt_RRN"}
        CB_Legal = New CheckBox With {.Name = "CB_Legal", .Text = "CB_Legal", .AutoSize = True}
        CB_Natural = New CheckBox With {.Name = "CB_Natural", .Text = "CB_Natural", .AutoSize = True}
        Panel_PayTypeAmount = New Panel With {.Name = "Panel_PayTypeAmount"}
        Butt_ColSelect_C = New Button With {.Name = "Butt_ColSelect_C", .Text = "Butt_ColSelect_C", .AutoSize = True}
        CBGood_Type = New ComboBox With {.Name = "CBGood_Type", .Width = 150}
        CBOrderSeverance = New CheckBox With {.Name = "CBOrderSeverance", .Text = "CBOrderSeverance", .AutoSize = True}
        CB_full = New CheckBox With {.Name = "CB_full", .Text = "CB_full", .AutoSize = True}
        CB_PayTypeID = New ComboBox With {.Name = "CB_PayTypeID", .Width = 150}
        CB_DateType = New ComboBox With {.Name = "CB_DateType", .Width = 150}
        CB_IngredientType = New ComboBox With {.Name = "CB_IngredientType", .Width = 150}
        CBIngredientType = New CheckBox With {.Name = "CBIngredientType", .Text = "CBIngredientType", .AutoSize = True}
        CB_Ledger = New ComboBox With {.Name = "CB_Ledger", .Width = 150}
        CBLedger = New CheckBox With {.Name = "CBLedger", .Text = "CBLedger", .AutoSize = True}
        CB_Customers = New ComboBox With {.Name = "CB_Customers", .Width = 150}
        CBCustomers = New CheckBox With {.Name = "CBCustomers", .Text = "CBCustomers", .AutoSize = True}
        CB_CustomerOrder = New CheckBox With {.Name = "CB_CustomerOrder", .Text = "CB_CustomerOrder", .AutoSize = True}
        CB_Official = New CheckBox With {.Name = "CB_Official", .Text = "CB_Official", .AutoSize = True}
        NUD_ContractNumber = New NumericUpDown With {.Name = "NUD_ContractNumber", .Maximum = 100000000}
        Label36 = New Label With {.Name = "Label36", .AutoSize = True}
        CB_OrderNumber = New CheckBox With {.Name = "CB_OrderNumber", .Text = "CB_OrderNumber", .AutoSize = True}
        CB_Fast = New CheckBox With {.Name = "CB_Fast", .Text = "CB_Fast", .AutoSize = True}
        CBChartType_ = New ComboBox With {.Name = "CBChartType_", .Width = 150}
        Panel_1 = New Panel With {.Name = "Panel_1"}
        Lb_Cost_Unit = New Label With {.Name = "Lb_Cost_Unit", .AutoSize = True}
        Txt_Cost = New TextBox With {.Name = "Txt_Cost"}
        Lb_Cost = New Label With {.Name = "Lb_Cost", .AutoSize = True}
        Lb_Benefit_Unit = New Label With {.Name = "Lb_Benefit_Unit", .AutoSize = True}
        Txt_Benefit = New TextBox With {.Name = "Txt_Benefit"}
        Lb_Benefit = New Label With {.Name = "Lb_Benefit", .AutoSize = True}
        PrintDate = New Button With {.Name = "PrintDate", .Text = "PrintDate", .AutoSize = True}
        PrintGoods = New Button With {.Name = "PrintGoods", .Text = "PrintGoods", .AutoSize = True}
        PrintIngredient = New Button With {.Name = "PrintIngredient", .Text = "PrintIngredient", .AutoSize = True}
        CBDeliver = New CheckBox With {.Name = "CBDeliver", .Text = "CBDeliver", .AutoSize = True}
        RadifCol_Date = New DataGridViewTextBoxColumn With {.Name = "RadifCol_Date", .DataPropertyName = "RadifCol_Date", .HeaderText = "RadifCol_Date"}
        CashCol_Date = New DataGridViewTextBoxColumn With {.Name = "CashCol_Date", .DataPropertyName = "CashCol_Date", .HeaderText = "CashCol_Date"}
        ' Internet sales show only with the internet-access feature (set by Load).
        InternetCol_Date = New DataGridViewTextBoxColumn With {.Name = "InternetCol_Date", .DataPropertyName = "InternetCol_Date", .HeaderText = "InternetCol_Date", .Visible = False}
        DiscountCol_Date = New DataGridViewTextBoxColumn With {.Name = "DiscountCol_Date", .DataPropertyName = "DiscountCol_Date", .HeaderText = "DiscountCol_Date"}
        TPriceCol_Date = New DataGridViewTextBoxColumn With {.Name = "TPriceCol_Date", .DataPropertyName = "TPriceCol_Date", .HeaderText = "TPriceCol_Date"}
        CourierCostCol_Date = New DataGridViewTextBoxColumn With {.Name = "CourierCostCol_Date", .DataPropertyName = "CourierCostCol_Date", .HeaderText = "CourierCostCol_Date"}
        TaxCol_Date = New DataGridViewTextBoxColumn With {.Name = "TaxCol_Date", .DataPropertyName = "TaxCol_Date", .HeaderText = "TaxCol_Date"}
        Butt_PrintTotal = New Button With {.Name = "Butt_PrintTotal", .Text = "Butt_PrintTotal", .AutoSize = True}
        NUD_Account = New NumericUpDown With {.Name = "NUD_Account", .Maximum = 100000000}
        CBCustomersGood = New CheckBox With {.Name = "CBCustomersGood", .Text = "CBCustomersGood", .AutoSize = True}
        CB_Delivered = New CheckBox With {.Name = "CB_Delivered", .Text = "CB_Delivered", .AutoSize = True}
        CB_DeliveredGoods = New CheckBox With {.Name = "CB_DeliveredGoods", .Text = "CB_DeliveredGoods", .AutoSize = True}
        Col_Topic_TotalReporrt = New DataGridViewTextBoxColumn With {.Name = "Col_Topic_TotalReporrt", .DataPropertyName = "Col_Topic_TotalReporrt", .HeaderText = "Col_Topic_TotalReporrt"}
        CourierCostCol = New DataGridViewTextBoxColumn With {.Name = "CourierCostCol", .DataPropertyName = "CourierCostCol", .HeaderText = "CourierCostCol"}
        RadifCol_ = New DataGridViewTextBoxColumn With {.Name = "RadifCol_", .DataPropertyName = "RadifCol_", .HeaderText = "RadifCol_"}
        GoodIDCol_ = New DataGridViewTextBoxColumn With {.Name = "GoodIDCol_", .DataPropertyName = "GoodIDCol_", .HeaderText = "GoodIDCol_"}
        TopicCol_ = New DataGridViewTextBoxColumn With {.Name = "TopicCol_", .DataPropertyName = "TopicCol_", .HeaderText = "TopicCol_"}
        CustomerNameCol_ = New DataGridViewTextBoxColumn With {.Name = "CustomerNameCol_", .DataPropertyName = "CustomerNameCol_", .HeaderText = "CustomerNameCol_"}
        NumberCol_ = New DataGridViewTextBoxColumn With {.Name = "NumberCol_", .DataPropertyName = "NumberCol_", .HeaderText = "NumberCol_"}
        PriceCol_ = New DataGridViewTextBoxColumn With {.Name = "PriceCol_", .DataPropertyName = "PriceCol_", .HeaderText = "PriceCol_"}
        PrePriceCol_ = New DataGridViewTextBoxColumn With {.Name = "PrePriceCol_", .DataPropertyName = "PrePriceCol_", .HeaderText = "PrePriceCol_"}
        AfterDiscountCol_ = New DataGridViewTextBoxColumn With {.Name = "AfterDiscountCol_", .DataPropertyName = "AfterDiscountCol_", .HeaderText = "AfterDiscountCol_"}
        DiscountCol_ = New DataGridViewTextBoxColumn With {.Name = "DiscountCol_", .DataPropertyName = "DiscountCol_", .HeaderText = "DiscountCol_"}
        TaxCol_ = New DataGridViewTextBoxColumn With {.Name = "TaxCol_", .DataPropertyName = "TaxCol_", .HeaderText = "TaxCol_"}
        TotalPriceCol_ = New DataGridViewTextBoxColumn With {.Name = "TotalPriceCol_", .DataPropertyName = "TotalPriceCol_", .HeaderText = "TotalPriceCol_"}
        Col_Cost_Price = New DataGridViewTextBoxColumn With {.Name = "Col_Cost_Price", .DataPropertyName = "Col_Cost_Price", .HeaderText = "Col_Cost_Price"}
        CostCol_ = New DataGridViewTextBoxColumn With {.Name = "CostCol_", .DataPropertyName = "CostCol_", .HeaderText = "CostCol_"}
        BenefitCol_ = New DataGridViewTextBoxColumn With {.Name = "BenefitCol_", .DataPropertyName = "BenefitCol_", .HeaderText = "BenefitCol_"}
        PercentCol_ = New DataGridViewTextBoxColumn With {.Name = "PercentCol_", .DataPropertyName = "PercentCol_", .HeaderText = "PercentCol_"}
        GoodTypeIDCol_ = New DataGridViewTextBoxColumn With {.Name = "GoodTypeIDCol_", .DataPropertyName = "GoodTypeIDCol_", .HeaderText = "GoodTypeIDCol_"}
        OrderDateCol_ = New DataGridViewTextBoxColumn With {.Name = "OrderDateCol_", .DataPropertyName = "OrderDateCol_", .HeaderText = "OrderDateCol_"}
        OrderTimeCol_ = New DataGridViewTextBoxColumn With {.Name = "OrderTimeCol_", .DataPropertyName = "OrderTimeCol_", .HeaderText = "OrderTimeCol_"}
        OrderNumberCol_ = New DataGridViewTextBoxColumn With {.Name = "OrderNumberCol_", .DataPropertyName = "OrderNumberCol_", .HeaderText = "OrderNumberCol_"}
        GoodIDPartnerCol_ = New DataGridViewTextBoxColumn With {.Name = "GoodIDPartnerCol_", .DataPropertyName = "GoodIDPartnerCol_", .HeaderText = "GoodIDPartnerCol_"}
        CustomerIDCol_ = New DataGridViewTextBoxColumn With {.Name = "CustomerIDCol_", .DataPropertyName = "CustomerIDCol_", .HeaderText = "CustomerIDCol_"}
        RadifCol = New DataGridViewTextBoxColumn With {.Name = "RadifCol", .DataPropertyName = "RadifCol", .HeaderText = "RadifCol"}
        OrderNumberCol = New DataGridViewTextBoxColumn With {.Name = "OrderNumberCol", .DataPropertyName = "OrderNumberCol", .HeaderText = "OrderNumberCol"}
        OrderIDCol = New DataGridViewTextBoxColumn With {.Name = "OrderIDCol", .DataPropertyName = "OrderIDCol", .HeaderText = "OrderIDCol"}
        OrderDateCol = New DataGridViewTextBoxColumn With {.Name = "OrderDateCol", .DataPropertyName = "OrderDateCol", .HeaderText = "OrderDateCol"}
        PrePriceCol = New DataGridViewTextBoxColumn With {.Name = "PrePriceCol", .DataPropertyName = "PrePriceCol", .HeaderText = "PrePriceCol"}
        DiscountCol = New DataGridViewTextBoxColumn With {.Name = "DiscountCol", .DataPropertyName = "DiscountCol", .HeaderText = "DiscountCol"}
        AfterDiscountCol = New DataGridViewTextBoxColumn With {.Name = "AfterDiscountCol", .DataPropertyName = "AfterDiscountCol", .HeaderText = "AfterDiscountCol"}
        TaxCol = New DataGridViewTextBoxColumn With {.Name = "TaxCol", .DataPropertyName = "TaxCol", .HeaderText = "TaxCol"}
        TPriceCol = New DataGridViewTextBoxColumn With {.Name = "TPriceCol", .DataPropertyName = "TPriceCol", .HeaderText = "TPriceCol"}
        CostCol = New DataGridViewTextBoxColumn With {.Name = "CostCol", .DataPropertyName = "CostCol", .HeaderText = "CostCol"}
        BenefitCol = New DataGridViewTextBoxColumn With {.Name = "BenefitCol", .DataPropertyName = "BenefitCol", .HeaderText = "BenefitCol"}
        Exit_But = New Button With {.Name = "Exit_But", .Text = "Exit_But", .AutoSize = True}
        Lb_Tax_Unit = New Label With {.Name = "Lb_Tax_Unit", .AutoSize = True}
        AddedValueTax = New TextBox With {.Name = "AddedValueTax"}
        LbTax = New Label With {.Name = "LbTax", .AutoSize = True}
        TCancelTxt = New TextBox With {.Name = "TCancelTxt"}
        TnotPayTxt = New TextBox With {.Name = "TnotPayTxt"}
        LbNotPay = New Label With {.Name = "LbNotPay", .AutoSize = True}
        LbCancel = New Label With {.Name = "LbCancel", .AutoSize = True}
        TCardTxt = New TextBox With {.Name = "TCardTxt"}
        LbCard = New Label With {.Name = "LbCard", .AutoSize = True}
        TBoneTxt = New TextBox With {.Name = "TBoneTxt"}
        LbBone = New Label With {.Name = "LbBone", .AutoSize = True}
        TCreditTxt = New TextBox With {.Name = "TCreditTxt"}
        LbCredit = New Label With {.Name = "LbCredit", .AutoSize = True}
        TInternetTxt = New TextBox With {.Name = "TInternetTxt"}
        LbInternet = New Label With {.Name = "LbInternet", .AutoSize = True}
        CBCompanyPartner = New ComboBox With {.Name = "CBCompanyPartner", .Width = 150}
        Lb_companyPartner = New Label With {.Name = "Lb_companyPartner", .AutoSize = True}
        CBTotalReport = New CheckBox With {.Name = "CBTotalReport", .Text = "CBTotalReport", .AutoSize = True}
        TabControl2 = New TabControl With {.Name = "TabControl2"}
        TabOrder = New TabPage With {.Name = "TabOrder", .Text = "TabOrder"}
        CBGood = New ComboBox With {.Name = "CBGood", .Width = 150}
        CBCustomer = New CheckBox With {.Name = "CBCustomer", .Text = "CBCustomer", .AutoSize = True}
        SearchOrder = New Button With {.Name = "SearchOrder", .Text = "SearchOrder", .AutoSize = True}
        CBPay = New CheckBox With {.Name = "CBPay", .Text = "CBPay", .AutoSize = True}
        CBNotPay = New CheckBox With {.Name = "CBNotPay", .Text = "CBNotPay", .AutoSize = True}
        CBCancel = New CheckBox With {.Name = "CBCancel", .Text = "CBCancel", .AutoSize = True}
        TPriceVal = New NumericUpDown With {.Name = "TPriceVal", .Maximum = 100000000}
        DateTab = New TabPage With {.Name = "DateTab", .Text = "DateTab"}
        SearchDate = New Button With {.Name = "SearchDate", .Text = "SearchDate", .AutoSize = True}
        TabGood = New TabPage With {.Name = "TabGood", .Text = "TabGood"}
        Label9 = New Label With {.Name = "Label9", .AutoSize = True}
        CBGood3 = New ComboBox With {.Name = "CBGood3", .Width = 150}
        CBGoodType = New CheckBox With {.Name = "CBGoodType", .Text = "CBGoodType", .AutoSize = True}
        Label21 = New Label With {.Name = "Label21", .AutoSize = True}
        Label20 = New Label With {.Name = "Label20", .AutoSize = True}
        CBGood2 = New ComboBox With {.Name = "CBGood2", .Width = 150}
        CBGood1 = New ComboBox With {.Name = "CBGood1", .Width = 150}
        CBElse = New CheckBox With {.Name = "CBElse", .Text = "CBElse", .AutoSize = True}
        CBVitamineh = New CheckBox With {.Name = "CBVitamineh", .Text = "CBVitamineh", .AutoSize = True}
        SearchGoods = New Button With {.Name = "SearchGoods", .Text = "SearchGoods", .AutoSize = True}
        CBWorkDate = New CheckBox With {.Name = "CBWorkDate", .Text = "CBWorkDate", .AutoSize = True}
        LbTCash_Unit = New Label With {.Name = "LbTCash_Unit", .AutoSize = True}
        TCash = New TextBox With {.Name = "TCash"}
        Label17 = New Label With {.Name = "Label17", .AutoSize = True}
        TOrderNumber = New TextBox With {.Name = "TOrderNumber"}
        Lb_Discount_Unit = New Label With {.Name = "Lb_Discount_Unit", .AutoSize = True}
        TDiscount = New TextBox With {.Name = "TDiscount"}
        PrintOrder = New Button With {.Name = "PrintOrder", .Text = "PrintOrder", .AutoSize = True}
        Lb_TSell_Unit = New Label With {.Name = "Lb_TSell_Unit", .AutoSize = True}
        TSell = New TextBox With {.Name = "TSell"}
        CBToday = New CheckBox With {.Name = "CBToday", .Text = "CBToday", .AutoSize = True}
        NowMonthRButt = New RadioButton With {.Name = "NowMonthRButt", .Text = "NowMonthRButt", .AutoSize = True}
        GoodsID_ = New DataGridViewTextBoxColumn With {.Name = "GoodsID_", .DataPropertyName = "GoodsID_", .HeaderText = "GoodsID_"}
        GoodTypeID_ = New DataGridViewTextBoxColumn With {.Name = "GoodTypeID_", .DataPropertyName = "GoodTypeID_", .HeaderText = "GoodTypeID_"}
        Cost_ = New DataGridViewTextBoxColumn With {.Name = "Cost_", .DataPropertyName = "Cost_", .HeaderText = "Cost_"}
        Price_ = New DataGridViewTextBoxColumn With {.Name = "Price_", .DataPropertyName = "Price_", .HeaderText = "Price_"}
        SmallPrice_ = New DataGridViewTextBoxColumn With {.Name = "SmallPrice_", .DataPropertyName = "SmallPrice_", .HeaderText = "SmallPrice_"}
        Abrisham_ = New DataGridViewTextBoxColumn With {.Name = "Abrisham_", .DataPropertyName = "Abrisham_", .HeaderText = "Abrisham_"}
        WeightCol_ = New DataGridViewTextBoxColumn With {.Name = "WeightCol_", .DataPropertyName = "WeightCol_", .HeaderText = "WeightCol_"}
        TotalPurchaseCol_ = New DataGridViewTextBoxColumn With {.Name = "TotalPurchaseCol_", .DataPropertyName = "TotalPurchaseCol_", .HeaderText = "TotalPurchaseCol_"}
        PricePurchaseCol_ = New DataGridViewTextBoxColumn With {.Name = "PricePurchaseCol_", .DataPropertyName = "PricePurchaseCol_", .HeaderText = "PricePurchaseCol_"}
        SerialNumberCol_ = New DataGridViewTextBoxColumn With {.Name = "SerialNumberCol_", .DataPropertyName = "SerialNumberCol_", .HeaderText = "SerialNumberCol_"}
        InviteCodeCol_ = New DataGridViewTextBoxColumn With {.Name = "InviteCodeCol_", .DataPropertyName = "InviteCodeCol_", .HeaderText = "InviteCodeCol_"}
        MenuModeCol_ = New DataGridViewTextBoxColumn With {.Name = "MenuModeCol_", .DataPropertyName = "MenuModeCol_", .HeaderText = "MenuModeCol_"}
        DoughModeCol_ = New DataGridViewTextBoxColumn With {.Name = "DoughModeCol_", .DataPropertyName = "DoughModeCol_", .HeaderText = "DoughModeCol_"}
        PhotoCol_ = New DataGridViewTextBoxColumn With {.Name = "PhotoCol_", .DataPropertyName = "PhotoCol_", .HeaderText = "PhotoCol_"}
        BesMargin = New DataGridViewTextBoxColumn With {.Name = "BesMargin", .DataPropertyName = "BesMargin", .HeaderText = "BesMargin"}
        Pbtn_NowData = New Button With {.Name = "Pbtn_NowData", .Text = "Pbtn_NowData", .AutoSize = True}
        DGVOrders.Columns.AddRange(GoodIDCol, Col_BesTopic, NumberCol, PriceCol, GoodTypeIDCol, CustomerNameCol, Col_FatherName, CustomerIDCol, ReservedCol, CourierCostCol2, PayBillTypeIDCol, PayCodeCol, Col_NetID, TerminalIDCol, PANIDCol, TrackingCodeCol, AgeCol, Col_Province, Col_OrderChannel, CompanyIDCol, RadifCol, OrderNumberCol, OrderIDCol, OrderDateCol, PrePriceCol, DiscountCol, AfterDiscountCol, TaxCol, TPriceCol, CostCol, BenefitCol)
        DGVReport.Columns.AddRange(RadifCol_, GoodIDCol_, TopicCol_, CustomerNameCol_, NumberCol_, PriceCol_, PrePriceCol_, AfterDiscountCol_, DiscountCol_, TaxCol_, TotalPriceCol_, Col_Cost_Price, CostCol_, BenefitCol_, PercentCol_, GoodTypeIDCol_, OrderDateCol_, OrderTimeCol_, OrderNumberCol_, GoodIDPartnerCol_, CustomerIDCol_, GoodsID_, GoodTypeID_, Cost_, Price_, SmallPrice_, Abrisham_, WeightCol_, TotalPurchaseCol_, PricePurchaseCol_, SerialNumberCol_, InviteCodeCol_, MenuModeCol_, DoughModeCol_, PhotoCol_, BesMargin)
        DGVReportByDay.Columns.AddRange(RadifCol_Date, CashCol_Date, InternetCol_Date, DiscountCol_Date, TPriceCol_Date, CourierCostCol_Date, TaxCol_Date)
        DGVTotalReport.Columns.AddRange(Col_Topic_TotalReporrt, CourierCostCol)
        HourI.Maximum = 23 : HourF.Maximum = 23 : MinI.Maximum = 59 : MinF.Maximum = 59
        GBCustomer.Controls.Add(Flow(CBCompany, Lb_Company, CustomerCodeVal, CustomerNameTxt, Label19, Label29, CB_Legal, CB_Natural))
        Panel_PayTypeAmount.Controls.Add(Flow(TCashTxt, LbCash, TCancelTxt, TnotPayTxt, LbNotPay, LbCancel, TCardTxt, LbCard, TBoneTxt, LbBone, TCreditTxt, LbCredit, TInternetTxt, LbInternet))
        GBCash.Controls.Add(Flow(Label14, TGoodNumber, Label23, LbTCash, LbFactorCount, LbDiscount, LbTSell, LbGoodCount, Lb_Courier_Unit, TCorierCost, LbCourier, Panel_PayTypeAmount, Lb_Cost_Unit, Txt_Cost, Lb_Cost, Lb_Benefit_Unit, Txt_Benefit, Lb_Benefit, Lb_Tax_Unit, AddedValueTax, LbTax, LbTCash_Unit, TCash, Label17, TOrderNumber, Lb_Discount_Unit, TDiscount, Lb_TSell_Unit, TSell))
        TabOrder.Controls.Add(Flow(CBChangedOrder, ChartButt, ExportOrderReportButt, CLDeliveryType, CLPayBillType, Txt_RRN, CBGood_Type, CB_full, CB_CustomerOrder, CB_OrderNumber, CB_Fast, CBDeliver, NUD_Account, CBGood, CBCustomer, SearchOrder, CBPay, CBNotPay, CBCancel, TPriceVal, PrintOrder))
        DateTab.Controls.Add(Flow(ChartButtDate, CBChartType, ExportDateReportButt, CLDeliveryType1, CLPayBillType1, CB_DateType, PrintDate, SearchDate))
        TabGood.Controls.Add(Flow(RBAllGoods, RBActiveGoods, CBDateSeverance, CBTimeSeverance, ChartButtGood, CB_GoodType, ExportGoodSellReportButt, CB_Bespoken, CBOrderSeverance, CB_PayTypeID, PrintGoods, CBCustomersGood, CB_DeliveredGoods, Label9, CBGood3, CBGoodType, Label21, Label20, CBGood2, CBGood1, CBElse, CBVitamineh, SearchGoods))
        TabIngredient.Controls.Add(Flow(CBTimeSeveranceIngredient, CBDateSeveranceIngredient, CBIngredient, CB_SpecificIngredient, SearchIngredient, ExportIngredientSellReportButt, ChartButtIngredient, RBBespoken, RBIngredient, CB_IngredientType, CBIngredientType, CB_Ledger, CBLedger, CB_Customers, CBCustomers, CBChartType_, Panel_1, PrintIngredient, CB_Delivered))
        Panel_PayTypeAmount.Size = New Size(220, 230)
        GBCustomer.Size = New Size(330, 110)
        GBCash.Dock = DockStyle.Right : GBCash.Width = 240
        TabControl2.TabPages.AddRange({TabOrder, DateTab, TabGood, TabIngredient})
        TabControl2.Dock = DockStyle.Top : TabControl2.Height = 210
        Dim filters As FlowLayoutPanel = Flow(NowDayRButt, YEARCOMBOF, YEARCOMBOS, DAYCOMBOF, DAYCOMBOS, Label5, Label3, MONTHCOMBOF, Label12, MONTHCOMBOS, MinI, HourI, MinF, HourF, Label1, Label7, GBCustomer, VirtualKeyboardButt, CLOrderType, CBOrderType, CBPersonalKioskTabletID, LbPerSonalKioskTablet, CB_Purchase, Butt_ColSelect_C, CB_Official, NUD_ContractNumber, Label36, Butt_PrintTotal, Exit_But, CBCompanyPartner, Lb_companyPartner, CBTotalReport, CBWorkDate, CBToday, NowMonthRButt, Pbtn_NowData)
        filters.Dock = DockStyle.Top : filters.Height = 150
        Dim content As New Panel With {.Dock = DockStyle.Fill}
        For Each g As Control In {DGVOrders, DGVReport, DGVReportByDay, DGVTotalReport, PanelChart}
            g.Dock = DockStyle.Fill
        Next
        content.Controls.AddRange({DGVOrders, DGVReport, DGVReportByDay, DGVTotalReport, PanelChart})
        Controls.AddRange({content, GBCash, TabControl2, filters})
        Name = "MenuReport"
        ClientSize = New Size(1280, 760)
    End Sub

    Private Shared Function Flow(ParamArray items As Control()) As FlowLayoutPanel
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        p.Controls.AddRange(items)
        Return p
    End Function
End Class
End Namespace
