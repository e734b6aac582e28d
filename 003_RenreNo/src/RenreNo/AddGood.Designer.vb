Namespace RenreNo
Partial Class AddGood
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddGood))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.CBGoodTypeID = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBBestSelling = New System.Windows.Forms.CheckBox()
        Me.CBProPosed = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BrandTxt = New System.Windows.Forms.TextBox()
        Me.CBLayOutID = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PriceTxt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SizeTypeIDVal = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CBActiveKiosk = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CBUnit = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BarcodeTxt = New System.Windows.Forms.TextBox()
        Me.Lb_TopicEn = New System.Windows.Forms.Label()
        Me.TopicEnTxt = New System.Windows.Forms.TextBox()
        Me.Lb_TopicAr = New System.Windows.Forms.Label()
        Me.TopicArTxt = New System.Windows.Forms.TextBox()
        Me.GoodIDTxt = New System.Windows.Forms.TextBox()
        Me.Butt_Bespoken = New System.Windows.Forms.Button()
        Me.Lb_Des = New System.Windows.Forms.Label()
        Me.DesTxt = New System.Windows.Forms.TextBox()
        Me.Lb_DesEn = New System.Windows.Forms.Label()
        Me.DesEnTxt = New System.Windows.Forms.TextBox()
        Me.Lb_DesAr = New System.Windows.Forms.Label()
        Me.DesArTxt = New System.Windows.Forms.TextBox()
        Me.CBSelecteble = New System.Windows.Forms.CheckBox()
        Me.NUDStoreKioskMinVal = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NUDSellingMaxVal = New System.Windows.Forms.NumericUpDown()
        Me.Lb_SellingMax = New System.Windows.Forms.Label()
        Me.NUDStoreMinVal = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.NUDPreparationTime = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TaxTxt = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.OldPriceTxt = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.NUDScoopNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.NUDSpecialDiscountPer = New System.Windows.Forms.NumericUpDown()
        Me.NUDDiscountPer = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Butt_Barcode = New System.Windows.Forms.Button()
        Me.CBActiveNet = New System.Windows.Forms.CheckBox()
        Me.DayofWeek7 = New System.Windows.Forms.Button()
        Me.DayofWeek6 = New System.Windows.Forms.Button()
        Me.DayofWeek5 = New System.Windows.Forms.Button()
        Me.DayofWeek4 = New System.Windows.Forms.Button()
        Me.DayofWeek3 = New System.Windows.Forms.Button()
        Me.DayofWeek2 = New System.Windows.Forms.Button()
        Me.DayofWeek1 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.PicL = New System.Windows.Forms.PictureBox()
        Me.AttachL = New System.Windows.Forms.Button()
        Me.PicM = New System.Windows.Forms.PictureBox()
        Me.AttachM = New System.Windows.Forms.Button()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.CBSerialize = New System.Windows.Forms.CheckBox()
        Me.CBShowBespoken = New System.Windows.Forms.CheckBox()
        Me.CLB_Stores = New System.Windows.Forms.CheckedListBox()
        Me.CLB_Printers = New System.Windows.Forms.CheckedListBox()
        Me.PriceKioskTxt = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DelM = New System.Windows.Forms.Button()
        Me.DelL = New System.Windows.Forms.Button()
        Me.Butt_Kiosk = New System.Windows.Forms.Button()
        Me.NUDSellingMinVal = New System.Windows.Forms.NumericUpDown()
        Me.Lb_SellingMin = New System.Windows.Forms.Label()
        CType(Me.SizeTypeIDVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDStoreKioskMinVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDSellingMaxVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDStoreMinVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDPreparationTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDScoopNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDSpecialDiscountPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDDiscountPer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDSellingMinVal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(34, 9)
        Me.Label2.Name = My.Resources.Text729
        Me.Label2.Size = New System.Drawing.Size(48, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = My.Resources.Text934
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.TopicTxt.Location = New System.Drawing.Point(85, 7)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicTxt.MaxLength = 100
        Me.TopicTxt.Name = My.Resources.Text737
        Me.TopicTxt.Size = New System.Drawing.Size(137, 31)
        Me.TopicTxt.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(373, 234)
        Me.Label10.Name = My.Resources.Text4040
        Me.Label10.Size = New System.Drawing.Size(71, 24)
        Me.Label10.TabIndex = 393
        Me.Label10.Text = My.Resources.Text935
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBActive.Location = New System.Drawing.Point(26, 495)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = My.Resources.Text4230
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 37
        Me.CBActive.Text = My.Resources.Text936
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'CBGoodTypeID
        '
        Me.CBGoodTypeID.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBGoodTypeID.FormattingEnabled = True
        Me.CBGoodTypeID.Location = New System.Drawing.Point(85, 109)
        Me.CBGoodTypeID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBGoodTypeID.Name = My.Resources.Text11049
        Me.CBGoodTypeID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBGoodTypeID.Size = New System.Drawing.Size(137, 32)
        Me.CBGoodTypeID.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label1.Location = New System.Drawing.Point(26, 112)
        Me.Label1.Name = My.Resources.Text9442
        Me.Label1.Size = New System.Drawing.Size(56, 24)
        Me.Label1.TabIndex = 411
        Me.Label1.Text = My.Resources.Text9537
        '
        'CBBestSelling
        '
        Me.CBBestSelling.AutoSize = True
        Me.CBBestSelling.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBBestSelling.Location = New System.Drawing.Point(26, 522)
        Me.CBBestSelling.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBBestSelling.Name = My.Resources.Text1102
        Me.CBBestSelling.Size = New System.Drawing.Size(68, 28)
        Me.CBBestSelling.TabIndex = 41
        Me.CBBestSelling.Text = My.Resources.Text6307
        Me.CBBestSelling.UseVisualStyleBackColor = True
        '
        'CBProPosed
        '
        Me.CBProPosed.AutoSize = True
        Me.CBProPosed.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBProPosed.Location = New System.Drawing.Point(185, 522)
        Me.CBProPosed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBProPosed.Name = My.Resources.Text3543
        Me.CBProPosed.Size = New System.Drawing.Size(78, 28)
        Me.CBProPosed.TabIndex = 43
        Me.CBProPosed.Text = My.Resources.Text937
        Me.CBProPosed.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(49, 300)
        Me.Label5.Name = My.Resources.Text1895
        Me.Label5.Size = New System.Drawing.Size(33, 24)
        Me.Label5.TabIndex = 421
        Me.Label5.Text = My.Resources.Text938
        '
        'BrandTxt
        '
        Me.BrandTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.BrandTxt.Location = New System.Drawing.Point(85, 297)
        Me.BrandTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BrandTxt.MaxLength = 20
        Me.BrandTxt.Name = My.Resources.Text1185
        Me.BrandTxt.Size = New System.Drawing.Size(137, 31)
        Me.BrandTxt.TabIndex = 19
        '
        'CBLayOutID
        '
        Me.CBLayOutID.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBLayOutID.FormattingEnabled = True
        Me.CBLayOutID.Location = New System.Drawing.Point(85, 145)
        Me.CBLayOutID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBLayOutID.Name = My.Resources.Text1107
        Me.CBLayOutID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBLayOutID.Size = New System.Drawing.Size(137, 32)
        Me.CBLayOutID.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label6.Location = New System.Drawing.Point(36, 148)
        Me.Label6.Name = My.Resources.Text1691
        Me.Label6.Size = New System.Drawing.Size(46, 24)
        Me.Label6.TabIndex = 423
        Me.Label6.Text = My.Resources.Text939
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label7.Location = New System.Drawing.Point(36, 183)
        Me.Label7.Name = My.Resources.Text1289
        Me.Label7.Size = New System.Drawing.Size(46, 24)
        Me.Label7.TabIndex = 425
        Me.Label7.Text = My.Resources.Text940
        '
        'PriceTxt
        '
        Me.PriceTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.PriceTxt.Location = New System.Drawing.Point(85, 227)
        Me.PriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PriceTxt.MaxLength = 20
        Me.PriceTxt.Name = My.Resources.Text2780
        Me.PriceTxt.Size = New System.Drawing.Size(77, 31)
        Me.PriceTxt.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label8.Location = New System.Drawing.Point(41, 230)
        Me.Label8.Name = My.Resources.Text904
        Me.Label8.Size = New System.Drawing.Size(41, 24)
        Me.Label8.TabIndex = 427
        Me.Label8.Text = My.Resources.Text941
        '
        'SizeTypeIDVal
        '
        Me.SizeTypeIDVal.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.SizeTypeIDVal.Location = New System.Drawing.Point(85, 331)
        Me.SizeTypeIDVal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SizeTypeIDVal.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.SizeTypeIDVal.Name = My.Resources.Text1110
        Me.SizeTypeIDVal.Size = New System.Drawing.Size(77, 31)
        Me.SizeTypeIDVal.TabIndex = 27
        Me.SizeTypeIDVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label9.Location = New System.Drawing.Point(25, 333)
        Me.Label9.Name = My.Resources.Text3043
        Me.Label9.Size = New System.Drawing.Size(57, 24)
        Me.Label9.TabIndex = 428
        Me.Label9.Text = My.Resources.Text942
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(225, 9)
        Me.Label11.Name = My.Resources.Text8844
        Me.Label11.Size = New System.Drawing.Size(26, 29)
        Me.Label11.TabIndex = 429
        Me.Label11.Text = My.Resources.Text2863
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(225, 112)
        Me.Label12.Name = My.Resources.Text3445
        Me.Label12.Size = New System.Drawing.Size(26, 29)
        Me.Label12.TabIndex = 430
        Me.Label12.Text = My.Resources.Text2863
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(225, 148)
        Me.Label13.Name = My.Resources.Text3646
        Me.Label13.Size = New System.Drawing.Size(26, 29)
        Me.Label13.TabIndex = 431
        Me.Label13.Text = My.Resources.Text2863
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(225, 183)
        Me.Label14.Name = My.Resources.Text3724
        Me.Label14.Size = New System.Drawing.Size(26, 29)
        Me.Label14.TabIndex = 432
        Me.Label14.Text = My.Resources.Text2863
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(160, 229)
        Me.Label15.Name = My.Resources.Text3787
        Me.Label15.Size = New System.Drawing.Size(26, 29)
        Me.Label15.TabIndex = 433
        Me.Label15.Text = My.Resources.Text2863
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(439, 232)
        Me.Label16.Name = My.Resources.Text3488
        Me.Label16.Size = New System.Drawing.Size(26, 29)
        Me.Label16.TabIndex = 434
        Me.Label16.Text = My.Resources.Text2863
        '
        'CBActiveKiosk
        '
        Me.CBActiveKiosk.AutoSize = True
        Me.CBActiveKiosk.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBActiveKiosk.Location = New System.Drawing.Point(90, 495)
        Me.CBActiveKiosk.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActiveKiosk.Name = My.Resources.Text8267
        Me.CBActiveKiosk.Size = New System.Drawing.Size(95, 28)
        Me.CBActiveKiosk.TabIndex = 38
        Me.CBActiveKiosk.Text = My.Resources.Text943
        Me.CBActiveKiosk.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(309, 230)
        Me.Label3.Name = My.Resources.Text4097
        Me.Label3.Size = New System.Drawing.Size(32, 24)
        Me.Label3.TabIndex = 439
        Me.Label3.Text = My.Resources.Text944
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label17.Location = New System.Drawing.Point(505, 236)
        Me.Label17.Name = My.Resources.Text5727
        Me.Label17.Size = New System.Drawing.Size(102, 24)
        Me.Label17.TabIndex = 442
        Me.Label17.Text = My.Resources.Text477
        '
        'CBUnit
        '
        Me.CBUnit.Font = New System.Drawing.Font(My.Resources.Text9, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBUnit.FormattingEnabled = True
        Me.CBUnit.Location = New System.Drawing.Point(85, 365)
        Me.CBUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBUnit.Name = My.Resources.Text2658
        Me.CBUnit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBUnit.Size = New System.Drawing.Size(132, 28)
        Me.CBUnit.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label4.Location = New System.Drawing.Point(46, 368)
        Me.Label4.Name = My.Resources.Text7229
        Me.Label4.Size = New System.Drawing.Size(36, 24)
        Me.Label4.TabIndex = 444
        Me.Label4.Text = My.Resources.Text945
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label18.Location = New System.Drawing.Point(43, 468)
        Me.Label18.Name = My.Resources.Text9784
        Me.Label18.Size = New System.Drawing.Size(39, 24)
        Me.Label18.TabIndex = 446
        Me.Label18.Text = My.Resources.Text1924
        '
        'BarcodeTxt
        '
        Me.BarcodeTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.BarcodeTxt.Location = New System.Drawing.Point(85, 465)
        Me.BarcodeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BarcodeTxt.MaxLength = 30
        Me.BarcodeTxt.Name = My.Resources.Text9772
        Me.BarcodeTxt.Size = New System.Drawing.Size(137, 31)
        Me.BarcodeTxt.TabIndex = 36
        '
        'Lb_TopicEn
        '
        Me.Lb_TopicEn.AutoSize = True
        Me.Lb_TopicEn.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TopicEn.Location = New System.Drawing.Point(12, 44)
        Me.Lb_TopicEn.Name = My.Resources.Text3879
        Me.Lb_TopicEn.Size = New System.Drawing.Size(70, 24)
        Me.Lb_TopicEn.TabIndex = 448
        Me.Lb_TopicEn.Text = My.Resources.Text946
        '
        'TopicEnTxt
        '
        Me.TopicEnTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.TopicEnTxt.Location = New System.Drawing.Point(85, 41)
        Me.TopicEnTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicEnTxt.MaxLength = 50
        Me.TopicEnTxt.Name = My.Resources.Text3995
        Me.TopicEnTxt.Size = New System.Drawing.Size(137, 31)
        Me.TopicEnTxt.TabIndex = 3
        '
        'Lb_TopicAr
        '
        Me.Lb_TopicAr.AutoSize = True
        Me.Lb_TopicAr.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_TopicAr.Location = New System.Drawing.Point(27, 78)
        Me.Lb_TopicAr.Name = My.Resources.Text4071
        Me.Lb_TopicAr.Size = New System.Drawing.Size(55, 24)
        Me.Lb_TopicAr.TabIndex = 451
        Me.Lb_TopicAr.Text = My.Resources.Text517
        '
        'TopicArTxt
        '
        Me.TopicArTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.TopicArTxt.Location = New System.Drawing.Point(85, 75)
        Me.TopicArTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicArTxt.MaxLength = 50
        Me.TopicArTxt.Name = My.Resources.Text4107
        Me.TopicArTxt.Size = New System.Drawing.Size(137, 31)
        Me.TopicArTxt.TabIndex = 4
        '
        'GoodIDTxt
        '
        Me.GoodIDTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.GoodIDTxt.Location = New System.Drawing.Point(224, 41)
        Me.GoodIDTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GoodIDTxt.MaxLength = 50
        Me.GoodIDTxt.Name = My.Resources.Text4144
        Me.GoodIDTxt.Size = New System.Drawing.Size(117, 31)
        Me.GoodIDTxt.TabIndex = 30
        Me.GoodIDTxt.Visible = False
        '
        'Butt_Bespoken
        '
        Me.Butt_Bespoken.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Butt_Bespoken.Location = New System.Drawing.Point(630, 262)
        Me.Butt_Bespoken.Name = My.Resources.Text4178
        Me.Butt_Bespoken.Size = New System.Drawing.Size(67, 37)
        Me.Butt_Bespoken.TabIndex = 54
        Me.Butt_Bespoken.Text = My.Resources.Text4205
        Me.Butt_Bespoken.UseVisualStyleBackColor = True
        '
        'Lb_Des
        '
        Me.Lb_Des.AutoSize = True
        Me.Lb_Des.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Des.Location = New System.Drawing.Point(375, 16)
        Me.Lb_Des.Name = My.Resources.Text4218
        Me.Lb_Des.Size = New System.Drawing.Size(60, 24)
        Me.Lb_Des.TabIndex = 453
        Me.Lb_Des.Text = My.Resources.Text2273
        '
        'DesTxt
        '
        Me.DesTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.DesTxt.Location = New System.Drawing.Point(441, 13)
        Me.DesTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DesTxt.MaxLength = 500
        Me.DesTxt.Multiline = True
        Me.DesTxt.Name = My.Resources.Text4232
        Me.DesTxt.Size = New System.Drawing.Size(256, 60)
        Me.DesTxt.TabIndex = 56
        '
        'Lb_DesEn
        '
        Me.Lb_DesEn.AutoSize = True
        Me.Lb_DesEn.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_DesEn.Location = New System.Drawing.Point(331, 88)
        Me.Lb_DesEn.Name = My.Resources.Text4246
        Me.Lb_DesEn.Size = New System.Drawing.Size(104, 24)
        Me.Lb_DesEn.TabIndex = 455
        Me.Lb_DesEn.Text = My.Resources.Text947
        '
        'DesEnTxt
        '
        Me.DesEnTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.DesEnTxt.Location = New System.Drawing.Point(441, 85)
        Me.DesEnTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DesEnTxt.MaxLength = 500
        Me.DesEnTxt.Multiline = True
        Me.DesEnTxt.Name = My.Resources.Text4265
        Me.DesEnTxt.Size = New System.Drawing.Size(256, 60)
        Me.DesEnTxt.TabIndex = 57
        '
        'Lb_DesAr
        '
        Me.Lb_DesAr.AutoSize = True
        Me.Lb_DesAr.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_DesAr.Location = New System.Drawing.Point(346, 156)
        Me.Lb_DesAr.Name = My.Resources.Text4282
        Me.Lb_DesAr.Size = New System.Drawing.Size(89, 24)
        Me.Lb_DesAr.TabIndex = 457
        Me.Lb_DesAr.Text = My.Resources.Text948
        '
        'DesArTxt
        '
        Me.DesArTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.DesArTxt.Location = New System.Drawing.Point(441, 153)
        Me.DesArTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DesArTxt.MaxLength = 500
        Me.DesArTxt.Multiline = True
        Me.DesArTxt.Name = My.Resources.Text4298
        Me.DesArTxt.Size = New System.Drawing.Size(256, 60)
        Me.DesArTxt.TabIndex = 58
        '
        'CBSelecteble
        '
        Me.CBSelecteble.AutoSize = True
        Me.CBSelecteble.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBSelecteble.Location = New System.Drawing.Point(90, 522)
        Me.CBSelecteble.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBSelecteble.Name = My.Resources.Text1420
        Me.CBSelecteble.Size = New System.Drawing.Size(88, 28)
        Me.CBSelecteble.TabIndex = 42
        Me.CBSelecteble.Text = My.Resources.Text5732
        Me.CBSelecteble.UseVisualStyleBackColor = True
        '
        'NUDStoreKioskMinVal
        '
        Me.NUDStoreKioskMinVal.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.NUDStoreKioskMinVal.Location = New System.Drawing.Point(85, 399)
        Me.NUDStoreKioskMinVal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDStoreKioskMinVal.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NUDStoreKioskMinVal.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDStoreKioskMinVal.Name = My.Resources.Text4355
        Me.NUDStoreKioskMinVal.Size = New System.Drawing.Size(94, 31)
        Me.NUDStoreKioskMinVal.TabIndex = 32
        Me.NUDStoreKioskMinVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label24.Location = New System.Drawing.Point(-4, 401)
        Me.Label24.Name = My.Resources.Text7044
        Me.Label24.Size = New System.Drawing.Size(86, 24)
        Me.Label24.TabIndex = 460
        Me.Label24.Text = My.Resources.Text4369
        '
        'NUDSellingMaxVal
        '
        Me.NUDSellingMaxVal.Font = New System.Drawing.Font(My.Resources.Text5164, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUDSellingMaxVal.Location = New System.Drawing.Point(277, 399)
        Me.NUDSellingMaxVal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDSellingMaxVal.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NUDSellingMaxVal.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDSellingMaxVal.Name = My.Resources.Text4376
        Me.NUDSellingMaxVal.Size = New System.Drawing.Size(79, 27)
        Me.NUDSellingMaxVal.TabIndex = 33
        Me.NUDSellingMaxVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_SellingMax
        '
        Me.Lb_SellingMax.AutoSize = True
        Me.Lb_SellingMax.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Lb_SellingMax.Location = New System.Drawing.Point(209, 401)
        Me.Lb_SellingMax.Name = My.Resources.Text4400
        Me.Lb_SellingMax.Size = New System.Drawing.Size(71, 24)
        Me.Lb_SellingMax.TabIndex = 462
        Me.Lb_SellingMax.Text = My.Resources.Text3202
        '
        'NUDStoreMinVal
        '
        Me.NUDStoreMinVal.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.NUDStoreMinVal.Location = New System.Drawing.Point(85, 432)
        Me.NUDStoreMinVal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDStoreMinVal.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NUDStoreMinVal.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDStoreMinVal.Name = My.Resources.Text4406
        Me.NUDStoreMinVal.Size = New System.Drawing.Size(94, 31)
        Me.NUDStoreMinVal.TabIndex = 34
        Me.NUDStoreMinVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label26.Location = New System.Drawing.Point(16, 434)
        Me.Label26.Name = My.Resources.Text7125
        Me.Label26.Size = New System.Drawing.Size(66, 24)
        Me.Label26.TabIndex = 464
        Me.Label26.Text = My.Resources.Text949
        '
        'NUDPreparationTime
        '
        Me.NUDPreparationTime.Font = New System.Drawing.Font(My.Resources.Text5164, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUDPreparationTime.Location = New System.Drawing.Point(302, 331)
        Me.NUDPreparationTime.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDPreparationTime.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUDPreparationTime.Name = My.Resources.Text5594
        Me.NUDPreparationTime.Size = New System.Drawing.Size(54, 27)
        Me.NUDPreparationTime.TabIndex = 28
        Me.NUDPreparationTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label27.Location = New System.Drawing.Point(168, 333)
        Me.Label27.Name = My.Resources.Text5216
        Me.Label27.Size = New System.Drawing.Size(136, 24)
        Me.Label27.TabIndex = 466
        Me.Label27.Text = My.Resources.Text4433
        '
        'TaxTxt
        '
        Me.TaxTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.TaxTxt.Location = New System.Drawing.Point(85, 262)
        Me.TaxTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TaxTxt.MaxLength = 5
        Me.TaxTxt.Name = My.Resources.Text6644
        Me.TaxTxt.Size = New System.Drawing.Size(61, 31)
        Me.TaxTxt.TabIndex = 16
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label29.Location = New System.Drawing.Point(11, 265)
        Me.Label29.Name = My.Resources.Text5908
        Me.Label29.Size = New System.Drawing.Size(71, 24)
        Me.Label29.TabIndex = 468
        Me.Label29.Text = My.Resources.Text4468
        '
        'OldPriceTxt
        '
        Me.OldPriceTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.OldPriceTxt.Location = New System.Drawing.Point(224, 227)
        Me.OldPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OldPriceTxt.MaxLength = 20
        Me.OldPriceTxt.Name = My.Resources.Text971
        Me.OldPriceTxt.Size = New System.Drawing.Size(77, 31)
        Me.OldPriceTxt.TabIndex = 15
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label30.Location = New System.Drawing.Point(189, 230)
        Me.Label30.Name = My.Resources.Text5940
        Me.Label30.Size = New System.Drawing.Size(37, 24)
        Me.Label30.TabIndex = 471
        Me.Label30.Text = My.Resources.Text4487
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label31.Location = New System.Drawing.Point(194, 435)
        Me.Label31.Name = My.Resources.Text10103
        Me.Label31.Size = New System.Drawing.Size(32, 24)
        Me.Label31.TabIndex = 473
        Me.Label31.Text = My.Resources.Text4498
        '
        'NUDScoopNumber
        '
        Me.NUDScoopNumber.Font = New System.Drawing.Font(My.Resources.Text5164, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUDScoopNumber.Location = New System.Drawing.Point(302, 298)
        Me.NUDScoopNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDScoopNumber.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NUDScoopNumber.Name = My.Resources.Text4511
        Me.NUDScoopNumber.Size = New System.Drawing.Size(54, 27)
        Me.NUDScoopNumber.TabIndex = 20
        Me.NUDScoopNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label32.Location = New System.Drawing.Point(228, 300)
        Me.Label32.Name = My.Resources.Text10345
        Me.Label32.Size = New System.Drawing.Size(76, 24)
        Me.Label32.TabIndex = 475
        Me.Label32.Text = My.Resources.Text4540
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label28.Location = New System.Drawing.Point(140, 263)
        Me.Label28.Name = My.Resources.Text9470
        Me.Label28.Size = New System.Drawing.Size(24, 29)
        Me.Label28.TabIndex = 490
        Me.Label28.Text = My.Resources.Text4565
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label33.Location = New System.Drawing.Point(263, 265)
        Me.Label33.Name = My.Resources.Text9432
        Me.Label33.Size = New System.Drawing.Size(33, 24)
        Me.Label33.TabIndex = 494
        Me.Label33.Text = My.Resources.Text4568
        '
        'NUDSpecialDiscountPer
        '
        Me.NUDSpecialDiscountPer.Font = New System.Drawing.Font(My.Resources.Text5164, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUDSpecialDiscountPer.Location = New System.Drawing.Point(294, 263)
        Me.NUDSpecialDiscountPer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDSpecialDiscountPer.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUDSpecialDiscountPer.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDSpecialDiscountPer.Name = My.Resources.Text4579
        Me.NUDSpecialDiscountPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NUDSpecialDiscountPer.Size = New System.Drawing.Size(49, 27)
        Me.NUDSpecialDiscountPer.TabIndex = 18
        Me.NUDSpecialDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUDSpecialDiscountPer.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'NUDDiscountPer
        '
        Me.NUDDiscountPer.Font = New System.Drawing.Font(My.Resources.Text5164, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUDDiscountPer.Location = New System.Drawing.Point(214, 263)
        Me.NUDDiscountPer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDDiscountPer.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUDDiscountPer.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDDiscountPer.Name = My.Resources.Text4622
        Me.NUDDiscountPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NUDDiscountPer.Size = New System.Drawing.Size(49, 27)
        Me.NUDDiscountPer.TabIndex = 17
        Me.NUDDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUDDiscountPer.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label34.Location = New System.Drawing.Point(163, 266)
        Me.Label34.Name = My.Resources.Text6041
        Me.Label34.Size = New System.Drawing.Size(54, 24)
        Me.Label34.TabIndex = 492
        Me.Label34.Text = My.Resources.Text4635
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font(My.Resources.Text2835, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label35.Location = New System.Drawing.Point(339, 262)
        Me.Label35.Name = My.Resources.Text6364
        Me.Label35.Size = New System.Drawing.Size(24, 29)
        Me.Label35.TabIndex = 495
        Me.Label35.Text = My.Resources.Text4565
        '
        'Butt_Barcode
        '
        Me.Butt_Barcode.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Butt_Barcode.Location = New System.Drawing.Point(630, 298)
        Me.Butt_Barcode.Name = My.Resources.Text4666
        Me.Butt_Barcode.Size = New System.Drawing.Size(67, 37)
        Me.Butt_Barcode.TabIndex = 55
        Me.Butt_Barcode.Text = My.Resources.Text4691
        Me.Butt_Barcode.UseVisualStyleBackColor = True
        '
        'CBActiveNet
        '
        Me.CBActiveNet.AutoSize = True
        Me.CBActiveNet.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBActiveNet.Location = New System.Drawing.Point(185, 495)
        Me.CBActiveNet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActiveNet.Name = My.Resources.Text4706
        Me.CBActiveNet.Size = New System.Drawing.Size(71, 28)
        Me.CBActiveNet.TabIndex = 39
        Me.CBActiveNet.Text = My.Resources.Text4729
        Me.CBActiveNet.UseVisualStyleBackColor = True
        '
        'DayofWeek7
        '
        Me.DayofWeek7.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek7.Font = New System.Drawing.Font(My.Resources.Text9, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek7.Location = New System.Drawing.Point(317, 545)
        Me.DayofWeek7.Name = My.Resources.Text5472
        Me.DayofWeek7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek7.Size = New System.Drawing.Size(41, 24)
        Me.DayofWeek7.TabIndex = 51
        Me.DayofWeek7.TabStop = False
        Me.DayofWeek7.Text = My.Resources.Text5493
        Me.DayofWeek7.UseVisualStyleBackColor = False
        '
        'DayofWeek6
        '
        Me.DayofWeek6.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek6.Font = New System.Drawing.Font(My.Resources.Text9, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek6.Location = New System.Drawing.Point(277, 545)
        Me.DayofWeek6.Name = My.Resources.Text5502
        Me.DayofWeek6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek6.Size = New System.Drawing.Size(41, 24)
        Me.DayofWeek6.TabIndex = 50
        Me.DayofWeek6.TabStop = False
        Me.DayofWeek6.Text = My.Resources.Text5523
        Me.DayofWeek6.UseVisualStyleBackColor = False
        '
        'DayofWeek5
        '
        Me.DayofWeek5.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek5.Font = New System.Drawing.Font(My.Resources.Text9, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek5.Location = New System.Drawing.Point(237, 545)
        Me.DayofWeek5.Name = My.Resources.Text5534
        Me.DayofWeek5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek5.Size = New System.Drawing.Size(41, 24)
        Me.DayofWeek5.TabIndex = 49
        Me.DayofWeek5.TabStop = False
        Me.DayofWeek5.Text = My.Resources.Text5555
        Me.DayofWeek5.UseVisualStyleBackColor = False
        '
        'DayofWeek4
        '
        Me.DayofWeek4.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek4.Font = New System.Drawing.Font(My.Resources.Text9, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek4.Location = New System.Drawing.Point(197, 545)
        Me.DayofWeek4.Name = My.Resources.Text5566
        Me.DayofWeek4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek4.Size = New System.Drawing.Size(41, 24)
        Me.DayofWeek4.TabIndex = 48
        Me.DayofWeek4.TabStop = False
        Me.DayofWeek4.Text = My.Resources.Text5587
        Me.DayofWeek4.UseVisualStyleBackColor = False
        '
        'DayofWeek3
        '
        Me.DayofWeek3.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek3.Font = New System.Drawing.Font(My.Resources.Text9, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek3.Location = New System.Drawing.Point(157, 545)
        Me.DayofWeek3.Name = My.Resources.Text5598
        Me.DayofWeek3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek3.Size = New System.Drawing.Size(41, 24)
        Me.DayofWeek3.TabIndex = 47
        Me.DayofWeek3.TabStop = False
        Me.DayofWeek3.Text = My.Resources.Text5619
        Me.DayofWeek3.UseVisualStyleBackColor = False
        '
        'DayofWeek2
        '
        Me.DayofWeek2.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek2.Font = New System.Drawing.Font(My.Resources.Text9, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek2.Location = New System.Drawing.Point(117, 545)
        Me.DayofWeek2.Name = My.Resources.Text5630
        Me.DayofWeek2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek2.Size = New System.Drawing.Size(41, 24)
        Me.DayofWeek2.TabIndex = 46
        Me.DayofWeek2.TabStop = False
        Me.DayofWeek2.Text = My.Resources.Text5651
        Me.DayofWeek2.UseVisualStyleBackColor = False
        '
        'DayofWeek1
        '
        Me.DayofWeek1.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek1.Font = New System.Drawing.Font(My.Resources.Text9, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek1.Location = New System.Drawing.Point(77, 545)
        Me.DayofWeek1.Name = My.Resources.Text5662
        Me.DayofWeek1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek1.Size = New System.Drawing.Size(41, 24)
        Me.DayofWeek1.TabIndex = 45
        Me.DayofWeek1.TabStop = False
        Me.DayofWeek1.Text = My.Resources.Text5683
        Me.DayofWeek1.UseVisualStyleBackColor = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.SystemColors.Control
        Me.Label36.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label36.Location = New System.Drawing.Point(6, 544)
        Me.Label36.Name = My.Resources.Text6639
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label36.Size = New System.Drawing.Size(73, 24)
        Me.Label36.TabIndex = 498
        Me.Label36.Text = My.Resources.Text4770
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject(My.Resources.Text2879), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(My.Resources.Text9, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(362, 576)
        Me.VirtualKeyboardButt.Name = My.Resources.Text2950
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 476
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'PicL
        '
        Me.PicL.BackColor = System.Drawing.Color.DarkGray
        Me.PicL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicL.Location = New System.Drawing.Point(502, 262)
        Me.PicL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PicL.Name = My.Resources.Text4803
        Me.PicL.Size = New System.Drawing.Size(100, 109)
        Me.PicL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicL.TabIndex = 441
        Me.PicL.TabStop = False
        '
        'AttachL
        '
        Me.AttachL.BackColor = System.Drawing.Color.Transparent
        Me.AttachL.BackgroundImage = CType(resources.GetObject(My.Resources.Text4828), System.Drawing.Image)
        Me.AttachL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AttachL.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.AttachL.FlatAppearance.BorderSize = 0
        Me.AttachL.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.AttachL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.AttachL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AttachL.Font = New System.Drawing.Font(My.Resources.Text3085, 13.0!)
        Me.AttachL.ForeColor = System.Drawing.Color.Black
        Me.AttachL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachL.Location = New System.Drawing.Point(608, 343)
        Me.AttachL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachL.Name = My.Resources.Text4895
        Me.AttachL.Size = New System.Drawing.Size(19, 28)
        Me.AttachL.TabIndex = 53
        Me.AttachL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachL.UseVisualStyleBackColor = False
        '
        'PicM
        '
        Me.PicM.BackColor = System.Drawing.Color.DarkGray
        Me.PicM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicM.Location = New System.Drawing.Point(368, 262)
        Me.PicM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PicM.Name = My.Resources.Text2939
        Me.PicM.Size = New System.Drawing.Size(100, 109)
        Me.PicM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicM.TabIndex = 392
        Me.PicM.TabStop = False
        '
        'AttachM
        '
        Me.AttachM.BackColor = System.Drawing.Color.Transparent
        Me.AttachM.BackgroundImage = CType(resources.GetObject(My.Resources.Text395), System.Drawing.Image)
        Me.AttachM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AttachM.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.AttachM.FlatAppearance.BorderSize = 0
        Me.AttachM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.AttachM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.AttachM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AttachM.Font = New System.Drawing.Font(My.Resources.Text3085, 13.0!)
        Me.AttachM.ForeColor = System.Drawing.Color.Black
        Me.AttachM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachM.Location = New System.Drawing.Point(474, 343)
        Me.AttachM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachM.Name = My.Resources.Text3126
        Me.AttachM.Size = New System.Drawing.Size(19, 28)
        Me.AttachM.TabIndex = 52
        Me.AttachM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachM.UseVisualStyleBackColor = False
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = My.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(77, 576)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = My.Resources.Text2710
        Me.SaveButt.Size = New System.Drawing.Size(281, 43)
        Me.SaveButt.TabIndex = 59
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'CBSerialize
        '
        Me.CBSerialize.AutoSize = True
        Me.CBSerialize.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBSerialize.Location = New System.Drawing.Point(262, 495)
        Me.CBSerialize.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBSerialize.Name = My.Resources.Text4934
        Me.CBSerialize.Size = New System.Drawing.Size(60, 28)
        Me.CBSerialize.TabIndex = 40
        Me.CBSerialize.Text = My.Resources.Text6102
        Me.CBSerialize.UseVisualStyleBackColor = True
        '
        'CBShowBespoken
        '
        Me.CBShowBespoken.AutoSize = True
        Me.CBShowBespoken.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.CBShowBespoken.Location = New System.Drawing.Point(262, 522)
        Me.CBShowBespoken.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBShowBespoken.Name = My.Resources.Text4948
        Me.CBShowBespoken.Size = New System.Drawing.Size(106, 28)
        Me.CBShowBespoken.TabIndex = 44
        Me.CBShowBespoken.Text = My.Resources.Text4964
        Me.CBShowBespoken.UseVisualStyleBackColor = True
        '
        'CLB_Stores
        '
        Me.CLB_Stores.FormattingEnabled = True
        Me.CLB_Stores.Location = New System.Drawing.Point(224, 435)
        Me.CLB_Stores.Name = My.Resources.Text4994
        Me.CLB_Stores.Size = New System.Drawing.Size(132, 61)
        Me.CLB_Stores.TabIndex = 499
        '
        'CLB_Printers
        '
        Me.CLB_Printers.FormattingEnabled = True
        Me.CLB_Printers.Location = New System.Drawing.Point(85, 181)
        Me.CLB_Printers.Name = My.Resources.Text5015
        Me.CLB_Printers.Size = New System.Drawing.Size(137, 42)
        Me.CLB_Printers.TabIndex = 500
        '
        'PriceKioskTxt
        '
        Me.PriceKioskTxt.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.PriceKioskTxt.Location = New System.Drawing.Point(257, 188)
        Me.PriceKioskTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PriceKioskTxt.MaxLength = 20
        Me.PriceKioskTxt.Name = My.Resources.Text5028
        Me.PriceKioskTxt.Size = New System.Drawing.Size(77, 31)
        Me.PriceKioskTxt.TabIndex = 501
        Me.PriceKioskTxt.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Label37.Location = New System.Drawing.Point(250, 160)
        Me.Label37.Name = My.Resources.Text7576
        Me.Label37.Size = New System.Drawing.Size(84, 24)
        Me.Label37.TabIndex = 502
        Me.Label37.Text = My.Resources.Text5054
        Me.Label37.Visible = False
        '
        'DelM
        '
        Me.DelM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DelM.BackColor = System.Drawing.Color.Transparent
        Me.DelM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DelM.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.DelM.FlatAppearance.BorderSize = 0
        Me.DelM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.DelM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.DelM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DelM.Font = New System.Drawing.Font(My.Resources.Text3085, 13.0!)
        Me.DelM.ForeColor = System.Drawing.Color.Black
        Me.DelM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DelM.Location = New System.Drawing.Point(474, 307)
        Me.DelM.Name = My.Resources.Text5100
        Me.DelM.Size = New System.Drawing.Size(19, 29)
        Me.DelM.TabIndex = 503
        Me.DelM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DelM.UseVisualStyleBackColor = False
        '
        'DelL
        '
        Me.DelL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DelL.BackColor = System.Drawing.Color.Transparent
        Me.DelL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DelL.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.DelL.FlatAppearance.BorderSize = 0
        Me.DelL.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.DelL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.DelL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DelL.Font = New System.Drawing.Font(My.Resources.Text3085, 13.0!)
        Me.DelL.ForeColor = System.Drawing.Color.Black
        Me.DelL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DelL.Location = New System.Drawing.Point(608, 307)
        Me.DelL.Name = My.Resources.Text5109
        Me.DelL.Size = New System.Drawing.Size(19, 29)
        Me.DelL.TabIndex = 504
        Me.DelL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DelL.UseVisualStyleBackColor = False
        '
        'Butt_Kiosk
        '
        Me.Butt_Kiosk.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Butt_Kiosk.Location = New System.Drawing.Point(630, 334)
        Me.Butt_Kiosk.Name = My.Resources.Text5128
        Me.Butt_Kiosk.Size = New System.Drawing.Size(67, 37)
        Me.Butt_Kiosk.TabIndex = 505
        Me.Butt_Kiosk.Text = My.Resources.Text5153
        Me.Butt_Kiosk.UseVisualStyleBackColor = True
        '
        'NUDSellingMinVal
        '
        Me.NUDSellingMinVal.Font = New System.Drawing.Font(My.Resources.Text5164, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUDSellingMinVal.Location = New System.Drawing.Point(277, 366)
        Me.NUDSellingMinVal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NUDSellingMinVal.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NUDSellingMinVal.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NUDSellingMinVal.Name = My.Resources.Text5160
        Me.NUDSellingMinVal.Size = New System.Drawing.Size(79, 27)
        Me.NUDSellingMinVal.TabIndex = 506
        Me.NUDSellingMinVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lb_SellingMin
        '
        Me.Lb_SellingMin.AutoSize = True
        Me.Lb_SellingMin.Font = New System.Drawing.Font(My.Resources.Text9, 12.0!)
        Me.Lb_SellingMin.Location = New System.Drawing.Point(216, 368)
        Me.Lb_SellingMin.Name = My.Resources.Text5185
        Me.Lb_SellingMin.Size = New System.Drawing.Size(64, 24)
        Me.Lb_SellingMin.TabIndex = 507
        Me.Lb_SellingMin.Text = My.Resources.Text9774
        '
        'AddGood
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 625)
        Me.Controls.Add(Me.NUDSellingMinVal)
        Me.Controls.Add(Me.Butt_Kiosk)
        Me.Controls.Add(Me.DelL)
        Me.Controls.Add(Me.DelM)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.PriceKioskTxt)
        Me.Controls.Add(Me.CLB_Printers)
        Me.Controls.Add(Me.CLB_Stores)
        Me.Controls.Add(Me.CBSerialize)
        Me.Controls.Add(Me.DayofWeek7)
        Me.Controls.Add(Me.DayofWeek6)
        Me.Controls.Add(Me.DayofWeek5)
        Me.Controls.Add(Me.DayofWeek4)
        Me.Controls.Add(Me.DayofWeek3)
        Me.Controls.Add(Me.DayofWeek2)
        Me.Controls.Add(Me.DayofWeek1)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Butt_Barcode)
        Me.Controls.Add(Me.NUDSpecialDiscountPer)
        Me.Controls.Add(Me.NUDDiscountPer)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.NUDScoopNumber)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.OldPriceTxt)
        Me.Controls.Add(Me.TaxTxt)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.NUDPreparationTime)
        Me.Controls.Add(Me.NUDStoreMinVal)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.NUDSellingMaxVal)
        Me.Controls.Add(Me.NUDStoreKioskMinVal)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.CBSelecteble)
        Me.Controls.Add(Me.Lb_DesAr)
        Me.Controls.Add(Me.DesArTxt)
        Me.Controls.Add(Me.Lb_DesEn)
        Me.Controls.Add(Me.DesEnTxt)
        Me.Controls.Add(Me.Lb_Des)
        Me.Controls.Add(Me.DesTxt)
        Me.Controls.Add(Me.Butt_Bespoken)
        Me.Controls.Add(Me.GoodIDTxt)
        Me.Controls.Add(Me.Lb_TopicAr)
        Me.Controls.Add(Me.TopicArTxt)
        Me.Controls.Add(Me.Lb_TopicEn)
        Me.Controls.Add(Me.TopicEnTxt)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.BarcodeTxt)
        Me.Controls.Add(Me.CBUnit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PicL)
        Me.Controls.Add(Me.AttachL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CBActiveKiosk)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.SizeTypeIDVal)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PriceTxt)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CBLayOutID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BrandTxt)
        Me.Controls.Add(Me.CBProPosed)
        Me.Controls.Add(Me.CBBestSelling)
        Me.Controls.Add(Me.CBGoodTypeID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PicM)
        Me.Controls.Add(Me.AttachM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Lb_SellingMax)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.CBActiveNet)
        Me.Controls.Add(Me.CBShowBespoken)
        Me.Controls.Add(Me.Lb_SellingMin)
        Me.Font = New System.Drawing.Font(My.Resources.Text9, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = My.Resources.Text5215
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = My.Resources.Text5260
        CType(Me.SizeTypeIDVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDStoreKioskMinVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDSellingMaxVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDStoreMinVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDPreparationTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDScoopNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDSpecialDiscountPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDDiscountPer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDSellingMinVal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
