Namespace RenreNo
Partial Class SetPayBill
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Lb_Discount = New System.Windows.Forms.Label()
        Me.DiscountTxt = New System.Windows.Forms.TextBox()
        Me.Lb_TPrice = New System.Windows.Forms.Label()
        Me.TPriceTxt = New System.Windows.Forms.TextBox()
        Me.Lb_DiscountPer = New System.Windows.Forms.Label()
        Me.DiscountPer = New System.Windows.Forms.NumericUpDown()
        Me.CBDeliveryType = New System.Windows.Forms.ComboBox()
        Me.CBSaloon = New System.Windows.Forms.ComboBox()
        Me.Lb_DeliveryType = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lb_PayablePrice = New System.Windows.Forms.Label()
        Me.PayPriceTxt = New System.Windows.Forms.TextBox()
        Me.Lb_Pager = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PayCard = New System.Windows.Forms.Button()
        Me.Lb_MelliCode = New System.Windows.Forms.Label()
        Me.MelliCodeTxt = New System.Windows.Forms.TextBox()
        Me.PayBon = New System.Windows.Forms.Button()
        Me.PayCredit = New System.Windows.Forms.Button()
        Me.CBPayType = New System.Windows.Forms.ComboBox()
        Me.Lb_CourierCost = New System.Windows.Forms.Label()
        Me.CourierCostTxt = New System.Windows.Forms.TextBox()
        Me.Lb_PartnerCompany = New System.Windows.Forms.Label()
        Me.CBCompany = New System.Windows.Forms.ComboBox()
        Me.NUDCustomerCode = New System.Windows.Forms.NumericUpDown()
        Me.Lb_CustomerCode = New System.Windows.Forms.Label()
        Me.PayComplex = New System.Windows.Forms.Button()
        Me.Lb_Tax = New System.Windows.Forms.Label()
        Me.AddedValueTaxTxt = New System.Windows.Forms.TextBox()
        Me.CBPagerNumber = New System.Windows.Forms.ComboBox()
        Me.MobileTxt = New System.Windows.Forms.TextBox()
        Me.Lb_Mobile = New System.Windows.Forms.Label()
        Me.FullNameTxt = New System.Windows.Forms.TextBox()
        Me.FatherNameTxt = New System.Windows.Forms.TextBox()
        Me.Lb_FullName = New System.Windows.Forms.Label()
        Me.Lb_FatherName = New System.Windows.Forms.Label()
        Me.Lb_Age = New System.Windows.Forms.Label()
        Me.NUD_Age = New System.Windows.Forms.NumericUpDown()
        Me.Butt_SelCustomerCode = New System.Windows.Forms.Button()
        CType(Me.DiscountPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Age, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(214, 334)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(65, 35)
        Me.SaveButt.TabIndex = 2
        Me.SaveButt.Text = "ذخیره"
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Lb_Discount
        '
        Me.Lb_Discount.AutoSize = True
        Me.Lb_Discount.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Discount.Location = New System.Drawing.Point(32, 53)
        Me.Lb_Discount.Name = "Lb_Discount"
        Me.Lb_Discount.Size = New System.Drawing.Size(105, 24)
        Me.Lb_Discount.TabIndex = 8
        Me.Lb_Discount.Text = "میزان تخفیف"
        '
        'DiscountTxt
        '
        Me.DiscountTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.DiscountTxt.Location = New System.Drawing.Point(143, 53)
        Me.DiscountTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DiscountTxt.MaxLength = 10
        Me.DiscountTxt.Name = "DiscountTxt"
        Me.DiscountTxt.Size = New System.Drawing.Size(137, 31)
        Me.DiscountTxt.TabIndex = 12
        Me.DiscountTxt.Text = "0"
        Me.DiscountTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_TPrice
        '
        Me.Lb_TPrice.AutoSize = True
        Me.Lb_TPrice.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TPrice.Location = New System.Drawing.Point(50, 13)
        Me.Lb_TPrice.Name = "Lb_TPrice"
        Me.Lb_TPrice.Size = New System.Drawing.Size(87, 24)
        Me.Lb_TPrice.TabIndex = 10
        Me.Lb_TPrice.Text = "جمع صورتحساب"
        '
        'TPriceTxt
        '
        Me.TPriceTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.TPriceTxt.Location = New System.Drawing.Point(143, 13)
        Me.TPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TPriceTxt.MaxLength = 10
        Me.TPriceTxt.Name = "TPriceTxt"
        Me.TPriceTxt.Size = New System.Drawing.Size(137, 31)
        Me.TPriceTxt.TabIndex = 10
        Me.TPriceTxt.TabStop = False
        Me.TPriceTxt.Text = "0"
        Me.TPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_DiscountPer
        '
        Me.Lb_DiscountPer.AutoSize = True
        Me.Lb_DiscountPer.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_DiscountPer.Location = New System.Drawing.Point(58, 91)
        Me.Lb_DiscountPer.Name = "Lb_DiscountPer"
        Me.Lb_DiscountPer.Size = New System.Drawing.Size(79, 24)
        Me.Lb_DiscountPer.TabIndex = 11
        Me.Lb_DiscountPer.Text = "درصد تخفیف"
        '
        'DiscountPer
        '
        Me.DiscountPer.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.DiscountPer.Location = New System.Drawing.Point(143, 90)
        Me.DiscountPer.Name = "DiscountPer"
        Me.DiscountPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DiscountPer.Size = New System.Drawing.Size(137, 36)
        Me.DiscountPer.TabIndex = 13
        Me.DiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CBDeliveryType
        '
        Me.CBDeliveryType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CBDeliveryType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBDeliveryType.FormattingEnabled = True
        Me.CBDeliveryType.Location = New System.Drawing.Point(143, 171)
        Me.CBDeliveryType.Name = "CBDeliveryType"
        Me.CBDeliveryType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDeliveryType.Size = New System.Drawing.Size(137, 36)
        Me.CBDeliveryType.TabIndex = 16
        '
        'CBSaloon
        '
        Me.CBSaloon.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CBSaloon.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBSaloon.FormattingEnabled = True
        Me.CBSaloon.Location = New System.Drawing.Point(143, 213)
        Me.CBSaloon.Name = "CBSaloon"
        Me.CBSaloon.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBSaloon.Size = New System.Drawing.Size(137, 36)
        Me.CBSaloon.TabIndex = 18
        '
        'Lb_DeliveryType
        '
        Me.Lb_DeliveryType.AutoSize = True
        Me.Lb_DeliveryType.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_DeliveryType.Location = New System.Drawing.Point(72, 176)
        Me.Lb_DeliveryType.Name = "Lb_DeliveryType"
        Me.Lb_DeliveryType.Size = New System.Drawing.Size(65, 24)
        Me.Lb_DeliveryType.TabIndex = 354
        Me.Lb_DeliveryType.Text = "ارسال با"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(99, 218)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 24)
        Me.Label5.TabIndex = 355
        Me.Label5.Text = "سالن"
        '
        'Lb_PayablePrice
        '
        Me.Lb_PayablePrice.AutoSize = True
        Me.Lb_PayablePrice.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_PayablePrice.Location = New System.Drawing.Point(3, 133)
        Me.Lb_PayablePrice.Name = "Lb_PayablePrice"
        Me.Lb_PayablePrice.Size = New System.Drawing.Size(134, 24)
        Me.Lb_PayablePrice.TabIndex = 357
        Me.Lb_PayablePrice.Text = "خالص صورتحساب"
        '
        'PayPriceTxt
        '
        Me.PayPriceTxt.Enabled = False
        Me.PayPriceTxt.Font = New System.Drawing.Font("B Kamran", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PayPriceTxt.Location = New System.Drawing.Point(143, 130)
        Me.PayPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayPriceTxt.MaxLength = 10
        Me.PayPriceTxt.Name = "PayPriceTxt"
        Me.PayPriceTxt.Size = New System.Drawing.Size(137, 36)
        Me.PayPriceTxt.TabIndex = 15
        Me.PayPriceTxt.TabStop = False
        Me.PayPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_Pager
        '
        Me.Lb_Pager.AutoSize = True
        Me.Lb_Pager.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Pager.Location = New System.Drawing.Point(48, 302)
        Me.Lb_Pager.Name = "Lb_Pager"
        Me.Lb_Pager.Size = New System.Drawing.Size(89, 24)
        Me.Lb_Pager.TabIndex = 358
        Me.Lb_Pager.Text = "شماره پیجر"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'PayCard
        '
        Me.PayCard.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.PayCard.Location = New System.Drawing.Point(214, 298)
        Me.PayCard.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayCard.Name = "PayCard"
        Me.PayCard.Size = New System.Drawing.Size(65, 35)
        Me.PayCard.TabIndex = 1
        Me.PayCard.Text = "کارت"
        Me.PayCard.UseVisualStyleBackColor = True
        '
        'Lb_MelliCode
        '
        Me.Lb_MelliCode.AutoSize = True
        Me.Lb_MelliCode.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_MelliCode.Location = New System.Drawing.Point(91, 342)
        Me.Lb_MelliCode.Name = "Lb_MelliCode"
        Me.Lb_MelliCode.Size = New System.Drawing.Size(46, 24)
        Me.Lb_MelliCode.TabIndex = 361
        Me.Lb_MelliCode.Text = "کد ملی"
        Me.Lb_MelliCode.Visible = False
        '
        'MelliCodeTxt
        '
        Me.MelliCodeTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.MelliCodeTxt.Location = New System.Drawing.Point(143, 339)
        Me.MelliCodeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MelliCodeTxt.MaxLength = 10
        Me.MelliCodeTxt.Name = "MelliCodeTxt"
        Me.MelliCodeTxt.Size = New System.Drawing.Size(137, 31)
        Me.MelliCodeTxt.TabIndex = 21
        Me.MelliCodeTxt.Text = "0"
        Me.MelliCodeTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MelliCodeTxt.Visible = False
        '
        'PayBon
        '
        Me.PayBon.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.PayBon.Location = New System.Drawing.Point(78, 298)
        Me.PayBon.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayBon.Name = "PayBon"
        Me.PayBon.Size = New System.Drawing.Size(65, 35)
        Me.PayBon.TabIndex = 28
        Me.PayBon.Text = "بن کارت"
        Me.PayBon.UseVisualStyleBackColor = True
        Me.PayBon.Visible = False
        '
        'PayCredit
        '
        Me.PayCredit.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.PayCredit.Location = New System.Drawing.Point(146, 298)
        Me.PayCredit.Margin = New System.Windows.Forms.Padding(0)
        Me.PayCredit.Name = "PayCredit"
        Me.PayCredit.Size = New System.Drawing.Size(65, 35)
        Me.PayCredit.TabIndex = 27
        Me.PayCredit.Text = "اعتباری"
        Me.PayCredit.UseVisualStyleBackColor = True
        Me.PayCredit.Visible = False
        '
        'CBPayType
        '
        Me.CBPayType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CBPayType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBPayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBPayType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CBPayType.FormattingEnabled = True
        Me.CBPayType.Location = New System.Drawing.Point(0, 334)
        Me.CBPayType.Name = "CBPayType"
        Me.CBPayType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBPayType.Size = New System.Drawing.Size(210, 36)
        Me.CBPayType.TabIndex = 364
        Me.CBPayType.Visible = False
        '
        'Lb_CourierCost
        '
        Me.Lb_CourierCost.AutoSize = True
        Me.Lb_CourierCost.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_CourierCost.Location = New System.Drawing.Point(32, 218)
        Me.Lb_CourierCost.Name = "Lb_CourierCost"
        Me.Lb_CourierCost.Size = New System.Drawing.Size(109, 24)
        Me.Lb_CourierCost.TabIndex = 366
        Me.Lb_CourierCost.Text = "هزینه پیک (مجزا)"
        Me.Lb_CourierCost.Visible = False
        '
        'CourierCostTxt
        '
        Me.CourierCostTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.CourierCostTxt.Location = New System.Drawing.Point(143, 215)
        Me.CourierCostTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CourierCostTxt.MaxLength = 10
        Me.CourierCostTxt.Name = "CourierCostTxt"
        Me.CourierCostTxt.Size = New System.Drawing.Size(137, 31)
        Me.CourierCostTxt.TabIndex = 17
        Me.CourierCostTxt.Text = "0"
        Me.CourierCostTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.CourierCostTxt.Visible = False
        '
        'Lb_PartnerCompany
        '
        Me.Lb_PartnerCompany.AutoSize = True
        Me.Lb_PartnerCompany.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_PartnerCompany.Location = New System.Drawing.Point(53, 260)
        Me.Lb_PartnerCompany.Name = "Lb_PartnerCompany"
        Me.Lb_PartnerCompany.Size = New System.Drawing.Size(84, 24)
        Me.Lb_PartnerCompany.TabIndex = 368
        Me.Lb_PartnerCompany.Text = "شرکت همکار"
        Me.Lb_PartnerCompany.Visible = False
        '
        'CBCompany
        '
        Me.CBCompany.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CBCompany.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBCompany.FormattingEnabled = True
        Me.CBCompany.Location = New System.Drawing.Point(143, 255)
        Me.CBCompany.Name = "CBCompany"
        Me.CBCompany.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBCompany.Size = New System.Drawing.Size(137, 36)
        Me.CBCompany.TabIndex = 19
        Me.CBCompany.Visible = False
        '
        'NUDCustomerCode
        '
        Me.NUDCustomerCode.Location = New System.Drawing.Point(143, 108)
        Me.NUDCustomerCode.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NUDCustomerCode.Name = "NUDCustomerCode"
        Me.NUDCustomerCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NUDCustomerCode.Size = New System.Drawing.Size(108, 36)
        Me.NUDCustomerCode.TabIndex = 14
        Me.NUDCustomerCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUDCustomerCode.Visible = False
        '
        'Lb_CustomerCode
        '
        Me.Lb_CustomerCode.AutoSize = True
        Me.Lb_CustomerCode.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_CustomerCode.Location = New System.Drawing.Point(74, 112)
        Me.Lb_CustomerCode.Name = "Lb_CustomerCode"
        Me.Lb_CustomerCode.Size = New System.Drawing.Size(63, 24)
        Me.Lb_CustomerCode.TabIndex = 370
        Me.Lb_CustomerCode.Text = "کد مشتری"
        Me.Lb_CustomerCode.Visible = False
        '
        'PayComplex
        '
        Me.PayComplex.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.PayComplex.Location = New System.Drawing.Point(10, 298)
        Me.PayComplex.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayComplex.Name = "PayComplex"
        Me.PayComplex.Size = New System.Drawing.Size(65, 35)
        Me.PayComplex.TabIndex = 29
        Me.PayComplex.Text = "ترکیبی"
        Me.PayComplex.UseVisualStyleBackColor = True
        Me.PayComplex.Visible = False
        '
        'Lb_Tax
        '
        Me.Lb_Tax.AutoSize = True
        Me.Lb_Tax.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Tax.Location = New System.Drawing.Point(34, 33)
        Me.Lb_Tax.Name = "Lb_Tax"
        Me.Lb_Tax.Size = New System.Drawing.Size(103, 24)
        Me.Lb_Tax.TabIndex = 373
        Me.Lb_Tax.Text = "مالیات و عوارض"
        Me.Lb_Tax.Visible = False
        '
        'AddedValueTaxTxt
        '
        Me.AddedValueTaxTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.AddedValueTaxTxt.Location = New System.Drawing.Point(143, 33)
        Me.AddedValueTaxTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AddedValueTaxTxt.MaxLength = 10
        Me.AddedValueTaxTxt.Name = "AddedValueTaxTxt"
        Me.AddedValueTaxTxt.Size = New System.Drawing.Size(137, 31)
        Me.AddedValueTaxTxt.TabIndex = 11
        Me.AddedValueTaxTxt.Text = "0"
        Me.AddedValueTaxTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.AddedValueTaxTxt.Visible = False
        '
        'CBPagerNumber
        '
        Me.CBPagerNumber.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CBPagerNumber.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBPagerNumber.FormattingEnabled = True
        Me.CBPagerNumber.Location = New System.Drawing.Point(143, 297)
        Me.CBPagerNumber.MaxDropDownItems = 20
        Me.CBPagerNumber.Name = "CBPagerNumber"
        Me.CBPagerNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBPagerNumber.Size = New System.Drawing.Size(137, 36)
        Me.CBPagerNumber.TabIndex = 20
        '
        'MobileTxt
        '
        Me.MobileTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.MobileTxt.Location = New System.Drawing.Point(143, 376)
        Me.MobileTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MobileTxt.MaxLength = 11
        Me.MobileTxt.Name = "MobileTxt"
        Me.MobileTxt.Size = New System.Drawing.Size(137, 31)
        Me.MobileTxt.TabIndex = 22
        Me.MobileTxt.Text = "0"
        Me.MobileTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MobileTxt.Visible = False
        '
        'Lb_Mobile
        '
        Me.Lb_Mobile.AutoSize = True
        Me.Lb_Mobile.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Mobile.Location = New System.Drawing.Point(65, 379)
        Me.Lb_Mobile.Name = "Lb_Mobile"
        Me.Lb_Mobile.Size = New System.Drawing.Size(72, 24)
        Me.Lb_Mobile.TabIndex = 376
        Me.Lb_Mobile.Text = "شماره همراه"
        '
        'FullNameTxt
        '
        Me.FullNameTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.FullNameTxt.Location = New System.Drawing.Point(143, 413)
        Me.FullNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FullNameTxt.MaxLength = 32767
        Me.FullNameTxt.Name = "FullNameTxt"
        Me.FullNameTxt.Size = New System.Drawing.Size(108, 31)
        Me.FullNameTxt.TabIndex = 23
        Me.FullNameTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FullNameTxt.Visible = False
        '
        'FatherNameTxt
        '
        Me.FatherNameTxt.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.FatherNameTxt.Location = New System.Drawing.Point(143, 450)
        Me.FatherNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FatherNameTxt.MaxLength = 32767
        Me.FatherNameTxt.Name = "FatherNameTxt"
        Me.FatherNameTxt.Size = New System.Drawing.Size(137, 31)
        Me.FatherNameTxt.TabIndex = 24
        Me.FatherNameTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FatherNameTxt.Visible = False
        '
        'Lb_FullName
        '
        Me.Lb_FullName.AutoSize = True
        Me.Lb_FullName.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_FullName.Location = New System.Drawing.Point(115, 416)
        Me.Lb_FullName.Name = "Lb_FullName"
        Me.Lb_FullName.Size = New System.Drawing.Size(26, 24)
        Me.Lb_FullName.TabIndex = 379
        Me.Lb_FullName.Text = "نام"
        Me.Lb_FullName.Visible = False
        '
        'Lb_FatherName
        '
        Me.Lb_FatherName.AutoSize = True
        Me.Lb_FatherName.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_FatherName.Location = New System.Drawing.Point(90, 453)
        Me.Lb_FatherName.Name = "Lb_FatherName"
        Me.Lb_FatherName.Size = New System.Drawing.Size(47, 24)
        Me.Lb_FatherName.TabIndex = 380
        Me.Lb_FatherName.Text = "نام پدر"
        Me.Lb_FatherName.Visible = False
        '
        'Lb_Age
        '
        Me.Lb_Age.AutoSize = True
        Me.Lb_Age.Font = New System.Drawing.Font("B Kamran", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Age.Location = New System.Drawing.Point(106, 491)
        Me.Lb_Age.Name = "Lb_Age"
        Me.Lb_Age.Size = New System.Drawing.Size(31, 24)
        Me.Lb_Age.TabIndex = 382
        Me.Lb_Age.Text = "سن"
        Me.Lb_Age.Visible = False
        '
        'NUD_Age
        '
        Me.NUD_Age.Location = New System.Drawing.Point(143, 487)
        Me.NUD_Age.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUD_Age.Name = "NUD_Age"
        Me.NUD_Age.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NUD_Age.Size = New System.Drawing.Size(137, 36)
        Me.NUD_Age.TabIndex = 25
        Me.NUD_Age.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_Age.Visible = False
        '
        'Butt_SelCustomerCode
        '
        Me.Butt_SelCustomerCode.Font = New System.Drawing.Font("B Kamran", 12.0!)
        Me.Butt_SelCustomerCode.Location = New System.Drawing.Point(252, 413)
        Me.Butt_SelCustomerCode.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.Butt_SelCustomerCode.Name = "Butt_SelCustomerCode"
        Me.Butt_SelCustomerCode.Size = New System.Drawing.Size(28, 31)
        Me.Butt_SelCustomerCode.TabIndex = 383
        Me.Butt_SelCustomerCode.Text = "..."
        Me.Butt_SelCustomerCode.UseVisualStyleBackColor = True
        Me.Butt_SelCustomerCode.Visible = False
        '
        'SetPayBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 526)
        Me.Controls.Add(Me.Butt_SelCustomerCode)
        Me.Controls.Add(Me.Lb_Age)
        Me.Controls.Add(Me.NUD_Age)
        Me.Controls.Add(Me.Lb_FatherName)
        Me.Controls.Add(Me.Lb_FullName)
        Me.Controls.Add(Me.FatherNameTxt)
        Me.Controls.Add(Me.FullNameTxt)
        Me.Controls.Add(Me.Lb_Mobile)
        Me.Controls.Add(Me.Lb_Tax)
        Me.Controls.Add(Me.AddedValueTaxTxt)
        Me.Controls.Add(Me.PayComplex)
        Me.Controls.Add(Me.Lb_CustomerCode)
        Me.Controls.Add(Me.NUDCustomerCode)
        Me.Controls.Add(Me.Lb_PartnerCompany)
        Me.Controls.Add(Me.CBCompany)
        Me.Controls.Add(Me.CourierCostTxt)
        Me.Controls.Add(Me.PayCredit)
        Me.Controls.Add(Me.PayBon)
        Me.Controls.Add(Me.PayCard)
        Me.Controls.Add(Me.Lb_Pager)
        Me.Controls.Add(Me.Lb_PayablePrice)
        Me.Controls.Add(Me.PayPriceTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Lb_DeliveryType)
        Me.Controls.Add(Me.CBSaloon)
        Me.Controls.Add(Me.CBDeliveryType)
        Me.Controls.Add(Me.DiscountPer)
        Me.Controls.Add(Me.Lb_DiscountPer)
        Me.Controls.Add(Me.Lb_TPrice)
        Me.Controls.Add(Me.TPriceTxt)
        Me.Controls.Add(Me.Lb_Discount)
        Me.Controls.Add(Me.DiscountTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Lb_MelliCode)
        Me.Controls.Add(Me.MelliCodeTxt)
        Me.Controls.Add(Me.Lb_CourierCost)
        Me.Controls.Add(Me.MobileTxt)
        Me.Controls.Add(Me.CBPayType)
        Me.Controls.Add(Me.CBPagerNumber)
        Me.Font = New System.Drawing.Font("B Kamran", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetPayBill"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "محاسبه پرداختی"
        CType(Me.DiscountPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Age, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
