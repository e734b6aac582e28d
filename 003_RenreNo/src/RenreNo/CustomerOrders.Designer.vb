Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CustomerOrders
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FullNameTxt = New System.Windows.Forms.TextBox()
        Me.CustomerCodeTxt = New System.Windows.Forms.TextBox()
        Me.CBPayCash = New System.Windows.Forms.CheckBox()
        Me.CBPayCredit = New System.Windows.Forms.CheckBox()
        Me.CBPayBone = New System.Windows.Forms.CheckBox()
        Me.SearchOrder = New System.Windows.Forms.Button()
        Me.DGVOrder = New System.Windows.Forms.DataGridView()
        Me.CBPayInternet = New System.Windows.Forms.CheckBox()
        Me.TbuyTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TDiscountTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TPayBillTxt = New System.Windows.Forms.TextBox()
        Me.CBPayCard = New System.Windows.Forms.CheckBox()
        Me.CBNotPay = New System.Windows.Forms.CheckBox()
        Me.CB_Cancel = New System.Windows.Forms.CheckBox()
        Me.CustomerIDTxt = New System.Windows.Forms.TextBox()
        Me.OrderIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OrderTimeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaymentCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TPriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CourierCostCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumbersCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PricesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodTypeIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayBillTypeCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PayCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.DGVOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 8)
        Me.Label2.Name = StringTable.GetString(2727)
        Me.Label2.Size = New System.Drawing.Size(55, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = StringTable.GetString(5122)
        '
        'FullNameTxt
        '
        Me.FullNameTxt.Enabled = False
        Me.FullNameTxt.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!)
        Me.FullNameTxt.Location = New System.Drawing.Point(75, 5)
        Me.FullNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FullNameTxt.MaxLength = 20
        Me.FullNameTxt.Name = StringTable.GetString(5141)
        Me.FullNameTxt.Size = New System.Drawing.Size(137, 31)
        Me.FullNameTxt.TabIndex = 1
        '
        'CustomerCodeTxt
        '
        Me.CustomerCodeTxt.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!)
        Me.CustomerCodeTxt.Location = New System.Drawing.Point(12, 410)
        Me.CustomerCodeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CustomerCodeTxt.MaxLength = 20
        Me.CustomerCodeTxt.Name = StringTable.GetString(18348)
        Me.CustomerCodeTxt.Size = New System.Drawing.Size(137, 31)
        Me.CustomerCodeTxt.TabIndex = 433
        Me.CustomerCodeTxt.Visible = False
        '
        'CBPayCash
        '
        Me.CBPayCash.AutoSize = True
        Me.CBPayCash.Checked = True
        Me.CBPayCash.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBPayCash.Location = New System.Drawing.Point(362, 4)
        Me.CBPayCash.Name = StringTable.GetString(144090)
        Me.CBPayCash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPayCash.Size = New System.Drawing.Size(49, 32)
        Me.CBPayCash.TabIndex = 434
        Me.CBPayCash.Text = StringTable.GetString(144109)
        Me.CBPayCash.UseVisualStyleBackColor = True
        '
        'CBPayCredit
        '
        Me.CBPayCredit.AutoSize = True
        Me.CBPayCredit.Checked = True
        Me.CBPayCredit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBPayCredit.Location = New System.Drawing.Point(616, 4)
        Me.CBPayCredit.Name = StringTable.GetString(144116)
        Me.CBPayCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPayCredit.Size = New System.Drawing.Size(59, 32)
        Me.CBPayCredit.TabIndex = 436
        Me.CBPayCredit.Text = StringTable.GetString(141513)
        Me.CBPayCredit.UseVisualStyleBackColor = True
        '
        'CBPayBone
        '
        Me.CBPayBone.AutoSize = True
        Me.CBPayBone.Checked = True
        Me.CBPayBone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBPayBone.Location = New System.Drawing.Point(564, 4)
        Me.CBPayBone.Name = StringTable.GetString(144139)
        Me.CBPayBone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPayBone.Size = New System.Drawing.Size(46, 32)
        Me.CBPayBone.TabIndex = 435
        Me.CBPayBone.Text = StringTable.GetString(144158)
        Me.CBPayBone.UseVisualStyleBackColor = True
        '
        'SearchOrder
        '
        Me.SearchOrder.Font = New System.Drawing.Font(StringTable.GetString(1529), 14.25!)
        Me.SearchOrder.Location = New System.Drawing.Point(772, 3)
        Me.SearchOrder.Name = StringTable.GetString(144163)
        Me.SearchOrder.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SearchOrder.Size = New System.Drawing.Size(90, 34)
        Me.SearchOrder.TabIndex = 437
        Me.SearchOrder.Text = StringTable.GetString(117805)
        Me.SearchOrder.UseVisualStyleBackColor = True
        '
        'DGVOrder
        '
        Me.DGVOrder.AllowUserToAddRows = False
        Me.DGVOrder.AllowUserToDeleteRows = False
        Me.DGVOrder.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGVOrder.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVOrder.BackgroundColor = System.Drawing.Color.White
        Me.DGVOrder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVOrder.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVOrder.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font(StringTable.GetString(1529), 14.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVOrder.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVOrder.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OrderIDCol, Me.OrderNumberCol, Me.OrderDateCol, Me.OrderTimeCol, Me.PaymentCol, Me.DiscountCol, Me.TPriceCol, Me.CourierCostCol, Me.GoodIDsCol, Me.NumbersCol, Me.PricesCol, Me.GoodTypeIDCol, Me.PayCodeCol, Me.PayBillTypeCol, Me.PayCol})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font(StringTable.GetString(1529), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVOrder.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVOrder.EnableHeadersVisualStyles = False
        Me.DGVOrder.Location = New System.Drawing.Point(-5, 42)
        Me.DGVOrder.Name = StringTable.GetString(144186)
        Me.DGVOrder.ReadOnly = True
        Me.DGVOrder.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVOrder.RowHeadersVisible = False
        Me.DGVOrder.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVOrder.Size = New System.Drawing.Size(953, 360)
        Me.DGVOrder.TabIndex = 438
        '
        'CBPayInternet
        '
        Me.CBPayInternet.AutoSize = True
        Me.CBPayInternet.Checked = True
        Me.CBPayInternet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBPayInternet.Location = New System.Drawing.Point(484, 4)
        Me.CBPayInternet.Name = StringTable.GetString(144203)
        Me.CBPayInternet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPayInternet.Size = New System.Drawing.Size(74, 32)
        Me.CBPayInternet.TabIndex = 439
        Me.CBPayInternet.Text = StringTable.GetString(144230)
        Me.CBPayInternet.UseVisualStyleBackColor = True
        '
        'TbuyTxt
        '
        Me.TbuyTxt.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!)
        Me.TbuyTxt.Location = New System.Drawing.Point(225, 406)
        Me.TbuyTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TbuyTxt.MaxLength = 20
        Me.TbuyTxt.Name = StringTable.GetString(144245)
        Me.TbuyTxt.ReadOnly = True
        Me.TbuyTxt.Size = New System.Drawing.Size(137, 31)
        Me.TbuyTxt.TabIndex = 440
        Me.TbuyTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(158, 409)
        Me.Label1.Name = StringTable.GetString(3188)
        Me.Label1.Size = New System.Drawing.Size(66, 24)
        Me.Label1.TabIndex = 441
        Me.Label1.Text = StringTable.GetString(144260)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(152, 441)
        Me.Label5.Name = StringTable.GetString(2866)
        Me.Label5.Size = New System.Drawing.Size(74, 24)
        Me.Label5.TabIndex = 444
        Me.Label5.Text = StringTable.GetString(144279)
        '
        'TDiscountTxt
        '
        Me.TDiscountTxt.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!)
        Me.TDiscountTxt.Location = New System.Drawing.Point(225, 438)
        Me.TDiscountTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TDiscountTxt.MaxLength = 20
        Me.TDiscountTxt.Name = StringTable.GetString(144300)
        Me.TDiscountTxt.ReadOnly = True
        Me.TDiscountTxt.Size = New System.Drawing.Size(137, 31)
        Me.TDiscountTxt.TabIndex = 443
        Me.TDiscountTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(148, 472)
        Me.Label7.Name = StringTable.GetString(3987)
        Me.Label7.Size = New System.Drawing.Size(78, 24)
        Me.Label7.TabIndex = 447
        Me.Label7.Text = StringTable.GetString(144325)
        '
        'TPayBillTxt
        '
        Me.TPayBillTxt.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!)
        Me.TPayBillTxt.Location = New System.Drawing.Point(225, 469)
        Me.TPayBillTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TPayBillTxt.MaxLength = 20
        Me.TPayBillTxt.Name = StringTable.GetString(144348)
        Me.TPayBillTxt.ReadOnly = True
        Me.TPayBillTxt.Size = New System.Drawing.Size(137, 31)
        Me.TPayBillTxt.TabIndex = 446
        Me.TPayBillTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CBPayCard
        '
        Me.CBPayCard.AutoSize = True
        Me.CBPayCard.Checked = True
        Me.CBPayCard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBPayCard.Location = New System.Drawing.Point(417, 4)
        Me.CBPayCard.Name = StringTable.GetString(144371)
        Me.CBPayCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPayCard.Size = New System.Drawing.Size(61, 32)
        Me.CBPayCard.TabIndex = 449
        Me.CBPayCard.Text = StringTable.GetString(144390)
        Me.CBPayCard.UseVisualStyleBackColor = True
        '
        'CBNotPay
        '
        Me.CBNotPay.AutoSize = True
        Me.CBNotPay.Checked = True
        Me.CBNotPay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBNotPay.Location = New System.Drawing.Point(246, 5)
        Me.CBNotPay.Name = StringTable.GetString(144399)
        Me.CBNotPay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBNotPay.Size = New System.Drawing.Size(110, 32)
        Me.CBNotPay.TabIndex = 450
        Me.CBNotPay.Text = StringTable.GetString(144416)
        Me.CBNotPay.UseVisualStyleBackColor = True
        '
        'CB_Cancel
        '
        Me.CB_Cancel.AutoSize = True
        Me.CB_Cancel.Location = New System.Drawing.Point(688, 4)
        Me.CB_Cancel.Name = StringTable.GetString(144439)
        Me.CB_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CB_Cancel.Size = New System.Drawing.Size(78, 32)
        Me.CB_Cancel.TabIndex = 451
        Me.CB_Cancel.Text = StringTable.GetString(144458)
        Me.CB_Cancel.UseVisualStyleBackColor = True
        '
        'CustomerIDTxt
        '
        Me.CustomerIDTxt.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!)
        Me.CustomerIDTxt.Location = New System.Drawing.Point(12, 449)
        Me.CustomerIDTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CustomerIDTxt.MaxLength = 20
        Me.CustomerIDTxt.Name = StringTable.GetString(144473)
        Me.CustomerIDTxt.Size = New System.Drawing.Size(137, 31)
        Me.CustomerIDTxt.TabIndex = 452
        Me.CustomerIDTxt.Visible = False
        '
        'OrderIDCol
        '
        Me.OrderIDCol.DataPropertyName = StringTable.GetString(51931)
        Me.OrderIDCol.HeaderText = StringTable.GetString(51931)
        Me.OrderIDCol.Name = StringTable.GetString(144500)
        Me.OrderIDCol.ReadOnly = True
        Me.OrderIDCol.Visible = False
        '
        'OrderNumberCol
        '
        Me.OrderNumberCol.DataPropertyName = StringTable.GetString(144521)
        Me.OrderNumberCol.HeaderText = StringTable.GetString(98676)
        Me.OrderNumberCol.Name = StringTable.GetString(144544)
        Me.OrderNumberCol.ReadOnly = True
        Me.OrderNumberCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderNumberCol.Width = 60
        '
        'OrderDateCol
        '
        Me.OrderDateCol.DataPropertyName = StringTable.GetString(51912)
        DataGridViewCellStyle6.Format = StringTable.GetString(8171)
        Me.OrderDateCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.OrderDateCol.HeaderText = StringTable.GetString(65265)
        Me.OrderDateCol.Name = StringTable.GetString(144573)
        Me.OrderDateCol.ReadOnly = True
        Me.OrderDateCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderDateCol.Width = 120
        '
        'OrderTimeCol
        '
        Me.OrderTimeCol.DataPropertyName = StringTable.GetString(144598)
        DataGridViewCellStyle7.Format = StringTable.GetString(144617)
        Me.OrderTimeCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.OrderTimeCol.HeaderText = StringTable.GetString(144628)
        Me.OrderTimeCol.Name = StringTable.GetString(144637)
        Me.OrderTimeCol.ReadOnly = True
        Me.OrderTimeCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderTimeCol.Width = 65
        '
        'PaymentCol
        '
        Me.PaymentCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.PaymentCol.DataPropertyName = StringTable.GetString(49499)
        DataGridViewCellStyle8.Format = StringTable.GetString(11873)
        Me.PaymentCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.PaymentCol.HeaderText = StringTable.GetString(144662)
        Me.PaymentCol.Name = StringTable.GetString(144671)
        Me.PaymentCol.ReadOnly = True
        Me.PaymentCol.Width = 5
        '
        'DiscountCol
        '
        Me.DiscountCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DiscountCol.DataPropertyName = StringTable.GetString(49482)
        DataGridViewCellStyle9.Format = StringTable.GetString(11873)
        DataGridViewCellStyle9.NullValue = Nothing
        Me.DiscountCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.DiscountCol.HeaderText = StringTable.GetString(144692)
        Me.DiscountCol.Name = StringTable.GetString(144703)
        Me.DiscountCol.ReadOnly = True
        Me.DiscountCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DiscountCol.Width = 75
        '
        'TPriceCol
        '
        Me.TPriceCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TPriceCol.DataPropertyName = StringTable.GetString(144726)
        DataGridViewCellStyle4.Format = StringTable.GetString(11873)
        DataGridViewCellStyle4.NullValue = Nothing
        Me.TPriceCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.TPriceCol.HeaderText = StringTable.GetString(134321)
        Me.TPriceCol.Name = StringTable.GetString(144739)
        Me.TPriceCol.ReadOnly = True
        Me.TPriceCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TPriceCol.Visible = False
        Me.TPriceCol.Width = 63
        '
        'CourierCostCol
        '
        Me.CourierCostCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CourierCostCol.DataPropertyName = StringTable.GetString(21740)
        DataGridViewCellStyle3.Format = StringTable.GetString(11873)
        Me.CourierCostCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.CourierCostCol.HeaderText = StringTable.GetString(144758)
        Me.CourierCostCol.MaxInputLength = 10
        Me.CourierCostCol.Name = StringTable.GetString(144781)
        Me.CourierCostCol.ReadOnly = True
        '
        'GoodIDsCol
        '
        Me.GoodIDsCol.DataPropertyName = StringTable.GetString(144810)
        Me.GoodIDsCol.HeaderText = StringTable.GetString(144810)
        Me.GoodIDsCol.Name = StringTable.GetString(144825)
        Me.GoodIDsCol.ReadOnly = True
        Me.GoodIDsCol.Visible = False
        '
        'NumbersCol
        '
        Me.NumbersCol.DataPropertyName = StringTable.GetString(1183)
        Me.NumbersCol.HeaderText = StringTable.GetString(1183)
        Me.NumbersCol.Name = StringTable.GetString(144846)
        Me.NumbersCol.ReadOnly = True
        Me.NumbersCol.Visible = False
        '
        'PricesCol
        '
        Me.PricesCol.DataPropertyName = StringTable.GetString(144867)
        Me.PricesCol.HeaderText = StringTable.GetString(144867)
        Me.PricesCol.Name = StringTable.GetString(144880)
        Me.PricesCol.ReadOnly = True
        Me.PricesCol.Visible = False
        '
        'GoodTypeIDCol
        '
        Me.GoodTypeIDCol.DataPropertyName = StringTable.GetString(89324)
        Me.GoodTypeIDCol.HeaderText = StringTable.GetString(144899)
        Me.GoodTypeIDCol.Name = StringTable.GetString(144916)
        Me.GoodTypeIDCol.ReadOnly = True
        Me.GoodTypeIDCol.Visible = False
        '
        'PayCodeCol
        '
        Me.PayCodeCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PayCodeCol.DataPropertyName = StringTable.GetString(137352)
        Me.PayCodeCol.HeaderText = StringTable.GetString(144943)
        Me.PayCodeCol.Name = StringTable.GetString(144960)
        Me.PayCodeCol.ReadOnly = True
        Me.PayCodeCol.Width = 85
        '
        'PayBillTypeCol
        '
        Me.PayBillTypeCol.DataPropertyName = StringTable.GetString(49658)
        Me.PayBillTypeCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.PayBillTypeCol.HeaderText = StringTable.GetString(137155)
        Me.PayBillTypeCol.Name = StringTable.GetString(144981)
        Me.PayBillTypeCol.ReadOnly = True
        '
        'PayCol
        '
        Me.PayCol.HeaderText = StringTable.GetString(137420)
        Me.PayCol.Name = StringTable.GetString(145010)
        Me.PayCol.ReadOnly = True
        Me.PayCol.Text = StringTable.GetString(137420)
        Me.PayCol.UseColumnTextForButtonValue = True
        Me.PayCol.Width = 60
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(362, 472)
        Me.Label6.Name = StringTable.GetString(6114)
        Me.Label6.Size = New System.Drawing.Size(66, 24)
        Me.Label6.TabIndex = 448
        Me.Label6.Text = StringTable.GetString(144260)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(362, 441)
        Me.Label4.Name = StringTable.GetString(2797)
        Me.Label4.Size = New System.Drawing.Size(66, 24)
        Me.Label4.TabIndex = 445
        Me.Label4.Text = StringTable.GetString(144260)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(362, 409)
        Me.Label3.Name = StringTable.GetString(4097)
        Me.Label3.Size = New System.Drawing.Size(66, 24)
        Me.Label3.TabIndex = 442
        Me.Label3.Text = StringTable.GetString(144260)
        '
        'CustomerOrders
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(947, 502)
        Me.Controls.Add(Me.CustomerIDTxt)
        Me.Controls.Add(Me.CB_Cancel)
        Me.Controls.Add(Me.CBNotPay)
        Me.Controls.Add(Me.CBPayCard)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TPayBillTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TDiscountTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TbuyTxt)
        Me.Controls.Add(Me.CBPayInternet)
        Me.Controls.Add(Me.DGVOrder)
        Me.Controls.Add(Me.SearchOrder)
        Me.Controls.Add(Me.CBPayCredit)
        Me.Controls.Add(Me.CBPayBone)
        Me.Controls.Add(Me.CBPayCash)
        Me.Controls.Add(Me.CustomerCodeTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FullNameTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font(StringTable.GetString(1529), 14.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(145023)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = StringTable.GetString(145052)
        CType(Me.DGVOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents FullNameTxt As TextBox
    Friend WithEvents CustomerCodeTxt As TextBox
    Friend WithEvents CBPayCash As CheckBox
    Friend WithEvents CBPayCredit As CheckBox
    Friend WithEvents CBPayBone As CheckBox
    Friend WithEvents SearchOrder As Button
    Friend WithEvents DGVOrder As DataGridView
    Friend WithEvents CBPayInternet As CheckBox
    Friend WithEvents TbuyTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TDiscountTxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TPayBillTxt As TextBox
    Friend WithEvents CBPayCard As CheckBox
    Friend WithEvents CBNotPay As CheckBox
    Friend WithEvents CB_Cancel As CheckBox
    Friend WithEvents CustomerIDTxt As TextBox
    Friend WithEvents OrderIDCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderNumberCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderDateCol As DataGridViewTextBoxColumn
    Friend WithEvents OrderTimeCol As DataGridViewTextBoxColumn
    Friend WithEvents PaymentCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountCol As DataGridViewTextBoxColumn
    Friend WithEvents TPriceCol As DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol As DataGridViewTextBoxColumn
    Friend WithEvents GoodIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents NumbersCol As DataGridViewTextBoxColumn
    Friend WithEvents PricesCol As DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeIDCol As DataGridViewTextBoxColumn
    Friend WithEvents PayCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents PayBillTypeCol As DataGridViewComboBoxColumn
    Friend WithEvents PayCol As DataGridViewButtonColumn
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
End Class
End Namespace
