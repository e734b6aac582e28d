Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddKiosk
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddKiosk))
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.CBFa = New System.Windows.Forms.CheckBox()
        Me.InstanceNameTxt = New System.Windows.Forms.TextBox()
        Me.CBEn = New System.Windows.Forms.CheckBox()
        Me.CBAr = New System.Windows.Forms.CheckBox()
        Me.PCNameTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IPTxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBAccountID = New System.Windows.Forms.ComboBox()
        Me.LabAccountID = New System.Windows.Forms.Label()
        Me.CBStoreID = New System.Windows.Forms.ComboBox()
        Me.LabStoreID = New System.Windows.Forms.Label()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.PlaceTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CBBespoken = New System.Windows.Forms.CheckBox()
        Me.CBDetailAccount = New System.Windows.Forms.ComboBox()
        Me.LabDetailAccount = New System.Windows.Forms.Label()
        Me.CBPhoneStare = New System.Windows.Forms.CheckBox()
        Me.CBConfirmPage = New System.Windows.Forms.CheckBox()
        Me.CB_TakeAway = New System.Windows.Forms.CheckBox()
        Me.CB_Personal = New System.Windows.Forms.CheckBox()
        Me.CB_SingleGoods = New System.Windows.Forms.CheckBox()
        Me.Txt_RemoteID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_KioskAppVersion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CB_Report = New System.Windows.Forms.CheckBox()
        Me.Txt_RemoteID2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_IPPOS = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_IPPrinter = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(12, 560)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(216, 43)
        Me.SaveButt.TabIndex = 8
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "ستور فرعي"
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(GlobalSetting.FontName, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(234, 560)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 7
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'CBFa
        '
        Me.CBFa.AutoSize = True
        Me.CBFa.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CBFa.Location = New System.Drawing.Point(20, 396)
        Me.CBFa.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBFa.Name = "CBFa"
        Me.CBFa.Size = New System.Drawing.Size(60, 28)
        Me.CBFa.TabIndex = 5
        Me.CBFa.Text = "Fa"
        Me.CBFa.UseVisualStyleBackColor = True
        '
        'InstanceNameTxt
        '
        Me.InstanceNameTxt.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.InstanceNameTxt.Location = New System.Drawing.Point(109, 7)
        Me.InstanceNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.InstanceNameTxt.MaxLength = 30
        Me.InstanceNameTxt.Name = "InstanceNameTxt"
        Me.InstanceNameTxt.Size = New System.Drawing.Size(171, 30)
        Me.InstanceNameTxt.TabIndex = 1
        '
        'CBEn
        '
        Me.CBEn.AutoSize = True
        Me.CBEn.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CBEn.Location = New System.Drawing.Point(20, 429)
        Me.CBEn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBEn.Name = "CBEn"
        Me.CBEn.Size = New System.Drawing.Size(69, 28)
        Me.CBEn.TabIndex = 436
        Me.CBEn.Text = "Kurdish"
        Me.CBEn.UseVisualStyleBackColor = True
        '
        'CBAr
        '
        Me.CBAr.AutoSize = True
        Me.CBAr.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CBAr.Location = New System.Drawing.Point(20, 462)
        Me.CBAr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBAr.Name = "CBAr"
        Me.CBAr.Size = New System.Drawing.Size(54, 28)
        Me.CBAr.TabIndex = 437
        Me.CBAr.Text = "عرب"
        Me.CBAr.UseVisualStyleBackColor = True
        '
        'PCNameTxt
        '
        Me.PCNameTxt.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PCNameTxt.Location = New System.Drawing.Point(109, 38)
        Me.PCNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PCNameTxt.MaxLength = 30
        Me.PCNameTxt.Name = "PCNameTxt"
        Me.PCNameTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PCNameTxt.Size = New System.Drawing.Size(171, 27)
        Me.PCNameTxt.TabIndex = 438
        Me.PCNameTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 23)
        Me.Label3.TabIndex = 439
        Me.Label3.Text = "ناوی پێکهاته"
        '
        'IPTxt
        '
        Me.IPTxt.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.IPTxt.Location = New System.Drawing.Point(109, 93)
        Me.IPTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.IPTxt.MaxLength = 30
        Me.IPTxt.Name = "IPTxt"
        Me.IPTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IPTxt.Size = New System.Drawing.Size(171, 27)
        Me.IPTxt.TabIndex = 441
        Me.IPTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(44, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 23)
        Me.Label5.TabIndex = 442
        Me.Label5.Text = "ناونیشان"
        '
        'CBAccountID
        '
        Me.CBAccountID.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBAccountID.FormattingEnabled = True
        Me.CBAccountID.Location = New System.Drawing.Point(109, 259)
        Me.CBAccountID.Name = "CBAccountID"
        Me.CBAccountID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBAccountID.Size = New System.Drawing.Size(171, 28)
        Me.CBAccountID.TabIndex = 443
        '
        'LabAccountID
        '
        Me.LabAccountID.AutoSize = True
        Me.LabAccountID.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LabAccountID.Location = New System.Drawing.Point(22, 262)
        Me.LabAccountID.Name = "LabAccountID"
        Me.LabAccountID.Size = New System.Drawing.Size(89, 23)
        Me.LabAccountID.TabIndex = 444
        Me.LabAccountID.Text = "کارتی بانکی"
        '
        'CBStoreID
        '
        Me.CBStoreID.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBStoreID.FormattingEnabled = True
        Me.CBStoreID.Location = New System.Drawing.Point(109, 321)
        Me.CBStoreID.Name = "CBStoreID"
        Me.CBStoreID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBStoreID.Size = New System.Drawing.Size(171, 28)
        Me.CBStoreID.TabIndex = 445
        '
        'LabStoreID
        '
        Me.LabStoreID.AutoSize = True
        Me.LabStoreID.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LabStoreID.Location = New System.Drawing.Point(39, 324)
        Me.LabStoreID.Name = "LabStoreID"
        Me.LabStoreID.Size = New System.Drawing.Size(72, 23)
        Me.LabStoreID.TabIndex = 446
        Me.LabStoreID.Text = "لیست عەیار"
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CBActive.Location = New System.Drawing.Point(20, 363)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 447
        Me.CBActive.Text = "چالاک"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'PlaceTxt
        '
        Me.PlaceTxt.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PlaceTxt.Location = New System.Drawing.Point(109, 65)
        Me.PlaceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PlaceTxt.MaxLength = 30
        Me.PlaceTxt.Name = "PlaceTxt"
        Me.PlaceTxt.Size = New System.Drawing.Size(171, 27)
        Me.PlaceTxt.TabIndex = 448
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(34, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 23)
        Me.Label6.TabIndex = 449
        Me.Label6.Text = "ناوچه"
        '
        'CBBespoken
        '
        Me.CBBespoken.AutoSize = True
        Me.CBBespoken.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CBBespoken.Location = New System.Drawing.Point(120, 419)
        Me.CBBespoken.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBBespoken.Name = "CBBespoken"
        Me.CBBespoken.Size = New System.Drawing.Size(106, 28)
        Me.CBBespoken.TabIndex = 450
        Me.CBBespoken.Text = "پێشسازی"
        Me.CBBespoken.UseVisualStyleBackColor = True
        '
        'CBDetailAccount
        '
        Me.CBDetailAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBDetailAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CBDetailAccount.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailAccount.FormattingEnabled = True
        Me.CBDetailAccount.Location = New System.Drawing.Point(109, 290)
        Me.CBDetailAccount.Name = "CBDetailAccount"
        Me.CBDetailAccount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccount.Size = New System.Drawing.Size(171, 32)
        Me.CBDetailAccount.TabIndex = 451
        '
        'LabDetailAccount
        '
        Me.LabDetailAccount.AutoSize = True
        Me.LabDetailAccount.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LabDetailAccount.Location = New System.Drawing.Point(26, 293)
        Me.LabDetailAccount.Name = "LabDetailAccount"
        Me.LabDetailAccount.Size = New System.Drawing.Size(85, 23)
        Me.LabDetailAccount.TabIndex = 452
        Me.LabDetailAccount.Text = "حێسابی ناوی"
        '
        'CBPhoneStare
        '
        Me.CBPhoneStare.AutoSize = True
        Me.CBPhoneStare.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CBPhoneStare.Location = New System.Drawing.Point(120, 391)
        Me.CBPhoneStare.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBPhoneStare.Name = "CBPhoneStare"
        Me.CBPhoneStare.Size = New System.Drawing.Size(168, 28)
        Me.CBPhoneStare.TabIndex = 453
        Me.CBPhoneStare.Text = "تەلەفۆن ڕادار کردن"
        Me.CBPhoneStare.UseVisualStyleBackColor = True
        '
        'CBConfirmPage
        '
        Me.CBConfirmPage.AutoSize = True
        Me.CBConfirmPage.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CBConfirmPage.Location = New System.Drawing.Point(120, 363)
        Me.CBConfirmPage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBConfirmPage.Name = "CBConfirmPage"
        Me.CBConfirmPage.Size = New System.Drawing.Size(124, 28)
        Me.CBConfirmPage.TabIndex = 454
        Me.CBConfirmPage.Text = "پەڕەی پشتڕاست"
        Me.CBConfirmPage.UseVisualStyleBackColor = True
        '
        'CB_TakeAway
        '
        Me.CB_TakeAway.AutoSize = True
        Me.CB_TakeAway.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CB_TakeAway.Location = New System.Drawing.Point(120, 447)
        Me.CB_TakeAway.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CB_TakeAway.Name = "CB_TakeAway"
        Me.CB_TakeAway.Size = New System.Drawing.Size(70, 28)
        Me.CB_TakeAway.TabIndex = 455
        Me.CB_TakeAway.Text = "وەربگرە"
        Me.CB_TakeAway.UseVisualStyleBackColor = True
        '
        'CB_Personal
        '
        Me.CB_Personal.AutoSize = True
        Me.CB_Personal.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CB_Personal.Location = New System.Drawing.Point(120, 475)
        Me.CB_Personal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CB_Personal.Name = "CB_Personal"
        Me.CB_Personal.Size = New System.Drawing.Size(68, 28)
        Me.CB_Personal.TabIndex = 456
        Me.CB_Personal.Text = "کەسەکی"
        Me.CB_Personal.UseVisualStyleBackColor = True
        '
        'CB_SingleGoods
        '
        Me.CB_SingleGoods.AutoSize = True
        Me.CB_SingleGoods.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CB_SingleGoods.Location = New System.Drawing.Point(120, 503)
        Me.CB_SingleGoods.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CB_SingleGoods.Name = "CB_SingleGoods"
        Me.CB_SingleGoods.Size = New System.Drawing.Size(86, 28)
        Me.CB_SingleGoods.TabIndex = 457
        Me.CB_SingleGoods.Text = "کاڵای تاک"
        Me.CB_SingleGoods.UseVisualStyleBackColor = True
        '
        'Txt_RemoteID
        '
        Me.Txt_RemoteID.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_RemoteID.Location = New System.Drawing.Point(109, 175)
        Me.Txt_RemoteID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_RemoteID.MaxLength = 10
        Me.Txt_RemoteID.Name = "Txt_RemoteID"
        Me.Txt_RemoteID.Size = New System.Drawing.Size(171, 27)
        Me.Txt_RemoteID.TabIndex = 458
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 178)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 23)
        Me.Label1.TabIndex = 459
        Me.Label1.Text = "ناساندنەوە"
        '
        'Txt_KioskAppVersion
        '
        Me.Txt_KioskAppVersion.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_KioskAppVersion.Location = New System.Drawing.Point(109, 231)
        Me.Txt_KioskAppVersion.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_KioskAppVersion.MaxLength = 10
        Me.Txt_KioskAppVersion.Name = "Txt_KioskAppVersion"
        Me.Txt_KioskAppVersion.Size = New System.Drawing.Size(171, 27)
        Me.Txt_KioskAppVersion.TabIndex = 460
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(33, 234)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 23)
        Me.Label4.TabIndex = 461
        Me.Label4.Text = "وەشانی ئەپ"
        '
        'CB_Report
        '
        Me.CB_Report.AutoSize = True
        Me.CB_Report.Font = New System.Drawing.Font(GlobalSetting.FontName, 12.0!)
        Me.CB_Report.Location = New System.Drawing.Point(120, 531)
        Me.CB_Report.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CB_Report.Name = "CB_Report"
        Me.CB_Report.Size = New System.Drawing.Size(93, 28)
        Me.CB_Report.TabIndex = 462
        Me.CB_Report.Text = "ڕاپۆرتەکەن"
        Me.CB_Report.UseVisualStyleBackColor = True
        '
        'Txt_RemoteID2
        '
        Me.Txt_RemoteID2.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_RemoteID2.Location = New System.Drawing.Point(109, 203)
        Me.Txt_RemoteID2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_RemoteID2.MaxLength = 10
        Me.Txt_RemoteID2.Name = "Txt_RemoteID2"
        Me.Txt_RemoteID2.Size = New System.Drawing.Size(171, 27)
        Me.Txt_RemoteID2.TabIndex = 463
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 206)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 23)
        Me.Label7.TabIndex = 464
        Me.Label7.Text = "ناسێنەوەی پۆس"
        '
        'Txt_IPPOS
        '
        Me.Txt_IPPOS.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_IPPOS.Location = New System.Drawing.Point(109, 121)
        Me.Txt_IPPOS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_IPPOS.MaxLength = 30
        Me.Txt_IPPOS.Name = "Txt_IPPOS"
        Me.Txt_IPPOS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_IPPOS.Size = New System.Drawing.Size(171, 27)
        Me.Txt_IPPOS.TabIndex = 465
        Me.Txt_IPPOS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(40, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 23)
        Me.Label8.TabIndex = 466
        Me.Label8.Text = "ناونیشانی"
        '
        'Txt_IPPrinter
        '
        Me.Txt_IPPrinter.Font = New System.Drawing.Font(GlobalSetting.FontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_IPPrinter.Location = New System.Drawing.Point(109, 148)
        Me.Txt_IPPrinter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_IPPrinter.MaxLength = 30
        Me.Txt_IPPrinter.Name = "Txt_IPPrinter"
        Me.Txt_IPPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_IPPrinter.Size = New System.Drawing.Size(171, 27)
        Me.Txt_IPPrinter.TabIndex = 467
        Me.Txt_IPPrinter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font(GlobalSetting.FontName, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.Location = New System.Drawing.Point(55, 151)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 23)
        Me.Label9.TabIndex = 468
        Me.Label9.Text = "پرنتر"
        '
        'AddKiosk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(289, 606)
        Me.Controls.Add(Me.Txt_IPPrinter)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Txt_IPPOS)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Txt_RemoteID2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CB_Report)
        Me.Controls.Add(Me.Txt_KioskAppVersion)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_RemoteID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_SingleGoods)
        Me.Controls.Add(Me.CB_Personal)
        Me.Controls.Add(Me.CB_TakeAway)
        Me.Controls.Add(Me.CBConfirmPage)
        Me.Controls.Add(Me.CBPhoneStare)
        Me.Controls.Add(Me.CBDetailAccount)
        Me.Controls.Add(Me.LabDetailAccount)
        Me.Controls.Add(Me.CBBespoken)
        Me.Controls.Add(Me.PlaceTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.CBStoreID)
        Me.Controls.Add(Me.LabStoreID)
        Me.Controls.Add(Me.CBAccountID)
        Me.Controls.Add(Me.LabAccountID)
        Me.Controls.Add(Me.IPTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PCNameTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CBAr)
        Me.Controls.Add(Me.CBEn)
        Me.Controls.Add(Me.CBFa)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.InstanceNameTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font(GlobalSetting.FontName, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddKiosk"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ستوری سەرەکی"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents VirtualKeyboardButt As System.Windows.Forms.Button
    Friend WithEvents CBFa As System.Windows.Forms.CheckBox
    Friend WithEvents InstanceNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents CBEn As System.Windows.Forms.CheckBox
    Friend WithEvents CBAr As System.Windows.Forms.CheckBox
    Friend WithEvents PCNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents IPTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CBAccountID As System.Windows.Forms.ComboBox
    Friend WithEvents LabAccountID As System.Windows.Forms.Label
    Friend WithEvents CBStoreID As System.Windows.Forms.ComboBox
    Friend WithEvents LabStoreID As System.Windows.Forms.Label
    Friend WithEvents CBActive As System.Windows.Forms.CheckBox
    Friend WithEvents PlaceTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CBBespoken As System.Windows.Forms.CheckBox
    Friend WithEvents CBDetailAccount As System.Windows.Forms.ComboBox
    Friend WithEvents LabDetailAccount As System.Windows.Forms.Label
    Friend WithEvents CBPhoneStare As System.Windows.Forms.CheckBox
    Friend WithEvents CBConfirmPage As System.Windows.Forms.CheckBox
    Friend WithEvents CB_TakeAway As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Personal As System.Windows.Forms.CheckBox
    Friend WithEvents CB_SingleGoods As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_RemoteID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_KioskAppVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CB_Report As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_RemoteID2 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Txt_IPPOS As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Txt_IPPrinter As TextBox
    Friend WithEvents Label9 As Label
End Class
End Namespace
