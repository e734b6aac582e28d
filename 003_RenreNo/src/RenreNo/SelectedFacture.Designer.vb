Namespace RenreNo
Partial Class SelectedFacture
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Butt_Reset = New System.Windows.Forms.Button()
        Me.FactureNumberTxt = New System.Windows.Forms.TextBox()
        Me.Butt_SaveFacture = New System.Windows.Forms.Button()
        Me.SearchStuffTxt = New System.Windows.Forms.TextBox()
        Me.TotalPriceTxt = New System.Windows.Forms.TextBox()
        Me.Lb_TPrice = New System.Windows.Forms.Label()
        Me.TTaxTxt = New System.Windows.Forms.TextBox()
        Me.Lb_TTax = New System.Windows.Forms.Label()
        Me.TDiscountTxt = New System.Windows.Forms.TextBox()
        Me.Lb_TDiscount = New System.Windows.Forms.Label()
        Me.TPriceTxt = New System.Windows.Forms.TextBox()
        Me.Lb_Price = New System.Windows.Forms.Label()
        Me.DGV_SelectedStuffs = New System.Windows.Forms.DataGridView()
        Me.RadifCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StuffIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StoreIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.UnitIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPriceBeforeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPerCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountValueCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TDiscountValueCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPriceAfterDiscountCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxValueCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BespokenIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.FactureIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CostCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_RepairItems = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Col_HideUnitCost = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_ConsumerCode = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Col_Porsant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NUDDiscountPer = New System.Windows.Forms.NumericUpDown()
        Me.NUDTax = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DGVStuff = New System.Windows.Forms.DataGridView()
        Me.IngredientIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicColStuff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Topic2ColStuff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BarcodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StoreIDsCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.RadifCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_TypeID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CBFactoreType = New System.Windows.Forms.ComboBox()
        Me.DiscountTxt = New System.Windows.Forms.TextBox()
        Me.TaxTxt = New System.Windows.Forms.TextBox()
        Me.PriceTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Butt_Print = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lb_Discount = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CB_Treasury = New System.Windows.Forms.CheckBox()
        Me.CB_Delivery = New System.Windows.Forms.CheckBox()
        Me.CB_Doc = New System.Windows.Forms.CheckBox()
        Me.CB_Print = New System.Windows.Forms.CheckBox()
        Me.Butt_CalPorsant = New System.Windows.Forms.Button()
        Me.CourierTxt = New System.Windows.Forms.TextBox()
        Me.Butt_PrintOfficial = New System.Windows.Forms.Button()
        Me.CB_Official = New System.Windows.Forms.CheckBox()
        Me.Lb_Cost = New System.Windows.Forms.Label()
        Me.CB_Support = New System.Windows.Forms.CheckBox()
        Me.CB_Attachment = New System.Windows.Forms.CheckBox()
        Me.CB_Reserve = New System.Windows.Forms.CheckBox()
        Me.Txt_ContractNumber = New System.Windows.Forms.TextBox()
        Me.Lb_Contract = New System.Windows.Forms.Label()
        Me.PaymentTxt = New System.Windows.Forms.TextBox()
        Me.CBBuyer = New System.Windows.Forms.ComboBox()
        Me.Lb_Buyer = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DesTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBType = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CBParentType = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DeliveryButt = New System.Windows.Forms.Button()
        Me.Butt_Des = New System.Windows.Forms.Button()
        Me.CBDetailAccountFacture = New System.Windows.Forms.ComboBox()
        Me.Butt_Excel_Export = New System.Windows.Forms.Button()
        Me.Butt_Copy = New System.Windows.Forms.Button()
        Me.Butt_DelRegStore = New System.Windows.Forms.Button()
        Me.FactureNumberYearTxt = New System.Windows.Forms.TextBox()
        Me.Butt_Excel_Import = New System.Windows.Forms.Button()
        Me.CB_Logestic = New System.Windows.Forms.ComboBox()
        Me.Lb_Logestic = New System.Windows.Forms.Label()
        Me.Txt_SendDatePredection = New System.Windows.Forms.TextBox()
        Me.Lb_SendDatePredection = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Butt_ClearEstablishmentDatePredection = New System.Windows.Forms.Button()
        Me.Butt_ClearEstablishmentDate = New System.Windows.Forms.Button()
        Me.Butt_ClearSendDatePredection = New System.Windows.Forms.Button()
        Me.Butt_ClearSendDate = New System.Windows.Forms.Button()
        Me.Txt_InvoiceNumber = New System.Windows.Forms.TextBox()
        Me.Txt_TrackingCode = New System.Windows.Forms.TextBox()
        Me.Txt_EstablishmentDatePredection = New System.Windows.Forms.TextBox()
        Me.Txt_EstablishmentDate = New System.Windows.Forms.TextBox()
        Me.Butt_FilePath = New System.Windows.Forms.Button()
        Me.Txt_OfficialNumber = New System.Windows.Forms.TextBox()
        Me.Txt_SendDate = New System.Windows.Forms.TextBox()
        Me.Lb_Invoice = New System.Windows.Forms.Label()
        Me.Lb_EstablishmentDatePredection = New System.Windows.Forms.Label()
        Me.Lb_EstablishmentDate = New System.Windows.Forms.Label()
        Me.Lb_OfficialNumber = New System.Windows.Forms.Label()
        Me.Lb_TrackingCode = New System.Windows.Forms.Label()
        Me.LbFactureDate = New System.Windows.Forms.Label()
        Me.Lb_SendDate = New System.Windows.Forms.Label()
        Me.Txt_FactureDate = New System.Windows.Forms.TextBox()
        Me.Txt_OfficialNumberPrim = New System.Windows.Forms.TextBox()
        Me.Butt_History = New System.Windows.Forms.Button()
        Me.LB_Search = New System.Windows.Forms.ListBox()
        Me.CB_ConsumerID = New System.Windows.Forms.ComboBox()
        Me.Lb_Consumer = New System.Windows.Forms.Label()
        Me.CB_RepairStatus = New System.Windows.Forms.ComboBox()
        Me.Lb_RepairStatus = New System.Windows.Forms.Label()
        Me.Txt_Address = New System.Windows.Forms.TextBox()
        Me.Butt_SelectAddress = New System.Windows.Forms.Button()
        Me.Butt_ReceiptInfo = New System.Windows.Forms.Button()
        Me.Butt_Transform = New System.Windows.Forms.Button()
        Me.Txt_Param1 = New System.Windows.Forms.TextBox()
        Me.Lb_Param1 = New System.Windows.Forms.Label()
        Me.Txt_Param2 = New System.Windows.Forms.TextBox()
        Me.Lb_Param2 = New System.Windows.Forms.Label()
        Me.Panel_Param = New System.Windows.Forms.Panel()
        Me.Butt_ClearSupportStatus = New System.Windows.Forms.Button()
        Me.CB_SupportStatus = New System.Windows.Forms.ComboBox()
        Me.Lb_SupportStatus = New System.Windows.Forms.Label()
        Me.Lb_SupportDes = New System.Windows.Forms.Label()
        Me.Txt_SupportDes = New System.Windows.Forms.TextBox()
        Me.CB_PSP = New System.Windows.Forms.ComboBox()
        Me.CB_POS = New System.Windows.Forms.CheckBox()
        Me.Lb_PSP = New System.Windows.Forms.Label()
        Me.But_Close = New System.Windows.Forms.Button()
        Me.Lb_FactureDate = New System.Windows.Forms.Label()
        Me.Butt_ClearPSP = New System.Windows.Forms.Button()
        Me.Butt_ChangePaymentCondition = New System.Windows.Forms.Button()
        Me.CLB_Included = New System.Windows.Forms.CheckedListBox()
        Me.Txt_FactureNos = New System.Windows.Forms.TextBox()
        Me.Lb_FactureNos = New System.Windows.Forms.Label()
        CType(Me.DGV_SelectedStuffs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDDiscountPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVStuff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_Param.SuspendLayout()
        Me.SuspendLayout()
        '
        'Butt_Reset
        '
        Me.Butt_Reset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_Reset.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Reset.Location = New System.Drawing.Point(577, 431)
        Me.Butt_Reset.Name = "Butt_Reset"
        Me.Butt_Reset.Size = New System.Drawing.Size(53, 28)
        Me.Butt_Reset.TabIndex = 421
        Me.Butt_Reset.Text = "خالی"
        Me.Butt_Reset.UseVisualStyleBackColor = True
        '
        'FactureNumberTxt
        '
        Me.FactureNumberTxt.Location = New System.Drawing.Point(103, 2)
        Me.FactureNumberTxt.Name = "FactureNumberTxt"
        Me.FactureNumberTxt.ReadOnly = True
        Me.FactureNumberTxt.Size = New System.Drawing.Size(150, 36)
        Me.FactureNumberTxt.TabIndex = 404
        Me.FactureNumberTxt.TabStop = False
        Me.FactureNumberTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Butt_SaveFacture
        '
        Me.Butt_SaveFacture.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_SaveFacture.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_SaveFacture.Location = New System.Drawing.Point(578, 481)
        Me.Butt_SaveFacture.Name = "Butt_SaveFacture"
        Me.Butt_SaveFacture.Size = New System.Drawing.Size(103, 28)
        Me.Butt_SaveFacture.TabIndex = 420
        Me.Butt_SaveFacture.Text = "ثبت"
        Me.Butt_SaveFacture.UseVisualStyleBackColor = True
        '
        'SearchStuffTxt
        '
        Me.SearchStuffTxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.SearchStuffTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SearchStuffTxt.Location = New System.Drawing.Point(85, 273)
        Me.SearchStuffTxt.Name = "SearchStuffTxt"
        Me.SearchStuffTxt.Size = New System.Drawing.Size(168, 31)
        Me.SearchStuffTxt.TabIndex = 383
        '
        'TotalPriceTxt
        '
        Me.TotalPriceTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TotalPriceTxt.Location = New System.Drawing.Point(96, 235)
        Me.TotalPriceTxt.Name = "TotalPriceTxt"
        Me.TotalPriceTxt.ReadOnly = True
        Me.TotalPriceTxt.Size = New System.Drawing.Size(138, 31)
        Me.TotalPriceTxt.TabIndex = 398
        Me.TotalPriceTxt.TabStop = False
        Me.TotalPriceTxt.Text = "0"
        '
        'Lb_TPrice
        '
        Me.Lb_TPrice.AutoSize = True
        Me.Lb_TPrice.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TPrice.Location = New System.Drawing.Point(230, 238)
        Me.Lb_TPrice.Name = "Lb_TPrice"
        Me.Lb_TPrice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_TPrice.Size = New System.Drawing.Size(70, 24)
        Me.Lb_TPrice.TabIndex = 397
        Me.Lb_TPrice.Text = "جمع کل :"
        Me.Lb_TPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TTaxTxt
        '
        Me.TTaxTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TTaxTxt.Location = New System.Drawing.Point(96, 169)
        Me.TTaxTxt.MaxLength = 12
        Me.TTaxTxt.Name = "TTaxTxt"
        Me.TTaxTxt.Size = New System.Drawing.Size(138, 31)
        Me.TTaxTxt.TabIndex = 396
        Me.TTaxTxt.Text = "0"
        '
        'Lb_TTax
        '
        Me.Lb_TTax.AutoSize = True
        Me.Lb_TTax.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TTax.Location = New System.Drawing.Point(230, 172)
        Me.Lb_TTax.Name = "Lb_TTax"
        Me.Lb_TTax.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_TTax.Size = New System.Drawing.Size(71, 24)
        Me.Lb_TTax.TabIndex = 395
        Me.Lb_TTax.Text = "مالیات :"
        Me.Lb_TTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TDiscountTxt
        '
        Me.TDiscountTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TDiscountTxt.Location = New System.Drawing.Point(96, 137)
        Me.TDiscountTxt.MaxLength = 12
        Me.TDiscountTxt.Name = "TDiscountTxt"
        Me.TDiscountTxt.Size = New System.Drawing.Size(138, 31)
        Me.TDiscountTxt.TabIndex = 394
        Me.TDiscountTxt.Text = "0"
        '
        'Lb_TDiscount
        '
        Me.Lb_TDiscount.AutoSize = True
        Me.Lb_TDiscount.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TDiscount.Location = New System.Drawing.Point(230, 140)
        Me.Lb_TDiscount.Name = "Lb_TDiscount"
        Me.Lb_TDiscount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_TDiscount.Size = New System.Drawing.Size(47, 24)
        Me.Lb_TDiscount.TabIndex = 393
        Me.Lb_TDiscount.Text = "تخفیف:"
        Me.Lb_TDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TPriceTxt
        '
        Me.TPriceTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TPriceTxt.Location = New System.Drawing.Point(96, 105)
        Me.TPriceTxt.Name = "TPriceTxt"
        Me.TPriceTxt.ReadOnly = True
        Me.TPriceTxt.Size = New System.Drawing.Size(138, 31)
        Me.TPriceTxt.TabIndex = 392
        Me.TPriceTxt.TabStop = False
        Me.TPriceTxt.Text = "0"
        '
        'Lb_Price
        '
        Me.Lb_Price.AutoSize = True
        Me.Lb_Price.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Price.Location = New System.Drawing.Point(230, 108)
        Me.Lb_Price.Name = "Lb_Price"
        Me.Lb_Price.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Price.Size = New System.Drawing.Size(36, 24)
        Me.Lb_Price.TabIndex = 391
        Me.Lb_Price.Text = "قیمت"
        Me.Lb_Price.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_SelectedStuffs
        '
        Me.DGV_SelectedStuffs.AllowUserToAddRows = False
        Me.DGV_SelectedStuffs.AllowUserToOrderColumns = True
        Me.DGV_SelectedStuffs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_SelectedStuffs.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGV_SelectedStuffs.BackgroundColor = System.Drawing.Color.White
        Me.DGV_SelectedStuffs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_SelectedStuffs.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_SelectedStuffs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("B Nazanin", 14.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_SelectedStuffs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_SelectedStuffs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_SelectedStuffs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RadifCol, Me.StuffIDCol, Me.TopicCol, Me.StoreIDCol, Me.UnitIDCol, Me.PriceCol, Me.NumberCol, Me.TotalPriceBeforeCol, Me.DiscountPerCol, Me.DiscountValueCol, Me.TDiscountValueCol, Me.TotalPriceAfterDiscountCol, Me.TaxCol, Me.TaxValueCol, Me.TotalPriceCol, Me.DesCol, Me.BespokenIDsCol, Me.ExpDateCol, Me.DelCol, Me.FactureIDCol, Me.CostCol, Me.Col_RepairItems, Me.Col_HideUnitCost, Me.Col_ConsumerCode, Me.Col_Porsant})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("B Nazanin", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_SelectedStuffs.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_SelectedStuffs.EnableHeadersVisualStyles = False
        Me.DGV_SelectedStuffs.Location = New System.Drawing.Point(259, 127)
        Me.DGV_SelectedStuffs.Name = "DGV_SelectedStuffs"
        Me.DGV_SelectedStuffs.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGV_SelectedStuffs.RowHeadersVisible = False
        Me.DGV_SelectedStuffs.RowHeadersWidth = 30
        Me.DGV_SelectedStuffs.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DGV_SelectedStuffs.RowTemplate.Height = 25
        Me.DGV_SelectedStuffs.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_SelectedStuffs.Size = New System.Drawing.Size(878, 224)
        Me.DGV_SelectedStuffs.TabIndex = 390
        '
        'RadifCol
        '
        Me.RadifCol.DataPropertyName = "Radif"
        Me.RadifCol.Frozen = True
        Me.RadifCol.HeaderText = "ردیف"
        Me.RadifCol.Name = "RadifCol"
        Me.RadifCol.ReadOnly = True
        Me.RadifCol.Width = 35
        '
        'StuffIDCol
        '
        Me.StuffIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.StuffIDCol.DataPropertyName = "StuffID"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("B Nazanin", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StuffIDCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.StuffIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.StuffIDCol.DisplayStyleForCurrentCellOnly = True
        Me.StuffIDCol.Frozen = True
        Me.StuffIDCol.HeaderText = "کالا-خدمت"
        Me.StuffIDCol.MinimumWidth = 50
        Me.StuffIDCol.Name = "StuffIDCol"
        Me.StuffIDCol.ReadOnly = True
        Me.StuffIDCol.Width = 50
        '
        'TopicCol
        '
        Me.TopicCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TopicCol.DataPropertyName = "Topic"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.TopicCol.HeaderText = "کالا-خدمت"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.Visible = False
        '
        'StoreIDCol
        '
        Me.StoreIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.StoreIDCol.DataPropertyName = "StoreID"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StoreIDCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.StoreIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.StoreIDCol.HeaderText = "انبار/سرویس"
        Me.StoreIDCol.MinimumWidth = 90
        Me.StoreIDCol.Name = "StoreIDCol"
        Me.StoreIDCol.ReadOnly = True
        Me.StoreIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.StoreIDCol.Width = 90
        '
        'UnitIDCol
        '
        Me.UnitIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.UnitIDCol.DataPropertyName = "UnitID"
        Me.UnitIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.UnitIDCol.HeaderText = "واحد"
        Me.UnitIDCol.MinimumWidth = 40
        Me.UnitIDCol.Name = "UnitIDCol"
        Me.UnitIDCol.ReadOnly = True
        Me.UnitIDCol.Width = 40
        '
        'PriceCol
        '
        Me.PriceCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PriceCol.DataPropertyName = "Price"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Format = "N0"
        Me.PriceCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.PriceCol.HeaderText = "مبلغ"
        Me.PriceCol.MaxInputLength = 12
        Me.PriceCol.Name = "PriceCol"
        Me.PriceCol.Width = 80
        '
        'NumberCol
        '
        Me.NumberCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.NumberCol.DataPropertyName = "Number"
        DataGridViewCellStyle7.Format = "N0"
        Me.NumberCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.NumberCol.HeaderText = "مقدار"
        Me.NumberCol.MaxInputLength = 7
        Me.NumberCol.MinimumWidth = 40
        Me.NumberCol.Name = "NumberCol"
        Me.NumberCol.Width = 40
        '
        'TotalPriceBeforeCol
        '
        Me.TotalPriceBeforeCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TotalPriceBeforeCol.DataPropertyName = "TotalPriceBefore"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Format = "N2"
        Me.TotalPriceBeforeCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.TotalPriceBeforeCol.HeaderText = "قیمت کل بدون تخفیف"
        Me.TotalPriceBeforeCol.MinimumWidth = 2
        Me.TotalPriceBeforeCol.Name = "TotalPriceBeforeCol"
        Me.TotalPriceBeforeCol.ReadOnly = True
        Me.TotalPriceBeforeCol.Width = 70
        '
        'DiscountPerCol
        '
        Me.DiscountPerCol.DataPropertyName = "DiscountPer"
        Me.DiscountPerCol.HeaderText = "% تخفیف"
        Me.DiscountPerCol.MaxInputLength = 10
        Me.DiscountPerCol.Name = "DiscountPerCol"
        Me.DiscountPerCol.Width = 60
        '
        'DiscountValueCol
        '
        Me.DiscountValueCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DiscountValueCol.DataPropertyName = "DiscountValue"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.Format = "N2"
        Me.DiscountValueCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.DiscountValueCol.HeaderText = "مبلغ تخفیف"
        Me.DiscountValueCol.MinimumWidth = 2
        Me.DiscountValueCol.Name = "DiscountValueCol"
        Me.DiscountValueCol.Width = 75
        '
        'TDiscountValueCol
        '
        Me.TDiscountValueCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TDiscountValueCol.DataPropertyName = "TDiscountValue"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.Format = "N2"
        Me.TDiscountValueCol.DefaultCellStyle = DataGridViewCellStyle10
        Me.TDiscountValueCol.HeaderText = "مبلغ تخفیف"
        Me.TDiscountValueCol.Name = "TDiscountValueCol"
        Me.TDiscountValueCol.ReadOnly = True
        Me.TDiscountValueCol.Width = 5
        '
        'TotalPriceAfterDiscountCol
        '
        Me.TotalPriceAfterDiscountCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TotalPriceAfterDiscountCol.DataPropertyName = "TotalPriceAfterDiscount"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.Format = "N2"
        Me.TotalPriceAfterDiscountCol.DefaultCellStyle = DataGridViewCellStyle11
        Me.TotalPriceAfterDiscountCol.HeaderText = "قیمت کل پس از تخفیف"
        Me.TotalPriceAfterDiscountCol.MinimumWidth = 2
        Me.TotalPriceAfterDiscountCol.Name = "TotalPriceAfterDiscountCol"
        Me.TotalPriceAfterDiscountCol.ReadOnly = True
        Me.TotalPriceAfterDiscountCol.Width = 70
        '
        'TaxCol
        '
        Me.TaxCol.DataPropertyName = "Tax"
        DataGridViewCellStyle12.Format = "N0"
        Me.TaxCol.DefaultCellStyle = DataGridViewCellStyle12
        Me.TaxCol.HeaderText = "%مالیات"
        Me.TaxCol.MaxInputLength = 2
        Me.TaxCol.Name = "TaxCol"
        Me.TaxCol.Width = 55
        '
        'TaxValueCol
        '
        Me.TaxValueCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TaxValueCol.DataPropertyName = "TaxValue"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.Format = "N2"
        Me.TaxValueCol.DefaultCellStyle = DataGridViewCellStyle13
        Me.TaxValueCol.HeaderText = "مبلغ مالیات"
        Me.TaxValueCol.Name = "TaxValueCol"
        Me.TaxValueCol.ReadOnly = True
        Me.TaxValueCol.Visible = False
        '
        'TotalPriceCol
        '
        Me.TotalPriceCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TotalPriceCol.DataPropertyName = "TotalPrice"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.Format = "N0"
        Me.TotalPriceCol.DefaultCellStyle = DataGridViewCellStyle14
        Me.TotalPriceCol.HeaderText = "جمع کل"
        Me.TotalPriceCol.MaxInputLength = 14
        Me.TotalPriceCol.MinimumWidth = 50
        Me.TotalPriceCol.Name = "TotalPriceCol"
        Me.TotalPriceCol.ReadOnly = True
        Me.TotalPriceCol.Width = 50
        '
        'DesCol
        '
        Me.DesCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DesCol.DataPropertyName = "Des"
        DataGridViewCellStyle15.Font = New System.Drawing.Font("B Nazanin", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle15.NullValue = ""
        Me.DesCol.DefaultCellStyle = DataGridViewCellStyle15
        Me.DesCol.FillWeight = 99.0!
        Me.DesCol.HeaderText = "توضیحات"
        Me.DesCol.MaxInputLength = 500
        Me.DesCol.Name = "DesCol"
        Me.DesCol.Visible = False
        Me.DesCol.Width = 70
        '
        'BespokenIDsCol
        '
        Me.BespokenIDsCol.DataPropertyName = "BespokenIDs"
        Me.BespokenIDsCol.HeaderText = "شناسه کالای مصرفی"
        Me.BespokenIDsCol.Name = "BespokenIDsCol"
        Me.BespokenIDsCol.Visible = False
        Me.BespokenIDsCol.Width = 5
        '
        'ExpDateCol
        '
        Me.ExpDateCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.ExpDateCol.DataPropertyName = "ExpDate"
        DataGridViewCellStyle16.Font = New System.Drawing.Font("B Titr", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.Format = "d"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.ExpDateCol.DefaultCellStyle = DataGridViewCellStyle16
        Me.ExpDateCol.HeaderText = "انقضا"
        Me.ExpDateCol.MaxInputLength = 8
        Me.ExpDateCol.MinimumWidth = 50
        Me.ExpDateCol.Name = "ExpDateCol"
        Me.ExpDateCol.Width = 50
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "Del"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Text = "حذف"
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 50
        '
        'FactureIDCol
        '
        Me.FactureIDCol.DataPropertyName = "FactureID"
        Me.FactureIDCol.HeaderText = "FactureID"
        Me.FactureIDCol.Name = "FactureIDCol"
        Me.FactureIDCol.Visible = False
        Me.FactureIDCol.Width = 5
        '
        'CostCol
        '
        Me.CostCol.DataPropertyName = "UnitCost"
        DataGridViewCellStyle17.Format = "N2"
        Me.CostCol.DefaultCellStyle = DataGridViewCellStyle17
        Me.CostCol.HeaderText = "قیمت خرید"
        Me.CostCol.Name = "CostCol"
        Me.CostCol.ReadOnly = True
        Me.CostCol.Visible = False
        Me.CostCol.Width = 5
        '
        'Col_RepairItems
        '
        Me.Col_RepairItems.DataPropertyName = "RepairItems"
        Me.Col_RepairItems.HeaderText = "کالای مشتری"
        Me.Col_RepairItems.Name = "Col_RepairItems"
        Me.Col_RepairItems.Visible = False
        '
        'Col_HideUnitCost
        '
        Me.Col_HideUnitCost.DataPropertyName = "HideUnitCost"
        Me.Col_HideUnitCost.HeaderText = "عدم چاپ مبلغ"
        Me.Col_HideUnitCost.Name = "Col_HideUnitCost"
        Me.Col_HideUnitCost.Visible = False
        Me.Col_HideUnitCost.Width = 50
        '
        'Col_ConsumerCode
        '
        Me.Col_ConsumerCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Col_ConsumerCode.DataPropertyName = "ConsumerCode"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Col_ConsumerCode.DefaultCellStyle = DataGridViewCellStyle18
        Me.Col_ConsumerCode.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Col_ConsumerCode.HeaderText = "مشتری"
        Me.Col_ConsumerCode.Name = "Col_ConsumerCode"
        Me.Col_ConsumerCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Col_ConsumerCode.Visible = False
        Me.Col_ConsumerCode.Width = 60
        '
        'Col_Porsant
        '
        Me.Col_Porsant.DataPropertyName = "Porsant"
        DataGridViewCellStyle19.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle19.Format = "N0"
        Me.Col_Porsant.DefaultCellStyle = DataGridViewCellStyle19
        Me.Col_Porsant.HeaderText = "پرسنل"
        Me.Col_Porsant.Name = "Col_Porsant"
        Me.Col_Porsant.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.Location = New System.Drawing.Point(4, 276)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label16.Size = New System.Drawing.Size(82, 24)
        Me.Label16.TabIndex = 401
        Me.Label16.Text = "جستجو کالا"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label17.Location = New System.Drawing.Point(10, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label17.Size = New System.Drawing.Size(76, 24)
        Me.Label17.TabIndex = 406
        Me.Label17.Text = "نوع فاکتور"
        '
        'NUDDiscountPer
        '
        Me.NUDDiscountPer.DecimalPlaces = 2
        Me.NUDDiscountPer.Font = New System.Drawing.Font("B Titr", 10.25!)
        Me.NUDDiscountPer.Location = New System.Drawing.Point(12, 139)
        Me.NUDDiscountPer.Name = "NUDDiscountPer"
        Me.NUDDiscountPer.Size = New System.Drawing.Size(78, 28)
        Me.NUDDiscountPer.TabIndex = 395
        Me.NUDDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUDTax
        '
        Me.NUDTax.DecimalPlaces = 1
        Me.NUDTax.Font = New System.Drawing.Font("B Titr", 10.25!)
        Me.NUDTax.Location = New System.Drawing.Point(12, 171)
        Me.NUDTax.Name = "NUDTax"
        Me.NUDTax.Size = New System.Drawing.Size(78, 28)
        Me.NUDTax.TabIndex = 397
        Me.NUDTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(287, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(63, 24)
        Me.Label8.TabIndex = 426
        Me.Label8.Text = "فاکتورها"
        '
        'DGVStuff
        '
        Me.DGVStuff.AllowUserToAddRows = False
        Me.DGVStuff.AllowUserToDeleteRows = False
        Me.DGVStuff.AllowUserToOrderColumns = True
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGVStuff.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.DGVStuff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGVStuff.BackgroundColor = System.Drawing.Color.White
        Me.DGVStuff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVStuff.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVStuff.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle21.Font = New System.Drawing.Font("B Nazanin", 14.25!)
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVStuff.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.DGVStuff.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVStuff.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IngredientIDCol, Me.TopicColStuff, Me.Topic2ColStuff, Me.BarcodeCol, Me.StoreIDsCol, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.SelectCol, Me.RadifCol1, Me.Col_TypeID})
        Me.DGVStuff.EnableHeadersVisualStyles = False
        Me.DGVStuff.Location = New System.Drawing.Point(5, 311)
        Me.DGVStuff.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVStuff.Name = "DGVStuff"
        Me.DGVStuff.ReadOnly = True
        Me.DGVStuff.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVStuff.RowHeadersVisible = False
        Me.DGVStuff.RowTemplate.Height = 50
        Me.DGVStuff.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVStuff.Size = New System.Drawing.Size(248, 322)
        Me.DGVStuff.TabIndex = 433
        Me.DGVStuff.TabStop = False
        '
        'IngredientIDCol
        '
        Me.IngredientIDCol.DataPropertyName = "StuffID"
        DataGridViewCellStyle22.Font = New System.Drawing.Font("B Titr", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.IngredientIDCol.DefaultCellStyle = DataGridViewCellStyle22
        Me.IngredientIDCol.Frozen = True
        Me.IngredientIDCol.HeaderText = "ID"
        Me.IngredientIDCol.Name = "IngredientIDCol"
        Me.IngredientIDCol.ReadOnly = True
        Me.IngredientIDCol.Width = 40
        '
        'TopicColStuff
        '
        Me.TopicColStuff.DataPropertyName = "Topic"
        DataGridViewCellStyle23.Font = New System.Drawing.Font("B Nazanin", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicColStuff.DefaultCellStyle = DataGridViewCellStyle23
        Me.TopicColStuff.Frozen = True
        Me.TopicColStuff.HeaderText = "کالا - خدمت"
        Me.TopicColStuff.Name = "TopicColStuff"
        Me.TopicColStuff.ReadOnly = True
        Me.TopicColStuff.Width = 190
        '
        'Topic2ColStuff
        '
        Me.Topic2ColStuff.DataPropertyName = "Topic2"
        Me.Topic2ColStuff.Frozen = True
        Me.Topic2ColStuff.HeaderText = "Topic2"
        Me.Topic2ColStuff.Name = "Topic2ColStuff"
        Me.Topic2ColStuff.ReadOnly = True
        Me.Topic2ColStuff.Visible = False
        '
        'BarcodeCol
        '
        Me.BarcodeCol.DataPropertyName = "Barcode"
        Me.BarcodeCol.Frozen = True
        Me.BarcodeCol.HeaderText = "بارکد"
        Me.BarcodeCol.Name = "BarcodeCol"
        Me.BarcodeCol.ReadOnly = True
        Me.BarcodeCol.Visible = False
        '
        'StoreIDsCol
        '
        Me.StoreIDsCol.DataPropertyName = "StoreIDs"
        Me.StoreIDsCol.Frozen = True
        Me.StoreIDsCol.HeaderText = "انبار/سرویس"
        Me.StoreIDsCol.Name = "StoreIDsCol"
        Me.StoreIDsCol.ReadOnly = True
        Me.StoreIDsCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.StoreIDsCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.StoreIDsCol.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Price"
        DataGridViewCellStyle24.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle24.Format = "N2"
        DataGridViewCellStyle24.NullValue = Nothing
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "مبلغ"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "UnitID"
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "واحد"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "Select"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.ReadOnly = True
        Me.SelectCol.Text = "انتخاب"
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Visible = False
        Me.SelectCol.Width = 50
        '
        'RadifCol1
        '
        Me.RadifCol1.DataPropertyName = "Radif"
        Me.RadifCol1.HeaderText = "Radif"
        Me.RadifCol1.Name = "RadifCol1"
        Me.RadifCol1.ReadOnly = True
        Me.RadifCol1.Visible = False
        '
        'Col_TypeID
        '
        Me.Col_TypeID.DataPropertyName = "TypeID"
        Me.Col_TypeID.HeaderText = "TypeID"
        Me.Col_TypeID.Name = "Col_TypeID"
        Me.Col_TypeID.ReadOnly = True
        Me.Col_TypeID.Visible = False
        '
        'CBFactoreType
        '
        Me.CBFactoreType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBFactoreType.Enabled = False
        Me.CBFactoreType.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBFactoreType.FormattingEnabled = True
        Me.CBFactoreType.Items.AddRange(New Object() {"حواله", "پیش فاکتور", "پیش فاکتور فروش", "فاکتور فروش", "حواله خروج کالا", "حواله ورود و خروج کالا", "قرار داد", "حواله ورود", "خروج کالا", "استرداد کالا"})
        Me.CBFactoreType.Location = New System.Drawing.Point(346, 4)
        Me.CBFactoreType.Name = "CBFactoreType"
        Me.CBFactoreType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBFactoreType.Size = New System.Drawing.Size(150, 32)
        Me.CBFactoreType.TabIndex = 434
        Me.CBFactoreType.TabStop = False
        '
        'DiscountTxt
        '
        Me.DiscountTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DiscountTxt.Location = New System.Drawing.Point(96, 40)
        Me.DiscountTxt.MaxLength = 10
        Me.DiscountTxt.Name = "DiscountTxt"
        Me.DiscountTxt.ReadOnly = True
        Me.DiscountTxt.Size = New System.Drawing.Size(138, 31)
        Me.DiscountTxt.TabIndex = 435
        Me.DiscountTxt.TabStop = False
        Me.DiscountTxt.Text = "0"
        '
        'TaxTxt
        '
        Me.TaxTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TaxTxt.Location = New System.Drawing.Point(96, 73)
        Me.TaxTxt.MaxLength = 10
        Me.TaxTxt.Name = "TaxTxt"
        Me.TaxTxt.ReadOnly = True
        Me.TaxTxt.Size = New System.Drawing.Size(138, 31)
        Me.TaxTxt.TabIndex = 436
        Me.TaxTxt.TabStop = False
        Me.TaxTxt.Text = "0"
        '
        'PriceTxt
        '
        Me.PriceTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PriceTxt.Location = New System.Drawing.Point(96, 8)
        Me.PriceTxt.Name = "PriceTxt"
        Me.PriceTxt.ReadOnly = True
        Me.PriceTxt.Size = New System.Drawing.Size(138, 31)
        Me.PriceTxt.TabIndex = 437
        Me.PriceTxt.TabStop = False
        Me.PriceTxt.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(230, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(56, 24)
        Me.Label1.TabIndex = 438
        Me.Label1.Text = "جمع کالا"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Butt_Print
        '
        Me.Butt_Print.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_Print.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Print.Location = New System.Drawing.Point(578, 405)
        Me.Butt_Print.Name = "Butt_Print"
        Me.Butt_Print.Size = New System.Drawing.Size(103, 28)
        Me.Butt_Print.TabIndex = 422
        Me.Butt_Print.Text = "چاپ موقت"
        Me.Butt_Print.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(230, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(71, 24)
        Me.Label2.TabIndex = 441
        Me.Label2.Text = "مالیات :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_Discount
        '
        Me.Lb_Discount.AutoSize = True
        Me.Lb_Discount.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Discount.Location = New System.Drawing.Point(230, 45)
        Me.Lb_Discount.Name = "Lb_Discount"
        Me.Lb_Discount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Discount.Size = New System.Drawing.Size(47, 24)
        Me.Lb_Discount.TabIndex = 440
        Me.Lb_Discount.Text = "تخفیف:"
        Me.Lb_Discount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.CB_Treasury)
        Me.Panel1.Controls.Add(Me.CB_Delivery)
        Me.Panel1.Controls.Add(Me.CB_Doc)
        Me.Panel1.Controls.Add(Me.CB_Print)
        Me.Panel1.Controls.Add(Me.Butt_CalPorsant)
        Me.Panel1.Controls.Add(Me.CourierTxt)
        Me.Panel1.Controls.Add(Me.TPriceTxt)
        Me.Panel1.Controls.Add(Me.TDiscountTxt)
        Me.Panel1.Controls.Add(Me.TTaxTxt)
        Me.Panel1.Controls.Add(Me.PriceTxt)
        Me.Panel1.Controls.Add(Me.TotalPriceTxt)
        Me.Panel1.Controls.Add(Me.TaxTxt)
        Me.Panel1.Controls.Add(Me.DiscountTxt)
        Me.Panel1.Controls.Add(Me.Butt_PrintOfficial)
        Me.Panel1.Controls.Add(Me.NUDDiscountPer)
        Me.Panel1.Controls.Add(Me.NUDTax)
        Me.Panel1.Controls.Add(Me.CB_Official)
        Me.Panel1.Controls.Add(Me.Lb_Cost)
        Me.Panel1.Controls.Add(Me.Lb_Price)
        Me.Panel1.Controls.Add(Me.Lb_TDiscount)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Lb_Discount)
        Me.Panel1.Controls.Add(Me.Lb_TTax)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Lb_TPrice)
        Me.Panel1.Location = New System.Drawing.Point(259, 360)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(313, 276)
        Me.Panel1.TabIndex = 394
        '
        'CB_Treasury
        '
        Me.CB_Treasury.Enabled = False
        Me.CB_Treasury.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Treasury.Location = New System.Drawing.Point(30, 248)
        Me.CB_Treasury.Name = "CB_Treasury"
        Me.CB_Treasury.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Treasury.Size = New System.Drawing.Size(62, 28)
        Me.CB_Treasury.TabIndex = 500
        Me.CB_Treasury.Text = "خزانه"
        Me.CB_Treasury.UseVisualStyleBackColor = True
        '
        'CB_Delivery
        '
        Me.CB_Delivery.Enabled = False
        Me.CB_Delivery.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Delivery.Location = New System.Drawing.Point(30, 205)
        Me.CB_Delivery.Name = "CB_Delivery"
        Me.CB_Delivery.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Delivery.Size = New System.Drawing.Size(62, 28)
        Me.CB_Delivery.TabIndex = 499
        Me.CB_Delivery.Text = "انبار/سرویس"
        Me.CB_Delivery.UseVisualStyleBackColor = True
        '
        'CB_Doc
        '
        Me.CB_Doc.Enabled = False
        Me.CB_Doc.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Doc.Location = New System.Drawing.Point(30, 227)
        Me.CB_Doc.Name = "CB_Doc"
        Me.CB_Doc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Doc.Size = New System.Drawing.Size(62, 28)
        Me.CB_Doc.TabIndex = 498
        Me.CB_Doc.Text = "اسناد"
        Me.CB_Doc.UseVisualStyleBackColor = True
        '
        'CB_Print
        '
        Me.CB_Print.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Print.Location = New System.Drawing.Point(1, 9)
        Me.CB_Print.Name = "CB_Print"
        Me.CB_Print.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Print.Size = New System.Drawing.Size(91, 28)
        Me.CB_Print.TabIndex = 497
        Me.CB_Print.Text = "چاپ شود"
        Me.CB_Print.UseVisualStyleBackColor = True
        Me.CB_Print.Visible = False
        '
        'Butt_CalPorsant
        '
        Me.Butt_CalPorsant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalPorsant.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalPorsant.Location = New System.Drawing.Point(12, 234)
        Me.Butt_CalPorsant.Name = "Butt_CalPorsant"
        Me.Butt_CalPorsant.Size = New System.Drawing.Size(78, 33)
        Me.Butt_CalPorsant.TabIndex = 496
        Me.Butt_CalPorsant.Text = "پرسنل"
        Me.Butt_CalPorsant.UseVisualStyleBackColor = True
        Me.Butt_CalPorsant.Visible = False
        '
        'CourierTxt
        '
        Me.CourierTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CourierTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CourierTxt.Location = New System.Drawing.Point(96, 200)
        Me.CourierTxt.MaxLength = 12
        Me.CourierTxt.Name = "CourierTxt"
        Me.CourierTxt.Size = New System.Drawing.Size(138, 31)
        Me.CourierTxt.TabIndex = 398
        Me.CourierTxt.Text = "0"
        '
        'Butt_PrintOfficial
        '
        Me.Butt_PrintOfficial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_PrintOfficial.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_PrintOfficial.Location = New System.Drawing.Point(12, 199)
        Me.Butt_PrintOfficial.Name = "Butt_PrintOfficial"
        Me.Butt_PrintOfficial.Size = New System.Drawing.Size(78, 33)
        Me.Butt_PrintOfficial.TabIndex = 493
        Me.Butt_PrintOfficial.Text = "رسمی"
        Me.Butt_PrintOfficial.UseVisualStyleBackColor = True
        Me.Butt_PrintOfficial.Visible = False
        '
        'CB_Official
        '
        Me.CB_Official.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Official.Location = New System.Drawing.Point(1, 107)
        Me.CB_Official.Name = "CB_Official"
        Me.CB_Official.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Official.Size = New System.Drawing.Size(91, 28)
        Me.CB_Official.TabIndex = 491
        Me.CB_Official.Text = "غیر رسمی"
        Me.CB_Official.UseVisualStyleBackColor = True
        '
        'Lb_Cost
        '
        Me.Lb_Cost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lb_Cost.AutoSize = True
        Me.Lb_Cost.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Cost.Location = New System.Drawing.Point(230, 203)
        Me.Lb_Cost.Name = "Lb_Cost"
        Me.Lb_Cost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Cost.Size = New System.Drawing.Size(69, 24)
        Me.Lb_Cost.TabIndex = 444
        Me.Lb_Cost.Text = "هزینه حمل"
        Me.Lb_Cost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_Support
        '
        Me.CB_Support.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CB_Support.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Support.Location = New System.Drawing.Point(480, 394)
        Me.CB_Support.Name = "CB_Support"
        Me.CB_Support.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Support.Size = New System.Drawing.Size(91, 28)
        Me.CB_Support.TabIndex = 495
        Me.CB_Support.Text = "پشتیبانی"
        Me.CB_Support.UseVisualStyleBackColor = True
        Me.CB_Support.Visible = False
        '
        'CB_Attachment
        '
        Me.CB_Attachment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CB_Attachment.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Attachment.Location = New System.Drawing.Point(480, 442)
        Me.CB_Attachment.Name = "CB_Attachment"
        Me.CB_Attachment.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Attachment.Size = New System.Drawing.Size(91, 28)
        Me.CB_Attachment.TabIndex = 492
        Me.CB_Attachment.Text = "پیوست شود"
        Me.CB_Attachment.UseVisualStyleBackColor = True
        Me.CB_Attachment.Visible = False
        '
        'CB_Reserve
        '
        Me.CB_Reserve.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CB_Reserve.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Reserve.Location = New System.Drawing.Point(480, 418)
        Me.CB_Reserve.Name = "CB_Reserve"
        Me.CB_Reserve.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Reserve.Size = New System.Drawing.Size(91, 28)
        Me.CB_Reserve.TabIndex = 494
        Me.CB_Reserve.Text = "رزرو"
        Me.CB_Reserve.UseVisualStyleBackColor = True
        Me.CB_Reserve.Visible = False
        '
        'Txt_ContractNumber
        '
        Me.Txt_ContractNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ContractNumber.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_ContractNumber.Location = New System.Drawing.Point(3, 58)
        Me.Txt_ContractNumber.MaxLength = 15
        Me.Txt_ContractNumber.Name = "Txt_ContractNumber"
        Me.Txt_ContractNumber.Size = New System.Drawing.Size(151, 27)
        Me.Txt_ContractNumber.TabIndex = 493
        Me.Txt_ContractNumber.Text = "0"
        Me.Txt_ContractNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_Contract
        '
        Me.Lb_Contract.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_Contract.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Contract.Location = New System.Drawing.Point(153, 60)
        Me.Lb_Contract.Name = "Lb_Contract"
        Me.Lb_Contract.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Contract.Size = New System.Drawing.Size(119, 24)
        Me.Lb_Contract.TabIndex = 492
        Me.Lb_Contract.Text = "شماره قرارداد"
        Me.Lb_Contract.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PaymentTxt
        '
        Me.PaymentTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PaymentTxt.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PaymentTxt.Location = New System.Drawing.Point(959, 354)
        Me.PaymentTxt.Multiline = True
        Me.PaymentTxt.Name = "PaymentTxt"
        Me.PaymentTxt.ReadOnly = True
        Me.PaymentTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PaymentTxt.Size = New System.Drawing.Size(178, 137)
        Me.PaymentTxt.TabIndex = 446
        Me.PaymentTxt.TabStop = False
        '
        'CBBuyer
        '
        Me.CBBuyer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBBuyer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBBuyer.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBBuyer.FormattingEnabled = True
        Me.CBBuyer.Location = New System.Drawing.Point(85, 102)
        Me.CBBuyer.Name = "CBBuyer"
        Me.CBBuyer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBBuyer.Size = New System.Drawing.Size(168, 31)
        Me.CBBuyer.TabIndex = 382
        '
        'Lb_Buyer
        '
        Me.Lb_Buyer.AutoSize = True
        Me.Lb_Buyer.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Buyer.Location = New System.Drawing.Point(40, 105)
        Me.Lb_Buyer.Name = "Lb_Buyer"
        Me.Lb_Buyer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Buyer.Size = New System.Drawing.Size(46, 24)
        Me.Lb_Buyer.TabIndex = 447
        Me.Lb_Buyer.Text = "خریدار"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(74, 24)
        Me.Label6.TabIndex = 449
        Me.Label6.Text = "حساب تفصیل"
        '
        'DesTxt
        '
        Me.DesTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesTxt.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DesTxt.Location = New System.Drawing.Point(558, 6)
        Me.DesTxt.MaxLength = 8000
        Me.DesTxt.Multiline = True
        Me.DesTxt.Name = "DesTxt"
        Me.DesTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DesTxt.Size = New System.Drawing.Size(393, 67)
        Me.DesTxt.TabIndex = 387
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(498, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(60, 24)
        Me.Label7.TabIndex = 451
        Me.Label7.Text = "توضیحات"
        '
        'CBType
        '
        Me.CBType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBType.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBType.FormattingEnabled = True
        Me.CBType.Location = New System.Drawing.Point(85, 236)
        Me.CBType.Name = "CBType"
        Me.CBType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBType.Size = New System.Drawing.Size(168, 31)
        Me.CBType.TabIndex = 385
        Me.CBType.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label19.Location = New System.Drawing.Point(47, 238)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label19.Size = New System.Drawing.Size(39, 24)
        Me.Label19.TabIndex = 458
        Me.Label19.Text = "نوع"
        Me.Label19.Visible = False
        '
        'CBParentType
        '
        Me.CBParentType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBParentType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBParentType.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBParentType.FormattingEnabled = True
        Me.CBParentType.Location = New System.Drawing.Point(85, 236)
        Me.CBParentType.MaxDropDownItems = 12
        Me.CBParentType.Name = "CBParentType"
        Me.CBParentType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBParentType.Size = New System.Drawing.Size(168, 31)
        Me.CBParentType.TabIndex = 384
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label20.Location = New System.Drawing.Point(33, 238)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label20.Size = New System.Drawing.Size(53, 24)
        Me.Label20.TabIndex = 456
        Me.Label20.Text = "نوع فاکتور"
        '
        'DeliveryButt
        '
        Me.DeliveryButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DeliveryButt.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DeliveryButt.Location = New System.Drawing.Point(577, 508)
        Me.DeliveryButt.Name = "DeliveryButt"
        Me.DeliveryButt.Size = New System.Drawing.Size(104, 28)
        Me.DeliveryButt.TabIndex = 463
        Me.DeliveryButt.Text = "ثبت تحویل"
        Me.DeliveryButt.UseVisualStyleBackColor = True
        '
        'Butt_Des
        '
        Me.Butt_Des.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_Des.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Des.Location = New System.Drawing.Point(957, 95)
        Me.Butt_Des.Name = "Butt_Des"
        Me.Butt_Des.Size = New System.Drawing.Size(136, 31)
        Me.Butt_Des.TabIndex = 464
        Me.Butt_Des.Text = "شرایط فاکتور"
        Me.Butt_Des.UseVisualStyleBackColor = True
        Me.Butt_Des.Visible = False
        '
        'CBDetailAccountFacture
        '
        Me.CBDetailAccountFacture.DropDownHeight = 1
        Me.CBDetailAccountFacture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBDetailAccountFacture.Font = New System.Drawing.Font("B Titr", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailAccountFacture.IntegralHeight = False
        Me.CBDetailAccountFacture.ItemHeight = 18
        Me.CBDetailAccountFacture.Location = New System.Drawing.Point(85, 43)
        Me.CBDetailAccountFacture.MaxDropDownItems = 1
        Me.CBDetailAccountFacture.Name = "CBDetailAccountFacture"
        Me.CBDetailAccountFacture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccountFacture.Size = New System.Drawing.Size(168, 26)
        Me.CBDetailAccountFacture.TabIndex = 1
        '
        'Butt_Excel_Export
        '
        Me.Butt_Excel_Export.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_Excel_Export.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Excel_Export.Location = New System.Drawing.Point(577, 586)
        Me.Butt_Excel_Export.Name = "Butt_Excel_Export"
        Me.Butt_Excel_Export.Size = New System.Drawing.Size(104, 28)
        Me.Butt_Excel_Export.TabIndex = 481
        Me.Butt_Excel_Export.Text = "اکسل خروجی"
        Me.Butt_Excel_Export.UseVisualStyleBackColor = True
        '
        'Butt_Copy
        '
        Me.Butt_Copy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_Copy.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Copy.Location = New System.Drawing.Point(577, 561)
        Me.Butt_Copy.Name = "Butt_Copy"
        Me.Butt_Copy.Size = New System.Drawing.Size(104, 28)
        Me.Butt_Copy.TabIndex = 482
        Me.Butt_Copy.Text = "فاکتور جدید"
        Me.Butt_Copy.UseVisualStyleBackColor = True
        Me.Butt_Copy.Visible = False
        '
        'Butt_DelRegStore
        '
        Me.Butt_DelRegStore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_DelRegStore.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_DelRegStore.Location = New System.Drawing.Point(577, 535)
        Me.Butt_DelRegStore.Name = "Butt_DelRegStore"
        Me.Butt_DelRegStore.Size = New System.Drawing.Size(104, 28)
        Me.Butt_DelRegStore.TabIndex = 483
        Me.Butt_DelRegStore.Text = "برگشت رسید"
        Me.Butt_DelRegStore.UseVisualStyleBackColor = True
        '
        'FactureNumberYearTxt
        '
        Me.FactureNumberYearTxt.Location = New System.Drawing.Point(85, 2)
        Me.FactureNumberYearTxt.Name = "FactureNumberYearTxt"
        Me.FactureNumberYearTxt.ReadOnly = True
        Me.FactureNumberYearTxt.Size = New System.Drawing.Size(168, 36)
        Me.FactureNumberYearTxt.TabIndex = 484
        Me.FactureNumberYearTxt.TabStop = False
        Me.FactureNumberYearTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Butt_Excel_Import
        '
        Me.Butt_Excel_Import.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_Excel_Import.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Excel_Import.Location = New System.Drawing.Point(577, 612)
        Me.Butt_Excel_Import.Name = "Butt_Excel_Import"
        Me.Butt_Excel_Import.Size = New System.Drawing.Size(104, 28)
        Me.Butt_Excel_Import.TabIndex = 485
        Me.Butt_Excel_Import.Text = "اکسل ورودی"
        Me.Butt_Excel_Import.UseVisualStyleBackColor = True
        '
        'CB_Logestic
        '
        Me.CB_Logestic.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CB_Logestic.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CB_Logestic.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Logestic.FormattingEnabled = True
        Me.CB_Logestic.Location = New System.Drawing.Point(85, 135)
        Me.CB_Logestic.Name = "CB_Logestic"
        Me.CB_Logestic.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Logestic.Size = New System.Drawing.Size(168, 31)
        Me.CB_Logestic.TabIndex = 486
        '
        'Lb_Logestic
        '
        Me.Lb_Logestic.AutoSize = True
        Me.Lb_Logestic.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Logestic.Location = New System.Drawing.Point(18, 137)
        Me.Lb_Logestic.Name = "Lb_Logestic"
        Me.Lb_Logestic.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Logestic.Size = New System.Drawing.Size(69, 24)
        Me.Lb_Logestic.TabIndex = 487
        Me.Lb_Logestic.Text = "هزینه حمل"
        '
        'Txt_SendDatePredection
        '
        Me.Txt_SendDatePredection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_SendDatePredection.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_SendDatePredection.Location = New System.Drawing.Point(17, 141)
        Me.Txt_SendDatePredection.MaxLength = 11
        Me.Txt_SendDatePredection.Name = "Txt_SendDatePredection"
        Me.Txt_SendDatePredection.ReadOnly = True
        Me.Txt_SendDatePredection.Size = New System.Drawing.Size(137, 27)
        Me.Txt_SendDatePredection.TabIndex = 494
        Me.Txt_SendDatePredection.Text = "0"
        Me.Txt_SendDatePredection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_SendDatePredection
        '
        Me.Lb_SendDatePredection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_SendDatePredection.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_SendDatePredection.Location = New System.Drawing.Point(153, 144)
        Me.Lb_SendDatePredection.Name = "Lb_SendDatePredection"
        Me.Lb_SendDatePredection.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_SendDatePredection.Size = New System.Drawing.Size(119, 24)
        Me.Lb_SendDatePredection.TabIndex = 495
        Me.Lb_SendDatePredection.Text = "تاریخ ارسال پیش بینی:"
        Me.Lb_SendDatePredection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Butt_ClearEstablishmentDatePredection)
        Me.Panel2.Controls.Add(Me.Butt_ClearEstablishmentDate)
        Me.Panel2.Controls.Add(Me.Butt_ClearSendDatePredection)
        Me.Panel2.Controls.Add(Me.Butt_ClearSendDate)
        Me.Panel2.Controls.Add(Me.Txt_InvoiceNumber)
        Me.Panel2.Controls.Add(Me.Txt_TrackingCode)
        Me.Panel2.Controls.Add(Me.Txt_EstablishmentDatePredection)
        Me.Panel2.Controls.Add(Me.Txt_EstablishmentDate)
        Me.Panel2.Controls.Add(Me.Txt_SendDatePredection)
        Me.Panel2.Controls.Add(Me.Butt_FilePath)
        Me.Panel2.Controls.Add(Me.Txt_OfficialNumber)
        Me.Panel2.Controls.Add(Me.Txt_SendDate)
        Me.Panel2.Controls.Add(Me.Lb_Invoice)
        Me.Panel2.Controls.Add(Me.Lb_EstablishmentDatePredection)
        Me.Panel2.Controls.Add(Me.Lb_EstablishmentDate)
        Me.Panel2.Controls.Add(Me.Lb_SendDatePredection)
        Me.Panel2.Controls.Add(Me.Lb_OfficialNumber)
        Me.Panel2.Controls.Add(Me.Lb_TrackingCode)
        Me.Panel2.Controls.Add(Me.LbFactureDate)
        Me.Panel2.Controls.Add(Me.Lb_Contract)
        Me.Panel2.Controls.Add(Me.Lb_SendDate)
        Me.Panel2.Controls.Add(Me.Txt_ContractNumber)
        Me.Panel2.Controls.Add(Me.Txt_FactureDate)
        Me.Panel2.Controls.Add(Me.Txt_OfficialNumberPrim)
        Me.Panel2.Location = New System.Drawing.Point(682, 355)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel2.Size = New System.Drawing.Size(275, 286)
        Me.Panel2.TabIndex = 496
        Me.Panel2.Visible = False
        '
        'Butt_ClearEstablishmentDatePredection
        '
        Me.Butt_ClearEstablishmentDatePredection.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Butt_ClearEstablishmentDatePredection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_ClearEstablishmentDatePredection.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.Butt_ClearEstablishmentDatePredection.Location = New System.Drawing.Point(4, 196)
        Me.Butt_ClearEstablishmentDatePredection.Name = "Butt_ClearEstablishmentDatePredection"
        Me.Butt_ClearEstablishmentDatePredection.Size = New System.Drawing.Size(12, 26)
        Me.Butt_ClearEstablishmentDatePredection.TabIndex = 515
        Me.Butt_ClearEstablishmentDatePredection.UseVisualStyleBackColor = True
        '
        'Butt_ClearEstablishmentDate
        '
        Me.Butt_ClearEstablishmentDate.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Butt_ClearEstablishmentDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_ClearEstablishmentDate.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.Butt_ClearEstablishmentDate.Location = New System.Drawing.Point(4, 169)
        Me.Butt_ClearEstablishmentDate.Name = "Butt_ClearEstablishmentDate"
        Me.Butt_ClearEstablishmentDate.Size = New System.Drawing.Size(12, 25)
        Me.Butt_ClearEstablishmentDate.TabIndex = 514
        Me.Butt_ClearEstablishmentDate.UseVisualStyleBackColor = True
        '
        'Butt_ClearSendDatePredection
        '
        Me.Butt_ClearSendDatePredection.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Butt_ClearSendDatePredection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_ClearSendDatePredection.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.Butt_ClearSendDatePredection.Location = New System.Drawing.Point(4, 142)
        Me.Butt_ClearSendDatePredection.Name = "Butt_ClearSendDatePredection"
        Me.Butt_ClearSendDatePredection.Size = New System.Drawing.Size(12, 25)
        Me.Butt_ClearSendDatePredection.TabIndex = 513
        Me.Butt_ClearSendDatePredection.UseVisualStyleBackColor = True
        '
        'Butt_ClearSendDate
        '
        Me.Butt_ClearSendDate.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Butt_ClearSendDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_ClearSendDate.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.Butt_ClearSendDate.Location = New System.Drawing.Point(4, 114)
        Me.Butt_ClearSendDate.Name = "Butt_ClearSendDate"
        Me.Butt_ClearSendDate.Size = New System.Drawing.Size(12, 26)
        Me.Butt_ClearSendDate.TabIndex = 512
        Me.Butt_ClearSendDate.UseVisualStyleBackColor = True
        '
        'Txt_InvoiceNumber
        '
        Me.Txt_InvoiceNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_InvoiceNumber.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_InvoiceNumber.Location = New System.Drawing.Point(3, 2)
        Me.Txt_InvoiceNumber.MaxLength = 11
        Me.Txt_InvoiceNumber.Name = "Txt_InvoiceNumber"
        Me.Txt_InvoiceNumber.Size = New System.Drawing.Size(151, 27)
        Me.Txt_InvoiceNumber.TabIndex = 503
        Me.Txt_InvoiceNumber.Text = "0"
        Me.Txt_InvoiceNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_TrackingCode
        '
        Me.Txt_TrackingCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_TrackingCode.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_TrackingCode.Location = New System.Drawing.Point(1, 255)
        Me.Txt_TrackingCode.MaxLength = 75
        Me.Txt_TrackingCode.Name = "Txt_TrackingCode"
        Me.Txt_TrackingCode.Size = New System.Drawing.Size(269, 27)
        Me.Txt_TrackingCode.TabIndex = 500
        Me.Txt_TrackingCode.Text = "0"
        Me.Txt_TrackingCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_EstablishmentDatePredection
        '
        Me.Txt_EstablishmentDatePredection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_EstablishmentDatePredection.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_EstablishmentDatePredection.Location = New System.Drawing.Point(17, 197)
        Me.Txt_EstablishmentDatePredection.MaxLength = 11
        Me.Txt_EstablishmentDatePredection.Name = "Txt_EstablishmentDatePredection"
        Me.Txt_EstablishmentDatePredection.ReadOnly = True
        Me.Txt_EstablishmentDatePredection.Size = New System.Drawing.Size(137, 27)
        Me.Txt_EstablishmentDatePredection.TabIndex = 498
        Me.Txt_EstablishmentDatePredection.Text = "0"
        Me.Txt_EstablishmentDatePredection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_EstablishmentDate
        '
        Me.Txt_EstablishmentDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_EstablishmentDate.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_EstablishmentDate.Location = New System.Drawing.Point(17, 169)
        Me.Txt_EstablishmentDate.MaxLength = 11
        Me.Txt_EstablishmentDate.Name = "Txt_EstablishmentDate"
        Me.Txt_EstablishmentDate.ReadOnly = True
        Me.Txt_EstablishmentDate.Size = New System.Drawing.Size(137, 27)
        Me.Txt_EstablishmentDate.TabIndex = 496
        Me.Txt_EstablishmentDate.Text = "0"
        Me.Txt_EstablishmentDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Butt_FilePath
        '
        Me.Butt_FilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_FilePath.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_FilePath.Location = New System.Drawing.Point(3, 224)
        Me.Butt_FilePath.Name = "Butt_FilePath"
        Me.Butt_FilePath.Size = New System.Drawing.Size(150, 31)
        Me.Butt_FilePath.TabIndex = 506
        Me.Butt_FilePath.Text = "انتخاب فایل"
        Me.Butt_FilePath.UseVisualStyleBackColor = True
        Me.Butt_FilePath.Visible = False
        '
        'Txt_OfficialNumber
        '
        Me.Txt_OfficialNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OfficialNumber.Font = New System.Drawing.Font("B Titr", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_OfficialNumber.Location = New System.Drawing.Point(3, 31)
        Me.Txt_OfficialNumber.MaxLength = 22
        Me.Txt_OfficialNumber.Name = "Txt_OfficialNumber"
        Me.Txt_OfficialNumber.Size = New System.Drawing.Size(151, 26)
        Me.Txt_OfficialNumber.TabIndex = 505
        Me.Txt_OfficialNumber.Text = "0"
        Me.Txt_OfficialNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_SendDate
        '
        Me.Txt_SendDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_SendDate.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_SendDate.Location = New System.Drawing.Point(17, 113)
        Me.Txt_SendDate.MaxLength = 11
        Me.Txt_SendDate.Name = "Txt_SendDate"
        Me.Txt_SendDate.ReadOnly = True
        Me.Txt_SendDate.Size = New System.Drawing.Size(137, 27)
        Me.Txt_SendDate.TabIndex = 510
        Me.Txt_SendDate.Text = "0"
        Me.Txt_SendDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_Invoice
        '
        Me.Lb_Invoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_Invoice.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Invoice.Location = New System.Drawing.Point(153, 2)
        Me.Lb_Invoice.Name = "Lb_Invoice"
        Me.Lb_Invoice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Invoice.Size = New System.Drawing.Size(119, 24)
        Me.Lb_Invoice.TabIndex = 502
        Me.Lb_Invoice.Text = "شماره فاکتور :"
        Me.Lb_Invoice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_EstablishmentDatePredection
        '
        Me.Lb_EstablishmentDatePredection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_EstablishmentDatePredection.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_EstablishmentDatePredection.Location = New System.Drawing.Point(153, 200)
        Me.Lb_EstablishmentDatePredection.Name = "Lb_EstablishmentDatePredection"
        Me.Lb_EstablishmentDatePredection.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_EstablishmentDatePredection.Size = New System.Drawing.Size(119, 24)
        Me.Lb_EstablishmentDatePredection.TabIndex = 499
        Me.Lb_EstablishmentDatePredection.Text = "تاریخ استقرار پیش بینی:"
        Me.Lb_EstablishmentDatePredection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_EstablishmentDate
        '
        Me.Lb_EstablishmentDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_EstablishmentDate.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_EstablishmentDate.Location = New System.Drawing.Point(153, 172)
        Me.Lb_EstablishmentDate.Name = "Lb_EstablishmentDate"
        Me.Lb_EstablishmentDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_EstablishmentDate.Size = New System.Drawing.Size(119, 24)
        Me.Lb_EstablishmentDate.TabIndex = 497
        Me.Lb_EstablishmentDate.Text = "تاریخ استقرار انجام شده:"
        Me.Lb_EstablishmentDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_OfficialNumber
        '
        Me.Lb_OfficialNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_OfficialNumber.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_OfficialNumber.Location = New System.Drawing.Point(153, 31)
        Me.Lb_OfficialNumber.Name = "Lb_OfficialNumber"
        Me.Lb_OfficialNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_OfficialNumber.Size = New System.Drawing.Size(119, 24)
        Me.Lb_OfficialNumber.TabIndex = 504
        Me.Lb_OfficialNumber.Text = "شماره پیشنهادی :"
        Me.Lb_OfficialNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lb_TrackingCode
        '
        Me.Lb_TrackingCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_TrackingCode.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TrackingCode.Location = New System.Drawing.Point(153, 228)
        Me.Lb_TrackingCode.Name = "Lb_TrackingCode"
        Me.Lb_TrackingCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_TrackingCode.Size = New System.Drawing.Size(119, 24)
        Me.Lb_TrackingCode.TabIndex = 501
        Me.Lb_TrackingCode.Text = "کد رهگیری پستی :"
        Me.Lb_TrackingCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbFactureDate
        '
        Me.LbFactureDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbFactureDate.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbFactureDate.Location = New System.Drawing.Point(153, 88)
        Me.LbFactureDate.Name = "LbFactureDate"
        Me.LbFactureDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbFactureDate.Size = New System.Drawing.Size(119, 24)
        Me.LbFactureDate.TabIndex = 508
        Me.LbFactureDate.Text = "تاریخ فاکتور :"
        Me.LbFactureDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lb_SendDate
        '
        Me.Lb_SendDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_SendDate.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_SendDate.Location = New System.Drawing.Point(153, 114)
        Me.Lb_SendDate.Name = "Lb_SendDate"
        Me.Lb_SendDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_SendDate.Size = New System.Drawing.Size(119, 24)
        Me.Lb_SendDate.TabIndex = 511
        Me.Lb_SendDate.Text = "تاریخ ارسال انجام شده:"
        Me.Lb_SendDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Txt_FactureDate
        '
        Me.Txt_FactureDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_FactureDate.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_FactureDate.Location = New System.Drawing.Point(3, 85)
        Me.Txt_FactureDate.MaxLength = 11
        Me.Txt_FactureDate.Name = "Txt_FactureDate"
        Me.Txt_FactureDate.ReadOnly = True
        Me.Txt_FactureDate.Size = New System.Drawing.Size(151, 27)
        Me.Txt_FactureDate.TabIndex = 507
        Me.Txt_FactureDate.Text = "0"
        Me.Txt_FactureDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_OfficialNumberPrim
        '
        Me.Txt_OfficialNumberPrim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OfficialNumberPrim.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_OfficialNumberPrim.Location = New System.Drawing.Point(3, 85)
        Me.Txt_OfficialNumberPrim.MaxLength = 11
        Me.Txt_OfficialNumberPrim.Name = "Txt_OfficialNumberPrim"
        Me.Txt_OfficialNumberPrim.Size = New System.Drawing.Size(151, 27)
        Me.Txt_OfficialNumberPrim.TabIndex = 509
        Me.Txt_OfficialNumberPrim.Text = "0"
        Me.Txt_OfficialNumberPrim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_OfficialNumberPrim.Visible = False
        '
        'Butt_History
        '
        Me.Butt_History.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_History.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_History.Location = New System.Drawing.Point(577, 353)
        Me.Butt_History.Name = "Butt_History"
        Me.Butt_History.Size = New System.Drawing.Size(104, 28)
        Me.Butt_History.TabIndex = 497
        Me.Butt_History.Text = "سوابق خرید"
        Me.Butt_History.UseVisualStyleBackColor = True
        '
        'LB_Search
        '
        Me.LB_Search.DisplayMember = "Topic"
        Me.LB_Search.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LB_Search.FormattingEnabled = True
        Me.LB_Search.ItemHeight = 20
        Me.LB_Search.Location = New System.Drawing.Point(296, 214)
        Me.LB_Search.Name = "LB_Search"
        Me.LB_Search.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LB_Search.Size = New System.Drawing.Size(168, 124)
        Me.LB_Search.TabIndex = 498
        Me.LB_Search.ValueMember = "ID"
        Me.LB_Search.Visible = False
        '
        'CB_ConsumerID
        '
        Me.CB_ConsumerID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CB_ConsumerID.Font = New System.Drawing.Font("B Titr", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_ConsumerID.Location = New System.Drawing.Point(85, 73)
        Me.CB_ConsumerID.MaxDropDownItems = 12
        Me.CB_ConsumerID.Name = "CB_ConsumerID"
        Me.CB_ConsumerID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_ConsumerID.Size = New System.Drawing.Size(168, 26)
        Me.CB_ConsumerID.TabIndex = 499
        '
        'Lb_Consumer
        '
        Me.Lb_Consumer.AutoSize = True
        Me.Lb_Consumer.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Consumer.Location = New System.Drawing.Point(5, 76)
        Me.Lb_Consumer.Name = "Lb_Consumer"
        Me.Lb_Consumer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Consumer.Size = New System.Drawing.Size(81, 24)
        Me.Lb_Consumer.TabIndex = 500
        Me.Lb_Consumer.Text = "مشخصات فرد"
        '
        'CB_RepairStatus
        '
        Me.CB_RepairStatus.Font = New System.Drawing.Font("B Nazanin", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_RepairStatus.FormattingEnabled = True
        Me.CB_RepairStatus.Items.AddRange(New Object() {"ثبت سفارش نشد", "سفارش ثبت شد", "ارسال برای مشتری", "گزارش خرابی"})
        Me.CB_RepairStatus.Location = New System.Drawing.Point(346, 39)
        Me.CB_RepairStatus.Name = "CB_RepairStatus"
        Me.CB_RepairStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_RepairStatus.Size = New System.Drawing.Size(150, 26)
        Me.CB_RepairStatus.TabIndex = 502
        Me.CB_RepairStatus.TabStop = False
        Me.CB_RepairStatus.Visible = False
        '
        'Lb_RepairStatus
        '
        Me.Lb_RepairStatus.AutoSize = True
        Me.Lb_RepairStatus.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_RepairStatus.Location = New System.Drawing.Point(300, 40)
        Me.Lb_RepairStatus.Name = "Lb_RepairStatus"
        Me.Lb_RepairStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_RepairStatus.Size = New System.Drawing.Size(50, 24)
        Me.Lb_RepairStatus.TabIndex = 501
        Me.Lb_RepairStatus.Text = "وضعیت"
        Me.Lb_RepairStatus.Visible = False
        '
        'Txt_Address
        '
        Me.Txt_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Address.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Address.Location = New System.Drawing.Point(959, 492)
        Me.Txt_Address.Multiline = True
        Me.Txt_Address.Name = "Txt_Address"
        Me.Txt_Address.ReadOnly = True
        Me.Txt_Address.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Address.Size = New System.Drawing.Size(178, 148)
        Me.Txt_Address.TabIndex = 505
        Me.Txt_Address.TabStop = False
        Me.Txt_Address.Visible = False
        '
        'Butt_SelectAddress
        '
        Me.Butt_SelectAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_SelectAddress.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_SelectAddress.Location = New System.Drawing.Point(1027, 609)
        Me.Butt_SelectAddress.Name = "Butt_SelectAddress"
        Me.Butt_SelectAddress.Size = New System.Drawing.Size(110, 31)
        Me.Butt_SelectAddress.TabIndex = 507
        Me.Butt_SelectAddress.Text = "انتخاب مشتری"
        Me.Butt_SelectAddress.UseVisualStyleBackColor = True
        Me.Butt_SelectAddress.Visible = False
        '
        'Butt_ReceiptInfo
        '
        Me.Butt_ReceiptInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_ReceiptInfo.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_ReceiptInfo.Location = New System.Drawing.Point(578, 379)
        Me.Butt_ReceiptInfo.Name = "Butt_ReceiptInfo"
        Me.Butt_ReceiptInfo.Size = New System.Drawing.Size(103, 28)
        Me.Butt_ReceiptInfo.TabIndex = 508
        Me.Butt_ReceiptInfo.Text = "وضعیت خرید"
        Me.Butt_ReceiptInfo.UseVisualStyleBackColor = True
        Me.Butt_ReceiptInfo.Visible = False
        '
        'Butt_Transform
        '
        Me.Butt_Transform.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_Transform.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Transform.Location = New System.Drawing.Point(625, 431)
        Me.Butt_Transform.Name = "Butt_Transform"
        Me.Butt_Transform.Size = New System.Drawing.Size(56, 28)
        Me.Butt_Transform.TabIndex = 509
        Me.Butt_Transform.Text = "تبدیل"
        Me.Butt_Transform.UseVisualStyleBackColor = True
        Me.Butt_Transform.Visible = False
        '
        'Txt_Param1
        '
        Me.Txt_Param1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Param1.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Param1.Location = New System.Drawing.Point(1009, 12)
        Me.Txt_Param1.MaxLength = 50
        Me.Txt_Param1.Name = "Txt_Param1"
        Me.Txt_Param1.Size = New System.Drawing.Size(84, 27)
        Me.Txt_Param1.TabIndex = 511
        Me.Txt_Param1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_Param1.Visible = False
        '
        'Lb_Param1
        '
        Me.Lb_Param1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_Param1.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Param1.Location = New System.Drawing.Point(954, 15)
        Me.Lb_Param1.Name = "Lb_Param1"
        Me.Lb_Param1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Param1.Size = New System.Drawing.Size(59, 24)
        Me.Lb_Param1.TabIndex = 510
        Me.Lb_Param1.Text = "مشخصات"
        Me.Lb_Param1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lb_Param1.Visible = False
        '
        'Txt_Param2
        '
        Me.Txt_Param2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Param2.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Param2.Location = New System.Drawing.Point(1009, 40)
        Me.Txt_Param2.MaxLength = 50
        Me.Txt_Param2.Name = "Txt_Param2"
        Me.Txt_Param2.Size = New System.Drawing.Size(64, 27)
        Me.Txt_Param2.TabIndex = 513
        Me.Txt_Param2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_Param2.Visible = False
        '
        'Lb_Param2
        '
        Me.Lb_Param2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_Param2.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Param2.Location = New System.Drawing.Point(954, 40)
        Me.Lb_Param2.Name = "Lb_Param2"
        Me.Lb_Param2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_Param2.Size = New System.Drawing.Size(59, 24)
        Me.Lb_Param2.TabIndex = 512
        Me.Lb_Param2.Text = "مشخصات"
        Me.Lb_Param2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Lb_Param2.Visible = False
        '
        'Panel_Param
        '
        Me.Panel_Param.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Param.Controls.Add(Me.Butt_ClearSupportStatus)
        Me.Panel_Param.Controls.Add(Me.CB_SupportStatus)
        Me.Panel_Param.Controls.Add(Me.Lb_SupportStatus)
        Me.Panel_Param.Controls.Add(Me.Lb_SupportDes)
        Me.Panel_Param.Controls.Add(Me.Txt_SupportDes)
        Me.Panel_Param.Location = New System.Drawing.Point(259, 73)
        Me.Panel_Param.Name = "Panel_Param"
        Me.Panel_Param.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel_Param.Size = New System.Drawing.Size(834, 54)
        Me.Panel_Param.TabIndex = 514
        Me.Panel_Param.Visible = False
        '
        'Butt_ClearSupportStatus
        '
        Me.Butt_ClearSupportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ClearSupportStatus.Enabled = False
        Me.Butt_ClearSupportStatus.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Butt_ClearSupportStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_ClearSupportStatus.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.Butt_ClearSupportStatus.Location = New System.Drawing.Point(597, 24)
        Me.Butt_ClearSupportStatus.Name = "Butt_ClearSupportStatus"
        Me.Butt_ClearSupportStatus.Size = New System.Drawing.Size(12, 26)
        Me.Butt_ClearSupportStatus.TabIndex = 524
        Me.Butt_ClearSupportStatus.UseVisualStyleBackColor = True
        '
        'CB_SupportStatus
        '
        Me.CB_SupportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_SupportStatus.Enabled = False
        Me.CB_SupportStatus.Font = New System.Drawing.Font("B Nazanin", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_SupportStatus.FormattingEnabled = True
        Me.CB_SupportStatus.Items.AddRange(New Object() {"ثبت سفارش نشد", "سفارش ثبت شد", "ارسال برای مشتری", "گزارش خرابی"})
        Me.CB_SupportStatus.Location = New System.Drawing.Point(612, 24)
        Me.CB_SupportStatus.Name = "CB_SupportStatus"
        Me.CB_SupportStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_SupportStatus.Size = New System.Drawing.Size(135, 26)
        Me.CB_SupportStatus.TabIndex = 519
        Me.CB_SupportStatus.TabStop = False
        '
        'Lb_SupportStatus
        '
        Me.Lb_SupportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_SupportStatus.AutoSize = True
        Me.Lb_SupportStatus.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_SupportStatus.Location = New System.Drawing.Point(535, 3)
        Me.Lb_SupportStatus.Name = "Lb_SupportStatus"
        Me.Lb_SupportStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_SupportStatus.Size = New System.Drawing.Size(58, 24)
        Me.Lb_SupportStatus.TabIndex = 518
        Me.Lb_SupportStatus.Text = "وضعیت :"
        Me.Lb_SupportStatus.Visible = False
        '
        'Lb_SupportDes
        '
        Me.Lb_SupportDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_SupportDes.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_SupportDes.Location = New System.Drawing.Point(743, 24)
        Me.Lb_SupportDes.Name = "Lb_SupportDes"
        Me.Lb_SupportDes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_SupportDes.Size = New System.Drawing.Size(91, 24)
        Me.Lb_SupportDes.TabIndex = 517
        Me.Lb_SupportDes.Text = "وضعیت :"
        Me.Lb_SupportDes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_SupportDes
        '
        Me.Txt_SupportDes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_SupportDes.Font = New System.Drawing.Font("B Nazanin", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_SupportDes.Location = New System.Drawing.Point(142, 3)
        Me.Txt_SupportDes.MaxLength = 8000
        Me.Txt_SupportDes.Multiline = True
        Me.Txt_SupportDes.Name = "Txt_SupportDes"
        Me.Txt_SupportDes.ReadOnly = True
        Me.Txt_SupportDes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_SupportDes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_SupportDes.Size = New System.Drawing.Size(393, 49)
        Me.Txt_SupportDes.TabIndex = 516
        Me.Txt_SupportDes.Visible = False
        '
        'CB_PSP
        '
        Me.CB_PSP.Font = New System.Drawing.Font("B Nazanin", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_PSP.FormattingEnabled = True
        Me.CB_PSP.Items.AddRange(New Object() {"", "ایجاد شد", "در انتظار تایید پذیرنده", "در انتطار تایید آقای سپهری", "در حال تکمیل فرآیند تایید", "تایید شد", "کامل شده", "غیر فعال شده", "لغو شده", "رد شده"})
        Me.CB_PSP.Location = New System.Drawing.Point(346, 67)
        Me.CB_PSP.Name = "CB_PSP"
        Me.CB_PSP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_PSP.Size = New System.Drawing.Size(135, 26)
        Me.CB_PSP.TabIndex = 521
        Me.CB_PSP.TabStop = False
        Me.CB_PSP.Visible = False
        '
        'CB_POS
        '
        Me.CB_POS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_POS.AutoSize = True
        Me.CB_POS.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_POS.Location = New System.Drawing.Point(963, 69)
        Me.CB_POS.Name = "CB_POS"
        Me.CB_POS.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_POS.Size = New System.Drawing.Size(104, 27)
        Me.CB_POS.TabIndex = 522
        Me.CB_POS.Text = "پایانه فروشگاهی"
        Me.CB_POS.UseVisualStyleBackColor = True
        Me.CB_POS.Visible = False
        '
        'Lb_PSP
        '
        Me.Lb_PSP.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_PSP.Location = New System.Drawing.Point(259, 67)
        Me.Lb_PSP.Name = "Lb_PSP"
        Me.Lb_PSP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_PSP.Size = New System.Drawing.Size(91, 24)
        Me.Lb_PSP.TabIndex = 520
        Me.Lb_PSP.Text = "وضعیت PSP :"
        Me.Lb_PSP.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Lb_PSP.Visible = False
        '
        'But_Close
        '
        Me.But_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.But_Close.BackgroundImage = My.Resources.Resources.back_off
        Me.But_Close.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.But_Close.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.But_Close.Location = New System.Drawing.Point(1093, 6)
        Me.But_Close.Name = "But_Close"
        Me.But_Close.Size = New System.Drawing.Size(54, 44)
        Me.But_Close.TabIndex = 479
        Me.But_Close.UseVisualStyleBackColor = True
        '
        'Lb_FactureDate
        '
        Me.Lb_FactureDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_FactureDate.AutoSize = True
        Me.Lb_FactureDate.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_FactureDate.Location = New System.Drawing.Point(1069, 50)
        Me.Lb_FactureDate.Name = "Lb_FactureDate"
        Me.Lb_FactureDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_FactureDate.Size = New System.Drawing.Size(21, 20)
        Me.Lb_FactureDate.TabIndex = 515
        Me.Lb_FactureDate.Text = "-/-"
        '
        'Butt_ClearPSP
        '
        Me.Butt_ClearPSP.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Butt_ClearPSP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_ClearPSP.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.Butt_ClearPSP.Location = New System.Drawing.Point(484, 67)
        Me.Butt_ClearPSP.Name = "Butt_ClearPSP"
        Me.Butt_ClearPSP.Size = New System.Drawing.Size(12, 26)
        Me.Butt_ClearPSP.TabIndex = 523
        Me.Butt_ClearPSP.UseVisualStyleBackColor = True
        Me.Butt_ClearPSP.Visible = False
        '
        'Butt_ChangePaymentCondition
        '
        Me.Butt_ChangePaymentCondition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_ChangePaymentCondition.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_ChangePaymentCondition.Location = New System.Drawing.Point(577, 457)
        Me.Butt_ChangePaymentCondition.Name = "Butt_ChangePaymentCondition"
        Me.Butt_ChangePaymentCondition.Size = New System.Drawing.Size(104, 28)
        Me.Butt_ChangePaymentCondition.TabIndex = 524
        Me.Butt_ChangePaymentCondition.Text = "تغییر شروط تسویه"
        Me.Butt_ChangePaymentCondition.UseVisualStyleBackColor = True
        '
        'CLB_Included
        '
        Me.CLB_Included.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CLB_Included.FormattingEnabled = True
        Me.CLB_Included.Items.AddRange(New Object() {"فعال کردن همه", "غیر فعال کردن همه", "برعکس کردن"})
        Me.CLB_Included.Location = New System.Drawing.Point(344, 43)
        Me.CLB_Included.Name = "CLB_Included"
        Me.CLB_Included.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CLB_Included.Size = New System.Drawing.Size(150, 79)
        Me.CLB_Included.TabIndex = 526
        '
        'Txt_FactureNos
        '
        Me.Txt_FactureNos.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Txt_FactureNos.Font = New System.Drawing.Font("B Titr", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_FactureNos.Location = New System.Drawing.Point(85, 172)
        Me.Txt_FactureNos.Multiline = True
        Me.Txt_FactureNos.Name = "Txt_FactureNos"
        Me.Txt_FactureNos.Size = New System.Drawing.Size(168, 58)
        Me.Txt_FactureNos.TabIndex = 527
        Me.Txt_FactureNos.Visible = False
        '
        'Lb_FactureNos
        '
        Me.Lb_FactureNos.AutoSize = True
        Me.Lb_FactureNos.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_FactureNos.Location = New System.Drawing.Point(10, 174)
        Me.Lb_FactureNos.Name = "Lb_FactureNos"
        Me.Lb_FactureNos.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_FactureNos.Size = New System.Drawing.Size(76, 24)
        Me.Lb_FactureNos.TabIndex = 528
        Me.Lb_FactureNos.Text = "نوع فاکتور"
        Me.Lb_FactureNos.Visible = False
        '
        'SelectedFacture
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1149, 642)
        Me.Controls.Add(Me.Lb_FactureNos)
        Me.Controls.Add(Me.Txt_FactureNos)
        Me.Controls.Add(Me.LB_Search)
        Me.Controls.Add(Me.CBParentType)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Butt_ChangePaymentCondition)
        Me.Controls.Add(Me.Butt_ClearPSP)
        Me.Controls.Add(Me.Butt_Des)
        Me.Controls.Add(Me.CB_POS)
        Me.Controls.Add(Me.CB_PSP)
        Me.Controls.Add(Me.Txt_Address)
        Me.Controls.Add(Me.Butt_ReceiptInfo)
        Me.Controls.Add(Me.Butt_SelectAddress)
        Me.Controls.Add(Me.Txt_Param1)
        Me.Controls.Add(Me.Lb_PSP)
        Me.Controls.Add(Me.CB_Support)
        Me.Controls.Add(Me.CB_Attachment)
        Me.Controls.Add(Me.Txt_Param2)
        Me.Controls.Add(Me.CB_RepairStatus)
        Me.Controls.Add(Me.Lb_RepairStatus)
        Me.Controls.Add(Me.CB_ConsumerID)
        Me.Controls.Add(Me.CB_Reserve)
        Me.Controls.Add(Me.Lb_Consumer)
        Me.Controls.Add(Me.Butt_History)
        Me.Controls.Add(Me.CB_Logestic)
        Me.Controls.Add(Me.Butt_Excel_Import)
        Me.Controls.Add(Me.Butt_DelRegStore)
        Me.Controls.Add(Me.Butt_Copy)
        Me.Controls.Add(Me.DGV_SelectedStuffs)
        Me.Controls.Add(Me.Butt_Excel_Export)
        Me.Controls.Add(Me.But_Close)
        Me.Controls.Add(Me.CBDetailAccountFacture)
        Me.Controls.Add(Me.DesTxt)
        Me.Controls.Add(Me.CBBuyer)
        Me.Controls.Add(Me.PaymentTxt)
        Me.Controls.Add(Me.Butt_Print)
        Me.Controls.Add(Me.CBFactoreType)
        Me.Controls.Add(Me.DGVStuff)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Butt_Reset)
        Me.Controls.Add(Me.Butt_SaveFacture)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.SearchStuffTxt)
        Me.Controls.Add(Me.CBType)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Lb_Logestic)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Lb_Buyer)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Panel_Param)
        Me.Controls.Add(Me.Lb_FactureDate)
        Me.Controls.Add(Me.Lb_Param1)
        Me.Controls.Add(Me.Lb_Param2)
        Me.Controls.Add(Me.Butt_Transform)
        Me.Controls.Add(Me.DeliveryButt)
        Me.Controls.Add(Me.CLB_Included)
        Me.Controls.Add(Me.FactureNumberYearTxt)
        Me.Controls.Add(Me.FactureNumberTxt)
        Me.Font = New System.Drawing.Font("B Nazanin", 14.25!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectedFacture"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "SelectedFacture"
        CType(Me.DGV_SelectedStuffs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDDiscountPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVStuff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel_Param.ResumeLayout(False)
        Me.Panel_Param.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
