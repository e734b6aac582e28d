Namespace RenreNo
Partial Class AddCustomer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FullNameTxt = New System.Windows.Forms.TextBox()
        Me.PhoneTxt = New System.Windows.Forms.TextBox()
        Me.MobileTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AddressTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DGVTels = New System.Windows.Forms.DataGridView()
        Me.TelNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.NationalIDTxt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CustomerCodeTxt = New System.Windows.Forms.TextBox()
        Me.DiscountPer = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DescriptionTxt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CourierCostTxt = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CBCompany = New System.Windows.Forms.ComboBox()
        Me.CBMarried = New System.Windows.Forms.CheckBox()
        Me.CBSex = New System.Windows.Forms.CheckBox()
        Me.CBInfant = New System.Windows.Forms.CheckBox()
        Me.CBChild = New System.Windows.Forms.CheckBox()
        Me.FavoriteFoodTxt = New System.Windows.Forms.TextBox()
        Me.CharacterTypeTxt = New System.Windows.Forms.TextBox()
        Me.CulturalBrigadeTxt = New System.Windows.Forms.TextBox()
        Me.EconomicBrigadeTxt = New System.Windows.Forms.TextBox()
        Me.CBNeighbourhood = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CBBirthdateMonth = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CBMarriedDateMonth = New System.Windows.Forms.ComboBox()
        Me.CBBirthdateDay = New System.Windows.Forms.ComboBox()
        Me.CBMarriedDateDay = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.NUDAge = New System.Windows.Forms.NumericUpDown()
        Me.PostalCodeTxt = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Txt_SSN = New System.Windows.Forms.TextBox()
        Me.Lb_SSN = New System.Windows.Forms.Label()
        Me.Txt_SSN_SN = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Txt_BirthCertificateIssuePlace = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.FatherNameTxt = New System.Windows.Forms.TextBox()
        Me.Lb_FatherName = New System.Windows.Forms.Label()
        Me.CB_I_Insurance_Year = New System.Windows.Forms.ComboBox()
        Me.CB_I_Insurance_Day = New System.Windows.Forms.ComboBox()
        Me.CB_I_Insurance_Month = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CB_I_Word_Year = New System.Windows.Forms.ComboBox()
        Me.CB_I_Word_Day = New System.Windows.Forms.ComboBox()
        Me.CB_I_Word_Month = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Txt_InsuranceCode = New System.Windows.Forms.TextBox()
        Me.Lb_InsuranceCode = New System.Windows.Forms.Label()
        Me.Panel_Des = New System.Windows.Forms.Panel()
        Me.LB_FullNames = New System.Windows.Forms.ListBox()
        Me.Panel_Custom = New System.Windows.Forms.Panel()
        Me.PanelStaff = New System.Windows.Forms.Panel()
        Me.Txt_Email = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CBProvince = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel_Family = New System.Windows.Forms.Panel()
        Me.RB_Natural = New System.Windows.Forms.RadioButton()
        Me.RB_Legal = New System.Windows.Forms.RadioButton()
        Me.CB_PSP = New System.Windows.Forms.CheckBox()
        CType(Me.DGVTels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiscountPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDAge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Des.SuspendLayout()
        Me.Panel_Custom.SuspendLayout()
        Me.PanelStaff.SuspendLayout()
        Me.Panel_Family.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.My_Image.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(257, 677)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(245, 47)
        Me.SaveButt.TabIndex = 25
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(52, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "نام خانوادگی"
        '
        'FullNameTxt
        '
        Me.FullNameTxt.Font = New System.Drawing.Font("Shabnam FD", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FullNameTxt.Location = New System.Drawing.Point(108, 26)
        Me.FullNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FullNameTxt.MaxLength = 70
        Me.FullNameTxt.Name = "FullNameTxt"
        Me.FullNameTxt.Size = New System.Drawing.Size(137, 27)
        Me.FullNameTxt.TabIndex = 1
        '
        'PhoneTxt
        '
        Me.PhoneTxt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.PhoneTxt.Location = New System.Drawing.Point(108, 118)
        Me.PhoneTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PhoneTxt.MaxLength = 11
        Me.PhoneTxt.Name = "PhoneTxt"
        Me.PhoneTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PhoneTxt.Size = New System.Drawing.Size(137, 31)
        Me.PhoneTxt.TabIndex = 30
        '
        'MobileTxt
        '
        Me.MobileTxt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.MobileTxt.Location = New System.Drawing.Point(108, 87)
        Me.MobileTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MobileTxt.MaxLength = 50
        Me.MobileTxt.Name = "MobileTxt"
        Me.MobileTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MobileTxt.Size = New System.Drawing.Size(137, 31)
        Me.MobileTxt.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label7.Location = New System.Drawing.Point(72, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 24)
        Me.Label7.TabIndex = 414
        Me.Label7.Text = "تلفن"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(68, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 24)
        Me.Label4.TabIndex = 413
        Me.Label4.Text = "موبایل"
        '
        'AddressTxt
        '
        Me.AddressTxt.Font = New System.Drawing.Font("Shabnam FD", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.AddressTxt.Location = New System.Drawing.Point(108, 336)
        Me.AddressTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AddressTxt.MaxLength = 250
        Me.AddressTxt.Multiline = True
        Me.AddressTxt.Name = "AddressTxt"
        Me.AddressTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressTxt.Size = New System.Drawing.Size(137, 70)
        Me.AddressTxt.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(65, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 24)
        Me.Label1.TabIndex = 418
        Me.Label1.Text = "آدرس"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(240, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 29)
        Me.Label5.TabIndex = 420
        Me.Label5.Text = "*"
        '
        'DGVTels
        '
        Me.DGVTels.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGVTels.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGVTels.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVTels.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVTels.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVTels.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVTels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVTels.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TelNumberCol, Me.DelCol})
        Me.DGVTels.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGVTels.EnableHeadersVisualStyles = False
        Me.DGVTels.Location = New System.Drawing.Point(350, 438)
        Me.DGVTels.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.DGVTels.Name = "DGVTels"
        Me.DGVTels.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVTels.RowHeadersVisible = False
        Me.DGVTels.RowHeadersWidth = 60
        Me.DGVTels.RowTemplate.Height = 25
        Me.DGVTels.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVTels.Size = New System.Drawing.Size(151, 223)
        Me.DGVTels.TabIndex = 245
        '
        'TelNumberCol
        '
        Me.TelNumberCol.DataPropertyName = "TelNumberCol"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TelNumberCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.TelNumberCol.HeaderText = "شماره تلفن ها"
        Me.TelNumberCol.MaxInputLength = 11
        Me.TelNumberCol.Name = "TelNumberCol"
        Me.TelNumberCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TelNumberCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DelCol
        '
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Text = "حذف"
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 38
        '
        'NationalIDTxt
        '
        Me.NationalIDTxt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.NationalIDTxt.Location = New System.Drawing.Point(108, 149)
        Me.NationalIDTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NationalIDTxt.MaxLength = 11
        Me.NationalIDTxt.Name = "NationalIDTxt"
        Me.NationalIDTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NationalIDTxt.Size = New System.Drawing.Size(137, 31)
        Me.NationalIDTxt.TabIndex = 40
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label8.Location = New System.Drawing.Point(15, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(92, 24)
        Me.Label8.TabIndex = 432
        Me.Label8.Text = "شماره شناسنامه"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CustomerCodeTxt
        '
        Me.CustomerCodeTxt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.CustomerCodeTxt.Location = New System.Drawing.Point(108, 39)
        Me.CustomerCodeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CustomerCodeTxt.MaxLength = 20
        Me.CustomerCodeTxt.Name = "CustomerCodeTxt"
        Me.CustomerCodeTxt.Size = New System.Drawing.Size(137, 31)
        Me.CustomerCodeTxt.TabIndex = 433
        Me.CustomerCodeTxt.Visible = False
        '
        'DiscountPer
        '
        Me.DiscountPer.Location = New System.Drawing.Point(87, 34)
        Me.DiscountPer.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.DiscountPer.Name = "DiscountPer"
        Me.DiscountPer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DiscountPer.Size = New System.Drawing.Size(53, 31)
        Me.DiscountPer.TabIndex = 70
        Me.DiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DiscountPer.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.Location = New System.Drawing.Point(141, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(58, 24)
        Me.Label9.TabIndex = 435
        Me.Label9.Text = "در صد تخفیف"
        '
        'DescriptionTxt
        '
        Me.DescriptionTxt.Font = New System.Drawing.Font("Shabnam FD", 10.0!)
        Me.DescriptionTxt.Location = New System.Drawing.Point(370, 5)
        Me.DescriptionTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DescriptionTxt.MaxLength = 250
        Me.DescriptionTxt.Multiline = True
        Me.DescriptionTxt.Name = "DescriptionTxt"
        Me.DescriptionTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DescriptionTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionTxt.Size = New System.Drawing.Size(137, 59)
        Me.DescriptionTxt.TabIndex = 190
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label10.Location = New System.Drawing.Point(310, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label10.Size = New System.Drawing.Size(60, 24)
        Me.Label10.TabIndex = 437
        Me.Label10.Text = "توضیحات"
        '
        'CourierCostTxt
        '
        Me.CourierCostTxt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.CourierCostTxt.Location = New System.Drawing.Point(3, 66)
        Me.CourierCostTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CourierCostTxt.MaxLength = 11
        Me.CourierCostTxt.Name = "CourierCostTxt"
        Me.CourierCostTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CourierCostTxt.Size = New System.Drawing.Size(137, 31)
        Me.CourierCostTxt.TabIndex = 90
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.Location = New System.Drawing.Point(141, 69)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 24)
        Me.Label11.TabIndex = 439
        Me.Label11.Text = "هزینه پیک"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label12.Location = New System.Drawing.Point(141, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label12.Size = New System.Drawing.Size(45, 24)
        Me.Label12.TabIndex = 440
        Me.Label12.Text = "شرکت"
        '
        'CBCompany
        '
        Me.CBCompany.FormattingEnabled = True
        Me.CBCompany.Location = New System.Drawing.Point(3, 97)
        Me.CBCompany.Name = "CBCompany"
        Me.CBCompany.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBCompany.Size = New System.Drawing.Size(137, 32)
        Me.CBCompany.TabIndex = 100
        '
        'CBMarried
        '
        Me.CBMarried.AutoSize = True
        Me.CBMarried.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.CBMarried.Location = New System.Drawing.Point(62, 1)
        Me.CBMarried.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBMarried.Name = "CBMarried"
        Me.CBMarried.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBMarried.Size = New System.Drawing.Size(95, 28)
        Me.CBMarried.TabIndex = 231
        Me.CBMarried.Text = "متاهل هستند"
        Me.CBMarried.UseVisualStyleBackColor = True
        '
        'CBSex
        '
        Me.CBSex.AutoSize = True
        Me.CBSex.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.CBSex.Location = New System.Drawing.Point(87, 24)
        Me.CBSex.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBSex.Name = "CBSex"
        Me.CBSex.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBSex.Size = New System.Drawing.Size(70, 28)
        Me.CBSex.TabIndex = 242
        Me.CBSex.Text = "پسر است"
        Me.CBSex.UseVisualStyleBackColor = True
        '
        'CBInfant
        '
        Me.CBInfant.AutoSize = True
        Me.CBInfant.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.CBInfant.Location = New System.Drawing.Point(30, 47)
        Me.CBInfant.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBInfant.Name = "CBInfant"
        Me.CBInfant.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBInfant.Size = New System.Drawing.Size(127, 28)
        Me.CBInfant.TabIndex = 243
        Me.CBInfant.Text = "خردسال فعلی است"
        Me.CBInfant.UseVisualStyleBackColor = True
        '
        'CBChild
        '
        Me.CBChild.AutoSize = True
        Me.CBChild.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.CBChild.Location = New System.Drawing.Point(25, 70)
        Me.CBChild.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBChild.Name = "CBChild"
        Me.CBChild.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBChild.Size = New System.Drawing.Size(132, 28)
        Me.CBChild.TabIndex = 244
        Me.CBChild.Text = "دارای فرزند است"
        Me.CBChild.UseVisualStyleBackColor = True
        '
        'FavoriteFoodTxt
        '
        Me.FavoriteFoodTxt.Font = New System.Drawing.Font("Shabnam FD", 10.0!)
        Me.FavoriteFoodTxt.Location = New System.Drawing.Point(0, 4)
        Me.FavoriteFoodTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FavoriteFoodTxt.MaxLength = 250
        Me.FavoriteFoodTxt.Multiline = True
        Me.FavoriteFoodTxt.Name = "FavoriteFoodTxt"
        Me.FavoriteFoodTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.FavoriteFoodTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FavoriteFoodTxt.Size = New System.Drawing.Size(137, 59)
        Me.FavoriteFoodTxt.TabIndex = 200
        '
        'CharacterTypeTxt
        '
        Me.CharacterTypeTxt.Font = New System.Drawing.Font("Shabnam FD", 10.0!)
        Me.CharacterTypeTxt.Location = New System.Drawing.Point(0, 66)
        Me.CharacterTypeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CharacterTypeTxt.MaxLength = 250
        Me.CharacterTypeTxt.Multiline = True
        Me.CharacterTypeTxt.Name = "CharacterTypeTxt"
        Me.CharacterTypeTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CharacterTypeTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CharacterTypeTxt.Size = New System.Drawing.Size(137, 59)
        Me.CharacterTypeTxt.TabIndex = 210
        '
        'CulturalBrigadeTxt
        '
        Me.CulturalBrigadeTxt.Font = New System.Drawing.Font("Shabnam FD", 10.0!)
        Me.CulturalBrigadeTxt.Location = New System.Drawing.Point(0, 128)
        Me.CulturalBrigadeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CulturalBrigadeTxt.MaxLength = 250
        Me.CulturalBrigadeTxt.Multiline = True
        Me.CulturalBrigadeTxt.Name = "CulturalBrigadeTxt"
        Me.CulturalBrigadeTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CulturalBrigadeTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CulturalBrigadeTxt.Size = New System.Drawing.Size(137, 59)
        Me.CulturalBrigadeTxt.TabIndex = 220
        '
        'EconomicBrigadeTxt
        '
        Me.EconomicBrigadeTxt.Font = New System.Drawing.Font("Shabnam FD", 10.0!)
        Me.EconomicBrigadeTxt.Location = New System.Drawing.Point(0, 190)
        Me.EconomicBrigadeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.EconomicBrigadeTxt.MaxLength = 250
        Me.EconomicBrigadeTxt.Multiline = True
        Me.EconomicBrigadeTxt.Name = "EconomicBrigadeTxt"
        Me.EconomicBrigadeTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.EconomicBrigadeTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EconomicBrigadeTxt.Size = New System.Drawing.Size(137, 59)
        Me.EconomicBrigadeTxt.TabIndex = 230
        '
        'CBNeighbourhood
        '
        Me.CBNeighbourhood.FormattingEnabled = True
        Me.CBNeighbourhood.Location = New System.Drawing.Point(3, 2)
        Me.CBNeighbourhood.Name = "CBNeighbourhood"
        Me.CBNeighbourhood.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBNeighbourhood.Size = New System.Drawing.Size(137, 32)
        Me.CBNeighbourhood.TabIndex = 60
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label13.Location = New System.Drawing.Point(141, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label13.Size = New System.Drawing.Size(38, 24)
        Me.Label13.TabIndex = 490
        Me.Label13.Text = "محله"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label14.Location = New System.Drawing.Point(137, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label14.Size = New System.Drawing.Size(73, 24)
        Me.Label14.TabIndex = 492
        Me.Label14.Text = "غذای محبوب"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label15.Location = New System.Drawing.Point(137, 68)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label15.Size = New System.Drawing.Size(84, 24)
        Me.Label15.TabIndex = 493
        Me.Label15.Text = "نوع شخصیت"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.Location = New System.Drawing.Point(137, 135)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label16.Size = New System.Drawing.Size(75, 24)
        Me.Label16.TabIndex = 494
        Me.Label16.Text = "گردان فرهنگی"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label17.Location = New System.Drawing.Point(137, 199)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label17.Size = New System.Drawing.Size(95, 24)
        Me.Label17.TabIndex = 495
        Me.Label17.Text = "گردان اقتصادی"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label18.Location = New System.Drawing.Point(141, 132)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label18.Size = New System.Drawing.Size(62, 24)
        Me.Label18.TabIndex = 502
        Me.Label18.Text = "روز تولد"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label19.Location = New System.Drawing.Point(141, 164)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label19.Size = New System.Drawing.Size(70, 24)
        Me.Label19.TabIndex = 503
        Me.Label19.Text = "تاریخ ازدواج"
        '
        'CBBirthdateMonth
        '
        Me.CBBirthdateMonth.FormattingEnabled = True
        Me.CBBirthdateMonth.Items.AddRange(New Object() {"حمل", "ثور", "جوزا", "سرطان", "اسد", "سنبله", "میزان", "عقرب", "قوس", "جدی", "دلو", "حوت"})
        Me.CBBirthdateMonth.Location = New System.Drawing.Point(50, 129)
        Me.CBBirthdateMonth.Name = "CBBirthdateMonth"
        Me.CBBirthdateMonth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBBirthdateMonth.Size = New System.Drawing.Size(91, 32)
        Me.CBBirthdateMonth.TabIndex = 120
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label20.Location = New System.Drawing.Point(251, 662)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(0, 24)
        Me.Label20.TabIndex = 508
        '
        'CBMarriedDateMonth
        '
        Me.CBMarriedDateMonth.FormattingEnabled = True
        Me.CBMarriedDateMonth.Items.AddRange(New Object() {"حمل", "ثور", "جوزا", "سرطان", "اسد", "سنبله", "میزان", "عقرب", "قوس", "جدی", "دلو", "حوت"})
        Me.CBMarriedDateMonth.Location = New System.Drawing.Point(50, 161)
        Me.CBMarriedDateMonth.Name = "CBMarriedDateMonth"
        Me.CBMarriedDateMonth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBMarriedDateMonth.Size = New System.Drawing.Size(91, 32)
        Me.CBMarriedDateMonth.TabIndex = 140
        '
        'CBBirthdateDay
        '
        Me.CBBirthdateDay.FormattingEnabled = True
        Me.CBBirthdateDay.Items.AddRange(New Object() {"-", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"})
        Me.CBBirthdateDay.Location = New System.Drawing.Point(3, 129)
        Me.CBBirthdateDay.Name = "CBBirthdateDay"
        Me.CBBirthdateDay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBBirthdateDay.Size = New System.Drawing.Size(46, 32)
        Me.CBBirthdateDay.TabIndex = 110
        '
        'CBMarriedDateDay
        '
        Me.CBMarriedDateDay.FormattingEnabled = True
        Me.CBMarriedDateDay.Items.AddRange(New Object() {"-", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"})
        Me.CBMarriedDateDay.Location = New System.Drawing.Point(3, 161)
        Me.CBMarriedDateDay.Name = "CBMarriedDateDay"
        Me.CBMarriedDateDay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBMarriedDateDay.Size = New System.Drawing.Size(46, 32)
        Me.CBMarriedDateDay.TabIndex = 130
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label21.Location = New System.Drawing.Point(46, 38)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label21.Size = New System.Drawing.Size(31, 24)
        Me.Label21.TabIndex = 514
        Me.Label21.Text = "سن"
        '
        'NUDAge
        '
        Me.NUDAge.Location = New System.Drawing.Point(3, 34)
        Me.NUDAge.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUDAge.Name = "NUDAge"
        Me.NUDAge.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUDAge.Size = New System.Drawing.Size(41, 31)
        Me.NUDAge.TabIndex = 80
        Me.NUDAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUDAge.Value = New Decimal(New Integer() {63, 0, 0, 0})
        '
        'PostalCodeTxt
        '
        Me.PostalCodeTxt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.PostalCodeTxt.Location = New System.Drawing.Point(108, 406)
        Me.PostalCodeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PostalCodeTxt.MaxLength = 10
        Me.PostalCodeTxt.Name = "PostalCodeTxt"
        Me.PostalCodeTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PostalCodeTxt.Size = New System.Drawing.Size(137, 31)
        Me.PostalCodeTxt.TabIndex = 51
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label22.Location = New System.Drawing.Point(52, 407)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 24)
        Me.Label22.TabIndex = 516
        Me.Label22.Text = "کد پستی"
        '
        'Txt_SSN
        '
        Me.Txt_SSN.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Txt_SSN.Location = New System.Drawing.Point(108, 211)
        Me.Txt_SSN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_SSN.MaxLength = 10
        Me.Txt_SSN.Name = "Txt_SSN"
        Me.Txt_SSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_SSN.Size = New System.Drawing.Size(137, 31)
        Me.Txt_SSN.TabIndex = 42
        '
        'Lb_SSN
        '
        Me.Lb_SSN.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Lb_SSN.Location = New System.Drawing.Point(15, 214)
        Me.Lb_SSN.Name = "Lb_SSN"
        Me.Lb_SSN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_SSN.Size = New System.Drawing.Size(92, 24)
        Me.Lb_SSN.TabIndex = 659
        Me.Lb_SSN.Text = "شماره ملی"
        Me.Lb_SSN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_SSN_SN
        '
        Me.Txt_SSN_SN.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Txt_SSN_SN.Location = New System.Drawing.Point(108, 242)
        Me.Txt_SSN_SN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_SSN_SN.MaxLength = 10
        Me.Txt_SSN_SN.Name = "Txt_SSN_SN"
        Me.Txt_SSN_SN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_SSN_SN.Size = New System.Drawing.Size(137, 31)
        Me.Txt_SSN_SN.TabIndex = 43
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label24.Location = New System.Drawing.Point(30, 246)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label24.Size = New System.Drawing.Size(77, 24)
        Me.Label24.TabIndex = 658
        Me.Label24.Text = "سریال شناسنامه"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_BirthCertificateIssuePlace
        '
        Me.Txt_BirthCertificateIssuePlace.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Txt_BirthCertificateIssuePlace.Location = New System.Drawing.Point(108, 273)
        Me.Txt_BirthCertificateIssuePlace.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_BirthCertificateIssuePlace.MaxLength = 10
        Me.Txt_BirthCertificateIssuePlace.Name = "Txt_BirthCertificateIssuePlace"
        Me.Txt_BirthCertificateIssuePlace.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_BirthCertificateIssuePlace.Size = New System.Drawing.Size(137, 31)
        Me.Txt_BirthCertificateIssuePlace.TabIndex = 44
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label25.Location = New System.Drawing.Point(39, 276)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label25.Size = New System.Drawing.Size(68, 24)
        Me.Label25.TabIndex = 657
        Me.Label25.Text = "محل صدور"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FatherNameTxt
        '
        Me.FatherNameTxt.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.FatherNameTxt.Location = New System.Drawing.Point(108, 56)
        Me.FatherNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FatherNameTxt.MaxLength = 10
        Me.FatherNameTxt.Name = "FatherNameTxt"
        Me.FatherNameTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.FatherNameTxt.Size = New System.Drawing.Size(137, 31)
        Me.FatherNameTxt.TabIndex = 10
        '
        'Lb_FatherName
        '
        Me.Lb_FatherName.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Lb_FatherName.Location = New System.Drawing.Point(13, 59)
        Me.Lb_FatherName.Name = "Lb_FatherName"
        Me.Lb_FatherName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_FatherName.Size = New System.Drawing.Size(94, 24)
        Me.Lb_FatherName.TabIndex = 661
        Me.Lb_FatherName.Text = "نام پدر"
        Me.Lb_FatherName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CB_I_Insurance_Year
        '
        Me.CB_I_Insurance_Year.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_I_Insurance_Year.Font = New System.Drawing.Font("Shabnam FD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_I_Insurance_Year.FormattingEnabled = True
        Me.CB_I_Insurance_Year.Items.AddRange(New Object() {"1390", "1391", "1392", "1393", "1394", "1395", "1396", "1397", "1398", "1399", "1400", "1401", "1402", "1403"})
        Me.CB_I_Insurance_Year.Location = New System.Drawing.Point(3, 35)
        Me.CB_I_Insurance_Year.Name = "CB_I_Insurance_Year"
        Me.CB_I_Insurance_Year.Size = New System.Drawing.Size(53, 26)
        Me.CB_I_Insurance_Year.TabIndex = 146
        '
        'CB_I_Insurance_Day
        '
        Me.CB_I_Insurance_Day.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_I_Insurance_Day.Font = New System.Drawing.Font("Shabnam FD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_I_Insurance_Day.FormattingEnabled = True
        Me.CB_I_Insurance_Day.Items.AddRange(New Object() {"-", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"})
        Me.CB_I_Insurance_Day.Location = New System.Drawing.Point(102, 35)
        Me.CB_I_Insurance_Day.Name = "CB_I_Insurance_Day"
        Me.CB_I_Insurance_Day.Size = New System.Drawing.Size(38, 26)
        Me.CB_I_Insurance_Day.TabIndex = 144
        '
        'CB_I_Insurance_Month
        '
        Me.CB_I_Insurance_Month.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_I_Insurance_Month.Font = New System.Drawing.Font("Shabnam FD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_I_Insurance_Month.FormattingEnabled = True
        Me.CB_I_Insurance_Month.Items.AddRange(New Object() {"-", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.CB_I_Insurance_Month.Location = New System.Drawing.Point(60, 35)
        Me.CB_I_Insurance_Month.Name = "CB_I_Insurance_Month"
        Me.CB_I_Insurance_Month.Size = New System.Drawing.Size(37, 26)
        Me.CB_I_Insurance_Month.TabIndex = 145
        '
        'Label41
        '
        Me.Label41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label41.Location = New System.Drawing.Point(150, 34)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label41.Size = New System.Drawing.Size(65, 24)
        Me.Label41.TabIndex = 716
        Me.Label41.Text = "شروع بیمه"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CB_I_Word_Year
        '
        Me.CB_I_Word_Year.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_I_Word_Year.Font = New System.Drawing.Font("Shabnam FD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_I_Word_Year.FormattingEnabled = True
        Me.CB_I_Word_Year.Items.AddRange(New Object() {"1390", "1391", "1392", "1393", "1394", "1395", "1396", "1397", "1398", "1399", "1400", "1401", "1402", "1403"})
        Me.CB_I_Word_Year.Location = New System.Drawing.Point(3, 4)
        Me.CB_I_Word_Year.Name = "CB_I_Word_Year"
        Me.CB_I_Word_Year.Size = New System.Drawing.Size(53, 26)
        Me.CB_I_Word_Year.TabIndex = 143
        '
        'CB_I_Word_Day
        '
        Me.CB_I_Word_Day.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_I_Word_Day.Font = New System.Drawing.Font("Shabnam FD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_I_Word_Day.FormattingEnabled = True
        Me.CB_I_Word_Day.Items.AddRange(New Object() {"-", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"})
        Me.CB_I_Word_Day.Location = New System.Drawing.Point(102, 4)
        Me.CB_I_Word_Day.Name = "CB_I_Word_Day"
        Me.CB_I_Word_Day.Size = New System.Drawing.Size(38, 26)
        Me.CB_I_Word_Day.TabIndex = 141
        '
        'CB_I_Word_Month
        '
        Me.CB_I_Word_Month.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_I_Word_Month.Font = New System.Drawing.Font("Shabnam FD", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_I_Word_Month.FormattingEnabled = True
        Me.CB_I_Word_Month.Items.AddRange(New Object() {"-", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.CB_I_Word_Month.Location = New System.Drawing.Point(60, 4)
        Me.CB_I_Word_Month.Name = "CB_I_Word_Month"
        Me.CB_I_Word_Month.Size = New System.Drawing.Size(37, 26)
        Me.CB_I_Word_Month.TabIndex = 142
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label30.Location = New System.Drawing.Point(150, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label30.Size = New System.Drawing.Size(58, 24)
        Me.Label30.TabIndex = 711
        Me.Label30.Text = "شروع کار"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_InsuranceCode
        '
        Me.Txt_InsuranceCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_InsuranceCode.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Txt_InsuranceCode.Location = New System.Drawing.Point(108, 180)
        Me.Txt_InsuranceCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_InsuranceCode.MaxLength = 14
        Me.Txt_InsuranceCode.Name = "Txt_InsuranceCode"
        Me.Txt_InsuranceCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_InsuranceCode.Size = New System.Drawing.Size(137, 31)
        Me.Txt_InsuranceCode.TabIndex = 41
        '
        'Lb_InsuranceCode
        '
        Me.Lb_InsuranceCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_InsuranceCode.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Lb_InsuranceCode.Location = New System.Drawing.Point(16, 183)
        Me.Lb_InsuranceCode.Name = "Lb_InsuranceCode"
        Me.Lb_InsuranceCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_InsuranceCode.Size = New System.Drawing.Size(91, 24)
        Me.Lb_InsuranceCode.TabIndex = 721
        Me.Lb_InsuranceCode.Text = "شماره بیمه تامین"
        Me.Lb_InsuranceCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel_Des
        '
        Me.Panel_Des.Controls.Add(Me.FavoriteFoodTxt)
        Me.Panel_Des.Controls.Add(Me.CharacterTypeTxt)
        Me.Panel_Des.Controls.Add(Me.CulturalBrigadeTxt)
        Me.Panel_Des.Controls.Add(Me.EconomicBrigadeTxt)
        Me.Panel_Des.Controls.Add(Me.Label14)
        Me.Panel_Des.Controls.Add(Me.Label15)
        Me.Panel_Des.Controls.Add(Me.Label16)
        Me.Panel_Des.Controls.Add(Me.Label17)
        Me.Panel_Des.Location = New System.Drawing.Point(270, 65)
        Me.Panel_Des.Name = "Panel_Des"
        Me.Panel_Des.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel_Des.Size = New System.Drawing.Size(237, 253)
        Me.Panel_Des.TabIndex = 723
        '
        'LB_FullNames
        '
        Me.LB_FullNames.Font = New System.Drawing.Font("Shabnam FD", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LB_FullNames.FormattingEnabled = True
        Me.LB_FullNames.ItemHeight = 20
        Me.LB_FullNames.Location = New System.Drawing.Point(270, 5)
        Me.LB_FullNames.Name = "LB_FullNames"
        Me.LB_FullNames.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LB_FullNames.Size = New System.Drawing.Size(237, 424)
        Me.LB_FullNames.TabIndex = 730
        Me.LB_FullNames.TabStop = False
        Me.LB_FullNames.UseTabStops = False
        Me.LB_FullNames.Visible = False
        '
        'Panel_Custom
        '
        Me.Panel_Custom.Controls.Add(Me.CBNeighbourhood)
        Me.Panel_Custom.Controls.Add(Me.Label11)
        Me.Panel_Custom.Controls.Add(Me.DiscountPer)
        Me.Panel_Custom.Controls.Add(Me.Label12)
        Me.Panel_Custom.Controls.Add(Me.CBCompany)
        Me.Panel_Custom.Controls.Add(Me.Label13)
        Me.Panel_Custom.Controls.Add(Me.Label18)
        Me.Panel_Custom.Controls.Add(Me.Label19)
        Me.Panel_Custom.Controls.Add(Me.CBBirthdateMonth)
        Me.Panel_Custom.Controls.Add(Me.CBMarriedDateMonth)
        Me.Panel_Custom.Controls.Add(Me.CBBirthdateDay)
        Me.Panel_Custom.Controls.Add(Me.CBMarriedDateDay)
        Me.Panel_Custom.Controls.Add(Me.NUDAge)
        Me.Panel_Custom.Controls.Add(Me.Label21)
        Me.Panel_Custom.Controls.Add(Me.CourierCostTxt)
        Me.Panel_Custom.Controls.Add(Me.Label9)
        Me.Panel_Custom.Location = New System.Drawing.Point(3, 466)
        Me.Panel_Custom.Name = "Panel_Custom"
        Me.Panel_Custom.Size = New System.Drawing.Size(245, 195)
        Me.Panel_Custom.TabIndex = 724
        '
        'PanelStaff
        '
        Me.PanelStaff.Controls.Add(Me.CB_I_Insurance_Year)
        Me.PanelStaff.Controls.Add(Me.CB_I_Insurance_Day)
        Me.PanelStaff.Controls.Add(Me.CB_I_Insurance_Month)
        Me.PanelStaff.Controls.Add(Me.CB_I_Word_Year)
        Me.PanelStaff.Controls.Add(Me.CB_I_Word_Day)
        Me.PanelStaff.Controls.Add(Me.CB_I_Word_Month)
        Me.PanelStaff.Controls.Add(Me.Label30)
        Me.PanelStaff.Controls.Add(Me.Label41)
        Me.PanelStaff.Location = New System.Drawing.Point(28, 661)
        Me.PanelStaff.Name = "PanelStaff"
        Me.PanelStaff.Size = New System.Drawing.Size(220, 63)
        Me.PanelStaff.TabIndex = 725
        '
        'Txt_Email
        '
        Me.Txt_Email.Font = New System.Drawing.Font("Shabnam FD", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Email.Location = New System.Drawing.Point(108, 437)
        Me.Txt_Email.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Email.MaxLength = 50
        Me.Txt_Email.Name = "Txt_Email"
        Me.Txt_Email.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Email.Size = New System.Drawing.Size(137, 27)
        Me.Txt_Email.TabIndex = 52
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Shabnam FD", 12.0!)
        Me.Label26.Location = New System.Drawing.Point(12, 438)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(95, 24)
        Me.Label26.TabIndex = 727
        Me.Label26.Text = "آدرس ایمیل"
        '
        'CBProvince
        '
        Me.CBProvince.FormattingEnabled = True
        Me.CBProvince.Location = New System.Drawing.Point(108, 304)
        Me.CBProvince.Name = "CBProvince"
        Me.CBProvince.Size = New System.Drawing.Size(137, 32)
        Me.CBProvince.TabIndex = 728
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label27.Location = New System.Drawing.Point(66, 307)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 24)
        Me.Label27.TabIndex = 729
        Me.Label27.Text = "استان"
        '
        'Panel_Family
        '
        Me.Panel_Family.Controls.Add(Me.CBMarried)
        Me.Panel_Family.Controls.Add(Me.CBSex)
        Me.Panel_Family.Controls.Add(Me.CBInfant)
        Me.Panel_Family.Controls.Add(Me.CBChild)
        Me.Panel_Family.Location = New System.Drawing.Point(270, 324)
        Me.Panel_Family.Name = "Panel_Family"
        Me.Panel_Family.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel_Family.Size = New System.Drawing.Size(237, 99)
        Me.Panel_Family.TabIndex = 724
        '
        'RB_Natural
        '
        Me.RB_Natural.AutoSize = True
        Me.RB_Natural.Location = New System.Drawing.Point(108, 2)
        Me.RB_Natural.Name = "RB_Natural"
        Me.RB_Natural.Size = New System.Drawing.Size(61, 28)
        Me.RB_Natural.TabIndex = 731
        Me.RB_Natural.TabStop = True
        Me.RB_Natural.Text = "حقیقی"
        Me.RB_Natural.UseVisualStyleBackColor = True
        '
        'RB_Legal
        '
        Me.RB_Legal.AutoSize = True
        Me.RB_Legal.Location = New System.Drawing.Point(184, 2)
        Me.RB_Legal.Name = "RB_Legal"
        Me.RB_Legal.Size = New System.Drawing.Size(61, 28)
        Me.RB_Legal.TabIndex = 732
        Me.RB_Legal.TabStop = True
        Me.RB_Legal.Text = "حقوقی"
        Me.RB_Legal.UseVisualStyleBackColor = True
        '
        'CB_PSP
        '
        Me.CB_PSP.AutoSize = True
        Me.CB_PSP.Location = New System.Drawing.Point(108, 275)
        Me.CB_PSP.Name = "CB_PSP"
        Me.CB_PSP.Size = New System.Drawing.Size(106, 28)
        Me.CB_PSP.TabIndex = 733
        Me.CB_PSP.Text = "سرپرست است"
        Me.CB_PSP.UseVisualStyleBackColor = True
        Me.CB_PSP.Visible = False
        '
        'AddCustomer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(513, 729)
        Me.Controls.Add(Me.LB_FullNames)
        Me.Controls.Add(Me.CB_PSP)
        Me.Controls.Add(Me.DescriptionTxt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CBProvince)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Txt_Email)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Txt_InsuranceCode)
        Me.Controls.Add(Me.PanelStaff)
        Me.Controls.Add(Me.Panel_Des)
        Me.Controls.Add(Me.FatherNameTxt)
        Me.Controls.Add(Me.Lb_FatherName)
        Me.Controls.Add(Me.Txt_SSN)
        Me.Controls.Add(Me.Lb_SSN)
        Me.Controls.Add(Me.Lb_InsuranceCode)
        Me.Controls.Add(Me.Txt_SSN_SN)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Txt_BirthCertificateIssuePlace)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.PostalCodeTxt)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.CustomerCodeTxt)
        Me.Controls.Add(Me.NationalIDTxt)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.DGVTels)
        Me.Controls.Add(Me.AddressTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PhoneTxt)
        Me.Controls.Add(Me.MobileTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FullNameTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel_Custom)
        Me.Controls.Add(Me.Panel_Family)
        Me.Controls.Add(Me.RB_Legal)
        Me.Controls.Add(Me.RB_Natural)
        Me.Font = New System.Drawing.Font("Shabnam FD", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddCustomer"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "مشتریان"
        CType(Me.DGVTels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiscountPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDAge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Des.ResumeLayout(False)
        Me.Panel_Des.PerformLayout()
        Me.Panel_Custom.ResumeLayout(False)
        Me.Panel_Custom.PerformLayout()
        Me.PanelStaff.ResumeLayout(False)
        Me.PanelStaff.PerformLayout()
        Me.Panel_Family.ResumeLayout(False)
        Me.Panel_Family.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
