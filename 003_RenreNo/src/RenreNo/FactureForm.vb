Namespace RenreNo
Partial Class FactureForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Me.RBLendingOrderReturn = New System.Windows.Forms.RadioButton()
        Me.RBLendingPurchaseReturn = New System.Windows.Forms.RadioButton()
        Me.RBLendingPurchase = New System.Windows.Forms.RadioButton()
        Me.RBLendingOrder = New System.Windows.Forms.RadioButton()
        Me.DGVFacture = New System.Windows.Forms.DataGridView()
        Me.PrintButt_Facture = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RBWastage = New System.Windows.Forms.RadioButton()
        Me.RBOrderReturn = New System.Windows.Forms.RadioButton()
        Me.RBPurchaseReturn = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CBToday = New System.Windows.Forms.CheckBox()
        Me.YEARCOMBOS = New System.Windows.Forms.ComboBox()
        Me.YEARCOMBOF = New System.Windows.Forms.ComboBox()
        Me.DAYCOMBOS = New System.Windows.Forms.ComboBox()
        Me.MONTHCOMBOF = New System.Windows.Forms.ComboBox()
        Me.MONTHCOMBOS = New System.Windows.Forms.ComboBox()
        Me.Lab1 = New System.Windows.Forms.Label()
        Me.NowMonthRButt = New System.Windows.Forms.RadioButton()
        Me.NowDayRButt = New System.Windows.Forms.RadioButton()
        Me.DAYCOMBOF = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Lab2 = New System.Windows.Forms.Label()
        Me.Lab4 = New System.Windows.Forms.Label()
        Me.Lab5 = New System.Windows.Forms.Label()
        Me.Lab3 = New System.Windows.Forms.Label()
        Me.AddFactureButt = New System.Windows.Forms.Button()
        Me.SearchFactureButt = New System.Windows.Forms.Button()
        Me.FactureNumberTxt = New System.Windows.Forms.TextBox()
        Me.RBPurchase = New System.Windows.Forms.RadioButton()
        Me.RBOrder = New System.Windows.Forms.RadioButton()
        Me.CBDetailAccountFacture = New System.Windows.Forms.ComboBox()
        Me.CBDetailAccountMain = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.FactureNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaymentsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FactureIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FactureDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FactureTimeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TPriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayBillCostCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StuffIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StoreIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumbersCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PricesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BespokenIDsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPersCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerNameCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PayBillCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CancelCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TaxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TTaxCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BuyerCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MarketerCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CostCenterCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MarketerShareCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CourierCostCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayBillTypeIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.LedgerIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EditCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVFacture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'RBLendingOrderReturn
        '
        Me.RBLendingOrderReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBLendingOrderReturn.AutoSize = True
        Me.RBLendingOrderReturn.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBLendingOrderReturn.Location = New System.Drawing.Point(227, 31)
        Me.RBLendingOrderReturn.Name = "RBLendingOrderReturn"
        Me.RBLendingOrderReturn.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBLendingOrderReturn.Size = New System.Drawing.Size(136, 28)
        Me.RBLendingOrderReturn.TabIndex = 466
        Me.RBLendingOrderReturn.Text = "مرجوع أمانة مشتريات"
        Me.RBLendingOrderReturn.UseVisualStyleBackColor = True
        '
        'RBLendingPurchaseReturn
        '
        Me.RBLendingPurchaseReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBLendingPurchaseReturn.AutoSize = True
        Me.RBLendingPurchaseReturn.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBLendingPurchaseReturn.Location = New System.Drawing.Point(369, 31)
        Me.RBLendingPurchaseReturn.Name = "RBLendingPurchaseReturn"
        Me.RBLendingPurchaseReturn.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBLendingPurchaseReturn.Size = New System.Drawing.Size(133, 28)
        Me.RBLendingPurchaseReturn.TabIndex = 465
        Me.RBLendingPurchaseReturn.Text = "مرجوع أمانة مبيعات"
        Me.RBLendingPurchaseReturn.UseVisualStyleBackColor = True
        '
        'RBLendingPurchase
        '
        Me.RBLendingPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBLendingPurchase.AutoSize = True
        Me.RBLendingPurchase.Checked = True
        Me.RBLendingPurchase.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBLendingPurchase.Location = New System.Drawing.Point(599, 31)
        Me.RBLendingPurchase.Name = "RBLendingPurchase"
        Me.RBLendingPurchase.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBLendingPurchase.Size = New System.Drawing.Size(82, 28)
        Me.RBLendingPurchase.TabIndex = 464
        Me.RBLendingPurchase.TabStop = True
        Me.RBLendingPurchase.Text = "الأمانات"
        Me.RBLendingPurchase.UseVisualStyleBackColor = True
        '
        'RBLendingOrder
        '
        Me.RBLendingOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBLendingOrder.AutoSize = True
        Me.RBLendingOrder.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBLendingOrder.Location = New System.Drawing.Point(508, 31)
        Me.RBLendingOrder.Name = "RBLendingOrder"
        Me.RBLendingOrder.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBLendingOrder.Size = New System.Drawing.Size(85, 28)
        Me.RBLendingOrder.TabIndex = 463
        Me.RBLendingOrder.Text = "المستردات"
        Me.RBLendingOrder.UseVisualStyleBackColor = True
        '
        'DGVFacture
        '
        Me.DGVFacture.AllowUserToAddRows = False
        Me.DGVFacture.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGVFacture.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVFacture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVFacture.BackgroundColor = System.Drawing.Color.White
        Me.DGVFacture.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVFacture.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVFacture.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arabic Typesetting", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVFacture.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVFacture.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFacture.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FactureNumberCol, Me.PaymentsCol, Me.FactureIDCol, Me.FactureDateCol, Me.FactureTimeCol, Me.TPriceCol, Me.DiscountCol, Me.PayBillCostCol, Me.StuffIDsCol, Me.StoreIDsCol, Me.NumbersCol, Me.PricesCol, Me.BespokenIDsCol, Me.DiscountPersCol, Me.PayCodeCol, Me.CustomerNameCol, Me.PayBillCol, Me.CancelCol, Me.TaxCol, Me.TTaxCol, Me.TaxesCol, Me.BuyerCodeCol, Me.MarketerCodeCol, Me.DescriptionCol, Me.CostCenterCol, Me.MarketerShareCol, Me.CourierCostCol, Me.PayBillTypeIDCol, Me.LedgerIDCol, Me.EditCol, Me.DelCol})
        Me.DGVFacture.EnableHeadersVisualStyles = False
        Me.DGVFacture.Location = New System.Drawing.Point(23, 65)
        Me.DGVFacture.Name = "DGVFacture"
        Me.DGVFacture.ReadOnly = True
        Me.DGVFacture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVFacture.RowHeadersVisible = False
        Me.DGVFacture.RowTemplate.Height = 25
        Me.DGVFacture.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVFacture.Size = New System.Drawing.Size(727, 384)
        Me.DGVFacture.TabIndex = 455
        '
        'PrintButt_Facture
        '
        Me.PrintButt_Facture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintButt_Facture.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PrintButt_Facture.Location = New System.Drawing.Point(761, 319)
        Me.PrintButt_Facture.Name = "PrintButt_Facture"
        Me.PrintButt_Facture.Size = New System.Drawing.Size(101, 31)
        Me.PrintButt_Facture.TabIndex = 461
        Me.PrintButt_Facture.Text = "طباعة"
        Me.PrintButt_Facture.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(687, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(63, 24)
        Me.Label8.TabIndex = 446
        Me.Label8.Text = "النوع :"
        '
        'RBWastage
        '
        Me.RBWastage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBWastage.AutoSize = True
        Me.RBWastage.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBWastage.Location = New System.Drawing.Point(227, 9)
        Me.RBWastage.Name = "RBWastage"
        Me.RBWastage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBWastage.Size = New System.Drawing.Size(66, 28)
        Me.RBWastage.TabIndex = 460
        Me.RBWastage.Text = "هالك"
        Me.RBWastage.UseVisualStyleBackColor = True
        '
        'RBOrderReturn
        '
        Me.RBOrderReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBOrderReturn.AutoSize = True
        Me.RBOrderReturn.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBOrderReturn.Location = New System.Drawing.Point(339, 9)
        Me.RBOrderReturn.Name = "RBOrderReturn"
        Me.RBOrderReturn.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBOrderReturn.Size = New System.Drawing.Size(108, 28)
        Me.RBOrderReturn.TabIndex = 459
        Me.RBOrderReturn.Text = "مرجوع مبيعات"
        Me.RBOrderReturn.UseVisualStyleBackColor = True
        '
        'RBPurchaseReturn
        '
        Me.RBPurchaseReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBPurchaseReturn.AutoSize = True
        Me.RBPurchaseReturn.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBPurchaseReturn.Location = New System.Drawing.Point(453, 9)
        Me.RBPurchaseReturn.Name = "RBPurchaseReturn"
        Me.RBPurchaseReturn.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBPurchaseReturn.Size = New System.Drawing.Size(105, 28)
        Me.RBPurchaseReturn.TabIndex = 458
        Me.RBPurchaseReturn.Text = "مرجوع مشتريات"
        Me.RBPurchaseReturn.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.CBToday)
        Me.Panel2.Controls.Add(Me.YEARCOMBOS)
        Me.Panel2.Controls.Add(Me.YEARCOMBOF)
        Me.Panel2.Controls.Add(Me.DAYCOMBOS)
        Me.Panel2.Controls.Add(Me.MONTHCOMBOF)
        Me.Panel2.Controls.Add(Me.MONTHCOMBOS)
        Me.Panel2.Controls.Add(Me.Lab1)
        Me.Panel2.Controls.Add(Me.NowMonthRButt)
        Me.Panel2.Controls.Add(Me.NowDayRButt)
        Me.Panel2.Controls.Add(Me.DAYCOMBOF)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Lab2)
        Me.Panel2.Controls.Add(Me.Lab4)
        Me.Panel2.Controls.Add(Me.Lab5)
        Me.Panel2.Controls.Add(Me.Lab3)
        Me.Panel2.Location = New System.Drawing.Point(756, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(197, 109)
        Me.Panel2.TabIndex = 457
        '
        'CBToday
        '
        Me.CBToday.AutoSize = True
        Me.CBToday.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        Me.CBToday.Location = New System.Drawing.Point(125, 68)
        Me.CBToday.Name = "CBToday"
        Me.CBToday.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBToday.Size = New System.Drawing.Size(52, 28)
        Me.CBToday.TabIndex = 418
        Me.CBToday.Text = "اليوم"
        Me.CBToday.UseVisualStyleBackColor = True
        '
        'YEARCOMBOS
        '
        Me.YEARCOMBOS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.YEARCOMBOS.FormattingEnabled = True
        Me.YEARCOMBOS.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6"})
        Me.YEARCOMBOS.Location = New System.Drawing.Point(5, 40)
        Me.YEARCOMBOS.Name = "YEARCOMBOS"
        Me.YEARCOMBOS.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.YEARCOMBOS.Size = New System.Drawing.Size(60, 28)
        Me.YEARCOMBOS.TabIndex = 402
        '
        'YEARCOMBOF
        '
        Me.YEARCOMBOF.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.YEARCOMBOF.FormattingEnabled = True
        Me.YEARCOMBOF.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6"})
        Me.YEARCOMBOF.Location = New System.Drawing.Point(5, 68)
        Me.YEARCOMBOF.Name = "YEARCOMBOF"
        Me.YEARCOMBOF.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.YEARCOMBOF.Size = New System.Drawing.Size(60, 28)
        Me.YEARCOMBOF.TabIndex = 407
        '
        'DAYCOMBOS
        '
        Me.DAYCOMBOS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DAYCOMBOS.FormattingEnabled = True
        Me.DAYCOMBOS.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.DAYCOMBOS.Location = New System.Drawing.Point(121, 40)
        Me.DAYCOMBOS.Name = "DAYCOMBOS"
        Me.DAYCOMBOS.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DAYCOMBOS.Size = New System.Drawing.Size(43, 28)
        Me.DAYCOMBOS.TabIndex = 398
        '
        'MONTHCOMBOF
        '
        Me.MONTHCOMBOF.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.MONTHCOMBOF.FormattingEnabled = True
        Me.MONTHCOMBOF.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.MONTHCOMBOF.Location = New System.Drawing.Point(72, 68)
        Me.MONTHCOMBOF.Name = "MONTHCOMBOF"
        Me.MONTHCOMBOF.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.MONTHCOMBOF.Size = New System.Drawing.Size(42, 28)
        Me.MONTHCOMBOF.TabIndex = 406
        '
        'MONTHCOMBOS
        '
        Me.MONTHCOMBOS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.MONTHCOMBOS.FormattingEnabled = True
        Me.MONTHCOMBOS.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.MONTHCOMBOS.Location = New System.Drawing.Point(72, 40)
        Me.MONTHCOMBOS.Name = "MONTHCOMBOS"
        Me.MONTHCOMBOS.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.MONTHCOMBOS.Size = New System.Drawing.Size(42, 28)
        Me.MONTHCOMBOS.TabIndex = 400
        '
        'Lab1
        '
        Me.Lab1.BackColor = System.Drawing.Color.Transparent
        Me.Lab1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lab1.ForeColor = System.Drawing.Color.Black
        Me.Lab1.Location = New System.Drawing.Point(111, 40)
        Me.Lab1.Name = "Lab1"
        Me.Lab1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lab1.Size = New System.Drawing.Size(14, 23)
        Me.Lab1.TabIndex = 399
        Me.Lab1.Text = "*"
        Me.Lab1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NowMonthRButt
        '
        Me.NowMonthRButt.AutoSize = True
        Me.NowMonthRButt.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        Me.NowMonthRButt.Location = New System.Drawing.Point(59, 3)
        Me.NowMonthRButt.Name = "NowMonthRButt"
        Me.NowMonthRButt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NowMonthRButt.Size = New System.Drawing.Size(57, 28)
        Me.NowMonthRButt.TabIndex = 417
        Me.NowMonthRButt.TabStop = True
        Me.NowMonthRButt.Text = "هذاالشهر"
        Me.NowMonthRButt.UseVisualStyleBackColor = True
        '
        'NowDayRButt
        '
        Me.NowDayRButt.AutoSize = True
        Me.NowDayRButt.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        Me.NowDayRButt.Location = New System.Drawing.Point(121, 2)
        Me.NowDayRButt.Name = "NowDayRButt"
        Me.NowDayRButt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NowDayRButt.Size = New System.Drawing.Size(55, 28)
        Me.NowDayRButt.TabIndex = 416
        Me.NowDayRButt.TabStop = True
        Me.NowDayRButt.Text = "هذااليوم"
        Me.NowDayRButt.UseVisualStyleBackColor = True
        '
        'DAYCOMBOF
        '
        Me.DAYCOMBOF.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DAYCOMBOF.FormattingEnabled = True
        Me.DAYCOMBOF.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.DAYCOMBOF.Location = New System.Drawing.Point(121, 67)
        Me.DAYCOMBOF.Name = "DAYCOMBOF"
        Me.DAYCOMBOF.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DAYCOMBOF.Size = New System.Drawing.Size(43, 28)
        Me.DAYCOMBOF.TabIndex = 405
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(168, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label13.Size = New System.Drawing.Size(26, 23)
        Me.Label13.TabIndex = 396
        Me.Label13.Text = "من :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab2
        '
        Me.Lab2.BackColor = System.Drawing.Color.Transparent
        Me.Lab2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lab2.ForeColor = System.Drawing.Color.Black
        Me.Lab2.Location = New System.Drawing.Point(62, 40)
        Me.Lab2.Name = "Lab2"
        Me.Lab2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lab2.Size = New System.Drawing.Size(14, 23)
        Me.Lab2.TabIndex = 403
        Me.Lab2.Text = "*"
        Me.Lab2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lab4
        '
        Me.Lab4.BackColor = System.Drawing.Color.Transparent
        Me.Lab4.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lab4.ForeColor = System.Drawing.Color.Black
        Me.Lab4.Location = New System.Drawing.Point(62, 71)
        Me.Lab4.Name = "Lab4"
        Me.Lab4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lab4.Size = New System.Drawing.Size(14, 23)
        Me.Lab4.TabIndex = 404
        Me.Lab4.Text = "*"
        Me.Lab4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lab5
        '
        Me.Lab5.BackColor = System.Drawing.Color.Transparent
        Me.Lab5.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lab5.ForeColor = System.Drawing.Color.Black
        Me.Lab5.Location = New System.Drawing.Point(168, 69)
        Me.Lab5.Name = "Lab5"
        Me.Lab5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lab5.Size = New System.Drawing.Size(26, 23)
        Me.Lab5.TabIndex = 397
        Me.Lab5.Text = "الي :"
        Me.Lab5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab3
        '
        Me.Lab3.BackColor = System.Drawing.Color.Transparent
        Me.Lab3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lab3.ForeColor = System.Drawing.Color.Black
        Me.Lab3.Location = New System.Drawing.Point(111, 71)
        Me.Lab3.Name = "Lab3"
        Me.Lab3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lab3.Size = New System.Drawing.Size(14, 23)
        Me.Lab3.TabIndex = 401
        Me.Lab3.Text = "*"
        Me.Lab3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AddFactureButt
        '
        Me.AddFactureButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddFactureButt.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        Me.AddFactureButt.Location = New System.Drawing.Point(761, 282)
        Me.AddFactureButt.Name = "AddFactureButt"
        Me.AddFactureButt.Size = New System.Drawing.Size(101, 31)
        Me.AddFactureButt.TabIndex = 456
        Me.AddFactureButt.Text = "اضافة جديد"
        Me.AddFactureButt.UseVisualStyleBackColor = True
        '
        'SearchFactureButt
        '
        Me.SearchFactureButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchFactureButt.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        Me.SearchFactureButt.Location = New System.Drawing.Point(761, 245)
        Me.SearchFactureButt.Name = "SearchFactureButt"
        Me.SearchFactureButt.Size = New System.Drawing.Size(101, 31)
        Me.SearchFactureButt.TabIndex = 454
        Me.SearchFactureButt.Text = "بحث"
        Me.SearchFactureButt.UseVisualStyleBackColor = True
        '
        'FactureNumberTxt
        '
        Me.FactureNumberTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FactureNumberTxt.Location = New System.Drawing.Point(761, 203)
        Me.FactureNumberTxt.Name = "FactureNumberTxt"
        Me.FactureNumberTxt.Size = New System.Drawing.Size(101, 20)
        Me.FactureNumberTxt.TabIndex = 452
        Me.FactureNumberTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RBPurchase
        '
        Me.RBPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBPurchase.AutoSize = True
        Me.RBPurchase.Checked = True
        Me.RBPurchase.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBPurchase.Location = New System.Drawing.Point(627, 9)
        Me.RBPurchase.Name = "RBPurchase"
        Me.RBPurchase.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBPurchase.Size = New System.Drawing.Size(54, 28)
        Me.RBPurchase.TabIndex = 451
        Me.RBPurchase.TabStop = True
        Me.RBPurchase.Text = "بيعة"
        Me.RBPurchase.UseVisualStyleBackColor = True
        '
        'RBOrder
        '
        Me.RBOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBOrder.AutoSize = True
        Me.RBOrder.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RBOrder.Location = New System.Drawing.Point(564, 9)
        Me.RBOrder.Name = "RBOrder"
        Me.RBOrder.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBOrder.Size = New System.Drawing.Size(57, 28)
        Me.RBOrder.TabIndex = 450
        Me.RBOrder.Text = "طلبية"
        Me.RBOrder.UseVisualStyleBackColor = True
        '
        'CBDetailAccountFacture
        '
        Me.CBDetailAccountFacture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBDetailAccountFacture.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBDetailAccountFacture.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBDetailAccountFacture.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailAccountFacture.FormattingEnabled = True
        Me.CBDetailAccountFacture.Items.AddRange(New Object() {"فواتير البيع", "فواتير الشراء", "فواتير هالك"})
        Me.CBDetailAccountFacture.Location = New System.Drawing.Point(761, 165)
        Me.CBDetailAccountFacture.Name = "CBDetailAccountFacture"
        Me.CBDetailAccountFacture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccountFacture.Size = New System.Drawing.Size(101, 32)
        Me.CBDetailAccountFacture.TabIndex = 449
        '
        'CBDetailAccountMain
        '
        Me.CBDetailAccountMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBDetailAccountMain.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBDetailAccountMain.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBDetailAccountMain.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailAccountMain.FormattingEnabled = True
        Me.CBDetailAccountMain.Items.AddRange(New Object() {"فواتير البيع", "فواتير الشراء", "فواتير هالك"})
        Me.CBDetailAccountMain.Location = New System.Drawing.Point(761, 127)
        Me.CBDetailAccountMain.Name = "CBDetailAccountMain"
        Me.CBDetailAccountMain.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccountMain.Size = New System.Drawing.Size(101, 32)
        Me.CBDetailAccountMain.TabIndex = 447
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label15.Location = New System.Drawing.Point(859, 130)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label15.Size = New System.Drawing.Size(94, 24)
        Me.Label15.TabIndex = 462
        Me.Label15.Text = "الدليل الرئيسي  :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.Location = New System.Drawing.Point(859, 168)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(74, 24)
        Me.Label9.TabIndex = 448
        Me.Label9.Text = "نوع الفاتورة"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label17.Location = New System.Drawing.Point(859, 208)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label17.Size = New System.Drawing.Size(76, 24)
        Me.Label17.TabIndex = 453
        Me.Label17.Text = "رقم الفاتورة"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FactureNumberCol
        '
        Me.FactureNumberCol.DataPropertyName = "FacNumber"
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        Me.FactureNumberCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.FactureNumberCol.Frozen = True
        Me.FactureNumberCol.HeaderText = "الرقم"
        Me.FactureNumberCol.Name = "FactureNumberCol"
        Me.FactureNumberCol.ReadOnly = True
        Me.FactureNumberCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FactureNumberCol.Width = 45
        '
        'PaymentsCol
        '
        Me.PaymentsCol.DataPropertyName = "RestCost"
        Me.PaymentsCol.HeaderText = "RestCost"
        Me.PaymentsCol.Name = "PaymentsCol"
        Me.PaymentsCol.ReadOnly = True
        Me.PaymentsCol.Visible = False
        '
        'FactureIDCol
        '
        Me.FactureIDCol.DataPropertyName = "FactureID"
        Me.FactureIDCol.HeaderText = "ترقـــــيم"
        Me.FactureIDCol.Name = "FactureIDCol"
        Me.FactureIDCol.ReadOnly = True
        Me.FactureIDCol.Visible = False
        '
        'FactureDateCol
        '
        Me.FactureDateCol.DataPropertyName = "FacDate"
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle7.Format = "yyyy-MM-dd"
        Me.FactureDateCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.FactureDateCol.HeaderText = "التاريــــخ"
        Me.FactureDateCol.Name = "FactureDateCol"
        Me.FactureDateCol.ReadOnly = True
        Me.FactureDateCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FactureDateCol.Width = 90
        '
        'FactureTimeCol
        '
        Me.FactureTimeCol.DataPropertyName = "FacTime"
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        DataGridViewCellStyle8.Format = "h:mm tt"
        Me.FactureTimeCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.FactureTimeCol.HeaderText = "الوقت"
        Me.FactureTimeCol.Name = "FactureTimeCol"
        Me.FactureTimeCol.ReadOnly = True
        Me.FactureTimeCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FactureTimeCol.Width = 55
        '
        'TPriceCol
        '
        Me.TPriceCol.DataPropertyName = "TotalCost"
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle9.Format = "0.00"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.TPriceCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.TPriceCol.HeaderText = "بعد -د-"
        Me.TPriceCol.Name = "TPriceCol"
        Me.TPriceCol.ReadOnly = True
        Me.TPriceCol.Width = 80
        '
        'DiscountCol
        '
        Me.DiscountCol.DataPropertyName = "AfterDis"
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle10.Format = "0.00"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.DiscountCol.DefaultCellStyle = DataGridViewCellStyle10
        Me.DiscountCol.HeaderText = "بعد خصم"
        Me.DiscountCol.Name = "DiscountCol"
        Me.DiscountCol.ReadOnly = True
        Me.DiscountCol.Width = 55
        '
        'PayBillCostCol
        '
        Me.PayBillCostCol.DataPropertyName = "TKllfaFac"
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        DataGridViewCellStyle11.Format = "0.00"
        Me.PayBillCostCol.DefaultCellStyle = DataGridViewCellStyle11
        Me.PayBillCostCol.HeaderText = "التكلفة الفاتورة"
        Me.PayBillCostCol.Name = "PayBillCostCol"
        Me.PayBillCostCol.ReadOnly = True
        Me.PayBillCostCol.Width = 80
        '
        'StuffIDsCol
        '
        Me.StuffIDsCol.DataPropertyName = "StuffIDs"
        Me.StuffIDsCol.HeaderText = "ترقـــــيم الاصناف"
        Me.StuffIDsCol.Name = "StuffIDsCol"
        Me.StuffIDsCol.ReadOnly = True
        Me.StuffIDsCol.Visible = False
        '
        'StoreIDsCol
        '
        Me.StoreIDsCol.DataPropertyName = "StoreIDs"
        Me.StoreIDsCol.HeaderText = "StoreIDs"
        Me.StoreIDsCol.Name = "StoreIDsCol"
        Me.StoreIDsCol.ReadOnly = True
        Me.StoreIDsCol.Visible = False
        '
        'NumbersCol
        '
        Me.NumbersCol.DataPropertyName = "Numbers"
        Me.NumbersCol.HeaderText = "Numbers"
        Me.NumbersCol.Name = "NumbersCol"
        Me.NumbersCol.ReadOnly = True
        Me.NumbersCol.Visible = False
        '
        'PricesCol
        '
        Me.PricesCol.DataPropertyName = "Prices"
        Me.PricesCol.HeaderText = "Prices"
        Me.PricesCol.Name = "PricesCol"
        Me.PricesCol.ReadOnly = True
        Me.PricesCol.Visible = False
        '
        'BespokenIDsCol
        '
        Me.BespokenIDsCol.DataPropertyName = "BespokenIDs"
        Me.BespokenIDsCol.HeaderText = "تركة الاصناف"
        Me.BespokenIDsCol.Name = "BespokenIDsCol"
        Me.BespokenIDsCol.ReadOnly = True
        Me.BespokenIDsCol.Visible = False
        '
        'DiscountPersCol
        '
        Me.DiscountPersCol.DataPropertyName = "DiscountsPers"
        Me.DiscountPersCol.HeaderText = "نسبة الخصم"
        Me.DiscountPersCol.Name = "DiscountPersCol"
        Me.DiscountPersCol.ReadOnly = True
        Me.DiscountPersCol.Visible = False
        '
        'PayCodeCol
        '
        Me.PayCodeCol.DataPropertyName = "PayBillCode"
        Me.PayCodeCol.HeaderText = "كود السند"
        Me.PayCodeCol.Name = "PayCodeCol"
        Me.PayCodeCol.ReadOnly = True
        Me.PayCodeCol.Visible = False
        Me.PayCodeCol.Width = 80
        '
        'CustomerNameCol
        '
        Me.CustomerNameCol.DataPropertyName = "AccountDetailID"
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arabic Typesetting", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CustomerNameCol.DefaultCellStyle = DataGridViewCellStyle12
        Me.CustomerNameCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.CustomerNameCol.HeaderText = "اسم الحساب"
        Me.CustomerNameCol.Name = "CustomerNameCol"
        Me.CustomerNameCol.ReadOnly = True
        Me.CustomerNameCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CustomerNameCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CustomerNameCol.Width = 75
        '
        'PayBillCol
        '
        Me.PayBillCol.DataPropertyName = "AccountDetailKesm"
        Me.PayBillCol.HeaderText = "AccountDetailKesm"
        Me.PayBillCol.Name = "PayBillCol"
        Me.PayBillCol.ReadOnly = True
        Me.PayBillCol.Visible = False
        '
        'CancelCol
        '
        Me.CancelCol.DataPropertyName = "Cancel"
        Me.CancelCol.HeaderText = "Cancel"
        Me.CancelCol.Name = "CancelCol"
        Me.CancelCol.ReadOnly = True
        Me.CancelCol.Visible = False
        '
        'TaxCol
        '
        Me.TaxCol.DataPropertyName = "Tax"
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        DataGridViewCellStyle13.Format = "0.00"
        Me.TaxCol.DefaultCellStyle = DataGridViewCellStyle13
        Me.TaxCol.HeaderText = "ضريبة"
        Me.TaxCol.Name = "TaxCol"
        Me.TaxCol.ReadOnly = True
        Me.TaxCol.Visible = False
        Me.TaxCol.Width = 50
        '
        'TTaxCol
        '
        Me.TTaxCol.DataPropertyName = "TotalTaxed"
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        DataGridViewCellStyle14.Format = "0.00"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.TTaxCol.DefaultCellStyle = DataGridViewCellStyle14
        Me.TTaxCol.HeaderText = "ضريبة"
        Me.TTaxCol.Name = "TTaxCol"
        Me.TTaxCol.ReadOnly = True
        Me.TTaxCol.Width = 50
        '
        'TaxesCol
        '
        Me.TaxesCol.DataPropertyName = "Taxes"
        Me.TaxesCol.HeaderText = "الضرائب"
        Me.TaxesCol.Name = "TaxesCol"
        Me.TaxesCol.ReadOnly = True
        Me.TaxesCol.Visible = False
        '
        'BuyerCodeCol
        '
        Me.BuyerCodeCol.DataPropertyName = "BuyerCode"
        Me.BuyerCodeCol.HeaderText = "مورد"
        Me.BuyerCodeCol.Name = "BuyerCodeCol"
        Me.BuyerCodeCol.ReadOnly = True
        Me.BuyerCodeCol.Visible = False
        '
        'MarketerCodeCol
        '
        Me.MarketerCodeCol.DataPropertyName = "MarketerCode"
        Me.MarketerCodeCol.HeaderText = "بائع"
        Me.MarketerCodeCol.Name = "MarketerCodeCol"
        Me.MarketerCodeCol.ReadOnly = True
        Me.MarketerCodeCol.Visible = False
        '
        'DescriptionCol
        '
        Me.DescriptionCol.DataPropertyName = "Description"
        Me.DescriptionCol.HeaderText = "ملاحظة"
        Me.DescriptionCol.Name = "DescriptionCol"
        Me.DescriptionCol.ReadOnly = True
        Me.DescriptionCol.Visible = False
        '
        'CostCenterCol
        '
        Me.CostCenterCol.DataPropertyName = "CostCenterID"
        Me.CostCenterCol.HeaderText = "CostCenterID"
        Me.CostCenterCol.Name = "CostCenterCol"
        Me.CostCenterCol.ReadOnly = True
        Me.CostCenterCol.Visible = False
        '
        'MarketerShareCol
        '
        Me.MarketerShareCol.DataPropertyName = "MarketerShare"
        Me.MarketerShareCol.HeaderText = "MarketerShare"
        Me.MarketerShareCol.Name = "MarketerShareCol"
        Me.MarketerShareCol.ReadOnly = True
        Me.MarketerShareCol.Visible = False
        '
        'CourierCostCol
        '
        Me.CourierCostCol.DataPropertyName = "CourierCost"
        Me.CourierCostCol.HeaderText = "تكلفة الشحن"
        Me.CourierCostCol.Name = "CourierCostCol"
        Me.CourierCostCol.ReadOnly = True
        Me.CourierCostCol.Visible = False
        '
        'PayBillTypeIDCol
        '
        Me.PayBillTypeIDCol.DataPropertyName = "PayBillTypeID"
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arabic Typesetting", 12.0!)
        Me.PayBillTypeIDCol.DefaultCellStyle = DataGridViewCellStyle15
        Me.PayBillTypeIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.PayBillTypeIDCol.HeaderText = "نوع السند"
        Me.PayBillTypeIDCol.Name = "PayBillTypeIDCol"
        Me.PayBillTypeIDCol.ReadOnly = True
        Me.PayBillTypeIDCol.Width = 75
        '
        'LedgerIDCol
        '
        Me.LedgerIDCol.DataPropertyName = "LedgerID"
        Me.LedgerIDCol.HeaderText = "دليل"
        Me.LedgerIDCol.Name = "LedgerIDCol"
        Me.LedgerIDCol.ReadOnly = True
        Me.LedgerIDCol.Visible = False
        '
        'EditCol
        '
        Me.EditCol.DataPropertyName = "Edit"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arabic Typesetting", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.EditCol.DefaultCellStyle = DataGridViewCellStyle16
        Me.EditCol.HeaderText = "م"
        Me.EditCol.Name = "EditCol"
        Me.EditCol.ReadOnly = True
        Me.EditCol.Text = "م"
        Me.EditCol.ToolTipText = "م"
        Me.EditCol.UseColumnTextForButtonValue = True
        Me.EditCol.Width = 50
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "Del"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.ReadOnly = True
        Me.DelCol.Text = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 50
        '
        'FactureForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(965, 542)
        Me.Controls.Add(Me.RBLendingOrderReturn)
        Me.Controls.Add(Me.RBLendingPurchaseReturn)
        Me.Controls.Add(Me.RBLendingPurchase)
        Me.Controls.Add(Me.RBLendingOrder)
        Me.Controls.Add(Me.DGVFacture)
        Me.Controls.Add(Me.PrintButt_Facture)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.RBWastage)
        Me.Controls.Add(Me.RBOrderReturn)
        Me.Controls.Add(Me.RBPurchaseReturn)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.AddFactureButt)
        Me.Controls.Add(Me.SearchFactureButt)
        Me.Controls.Add(Me.FactureNumberTxt)
        Me.Controls.Add(Me.RBPurchase)
        Me.Controls.Add(Me.RBOrder)
        Me.Controls.Add(Me.CBDetailAccountFacture)
        Me.Controls.Add(Me.CBDetailAccountMain)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label17)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FactureForm"
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "فاتورة البيع"
        CType(Me.DGVFacture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
