Namespace RenreNo
Partial Class SelectedOrder
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectedOrder))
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
        Me.TotalPriceTxt = New System.Windows.Forms.TextBox()
        Me.DiscountLb = New System.Windows.Forms.Label()
        Me.DiscountTxt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.OrderNumberTxt = New System.Windows.Forms.TextBox()
        Me.TotalPriceLb = New System.Windows.Forms.Label()
        Me.StatusTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DGVGoods = New System.Windows.Forms.DataGridView()
        Me.GoodIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Radif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StuffIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KindIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.IncreaseCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DecreaseCol = New System.Windows.Forms.DataGridViewImageColumn()
        Me.PriceCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PackingIDCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BespokenIDsCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ScoopIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PackingDiscountCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPerCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxCol_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_StoreID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Col_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CourierCostLb = New System.Windows.Forms.Label()
        Me.CourierCostTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PayButt = New System.Windows.Forms.Button()
        Me.CourierName = New System.Windows.Forms.TextBox()
        Me.Lb_CourierName = New System.Windows.Forms.Label()
        Me.CustomerFullNameTxt = New System.Windows.Forms.TextBox()
        Me.PartnerCompanyNameTxt = New System.Windows.Forms.TextBox()
        Me.PayTypeTxt = New System.Windows.Forms.TextBox()
        Me.DGVOrderArchive = New System.Windows.Forms.DataGridView()
        Me.Col_Radif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTypeIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PersonalID_KioskIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DiscountCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CourierCostCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPersCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BespokenIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Descriptions = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecordTimeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecordDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Param14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Des = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_SupportDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayBillCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CancelCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Official = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Ready = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Deliver = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Param20 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Param21 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Param22 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Param23 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Param24 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Param25 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_SaloonID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Col_Address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TaxTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LbOrderType = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Txt_Address = New System.Windows.Forms.TextBox()
        Me.Txt_Des = New System.Windows.Forms.TextBox()
        Me.Txt_SupportDes = New System.Windows.Forms.TextBox()
        CType(Me.DGVGoods, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVOrderArchive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TotalPriceTxt
        '
        Me.TotalPriceTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TotalPriceTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TotalPriceTxt.Font = New System.Drawing.Font("B Yekan", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TotalPriceTxt.Location = New System.Drawing.Point(116, 45)
        Me.TotalPriceTxt.Multiline = True
        Me.TotalPriceTxt.Name = "TotalPriceTxt"
        Me.TotalPriceTxt.ReadOnly = True
        Me.TotalPriceTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TotalPriceTxt.Size = New System.Drawing.Size(136, 38)
        Me.TotalPriceTxt.TabIndex = 355
        Me.TotalPriceTxt.TabStop = False
        Me.TotalPriceTxt.Text = "0"
        Me.TotalPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DiscountLb
        '
        Me.DiscountLb.AutoSize = True
        Me.DiscountLb.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.DiscountLb.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DiscountLb.ForeColor = System.Drawing.Color.Green
        Me.DiscountLb.Location = New System.Drawing.Point(74, 79)
        Me.DiscountLb.Name = "DiscountLb"
        Me.DiscountLb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DiscountLb.Size = New System.Drawing.Size(32, 24)
        Me.DiscountLb.TabIndex = 362
        Me.DiscountLb.Text = "تخفیف"
        Me.DiscountLb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DiscountTxt
        '
        Me.DiscountTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.DiscountTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiscountTxt.Font = New System.Drawing.Font("B Yekan", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DiscountTxt.ForeColor = System.Drawing.Color.Green
        Me.DiscountTxt.Location = New System.Drawing.Point(116, 76)
        Me.DiscountTxt.Multiline = True
        Me.DiscountTxt.Name = "DiscountTxt"
        Me.DiscountTxt.ReadOnly = True
        Me.DiscountTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DiscountTxt.Size = New System.Drawing.Size(136, 30)
        Me.DiscountTxt.TabIndex = 361
        Me.DiscountTxt.TabStop = False
        Me.DiscountTxt.Text = "0"
        Me.DiscountTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(258, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(47, 24)
        Me.Label8.TabIndex = 360
        Me.Label8.Text = "شماره"
        '
        'OrderNumberTxt
        '
        Me.OrderNumberTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.OrderNumberTxt.Font = New System.Drawing.Font("B Yekan", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.OrderNumberTxt.Location = New System.Drawing.Point(42, 8)
        Me.OrderNumberTxt.MaxLength = 7
        Me.OrderNumberTxt.Name = "OrderNumberTxt"
        Me.OrderNumberTxt.ReadOnly = True
        Me.OrderNumberTxt.Size = New System.Drawing.Size(210, 35)
        Me.OrderNumberTxt.TabIndex = 358
        Me.OrderNumberTxt.TabStop = False
        Me.OrderNumberTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TotalPriceLb
        '
        Me.TotalPriceLb.AutoSize = True
        Me.TotalPriceLb.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TotalPriceLb.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TotalPriceLb.Location = New System.Drawing.Point(74, 53)
        Me.TotalPriceLb.Name = "TotalPriceLb"
        Me.TotalPriceLb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TotalPriceLb.Size = New System.Drawing.Size(32, 24)
        Me.TotalPriceLb.TabIndex = 356
        Me.TotalPriceLb.Text = "تخفیف"
        Me.TotalPriceLb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusTxt
        '
        Me.StatusTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.StatusTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StatusTxt.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StatusTxt.Location = New System.Drawing.Point(256, 10)
        Me.StatusTxt.Multiline = True
        Me.StatusTxt.Name = "StatusTxt"
        Me.StatusTxt.ReadOnly = True
        Me.StatusTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StatusTxt.Size = New System.Drawing.Size(135, 32)
        Me.StatusTxt.TabIndex = 354
        Me.StatusTxt.TabStop = False
        Me.StatusTxt.Text = "در انتظار تایید"
        Me.StatusTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(258, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(75, 24)
        Me.Label2.TabIndex = 353
        Me.Label2.Text = "وضعیت سفارش"
        '
        'DGVGoods
        '
        Me.DGVGoods.AllowUserToAddRows = False
        Me.DGVGoods.AllowUserToDeleteRows = False
        Me.DGVGoods.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.DGVGoods.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVGoods.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVGoods.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVGoods.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVGoods.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GoodIDCol_, Me.Radif, Me.TopicCol_, Me.StuffIDCol_, Me.KindIDCol_, Me.DelCol, Me.IncreaseCol, Me.DecreaseCol, Me.PriceCol_, Me.NumberCol_, Me.TotalPrice, Me.UnitIDCol_, Me.PackingIDCol_, Me.BespokenIDsCol_, Me.ScoopIDsCol, Me.PackingDiscountCol_, Me.DiscountPerCol_, Me.TaxCol_, Me.Col_StoreID, Me.Col_Description})
        Me.DGVGoods.EnableHeadersVisualStyles = False
        Me.DGVGoods.Location = New System.Drawing.Point(3, 311)
        Me.DGVGoods.Name = "DGVGoods"
        Me.DGVGoods.ReadOnly = True
        Me.DGVGoods.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVGoods.RowHeadersVisible = False
        Me.DGVGoods.RowTemplate.Height = 28
        Me.DGVGoods.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVGoods.Size = New System.Drawing.Size(422, 374)
        Me.DGVGoods.TabIndex = 363
        '
        'GoodIDCol_
        '
        Me.GoodIDCol_.DataPropertyName = "GoodID"
        Me.GoodIDCol_.Frozen = True
        Me.GoodIDCol_.HeaderText = "ID"
        Me.GoodIDCol_.Name = "GoodIDCol_"
        Me.GoodIDCol_.ReadOnly = True
        Me.GoodIDCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GoodIDCol_.Visible = False
        Me.GoodIDCol_.Width = 40
        '
        'Radif
        '
        Me.Radif.DataPropertyName = "Radif"
        Me.Radif.HeaderText = "ردیف"
        Me.Radif.Name = "Radif"
        Me.Radif.ReadOnly = True
        Me.Radif.Width = 40
        '
        'TopicCol_
        '
        Me.TopicCol_.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TopicCol_.DataPropertyName = "Topics"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("B Yekan", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TopicCol_.DefaultCellStyle = DataGridViewCellStyle2
        Me.TopicCol_.HeaderText = "نام کالا"
        Me.TopicCol_.Name = "TopicCol_"
        Me.TopicCol_.ReadOnly = True
        Me.TopicCol_.Width = 61
        '
        'StuffIDCol_
        '
        Me.StuffIDCol_.DataPropertyName = "StuffID"
        Me.StuffIDCol_.HeaderText = "StuffID"
        Me.StuffIDCol_.Name = "StuffIDCol_"
        Me.StuffIDCol_.ReadOnly = True
        Me.StuffIDCol_.Visible = False
        '
        'KindIDCol_
        '
        Me.KindIDCol_.DataPropertyName = "KindGoodsID"
        Me.KindIDCol_.HeaderText = "KindGoodsID"
        Me.KindIDCol_.Name = "KindIDCol_"
        Me.KindIDCol_.ReadOnly = True
        Me.KindIDCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KindIDCol_.Visible = False
        Me.KindIDCol_.Width = 70
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "Del"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Image = CType(resources.GetObject("DelCol.Image"), System.Drawing.Image)
        Me.DelCol.Name = "DelCol"
        Me.DelCol.ReadOnly = True
        Me.DelCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.Visible = False
        Me.DelCol.Width = 60
        '
        'IncreaseCol
        '
        Me.IncreaseCol.DataPropertyName = "Increase"
        Me.IncreaseCol.HeaderText = "افزایش"
        Me.IncreaseCol.Image = CType(resources.GetObject("IncreaseCol.Image"), System.Drawing.Image)
        Me.IncreaseCol.Name = "IncreaseCol"
        Me.IncreaseCol.ReadOnly = True
        Me.IncreaseCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.IncreaseCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.IncreaseCol.Visible = False
        Me.IncreaseCol.Width = 60
        '
        'DecreaseCol
        '
        Me.DecreaseCol.DataPropertyName = "Decrease"
        Me.DecreaseCol.HeaderText = "کاهش"
        Me.DecreaseCol.Image = CType(resources.GetObject("DecreaseCol.Image"), System.Drawing.Image)
        Me.DecreaseCol.Name = "DecreaseCol"
        Me.DecreaseCol.ReadOnly = True
        Me.DecreaseCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DecreaseCol.Visible = False
        Me.DecreaseCol.Width = 60
        '
        'PriceCol_
        '
        Me.PriceCol_.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PriceCol_.DataPropertyName = "Price"
        Me.PriceCol_.HeaderText = "قیمت"
        Me.PriceCol_.Name = "PriceCol_"
        Me.PriceCol_.ReadOnly = True
        Me.PriceCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PriceCol_.Width = 47
        '
        'NumberCol_
        '
        Me.NumberCol_.DataPropertyName = "Number"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NumberCol_.DefaultCellStyle = DataGridViewCellStyle3
        Me.NumberCol_.HeaderText = "تعداد"
        Me.NumberCol_.MaxInputLength = 2
        Me.NumberCol_.Name = "NumberCol_"
        Me.NumberCol_.ReadOnly = True
        Me.NumberCol_.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NumberCol_.Width = 40
        '
        'TotalPrice
        '
        Me.TotalPrice.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TotalPrice.DataPropertyName = "TotalPrice"
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle4.Format = "#,##0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.TotalPrice.DefaultCellStyle = DataGridViewCellStyle4
        Me.TotalPrice.HeaderText = "جمع کل"
        Me.TotalPrice.MinimumWidth = 50
        Me.TotalPrice.Name = "TotalPrice"
        Me.TotalPrice.ReadOnly = True
        Me.TotalPrice.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalPrice.Width = 50
        '
        'UnitIDCol_
        '
        Me.UnitIDCol_.DataPropertyName = "UnitID"
        Me.UnitIDCol_.HeaderText = "UnitID"
        Me.UnitIDCol_.Name = "UnitIDCol_"
        Me.UnitIDCol_.ReadOnly = True
        Me.UnitIDCol_.Visible = False
        Me.UnitIDCol_.Width = 20
        '
        'PackingIDCol_
        '
        Me.PackingIDCol_.DataPropertyName = "PackingID"
        Me.PackingIDCol_.HeaderText = "بسته بندی"
        Me.PackingIDCol_.Name = "PackingIDCol_"
        Me.PackingIDCol_.ReadOnly = True
        Me.PackingIDCol_.Visible = False
        '
        'BespokenIDsCol_
        '
        Me.BespokenIDsCol_.DataPropertyName = "BespokenIDs"
        Me.BespokenIDsCol_.HeaderText = "پک"
        Me.BespokenIDsCol_.Name = "BespokenIDsCol_"
        Me.BespokenIDsCol_.ReadOnly = True
        Me.BespokenIDsCol_.Visible = False
        '
        'ScoopIDsCol
        '
        Me.ScoopIDsCol.DataPropertyName = "ScoopIDs"
        Me.ScoopIDsCol.HeaderText = "براکت"
        Me.ScoopIDsCol.Name = "ScoopIDsCol"
        Me.ScoopIDsCol.ReadOnly = True
        Me.ScoopIDsCol.Visible = False
        '
        'PackingDiscountCol_
        '
        Me.PackingDiscountCol_.DataPropertyName = "PackingDiscount"
        Me.PackingDiscountCol_.HeaderText = "تخفیف بسته بندی"
        Me.PackingDiscountCol_.Name = "PackingDiscountCol_"
        Me.PackingDiscountCol_.ReadOnly = True
        Me.PackingDiscountCol_.Visible = False
        '
        'DiscountPerCol_
        '
        Me.DiscountPerCol_.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DiscountPerCol_.DataPropertyName = "Discount"
        Me.DiscountPerCol_.HeaderText = "درصد تخفیف"
        Me.DiscountPerCol_.MinimumWidth = 2
        Me.DiscountPerCol_.Name = "DiscountPerCol_"
        Me.DiscountPerCol_.ReadOnly = True
        Me.DiscountPerCol_.Width = 2
        '
        'TaxCol_
        '
        Me.TaxCol_.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TaxCol_.DataPropertyName = "Tax"
        Me.TaxCol_.HeaderText = "مالیات"
        Me.TaxCol_.MinimumWidth = 2
        Me.TaxCol_.Name = "TaxCol_"
        Me.TaxCol_.ReadOnly = True
        Me.TaxCol_.Width = 2
        '
        'Col_StoreID
        '
        Me.Col_StoreID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_StoreID.DataPropertyName = "StoreID"
        Me.Col_StoreID.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Col_StoreID.HeaderText = "انبار"
        Me.Col_StoreID.Name = "Col_StoreID"
        Me.Col_StoreID.ReadOnly = True
        Me.Col_StoreID.Width = 33
        '
        'Col_Description
        '
        Me.Col_Description.DataPropertyName = "StuffDes"
        Me.Col_Description.HeaderText = "شرح کالا"
        Me.Col_Description.Name = "Col_Description"
        Me.Col_Description.ReadOnly = True
        Me.Col_Description.Width = 60
        '
        'CourierCostLb
        '
        Me.CourierCostLb.AutoSize = True
        Me.CourierCostLb.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.CourierCostLb.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CourierCostLb.ForeColor = System.Drawing.Color.Green
        Me.CourierCostLb.Location = New System.Drawing.Point(74, 128)
        Me.CourierCostLb.Name = "CourierCostLb"
        Me.CourierCostLb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CourierCostLb.Size = New System.Drawing.Size(32, 24)
        Me.CourierCostLb.TabIndex = 366
        Me.CourierCostLb.Text = "تخفیف"
        Me.CourierCostLb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CourierCostTxt
        '
        Me.CourierCostTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.CourierCostTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CourierCostTxt.Font = New System.Drawing.Font("B Yekan", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CourierCostTxt.ForeColor = System.Drawing.Color.Green
        Me.CourierCostTxt.Location = New System.Drawing.Point(116, 125)
        Me.CourierCostTxt.Multiline = True
        Me.CourierCostTxt.Name = "CourierCostTxt"
        Me.CourierCostTxt.ReadOnly = True
        Me.CourierCostTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CourierCostTxt.Size = New System.Drawing.Size(136, 33)
        Me.CourierCostTxt.TabIndex = 365
        Me.CourierCostTxt.TabStop = False
        Me.CourierCostTxt.Text = "0"
        Me.CourierCostTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(258, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(36, 24)
        Me.Label3.TabIndex = 364
        Me.Label3.Text = "دلیور"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("B Yekan", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(258, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(97, 28)
        Me.Label1.TabIndex = 367
        Me.Label1.Text = "شیوه پرداخت"
        '
        'PayButt
        '
        Me.PayButt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.PayButt.Location = New System.Drawing.Point(258, 237)
        Me.PayButt.Name = "PayButt"
        Me.PayButt.Size = New System.Drawing.Size(75, 32)
        Me.PayButt.TabIndex = 369
        Me.PayButt.Text = "پرداخت"
        Me.PayButt.UseVisualStyleBackColor = True
        Me.PayButt.Visible = False
        '
        'CourierName
        '
        Me.CourierName.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.CourierName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CourierName.Font = New System.Drawing.Font("B Yekan", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CourierName.ForeColor = System.Drawing.Color.Green
        Me.CourierName.Location = New System.Drawing.Point(93, 156)
        Me.CourierName.Multiline = True
        Me.CourierName.Name = "CourierName"
        Me.CourierName.ReadOnly = True
        Me.CourierName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CourierName.Size = New System.Drawing.Size(159, 28)
        Me.CourierName.TabIndex = 370
        Me.CourierName.TabStop = False
        Me.CourierName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.CourierName.Visible = False
        '
        'Lb_CourierName
        '
        Me.Lb_CourierName.AutoSize = True
        Me.Lb_CourierName.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Lb_CourierName.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_CourierName.ForeColor = System.Drawing.Color.Green
        Me.Lb_CourierName.Location = New System.Drawing.Point(258, 153)
        Me.Lb_CourierName.Name = "Lb_CourierName"
        Me.Lb_CourierName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_CourierName.Size = New System.Drawing.Size(53, 24)
        Me.Lb_CourierName.TabIndex = 371
        Me.Lb_CourierName.Text = "پیک :"
        Me.Lb_CourierName.Visible = False
        '
        'CustomerFullNameTxt
        '
        Me.CustomerFullNameTxt.Font = New System.Drawing.Font("B Yekan", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CustomerFullNameTxt.Location = New System.Drawing.Point(3, 209)
        Me.CustomerFullNameTxt.Multiline = True
        Me.CustomerFullNameTxt.Name = "CustomerFullNameTxt"
        Me.CustomerFullNameTxt.ReadOnly = True
        Me.CustomerFullNameTxt.Size = New System.Drawing.Size(236, 96)
        Me.CustomerFullNameTxt.TabIndex = 372
        '
        'PartnerCompanyNameTxt
        '
        Me.PartnerCompanyNameTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.PartnerCompanyNameTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PartnerCompanyNameTxt.Font = New System.Drawing.Font("B Yekan", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PartnerCompanyNameTxt.ForeColor = System.Drawing.Color.Green
        Me.PartnerCompanyNameTxt.Location = New System.Drawing.Point(258, 275)
        Me.PartnerCompanyNameTxt.Multiline = True
        Me.PartnerCompanyNameTxt.Name = "PartnerCompanyNameTxt"
        Me.PartnerCompanyNameTxt.ReadOnly = True
        Me.PartnerCompanyNameTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PartnerCompanyNameTxt.Size = New System.Drawing.Size(137, 28)
        Me.PartnerCompanyNameTxt.TabIndex = 373
        Me.PartnerCompanyNameTxt.TabStop = False
        Me.PartnerCompanyNameTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PayTypeTxt
        '
        Me.PayTypeTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.PayTypeTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PayTypeTxt.Font = New System.Drawing.Font("B Yekan", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PayTypeTxt.ForeColor = System.Drawing.Color.Green
        Me.PayTypeTxt.Location = New System.Drawing.Point(245, 240)
        Me.PayTypeTxt.Multiline = True
        Me.PayTypeTxt.Name = "PayTypeTxt"
        Me.PayTypeTxt.ReadOnly = True
        Me.PayTypeTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PayTypeTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PayTypeTxt.Size = New System.Drawing.Size(180, 63)
        Me.PayTypeTxt.TabIndex = 374
        Me.PayTypeTxt.TabStop = False
        Me.PayTypeTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DGVOrderArchive
        '
        Me.DGVOrderArchive.AllowUserToAddRows = False
        Me.DGVOrderArchive.AllowUserToDeleteRows = False
        Me.DGVOrderArchive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DGVOrderArchive.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.DGVOrderArchive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVOrderArchive.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle5.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVOrderArchive.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVOrderArchive.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVOrderArchive.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_Radif, Me.IDCol, Me.OrderIDCol, Me.OrderTypeIDCol, Me.PersonalID_KioskIDCol, Me.DiscountCol, Me.TaxCol, Me.CourierCostCol, Me.GoodIDsCol, Me.PriceCol, Me.NumberCol, Me.DiscountPersCol, Me.TaxesCol, Me.BespokenIDsCol, Me.Col_Descriptions, Me.RecordTimeCol, Me.RecordDateCol, Me.Col_Param1, Me.Col_Param2, Me.Col_Param3, Me.Col_Param4, Me.Col_Param5, Me.Col_Param6, Me.Col_Param7, Me.Col_Param8, Me.Col_Param9, Me.Col_Param10, Me.Col_Param11, Me.Col_Param12, Me.Col_Param13, Me.Col_Param14, Me.Col_Des, Me.Col_SupportDes, Me.PayBillCol, Me.CancelCol, Me.Col_Official, Me.Col_Ready, Me.Col_Deliver, Me.Col_Param20, Me.Col_Param21, Me.Col_Param22, Me.Col_Param23, Me.Col_Param24, Me.Col_Param25, Me.Col_SaloonID, Me.Col_Address})
        Me.DGVOrderArchive.EnableHeadersVisualStyles = False
        Me.DGVOrderArchive.Location = New System.Drawing.Point(1, 313)
        Me.DGVOrderArchive.Name = "DGVOrderArchive"
        Me.DGVOrderArchive.ReadOnly = True
        Me.DGVOrderArchive.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVOrderArchive.RowHeadersVisible = False
        Me.DGVOrderArchive.RowTemplate.Height = 28
        Me.DGVOrderArchive.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVOrderArchive.Size = New System.Drawing.Size(847, 379)
        Me.DGVOrderArchive.TabIndex = 375
        '
        'Col_Radif
        '
        Me.Col_Radif.DataPropertyName = "Radif"
        Me.Col_Radif.HeaderText = "ردیف"
        Me.Col_Radif.Name = "Col_Radif"
        Me.Col_Radif.ReadOnly = True
        Me.Col_Radif.Width = 30
        '
        'IDCol
        '
        Me.IDCol.DataPropertyName = "ID"
        DataGridViewCellStyle6.Format = "#,##0"
        Me.IDCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.IDCol.HeaderText = "ID"
        Me.IDCol.Name = "IDCol"
        Me.IDCol.ReadOnly = True
        Me.IDCol.Visible = False
        '
        'OrderIDCol
        '
        Me.OrderIDCol.DataPropertyName = "OrderID"
        Me.OrderIDCol.HeaderText = "OrderID"
        Me.OrderIDCol.Name = "OrderIDCol"
        Me.OrderIDCol.ReadOnly = True
        Me.OrderIDCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderIDCol.Visible = False
        Me.OrderIDCol.Width = 40
        '
        'OrderTypeIDCol
        '
        Me.OrderTypeIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.OrderTypeIDCol.DataPropertyName = "OrderTypeID"
        Me.OrderTypeIDCol.HeaderText = "نوع سفارش"
        Me.OrderTypeIDCol.MinimumWidth = 2
        Me.OrderTypeIDCol.Name = "OrderTypeIDCol"
        Me.OrderTypeIDCol.ReadOnly = True
        Me.OrderTypeIDCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderTypeIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.OrderTypeIDCol.Visible = False
        '
        'PersonalID_KioskIDCol
        '
        Me.PersonalID_KioskIDCol.DataPropertyName = "PersonalID_KioskID"
        DataGridViewCellStyle7.Font = New System.Drawing.Font("B Yekan", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PersonalID_KioskIDCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.PersonalID_KioskIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.PersonalID_KioskIDCol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PersonalID_KioskIDCol.HeaderText = "شماره دستگاه"
        Me.PersonalID_KioskIDCol.Name = "PersonalID_KioskIDCol"
        Me.PersonalID_KioskIDCol.ReadOnly = True
        Me.PersonalID_KioskIDCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PersonalID_KioskIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PersonalID_KioskIDCol.Width = 80
        '
        'DiscountCol
        '
        Me.DiscountCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DiscountCol.DataPropertyName = "Discount"
        DataGridViewCellStyle8.Format = "#,##0"
        Me.DiscountCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.DiscountCol.HeaderText = "تخفیف"
        Me.DiscountCol.MinimumWidth = 2
        Me.DiscountCol.Name = "DiscountCol"
        Me.DiscountCol.ReadOnly = True
        Me.DiscountCol.Width = 2
        '
        'TaxCol
        '
        Me.TaxCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TaxCol.DataPropertyName = "Tax"
        DataGridViewCellStyle9.Format = "#,##0"
        Me.TaxCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.TaxCol.HeaderText = "مالیات"
        Me.TaxCol.MinimumWidth = 30
        Me.TaxCol.Name = "TaxCol"
        Me.TaxCol.ReadOnly = True
        Me.TaxCol.Width = 30
        '
        'CourierCostCol
        '
        Me.CourierCostCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.CourierCostCol.DataPropertyName = "CourierCost"
        DataGridViewCellStyle10.Format = "#,##0"
        Me.CourierCostCol.DefaultCellStyle = DataGridViewCellStyle10
        Me.CourierCostCol.HeaderText = "هزینه دلیوری"
        Me.CourierCostCol.MinimumWidth = 2
        Me.CourierCostCol.Name = "CourierCostCol"
        Me.CourierCostCol.ReadOnly = True
        Me.CourierCostCol.Width = 2
        '
        'GoodIDsCol
        '
        Me.GoodIDsCol.DataPropertyName = "GoodIDs"
        Me.GoodIDsCol.HeaderText = "GoodIDs"
        Me.GoodIDsCol.Name = "GoodIDsCol"
        Me.GoodIDsCol.ReadOnly = True
        Me.GoodIDsCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GoodIDsCol.Visible = False
        Me.GoodIDsCol.Width = 70
        '
        'PriceCol
        '
        Me.PriceCol.DataPropertyName = "Prices"
        Me.PriceCol.HeaderText = "Prices"
        Me.PriceCol.Name = "PriceCol"
        Me.PriceCol.ReadOnly = True
        Me.PriceCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PriceCol.Visible = False
        Me.PriceCol.Width = 85
        '
        'NumberCol
        '
        Me.NumberCol.DataPropertyName = "Numbers"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NumberCol.DefaultCellStyle = DataGridViewCellStyle11
        Me.NumberCol.HeaderText = "Numbers"
        Me.NumberCol.MaxInputLength = 2
        Me.NumberCol.Name = "NumberCol"
        Me.NumberCol.ReadOnly = True
        Me.NumberCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NumberCol.Visible = False
        Me.NumberCol.Width = 40
        '
        'DiscountPersCol
        '
        Me.DiscountPersCol.DataPropertyName = "DiscountPers"
        Me.DiscountPersCol.HeaderText = "DiscountPers"
        Me.DiscountPersCol.Name = "DiscountPersCol"
        Me.DiscountPersCol.ReadOnly = True
        Me.DiscountPersCol.Visible = False
        '
        'TaxesCol
        '
        Me.TaxesCol.DataPropertyName = "Taxes"
        Me.TaxesCol.HeaderText = "Taxes"
        Me.TaxesCol.Name = "TaxesCol"
        Me.TaxesCol.ReadOnly = True
        Me.TaxesCol.Visible = False
        '
        'BespokenIDsCol
        '
        Me.BespokenIDsCol.DataPropertyName = "BespokenIDs"
        Me.BespokenIDsCol.HeaderText = "BespokenIDs"
        Me.BespokenIDsCol.Name = "BespokenIDsCol"
        Me.BespokenIDsCol.ReadOnly = True
        Me.BespokenIDsCol.Visible = False
        '
        'Col_Descriptions
        '
        Me.Col_Descriptions.DataPropertyName = "Descriptions"
        Me.Col_Descriptions.HeaderText = "Descriptions"
        Me.Col_Descriptions.Name = "Col_Descriptions"
        Me.Col_Descriptions.ReadOnly = True
        Me.Col_Descriptions.Visible = False
        '
        'RecordTimeCol
        '
        Me.RecordTimeCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.RecordTimeCol.DataPropertyName = "RecordTime"
        DataGridViewCellStyle12.Format = "HH:mm:ss"
        Me.RecordTimeCol.DefaultCellStyle = DataGridViewCellStyle12
        Me.RecordTimeCol.HeaderText = "ساعت ثبت"
        Me.RecordTimeCol.Name = "RecordTimeCol"
        Me.RecordTimeCol.ReadOnly = True
        Me.RecordTimeCol.Width = 56
        '
        'RecordDateCol
        '
        Me.RecordDateCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.RecordDateCol.DataPropertyName = "RecordDate"
        DataGridViewCellStyle13.Format = "d"
        Me.RecordDateCol.DefaultCellStyle = DataGridViewCellStyle13
        Me.RecordDateCol.HeaderText = "تاریخ ثبت"
        Me.RecordDateCol.Name = "RecordDateCol"
        Me.RecordDateCol.ReadOnly = True
        Me.RecordDateCol.Width = 58
        '
        'Col_Param1
        '
        Me.Col_Param1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param1.DataPropertyName = "Param1"
        Me.Col_Param1.HeaderText = "Param1"
        Me.Col_Param1.Name = "Col_Param1"
        Me.Col_Param1.ReadOnly = True
        Me.Col_Param1.Visible = False
        '
        'Col_Param2
        '
        Me.Col_Param2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param2.DataPropertyName = "Param2"
        Me.Col_Param2.HeaderText = "Param2"
        Me.Col_Param2.Name = "Col_Param2"
        Me.Col_Param2.ReadOnly = True
        Me.Col_Param2.Visible = False
        '
        'Col_Param3
        '
        Me.Col_Param3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param3.DataPropertyName = "Param3"
        Me.Col_Param3.HeaderText = "Param3"
        Me.Col_Param3.Name = "Col_Param3"
        Me.Col_Param3.ReadOnly = True
        Me.Col_Param3.Visible = False
        '
        'Col_Param4
        '
        Me.Col_Param4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Param4.DataPropertyName = "Param4"
        Me.Col_Param4.HeaderText = "Param4"
        Me.Col_Param4.Name = "Col_Param4"
        Me.Col_Param4.ReadOnly = True
        Me.Col_Param4.Visible = False
        '
        'Col_Param5
        '
        Me.Col_Param5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Param5.DataPropertyName = "Param5"
        DataGridViewCellStyle14.Format = "d"
        Me.Col_Param5.DefaultCellStyle = DataGridViewCellStyle14
        Me.Col_Param5.HeaderText = "Param5"
        Me.Col_Param5.Name = "Col_Param5"
        Me.Col_Param5.ReadOnly = True
        Me.Col_Param5.Visible = False
        '
        'Col_Param6
        '
        Me.Col_Param6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param6.DataPropertyName = "Param6"
        DataGridViewCellStyle15.Format = "d"
        Me.Col_Param6.DefaultCellStyle = DataGridViewCellStyle15
        Me.Col_Param6.HeaderText = "Param6"
        Me.Col_Param6.Name = "Col_Param6"
        Me.Col_Param6.ReadOnly = True
        Me.Col_Param6.Visible = False
        '
        'Col_Param7
        '
        Me.Col_Param7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param7.DataPropertyName = "Param7"
        DataGridViewCellStyle16.Format = "d"
        Me.Col_Param7.DefaultCellStyle = DataGridViewCellStyle16
        Me.Col_Param7.HeaderText = "Param7"
        Me.Col_Param7.Name = "Col_Param7"
        Me.Col_Param7.ReadOnly = True
        Me.Col_Param7.Visible = False
        '
        'Col_Param8
        '
        Me.Col_Param8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param8.DataPropertyName = "Param8"
        Me.Col_Param8.HeaderText = "Param8"
        Me.Col_Param8.Name = "Col_Param8"
        Me.Col_Param8.ReadOnly = True
        Me.Col_Param8.Visible = False
        '
        'Col_Param9
        '
        Me.Col_Param9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param9.DataPropertyName = "Param9"
        Me.Col_Param9.HeaderText = "Param9"
        Me.Col_Param9.Name = "Col_Param9"
        Me.Col_Param9.ReadOnly = True
        Me.Col_Param9.Visible = False
        '
        'Col_Param10
        '
        Me.Col_Param10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param10.DataPropertyName = "Param10"
        Me.Col_Param10.HeaderText = "Param10"
        Me.Col_Param10.Name = "Col_Param10"
        Me.Col_Param10.ReadOnly = True
        Me.Col_Param10.Visible = False
        '
        'Col_Param11
        '
        Me.Col_Param11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param11.DataPropertyName = "Param11"
        Me.Col_Param11.HeaderText = "Param11"
        Me.Col_Param11.Name = "Col_Param11"
        Me.Col_Param11.ReadOnly = True
        Me.Col_Param11.Visible = False
        '
        'Col_Param12
        '
        Me.Col_Param12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param12.DataPropertyName = "Param12"
        Me.Col_Param12.HeaderText = "Param12"
        Me.Col_Param12.Name = "Col_Param12"
        Me.Col_Param12.ReadOnly = True
        Me.Col_Param12.Visible = False
        '
        'Col_Param13
        '
        Me.Col_Param13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param13.DataPropertyName = "Param13"
        Me.Col_Param13.HeaderText = "Param13"
        Me.Col_Param13.Name = "Col_Param13"
        Me.Col_Param13.ReadOnly = True
        Me.Col_Param13.Visible = False
        '
        'Col_Param14
        '
        Me.Col_Param14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param14.DataPropertyName = "Param14"
        Me.Col_Param14.HeaderText = "Param14"
        Me.Col_Param14.Name = "Col_Param14"
        Me.Col_Param14.ReadOnly = True
        Me.Col_Param14.Visible = False
        '
        'Col_Des
        '
        Me.Col_Des.DataPropertyName = "PersonalDES"
        Me.Col_Des.HeaderText = "PersonalDES"
        Me.Col_Des.Name = "Col_Des"
        Me.Col_Des.ReadOnly = True
        Me.Col_Des.Visible = False
        '
        'Col_SupportDes
        '
        Me.Col_SupportDes.DataPropertyName = "SupportDes"
        Me.Col_SupportDes.HeaderText = "SupportDes"
        Me.Col_SupportDes.Name = "Col_SupportDes"
        Me.Col_SupportDes.ReadOnly = True
        Me.Col_SupportDes.Visible = False
        '
        'PayBillCol
        '
        Me.PayBillCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.PayBillCol.DataPropertyName = "PayBill"
        Me.PayBillCol.HeaderText = "پرداخت"
        Me.PayBillCol.Name = "PayBillCol"
        Me.PayBillCol.ReadOnly = True
        Me.PayBillCol.Width = 5
        '
        'CancelCol
        '
        Me.CancelCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.CancelCol.DataPropertyName = "Cancel"
        Me.CancelCol.HeaderText = "ابطال"
        Me.CancelCol.Name = "CancelCol"
        Me.CancelCol.ReadOnly = True
        Me.CancelCol.Width = 5
        '
        'Col_Official
        '
        Me.Col_Official.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Official.DataPropertyName = "Official"
        Me.Col_Official.HeaderText = "رسمی"
        Me.Col_Official.Name = "Col_Official"
        Me.Col_Official.ReadOnly = True
        Me.Col_Official.Width = 5
        '
        'Col_Ready
        '
        Me.Col_Ready.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Ready.DataPropertyName = "Ready"
        Me.Col_Ready.HeaderText = "آماده"
        Me.Col_Ready.Name = "Col_Ready"
        Me.Col_Ready.ReadOnly = True
        Me.Col_Ready.Width = 5
        '
        'Col_Deliver
        '
        Me.Col_Deliver.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Deliver.DataPropertyName = "Deliver"
        Me.Col_Deliver.HeaderText = "تحویل به پیک"
        Me.Col_Deliver.Name = "Col_Deliver"
        Me.Col_Deliver.ReadOnly = True
        Me.Col_Deliver.Width = 5
        '
        'Col_Param20
        '
        Me.Col_Param20.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param20.DataPropertyName = "Param20"
        Me.Col_Param20.HeaderText = "Param20"
        Me.Col_Param20.Name = "Col_Param20"
        Me.Col_Param20.ReadOnly = True
        Me.Col_Param20.Visible = False
        '
        'Col_Param21
        '
        Me.Col_Param21.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param21.DataPropertyName = "Param21"
        Me.Col_Param21.HeaderText = "Param21"
        Me.Col_Param21.Name = "Col_Param21"
        Me.Col_Param21.ReadOnly = True
        Me.Col_Param21.Visible = False
        '
        'Col_Param22
        '
        Me.Col_Param22.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param22.DataPropertyName = "Param22"
        Me.Col_Param22.HeaderText = "Param22"
        Me.Col_Param22.Name = "Col_Param22"
        Me.Col_Param22.ReadOnly = True
        Me.Col_Param22.Visible = False
        '
        'Col_Param23
        '
        Me.Col_Param23.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param23.DataPropertyName = "Param23"
        Me.Col_Param23.HeaderText = "Param23"
        Me.Col_Param23.Name = "Col_Param23"
        Me.Col_Param23.ReadOnly = True
        Me.Col_Param23.Visible = False
        '
        'Col_Param24
        '
        Me.Col_Param24.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param24.DataPropertyName = "Param24"
        Me.Col_Param24.HeaderText = "Param24"
        Me.Col_Param24.Name = "Col_Param24"
        Me.Col_Param24.ReadOnly = True
        Me.Col_Param24.Visible = False
        '
        'Col_Param25
        '
        Me.Col_Param25.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Param25.DataPropertyName = "Param25"
        Me.Col_Param25.HeaderText = "Param25"
        Me.Col_Param25.Name = "Col_Param25"
        Me.Col_Param25.ReadOnly = True
        Me.Col_Param25.Visible = False
        '
        'Col_SaloonID
        '
        Me.Col_SaloonID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_SaloonID.DataPropertyName = "SaloonID"
        DataGridViewCellStyle17.Font = New System.Drawing.Font("B Yekan", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Col_SaloonID.DefaultCellStyle = DataGridViewCellStyle17
        Me.Col_SaloonID.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Col_SaloonID.HeaderText = "طبقه"
        Me.Col_SaloonID.MinimumWidth = 2
        Me.Col_SaloonID.Name = "Col_SaloonID"
        Me.Col_SaloonID.ReadOnly = True
        Me.Col_SaloonID.Width = 2
        '
        'Col_Address
        '
        Me.Col_Address.DataPropertyName = "Address"
        Me.Col_Address.HeaderText = "آدرس"
        Me.Col_Address.Name = "Col_Address"
        Me.Col_Address.ReadOnly = True
        Me.Col_Address.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_Address.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Col_Address.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TaxTxt)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.LbOrderType)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.StatusTxt)
        Me.Panel1.Controls.Add(Me.PayTypeTxt)
        Me.Panel1.Controls.Add(Me.PartnerCompanyNameTxt)
        Me.Panel1.Controls.Add(Me.CustomerFullNameTxt)
        Me.Panel1.Controls.Add(Me.Lb_CourierName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CourierName)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.PayButt)
        Me.Panel1.Controls.Add(Me.TotalPriceLb)
        Me.Panel1.Controls.Add(Me.CourierCostLb)
        Me.Panel1.Controls.Add(Me.OrderNumberTxt)
        Me.Panel1.Controls.Add(Me.CourierCostTxt)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.DiscountTxt)
        Me.Panel1.Controls.Add(Me.DGVGoods)
        Me.Panel1.Controls.Add(Me.DiscountLb)
        Me.Panel1.Controls.Add(Me.TotalPriceTxt)
        Me.Panel1.Location = New System.Drawing.Point(854, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel1.Size = New System.Drawing.Size(429, 690)
        Me.Panel1.TabIndex = 376
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Tomato
        Me.Label4.Location = New System.Drawing.Point(258, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(45, 24)
        Me.Label4.TabIndex = 378
        Me.Label4.Text = "مالیات"
        '
        'TaxTxt
        '
        Me.TaxTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TaxTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TaxTxt.Font = New System.Drawing.Font("B Yekan", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TaxTxt.ForeColor = System.Drawing.Color.LightCoral
        Me.TaxTxt.Location = New System.Drawing.Point(116, 101)
        Me.TaxTxt.Multiline = True
        Me.TaxTxt.Name = "TaxTxt"
        Me.TaxTxt.ReadOnly = True
        Me.TaxTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TaxTxt.Size = New System.Drawing.Size(136, 30)
        Me.TaxTxt.TabIndex = 379
        Me.TaxTxt.TabStop = False
        Me.TaxTxt.Text = "0"
        Me.TaxTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.LightCoral
        Me.Label6.Location = New System.Drawing.Point(74, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(32, 24)
        Me.Label6.TabIndex = 380
        Me.Label6.Text = "تخفیف"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbOrderType
        '
        Me.LbOrderType.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.LbOrderType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LbOrderType.Font = New System.Drawing.Font("B Yekan", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbOrderType.Location = New System.Drawing.Point(42, 178)
        Me.LbOrderType.MaxLength = 7
        Me.LbOrderType.Name = "LbOrderType"
        Me.LbOrderType.ReadOnly = True
        Me.LbOrderType.Size = New System.Drawing.Size(210, 28)
        Me.LbOrderType.TabIndex = 377
        Me.LbOrderType.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("B Yekan", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(258, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(108, 28)
        Me.Label5.TabIndex = 375
        Me.Label5.Text = "نوع سفارش"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.DataPropertyName = "Del"
        Me.DataGridViewImageColumn1.HeaderText = "حذف"
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.ToolTipText = "حذف"
        Me.DataGridViewImageColumn1.Visible = False
        Me.DataGridViewImageColumn1.Width = 60
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.DataPropertyName = "Increase"
        Me.DataGridViewImageColumn2.HeaderText = "افزایش"
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn2.Visible = False
        Me.DataGridViewImageColumn2.Width = 60
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.DataPropertyName = "Decrease"
        Me.DataGridViewImageColumn3.HeaderText = "کاهش"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn3.Visible = False
        Me.DataGridViewImageColumn3.Width = 60
        '
        'Txt_Address
        '
        Me.Txt_Address.Font = New System.Drawing.Font("B Yekan", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Address.Location = New System.Drawing.Point(12, 6)
        Me.Txt_Address.Multiline = True
        Me.Txt_Address.Name = "Txt_Address"
        Me.Txt_Address.ReadOnly = True
        Me.Txt_Address.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Address.Size = New System.Drawing.Size(298, 299)
        Me.Txt_Address.TabIndex = 377
        '
        'Txt_Des
        '
        Me.Txt_Des.Font = New System.Drawing.Font("B Yekan", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Des.Location = New System.Drawing.Point(316, 6)
        Me.Txt_Des.Multiline = True
        Me.Txt_Des.Name = "Txt_Des"
        Me.Txt_Des.ReadOnly = True
        Me.Txt_Des.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Des.Size = New System.Drawing.Size(298, 299)
        Me.Txt_Des.TabIndex = 378
        '
        'Txt_SupportDes
        '
        Me.Txt_SupportDes.Font = New System.Drawing.Font("B Yekan", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_SupportDes.Location = New System.Drawing.Point(316, 6)
        Me.Txt_SupportDes.Multiline = True
        Me.Txt_SupportDes.Name = "Txt_SupportDes"
        Me.Txt_SupportDes.ReadOnly = True
        Me.Txt_SupportDes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_SupportDes.Size = New System.Drawing.Size(532, 299)
        Me.Txt_SupportDes.TabIndex = 379
        '
        'SelectedOrder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1295, 694)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DGVOrderArchive)
        Me.Controls.Add(Me.Txt_SupportDes)
        Me.Controls.Add(Me.Txt_Des)
        Me.Controls.Add(Me.Txt_Address)
        Me.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.Name = "SelectedOrder"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "مشخصات سفارش"
        CType(Me.DGVGoods, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVOrderArchive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
