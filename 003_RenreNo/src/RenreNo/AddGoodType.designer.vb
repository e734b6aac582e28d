Namespace RenreNo
Partial Class AddGoodType
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddGoodType))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.CBLayout = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBCategory = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ColorSelectButt = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBPrinterID = New System.Windows.Forms.ComboBox()
        Me.GoodTypeIDTxt = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Lb_TopicAr = New System.Windows.Forms.Label()
        Me.TopicArTxt = New System.Windows.Forms.TextBox()
        Me.Lb_TopicEn = New System.Windows.Forms.Label()
        Me.TopicEnTxt = New System.Windows.Forms.TextBox()
        Me.CBScoopActive = New System.Windows.Forms.CheckBox()
        Me.CBPrinterIDKiosk = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CBSecondary = New System.Windows.Forms.CheckBox()
        Me.NUDDiscountPer = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.NUDSpecialDiscountPer = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.CBSelectable = New System.Windows.Forms.CheckBox()
        Me.CBActiveNet = New System.Windows.Forms.CheckBox()
        Me.CBActiveKiosk = New System.Windows.Forms.CheckBox()
        Me.ButtSelectKiosk = New System.Windows.Forms.Button()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.MidPic = New System.Windows.Forms.PictureBox()
        Me.AttachM = New System.Windows.Forms.Button()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.CLB_Stores = New System.Windows.Forms.CheckedListBox()
        Me.DelM = New System.Windows.Forms.Button()
        Me.ButtPagesManagement = New System.Windows.Forms.Button()
        Me.ButtOfferManagement = New System.Windows.Forms.Button()
        Me.CLB_Settings = New System.Windows.Forms.CheckedListBox()
        Me.Txt_Msg = New System.Windows.Forms.TextBox()
        Me.Butt_AddFullName = New System.Windows.Forms.Button()
        Me.Butt_AddGoodTypeTopic = New System.Windows.Forms.Button()
        Me.Butt_AddAmount = New System.Windows.Forms.Button()
        Me.Butt_AddDate = New System.Windows.Forms.Button()
        Me.Butt_AddNumber = New System.Windows.Forms.Button()
        Me.Butt_AddMelliCode = New System.Windows.Forms.Button()
        Me.Butt_AddMobile = New System.Windows.Forms.Button()
        Me.Butt_AddFatherName = New System.Windows.Forms.Button()
        Me.Butt_AddImmitation = New System.Windows.Forms.Button()
        Me.Butt_AddTopic = New System.Windows.Forms.Button()
        Me.Butt_AddOrderNumber = New System.Windows.Forms.Button()
        Me.Butt_AddCenterName = New System.Windows.Forms.Button()
        Me.GifPic = New System.Windows.Forms.PictureBox()
        Me.DelGif = New System.Windows.Forms.Button()
        Me.AttachGif = New System.Windows.Forms.Button()
        Me.Butt_AddKioskName = New System.Windows.Forms.Button()
        Me.Butt_ReffNum = New System.Windows.Forms.Button()
        Me.Butt_CardNo = New System.Windows.Forms.Button()
        Me.Butt_Bespoken = New System.Windows.Forms.Button()
        Me.Butt_OfferNumber = New System.Windows.Forms.Button()
        CType(Me.NUDDiscountPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDSpecialDiscountPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MidPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GifPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(55, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "عنوان:"
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.TopicTxt.Location = New System.Drawing.Point(110, 7)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicTxt.MaxLength = 50
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(137, 31)
        Me.TopicTxt.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 454)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 24)
        Me.Label10.TabIndex = 393
        Me.Label10.Text = "تصاویر:"
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBActive.Location = New System.Drawing.Point(72, 294)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBActive.Size = New System.Drawing.Size(55, 28)
        Me.CBActive.TabIndex = 10
        Me.CBActive.Text = "فعال"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'CBLayout
        '
        Me.CBLayout.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.CBLayout.FormattingEnabled = True
        Me.CBLayout.Location = New System.Drawing.Point(110, 109)
        Me.CBLayout.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBLayout.Name = "CBLayout"
        Me.CBLayout.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBLayout.Size = New System.Drawing.Size(137, 32)
        Me.CBLayout.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(45, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 24)
        Me.Label1.TabIndex = 411
        Me.Label1.Text = "پوسته نمایش:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(243, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 20)
        Me.Label16.TabIndex = 435
        Me.Label16.Text = "*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(243, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 20)
        Me.Label3.TabIndex = 436
        Me.Label3.Text = "*"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(89, 458)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 20)
        Me.Label4.TabIndex = 437
        Me.Label4.Text = "*"
        '
        'CBCategory
        '
        Me.CBCategory.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.CBCategory.FormattingEnabled = True
        Me.CBCategory.Location = New System.Drawing.Point(110, 145)
        Me.CBCategory.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBCategory.Name = "CBCategory"
        Me.CBCategory.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBCategory.Size = New System.Drawing.Size(137, 32)
        Me.CBCategory.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(82, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 24)
        Me.Label5.TabIndex = 439
        Me.Label5.Text = "گروه:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(243, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 20)
        Me.Label6.TabIndex = 440
        Me.Label6.Text = "*"
        '
        'ColorSelectButt
        '
        Me.ColorSelectButt.BackColor = System.Drawing.Color.Silver
        Me.ColorSelectButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ColorSelectButt.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ColorSelectButt.FlatAppearance.BorderSize = 0
        Me.ColorSelectButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ColorSelectButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ColorSelectButt.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ColorSelectButt.ForeColor = System.Drawing.Color.Black
        Me.ColorSelectButt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ColorSelectButt.Location = New System.Drawing.Point(220, 562)
        Me.ColorSelectButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ColorSelectButt.Name = "ColorSelectButt"
        Me.ColorSelectButt.Size = New System.Drawing.Size(110, 39)
        Me.ColorSelectButt.TabIndex = 20
        Me.ColorSelectButt.Text = "انتخاب رنگ"
        Me.ColorSelectButt.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label7.Location = New System.Drawing.Point(69, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 24)
        Me.Label7.TabIndex = 444
        Me.Label7.Text = "چاپگر:"
        '
        'CBPrinterID
        '
        Me.CBPrinterID.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.CBPrinterID.FormattingEnabled = True
        Me.CBPrinterID.Location = New System.Drawing.Point(110, 181)
        Me.CBPrinterID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBPrinterID.Name = "CBPrinterID"
        Me.CBPrinterID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBPrinterID.Size = New System.Drawing.Size(137, 32)
        Me.CBPrinterID.TabIndex = 6
        '
        'GoodTypeIDTxt
        '
        Me.GoodTypeIDTxt.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.GoodTypeIDTxt.Location = New System.Drawing.Point(248, 482)
        Me.GoodTypeIDTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GoodTypeIDTxt.MaxLength = 50
        Me.GoodTypeIDTxt.Name = "GoodTypeIDTxt"
        Me.GoodTypeIDTxt.Size = New System.Drawing.Size(46, 31)
        Me.GoodTypeIDTxt.TabIndex = 17
        Me.GoodTypeIDTxt.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label31.Location = New System.Drawing.Point(72, 414)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 24)
        Me.Label31.TabIndex = 475
        Me.Label31.Text = "مقام:"
        '
        'Lb_TopicAr
        '
        Me.Lb_TopicAr.AutoSize = True
        Me.Lb_TopicAr.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TopicAr.Location = New System.Drawing.Point(56, 78)
        Me.Lb_TopicAr.Name = "Lb_TopicAr"
        Me.Lb_TopicAr.Size = New System.Drawing.Size(55, 24)
        Me.Lb_TopicAr.TabIndex = 480
        Me.Lb_TopicAr.Text = "عنوان ع:"
        '
        'TopicArTxt
        '
        Me.TopicArTxt.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.TopicArTxt.Location = New System.Drawing.Point(110, 75)
        Me.TopicArTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicArTxt.MaxLength = 50
        Me.TopicArTxt.Name = "TopicArTxt"
        Me.TopicArTxt.Size = New System.Drawing.Size(137, 31)
        Me.TopicArTxt.TabIndex = 3
        '
        'Lb_TopicEn
        '
        Me.Lb_TopicEn.AutoSize = True
        Me.Lb_TopicEn.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TopicEn.Location = New System.Drawing.Point(41, 44)
        Me.Lb_TopicEn.Name = "Lb_TopicEn"
        Me.Lb_TopicEn.Size = New System.Drawing.Size(70, 24)
        Me.Lb_TopicEn.TabIndex = 479
        Me.Lb_TopicEn.Text = "عنوان انگ.:"
        '
        'TopicEnTxt
        '
        Me.TopicEnTxt.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.TopicEnTxt.Location = New System.Drawing.Point(110, 41)
        Me.TopicEnTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicEnTxt.MaxLength = 50
        Me.TopicEnTxt.Name = "TopicEnTxt"
        Me.TopicEnTxt.Size = New System.Drawing.Size(137, 31)
        Me.TopicEnTxt.TabIndex = 2
        '
        'CBScoopActive
        '
        Me.CBScoopActive.AutoSize = True
        Me.CBScoopActive.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.CBScoopActive.Location = New System.Drawing.Point(133, 293)
        Me.CBScoopActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBScoopActive.Name = "CBScoopActive"
        Me.CBScoopActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBScoopActive.Size = New System.Drawing.Size(54, 28)
        Me.CBScoopActive.TabIndex = 11
        Me.CBScoopActive.Text = "اسکوپ"
        Me.CBScoopActive.UseVisualStyleBackColor = True
        '
        'CBPrinterIDKiosk
        '
        Me.CBPrinterIDKiosk.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.CBPrinterIDKiosk.FormattingEnabled = True
        Me.CBPrinterIDKiosk.Location = New System.Drawing.Point(110, 217)
        Me.CBPrinterIDKiosk.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBPrinterIDKiosk.Name = "CBPrinterIDKiosk"
        Me.CBPrinterIDKiosk.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBPrinterIDKiosk.Size = New System.Drawing.Size(137, 32)
        Me.CBPrinterIDKiosk.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label8.Location = New System.Drawing.Point(26, 220)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 24)
        Me.Label8.TabIndex = 482
        Me.Label8.Text = "چاپگر کیوسک:"
        '
        'CBSecondary
        '
        Me.CBSecondary.AutoSize = True
        Me.CBSecondary.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.CBSecondary.Location = New System.Drawing.Point(189, 293)
        Me.CBSecondary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBSecondary.Name = "CBSecondary"
        Me.CBSecondary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBSecondary.Size = New System.Drawing.Size(58, 28)
        Me.CBSecondary.TabIndex = 12
        Me.CBSecondary.Text = "جانبی"
        Me.CBSecondary.UseVisualStyleBackColor = True
        '
        'NUDDiscountPer
        '
        Me.NUDDiscountPer.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.NUDDiscountPer.Location = New System.Drawing.Point(110, 254)
        Me.NUDDiscountPer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDDiscountPer.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUDDiscountPer.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDDiscountPer.Name = "NUDDiscountPer"
        Me.NUDDiscountPer.Size = New System.Drawing.Size(49, 31)
        Me.NUDDiscountPer.TabIndex = 8
        Me.NUDDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUDDiscountPer.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label32.Location = New System.Drawing.Point(64, 256)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(47, 24)
        Me.Label32.TabIndex = 486
        Me.Label32.Text = "تخفیف:"
        '
        'NUDSpecialDiscountPer
        '
        Me.NUDSpecialDiscountPer.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.NUDSpecialDiscountPer.Location = New System.Drawing.Point(198, 254)
        Me.NUDSpecialDiscountPer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDSpecialDiscountPer.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUDSpecialDiscountPer.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDSpecialDiscountPer.Name = "NUDSpecialDiscountPer"
        Me.NUDSpecialDiscountPer.Size = New System.Drawing.Size(49, 31)
        Me.NUDSpecialDiscountPer.TabIndex = 9
        Me.NUDSpecialDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUDSpecialDiscountPer.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.Label9.Location = New System.Drawing.Point(165, 256)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 24)
        Me.Label9.TabIndex = 488
        Me.Label9.Text = "ویژه:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Nazanin", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label28.Location = New System.Drawing.Point(243, 253)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 29)
        Me.Label28.TabIndex = 489
        Me.Label28.Text = "%"
        '
        'CBSelectable
        '
        Me.CBSelectable.AutoSize = True
        Me.CBSelectable.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.CBSelectable.Location = New System.Drawing.Point(36, 381)
        Me.CBSelectable.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBSelectable.Name = "CBSelectable"
        Me.CBSelectable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBSelectable.Size = New System.Drawing.Size(91, 28)
        Me.CBSelectable.TabIndex = 15
        Me.CBSelectable.Text = "قابل انتخاب"
        Me.CBSelectable.UseVisualStyleBackColor = True
        '
        'CBActiveNet
        '
        Me.CBActiveNet.AutoSize = True
        Me.CBActiveNet.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBActiveNet.Location = New System.Drawing.Point(53, 323)
        Me.CBActiveNet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActiveNet.Name = "CBActiveNet"
        Me.CBActiveNet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBActiveNet.Size = New System.Drawing.Size(74, 28)
        Me.CBActiveNet.TabIndex = 492
        Me.CBActiveNet.Text = "فعال نت"
        Me.CBActiveNet.UseVisualStyleBackColor = True
        '
        'CBActiveKiosk
        '
        Me.CBActiveKiosk.AutoSize = True
        Me.CBActiveKiosk.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBActiveKiosk.Location = New System.Drawing.Point(29, 353)
        Me.CBActiveKiosk.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActiveKiosk.Name = "CBActiveKiosk"
        Me.CBActiveKiosk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBActiveKiosk.Size = New System.Drawing.Size(98, 28)
        Me.CBActiveKiosk.TabIndex = 494
        Me.CBActiveKiosk.Text = "فعال کیوسک"
        Me.CBActiveKiosk.UseVisualStyleBackColor = True
        '
        'ButtSelectKiosk
        '
        Me.ButtSelectKiosk.BackColor = System.Drawing.Color.Silver
        Me.ButtSelectKiosk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtSelectKiosk.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtSelectKiosk.FlatAppearance.BorderSize = 0
        Me.ButtSelectKiosk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtSelectKiosk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtSelectKiosk.Font = New System.Drawing.Font("Arial Unicode MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ButtSelectKiosk.ForeColor = System.Drawing.Color.Black
        Me.ButtSelectKiosk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtSelectKiosk.Location = New System.Drawing.Point(133, 347)
        Me.ButtSelectKiosk.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtSelectKiosk.Name = "ButtSelectKiosk"
        Me.ButtSelectKiosk.Size = New System.Drawing.Size(114, 29)
        Me.ButtSelectKiosk.TabIndex = 16
        Me.ButtSelectKiosk.Text = "انتخاب کیوسک"
        Me.ButtSelectKiosk.UseVisualStyleBackColor = False
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font("Arial Unicode MS", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(220, 606)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 447
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'MidPic
        '
        Me.MidPic.BackColor = System.Drawing.Color.DarkGray
        Me.MidPic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MidPic.Location = New System.Drawing.Point(4, 482)
        Me.MidPic.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MidPic.Name = "MidPic"
        Me.MidPic.Size = New System.Drawing.Size(121, 118)
        Me.MidPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MidPic.TabIndex = 392
        Me.MidPic.TabStop = False
        '
        'AttachM
        '
        Me.AttachM.BackColor = System.Drawing.Color.Transparent
        Me.AttachM.BackgroundImage = CType(resources.GetObject("AttachM.BackgroundImage"), System.Drawing.Image)
        Me.AttachM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AttachM.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.AttachM.FlatAppearance.BorderSize = 0
        Me.AttachM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.AttachM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.AttachM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AttachM.Font = New System.Drawing.Font("Nazanin", 13.0!)
        Me.AttachM.ForeColor = System.Drawing.Color.Black
        Me.AttachM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachM.Location = New System.Drawing.Point(128, 562)
        Me.AttachM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachM.Name = "AttachM"
        Me.AttachM.Size = New System.Drawing.Size(19, 31)
        Me.AttachM.TabIndex = 19
        Me.AttachM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachM.UseVisualStyleBackColor = False
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("Arial Unicode MS", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(23, 608)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(191, 41)
        Me.SaveButt.TabIndex = 21
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'CLB_Stores
        '
        Me.CLB_Stores.FormattingEnabled = True
        Me.CLB_Stores.Location = New System.Drawing.Point(110, 414)
        Me.CLB_Stores.Name = "CLB_Stores"
        Me.CLB_Stores.Size = New System.Drawing.Size(156, 61)
        Me.CLB_Stores.TabIndex = 500
        '
        'DelM
        '
        Me.DelM.BackColor = System.Drawing.Color.Transparent
        Me.DelM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DelM.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.DelM.FlatAppearance.BorderSize = 0
        Me.DelM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.DelM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.DelM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DelM.Font = New System.Drawing.Font("Nazanin", 13.0!)
        Me.DelM.ForeColor = System.Drawing.Color.Black
        Me.DelM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DelM.Location = New System.Drawing.Point(128, 524)
        Me.DelM.Name = "DelM"
        Me.DelM.Size = New System.Drawing.Size(19, 31)
        Me.DelM.TabIndex = 504
        Me.DelM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DelM.UseVisualStyleBackColor = False
        '
        'ButtPagesManagement
        '
        Me.ButtPagesManagement.BackColor = System.Drawing.Color.Silver
        Me.ButtPagesManagement.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtPagesManagement.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtPagesManagement.FlatAppearance.BorderSize = 0
        Me.ButtPagesManagement.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtPagesManagement.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtPagesManagement.Font = New System.Drawing.Font("Arial Unicode MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ButtPagesManagement.ForeColor = System.Drawing.Color.Black
        Me.ButtPagesManagement.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtPagesManagement.Location = New System.Drawing.Point(133, 319)
        Me.ButtPagesManagement.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtPagesManagement.Name = "ButtPagesManagement"
        Me.ButtPagesManagement.Size = New System.Drawing.Size(114, 29)
        Me.ButtPagesManagement.TabIndex = 505
        Me.ButtPagesManagement.Text = "مدیریت صفحات"
        Me.ButtPagesManagement.UseVisualStyleBackColor = False
        '
        'ButtOfferManagement
        '
        Me.ButtOfferManagement.BackColor = System.Drawing.Color.Silver
        Me.ButtOfferManagement.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtOfferManagement.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtOfferManagement.FlatAppearance.BorderSize = 0
        Me.ButtOfferManagement.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtOfferManagement.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtOfferManagement.Font = New System.Drawing.Font("Arial Unicode MS", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ButtOfferManagement.ForeColor = System.Drawing.Color.Black
        Me.ButtOfferManagement.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtOfferManagement.Location = New System.Drawing.Point(133, 378)
        Me.ButtOfferManagement.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtOfferManagement.Name = "ButtOfferManagement"
        Me.ButtOfferManagement.Size = New System.Drawing.Size(114, 29)
        Me.ButtOfferManagement.TabIndex = 506
        Me.ButtOfferManagement.Text = "مدیریت پیشنهادات"
        Me.ButtOfferManagement.UseVisualStyleBackColor = False
        '
        'CLB_Settings
        '
        Me.CLB_Settings.FormattingEnabled = True
        Me.CLB_Settings.Location = New System.Drawing.Point(220, 481)
        Me.CLB_Settings.Name = "CLB_Settings"
        Me.CLB_Settings.Size = New System.Drawing.Size(110, 80)
        Me.CLB_Settings.TabIndex = 507
        '
        'Txt_Msg
        '
        Me.Txt_Msg.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Msg.Location = New System.Drawing.Point(110, 146)
        Me.Txt_Msg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Msg.MaxLength = 2048
        Me.Txt_Msg.Multiline = True
        Me.Txt_Msg.Name = "Txt_Msg"
        Me.Txt_Msg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Msg.Size = New System.Drawing.Size(137, 103)
        Me.Txt_Msg.TabIndex = 508
        Me.Txt_Msg.Visible = False
        '
        'Butt_AddFullName
        '
        Me.Butt_AddFullName.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddFullName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddFullName.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddFullName.FlatAppearance.BorderSize = 0
        Me.Butt_AddFullName.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddFullName.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddFullName.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddFullName.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddFullName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddFullName.Location = New System.Drawing.Point(1, 172)
        Me.Butt_AddFullName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddFullName.Name = "Butt_AddFullName"
        Me.Butt_AddFullName.Size = New System.Drawing.Size(64, 27)
        Me.Butt_AddFullName.TabIndex = 509
        Me.Butt_AddFullName.Text = "افزودن نام کامل"
        Me.Butt_AddFullName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddFullName.UseVisualStyleBackColor = False
        Me.Butt_AddFullName.Visible = False
        '
        'Butt_AddGoodTypeTopic
        '
        Me.Butt_AddGoodTypeTopic.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddGoodTypeTopic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddGoodTypeTopic.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddGoodTypeTopic.FlatAppearance.BorderSize = 0
        Me.Butt_AddGoodTypeTopic.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddGoodTypeTopic.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddGoodTypeTopic.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddGoodTypeTopic.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddGoodTypeTopic.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddGoodTypeTopic.Location = New System.Drawing.Point(1, 199)
        Me.Butt_AddGoodTypeTopic.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddGoodTypeTopic.Name = "Butt_AddGoodTypeTopic"
        Me.Butt_AddGoodTypeTopic.Size = New System.Drawing.Size(64, 27)
        Me.Butt_AddGoodTypeTopic.TabIndex = 510
        Me.Butt_AddGoodTypeTopic.Text = "افزودن دسته بندی"
        Me.Butt_AddGoodTypeTopic.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddGoodTypeTopic.UseVisualStyleBackColor = False
        Me.Butt_AddGoodTypeTopic.Visible = False
        '
        'Butt_AddAmount
        '
        Me.Butt_AddAmount.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddAmount.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddAmount.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddAmount.FlatAppearance.BorderSize = 0
        Me.Butt_AddAmount.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddAmount.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddAmount.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddAmount.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddAmount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddAmount.Location = New System.Drawing.Point(1, 226)
        Me.Butt_AddAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddAmount.Name = "Butt_AddAmount"
        Me.Butt_AddAmount.Size = New System.Drawing.Size(64, 27)
        Me.Butt_AddAmount.TabIndex = 511
        Me.Butt_AddAmount.Text = "افزودن مقدار"
        Me.Butt_AddAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddAmount.UseVisualStyleBackColor = False
        Me.Butt_AddAmount.Visible = False
        '
        'Butt_AddDate
        '
        Me.Butt_AddDate.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddDate.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddDate.FlatAppearance.BorderSize = 0
        Me.Butt_AddDate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddDate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddDate.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddDate.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddDate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddDate.Location = New System.Drawing.Point(265, 85)
        Me.Butt_AddDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddDate.Name = "Butt_AddDate"
        Me.Butt_AddDate.Size = New System.Drawing.Size(65, 27)
        Me.Butt_AddDate.TabIndex = 512
        Me.Butt_AddDate.Text = "افزودن تاریخ"
        Me.Butt_AddDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddDate.UseVisualStyleBackColor = False
        Me.Butt_AddDate.Visible = False
        '
        'Butt_AddNumber
        '
        Me.Butt_AddNumber.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddNumber.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddNumber.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddNumber.FlatAppearance.BorderSize = 0
        Me.Butt_AddNumber.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddNumber.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddNumber.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddNumber.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddNumber.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddNumber.Location = New System.Drawing.Point(265, 111)
        Me.Butt_AddNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddNumber.Name = "Butt_AddNumber"
        Me.Butt_AddNumber.Size = New System.Drawing.Size(65, 27)
        Me.Butt_AddNumber.TabIndex = 513
        Me.Butt_AddNumber.Text = "افزودن شماره"
        Me.Butt_AddNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddNumber.UseVisualStyleBackColor = False
        Me.Butt_AddNumber.Visible = False
        '
        'Butt_AddMelliCode
        '
        Me.Butt_AddMelliCode.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddMelliCode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddMelliCode.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddMelliCode.FlatAppearance.BorderSize = 0
        Me.Butt_AddMelliCode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddMelliCode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddMelliCode.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddMelliCode.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddMelliCode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddMelliCode.Location = New System.Drawing.Point(265, 138)
        Me.Butt_AddMelliCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddMelliCode.Name = "Butt_AddMelliCode"
        Me.Butt_AddMelliCode.Size = New System.Drawing.Size(65, 28)
        Me.Butt_AddMelliCode.TabIndex = 514
        Me.Butt_AddMelliCode.Text = "افزودن کد ملی"
        Me.Butt_AddMelliCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddMelliCode.UseVisualStyleBackColor = False
        Me.Butt_AddMelliCode.Visible = False
        '
        'Butt_AddMobile
        '
        Me.Butt_AddMobile.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddMobile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddMobile.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddMobile.FlatAppearance.BorderSize = 0
        Me.Butt_AddMobile.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddMobile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddMobile.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddMobile.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddMobile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddMobile.Location = New System.Drawing.Point(265, 165)
        Me.Butt_AddMobile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddMobile.Name = "Butt_AddMobile"
        Me.Butt_AddMobile.Size = New System.Drawing.Size(65, 28)
        Me.Butt_AddMobile.TabIndex = 515
        Me.Butt_AddMobile.Text = "افزودن موبایل"
        Me.Butt_AddMobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddMobile.UseVisualStyleBackColor = False
        Me.Butt_AddMobile.Visible = False
        '
        'Butt_AddFatherName
        '
        Me.Butt_AddFatherName.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddFatherName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddFatherName.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddFatherName.FlatAppearance.BorderSize = 0
        Me.Butt_AddFatherName.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddFatherName.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddFatherName.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddFatherName.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddFatherName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddFatherName.Location = New System.Drawing.Point(265, 191)
        Me.Butt_AddFatherName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddFatherName.Name = "Butt_AddFatherName"
        Me.Butt_AddFatherName.Size = New System.Drawing.Size(65, 28)
        Me.Butt_AddFatherName.TabIndex = 516
        Me.Butt_AddFatherName.Text = "افزودن نام پدر"
        Me.Butt_AddFatherName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddFatherName.UseVisualStyleBackColor = False
        Me.Butt_AddFatherName.Visible = False
        '
        'Butt_AddImmitation
        '
        Me.Butt_AddImmitation.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddImmitation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddImmitation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddImmitation.FlatAppearance.BorderSize = 0
        Me.Butt_AddImmitation.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddImmitation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddImmitation.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddImmitation.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddImmitation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddImmitation.Location = New System.Drawing.Point(265, 218)
        Me.Butt_AddImmitation.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddImmitation.Name = "Butt_AddImmitation"
        Me.Butt_AddImmitation.Size = New System.Drawing.Size(65, 28)
        Me.Butt_AddImmitation.TabIndex = 517
        Me.Butt_AddImmitation.Text = "افزودن تقلبی"
        Me.Butt_AddImmitation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddImmitation.UseVisualStyleBackColor = False
        Me.Butt_AddImmitation.Visible = False
        '
        'Butt_AddTopic
        '
        Me.Butt_AddTopic.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddTopic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddTopic.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddTopic.FlatAppearance.BorderSize = 0
        Me.Butt_AddTopic.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddTopic.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddTopic.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddTopic.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddTopic.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddTopic.Location = New System.Drawing.Point(265, 245)
        Me.Butt_AddTopic.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddTopic.Name = "Butt_AddTopic"
        Me.Butt_AddTopic.Size = New System.Drawing.Size(65, 28)
        Me.Butt_AddTopic.TabIndex = 518
        Me.Butt_AddTopic.Text = "افزودن عنوان"
        Me.Butt_AddTopic.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddTopic.UseVisualStyleBackColor = False
        Me.Butt_AddTopic.Visible = False
        '
        'Butt_AddOrderNumber
        '
        Me.Butt_AddOrderNumber.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddOrderNumber.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddOrderNumber.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddOrderNumber.FlatAppearance.BorderSize = 0
        Me.Butt_AddOrderNumber.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddOrderNumber.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddOrderNumber.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddOrderNumber.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddOrderNumber.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddOrderNumber.Location = New System.Drawing.Point(265, 58)
        Me.Butt_AddOrderNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddOrderNumber.Name = "Butt_AddOrderNumber"
        Me.Butt_AddOrderNumber.Size = New System.Drawing.Size(65, 27)
        Me.Butt_AddOrderNumber.TabIndex = 519
        Me.Butt_AddOrderNumber.Text = "افزودن شماره بلیط"
        Me.Butt_AddOrderNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddOrderNumber.UseVisualStyleBackColor = False
        Me.Butt_AddOrderNumber.Visible = False
        '
        'Butt_AddCenterName
        '
        Me.Butt_AddCenterName.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddCenterName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddCenterName.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddCenterName.FlatAppearance.BorderSize = 0
        Me.Butt_AddCenterName.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddCenterName.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddCenterName.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddCenterName.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddCenterName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddCenterName.Location = New System.Drawing.Point(1, 146)
        Me.Butt_AddCenterName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddCenterName.Name = "Butt_AddCenterName"
        Me.Butt_AddCenterName.Size = New System.Drawing.Size(69, 27)
        Me.Butt_AddCenterName.TabIndex = 520
        Me.Butt_AddCenterName.Text = "افزودن نام مرکز"
        Me.Butt_AddCenterName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddCenterName.UseVisualStyleBackColor = False
        Me.Butt_AddCenterName.Visible = False
        '
        'GifPic
        '
        Me.GifPic.BackColor = System.Drawing.Color.DarkGray
        Me.GifPic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GifPic.Location = New System.Drawing.Point(153, 481)
        Me.GifPic.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GifPic.Name = "GifPic"
        Me.GifPic.Size = New System.Drawing.Size(62, 74)
        Me.GifPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GifPic.TabIndex = 521
        Me.GifPic.TabStop = False
        '
        'DelGif
        '
        Me.DelGif.BackColor = System.Drawing.Color.Transparent
        Me.DelGif.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DelGif.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.DelGif.FlatAppearance.BorderSize = 0
        Me.DelGif.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.DelGif.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.DelGif.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DelGif.Font = New System.Drawing.Font("Nazanin", 13.0!)
        Me.DelGif.ForeColor = System.Drawing.Color.Black
        Me.DelGif.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DelGif.Location = New System.Drawing.Point(170, 560)
        Me.DelGif.Name = "DelGif"
        Me.DelGif.Size = New System.Drawing.Size(19, 31)
        Me.DelGif.TabIndex = 523
        Me.DelGif.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DelGif.UseVisualStyleBackColor = False
        '
        'AttachGif
        '
        Me.AttachGif.BackColor = System.Drawing.Color.Transparent
        Me.AttachGif.BackgroundImage = CType(resources.GetObject("AttachGif.BackgroundImage"), System.Drawing.Image)
        Me.AttachGif.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AttachGif.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.AttachGif.FlatAppearance.BorderSize = 0
        Me.AttachGif.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.AttachGif.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.AttachGif.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AttachGif.Font = New System.Drawing.Font("Nazanin", 13.0!)
        Me.AttachGif.ForeColor = System.Drawing.Color.Black
        Me.AttachGif.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachGif.Location = New System.Drawing.Point(195, 560)
        Me.AttachGif.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachGif.Name = "AttachGif"
        Me.AttachGif.Size = New System.Drawing.Size(19, 31)
        Me.AttachGif.TabIndex = 522
        Me.AttachGif.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachGif.UseVisualStyleBackColor = False
        '
        'Butt_AddKioskName
        '
        Me.Butt_AddKioskName.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddKioskName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddKioskName.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddKioskName.FlatAppearance.BorderSize = 0
        Me.Butt_AddKioskName.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddKioskName.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddKioskName.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddKioskName.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddKioskName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddKioskName.Location = New System.Drawing.Point(1, 253)
        Me.Butt_AddKioskName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddKioskName.Name = "Butt_AddKioskName"
        Me.Butt_AddKioskName.Size = New System.Drawing.Size(64, 27)
        Me.Butt_AddKioskName.TabIndex = 524
        Me.Butt_AddKioskName.Text = "افزودن نام کیوسک"
        Me.Butt_AddKioskName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddKioskName.UseVisualStyleBackColor = False
        Me.Butt_AddKioskName.Visible = False
        '
        'Butt_ReffNum
        '
        Me.Butt_ReffNum.BackColor = System.Drawing.Color.Silver
        Me.Butt_ReffNum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_ReffNum.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_ReffNum.FlatAppearance.BorderSize = 0
        Me.Butt_ReffNum.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_ReffNum.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_ReffNum.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_ReffNum.ForeColor = System.Drawing.Color.Black
        Me.Butt_ReffNum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_ReffNum.Location = New System.Drawing.Point(265, 272)
        Me.Butt_ReffNum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_ReffNum.Name = "Butt_ReffNum"
        Me.Butt_ReffNum.Size = New System.Drawing.Size(65, 28)
        Me.Butt_ReffNum.TabIndex = 525
        Me.Butt_ReffNum.Text = "افزودن شماره پیگیری"
        Me.Butt_ReffNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_ReffNum.UseVisualStyleBackColor = False
        Me.Butt_ReffNum.Visible = False
        '
        'Butt_CardNo
        '
        Me.Butt_CardNo.BackColor = System.Drawing.Color.Silver
        Me.Butt_CardNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_CardNo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_CardNo.FlatAppearance.BorderSize = 0
        Me.Butt_CardNo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_CardNo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_CardNo.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CardNo.ForeColor = System.Drawing.Color.Black
        Me.Butt_CardNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_CardNo.Location = New System.Drawing.Point(265, 298)
        Me.Butt_CardNo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_CardNo.Name = "Butt_CardNo"
        Me.Butt_CardNo.Size = New System.Drawing.Size(65, 28)
        Me.Butt_CardNo.TabIndex = 526
        Me.Butt_CardNo.Text = "افزودن شماره کارت"
        Me.Butt_CardNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_CardNo.UseVisualStyleBackColor = False
        Me.Butt_CardNo.Visible = False
        '
        'Butt_Bespoken
        '
        Me.Butt_Bespoken.BackColor = System.Drawing.Color.Silver
        Me.Butt_Bespoken.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_Bespoken.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_Bespoken.FlatAppearance.BorderSize = 0
        Me.Butt_Bespoken.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_Bespoken.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_Bespoken.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Bespoken.ForeColor = System.Drawing.Color.Black
        Me.Butt_Bespoken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_Bespoken.Location = New System.Drawing.Point(265, 326)
        Me.Butt_Bespoken.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_Bespoken.Name = "Butt_Bespoken"
        Me.Butt_Bespoken.Size = New System.Drawing.Size(65, 28)
        Me.Butt_Bespoken.TabIndex = 527
        Me.Butt_Bespoken.Text = "افزودن پیغام سفارشی"
        Me.Butt_Bespoken.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_Bespoken.UseVisualStyleBackColor = False
        Me.Butt_Bespoken.Visible = False
        '
        'Butt_OfferNumber
        '
        Me.Butt_OfferNumber.BackColor = System.Drawing.Color.Silver
        Me.Butt_OfferNumber.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_OfferNumber.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_OfferNumber.FlatAppearance.BorderSize = 0
        Me.Butt_OfferNumber.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_OfferNumber.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_OfferNumber.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_OfferNumber.ForeColor = System.Drawing.Color.Black
        Me.Butt_OfferNumber.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_OfferNumber.Location = New System.Drawing.Point(265, 353)
        Me.Butt_OfferNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_OfferNumber.Name = "Butt_OfferNumber"
        Me.Butt_OfferNumber.Size = New System.Drawing.Size(65, 28)
        Me.Butt_OfferNumber.TabIndex = 528
        Me.Butt_OfferNumber.Text = "افزودن شماره پیشنهاد"
        Me.Butt_OfferNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_OfferNumber.UseVisualStyleBackColor = False
        Me.Butt_OfferNumber.Visible = False
        '
        'AddGoodType
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(333, 654)
        Me.Controls.Add(Me.Butt_OfferNumber)
        Me.Controls.Add(Me.Butt_Bespoken)
        Me.Controls.Add(Me.Butt_CardNo)
        Me.Controls.Add(Me.Butt_ReffNum)
        Me.Controls.Add(Me.Butt_AddKioskName)
        Me.Controls.Add(Me.DelGif)
        Me.Controls.Add(Me.AttachGif)
        Me.Controls.Add(Me.GifPic)
        Me.Controls.Add(Me.Butt_AddCenterName)
        Me.Controls.Add(Me.Butt_AddOrderNumber)
        Me.Controls.Add(Me.Txt_Msg)
        Me.Controls.Add(Me.Butt_AddTopic)
        Me.Controls.Add(Me.Butt_AddImmitation)
        Me.Controls.Add(Me.Butt_AddFatherName)
        Me.Controls.Add(Me.Butt_AddMobile)
        Me.Controls.Add(Me.Butt_AddMelliCode)
        Me.Controls.Add(Me.Butt_AddNumber)
        Me.Controls.Add(Me.ButtOfferManagement)
        Me.Controls.Add(Me.ButtPagesManagement)
        Me.Controls.Add(Me.DelM)
        Me.Controls.Add(Me.CLB_Stores)
        Me.Controls.Add(Me.ButtSelectKiosk)
        Me.Controls.Add(Me.CBActiveKiosk)
        Me.Controls.Add(Me.CBActiveNet)
        Me.Controls.Add(Me.CBSelectable)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.NUDSpecialDiscountPer)
        Me.Controls.Add(Me.NUDDiscountPer)
        Me.Controls.Add(Me.CBSecondary)
        Me.Controls.Add(Me.CBPrinterIDKiosk)
        Me.Controls.Add(Me.CBScoopActive)
        Me.Controls.Add(Me.TopicArTxt)
        Me.Controls.Add(Me.TopicEnTxt)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.GoodTypeIDTxt)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.CBPrinterID)
        Me.Controls.Add(Me.ColorSelectButt)
        Me.Controls.Add(Me.CBCategory)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CBLayout)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.MidPic)
        Me.Controls.Add(Me.AttachM)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Lb_TopicAr)
        Me.Controls.Add(Me.Lb_TopicEn)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.CLB_Settings)
        Me.Controls.Add(Me.Butt_AddFullName)
        Me.Controls.Add(Me.Butt_AddGoodTypeTopic)
        Me.Controls.Add(Me.Butt_AddAmount)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Butt_AddDate)
        Me.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddGoodType"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "افزودن دسته بندی جدید"
        CType(Me.NUDDiscountPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDSpecialDiscountPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MidPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GifPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
