Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeAppset))
        Me.NetDBname = New System.Windows.Forms.Button()
        Me.NetServerName = New System.Windows.Forms.Button()
        Me.SQLServerComputerName = New System.Windows.Forms.Button()
        Me.SQLServerInstanceName = New System.Windows.Forms.Button()
        Me.FullScreen = New System.Windows.Forms.Button()
        Me.AutoDetection = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.NetDBNameText = New System.Windows.Forms.TextBox()
        Me.NetServerNameText = New System.Windows.Forms.TextBox()
        Me.SQLServerComputerNameText = New System.Windows.Forms.TextBox()
        Me.SQLServerInstanceNameText = New System.Windows.Forms.TextBox()
        Me.FullScreenVal = New System.Windows.Forms.NumericUpDown()
        Me.AutoDetectionVal = New System.Windows.Forms.NumericUpDown()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LastAutoDetectionVal = New System.Windows.Forms.NumericUpDown()
        Me.LastFullScreenVal = New System.Windows.Forms.NumericUpDown()
        Me.LastSQLServerInstanceNameText = New System.Windows.Forms.TextBox()
        Me.LastSQLServerComputerNameText = New System.Windows.Forms.TextBox()
        Me.LastNetServerNameText = New System.Windows.Forms.TextBox()
        Me.LastNetDBNameText = New System.Windows.Forms.TextBox()
        Me.LastDataBaseNameText = New System.Windows.Forms.TextBox()
        Me.DataBaseNameText = New System.Windows.Forms.TextBox()
        Me.DataBaseName = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Mode = New System.Windows.Forms.Button()
        Me.LastModeText = New System.Windows.Forms.TextBox()
        Me.ModeText = New System.Windows.Forms.ComboBox()
        Me.LastProVal = New System.Windows.Forms.NumericUpDown()
        Me.ProVal = New System.Windows.Forms.NumericUpDown()
        Me.Pro = New System.Windows.Forms.Button()
        Me.LastCompanyVal = New System.Windows.Forms.NumericUpDown()
        Me.CompanyVal = New System.Windows.Forms.NumericUpDown()
        Me.Company = New System.Windows.Forms.Button()
        Me.LastSMSVal = New System.Windows.Forms.NumericUpDown()
        Me.SMSVal = New System.Windows.Forms.NumericUpDown()
        Me.SMS = New System.Windows.Forms.Button()
        Me.LastMultiUsersVal = New System.Windows.Forms.NumericUpDown()
        Me.MultiUsersVal = New System.Windows.Forms.NumericUpDown()
        Me.MultiUsers = New System.Windows.Forms.Button()
        Me.LastFPVal = New System.Windows.Forms.NumericUpDown()
        Me.FPVal = New System.Windows.Forms.NumericUpDown()
        Me.FP = New System.Windows.Forms.Button()
        Me.LastRFIDVal = New System.Windows.Forms.NumericUpDown()
        Me.RFIDVal = New System.Windows.Forms.NumericUpDown()
        Me.RFID = New System.Windows.Forms.Button()
        Me.LastLANVal = New System.Windows.Forms.NumericUpDown()
        Me.LANVal = New System.Windows.Forms.NumericUpDown()
        Me.LAN = New System.Windows.Forms.Button()
        Me.LastFPIsNewVal = New System.Windows.Forms.NumericUpDown()
        Me.FPIsNewVal = New System.Windows.Forms.NumericUpDown()
        Me.FPIsNew = New System.Windows.Forms.Button()
        Me.FPIP = New System.Windows.Forms.Button()
        Me.LastFPIPVal = New System.Windows.Forms.TextBox()
        Me.FPIPVal = New System.Windows.Forms.TextBox()
        Me.LastSecurityLevelVal = New System.Windows.Forms.NumericUpDown()
        Me.SecurityLevelVal = New System.Windows.Forms.NumericUpDown()
        Me.SecurityLevel = New System.Windows.Forms.Button()
        Me.LastGymVal = New System.Windows.Forms.NumericUpDown()
        Me.GymVal = New System.Windows.Forms.NumericUpDown()
        Me.Gym = New System.Windows.Forms.Button()
        Me.LastRFIDIP3Val = New System.Windows.Forms.TextBox()
        Me.RFIDIP3Val = New System.Windows.Forms.TextBox()
        Me.RFIDIP3 = New System.Windows.Forms.Button()
        Me.LastRFIDIsNewVal = New System.Windows.Forms.NumericUpDown()
        Me.RFIDIsNewVal = New System.Windows.Forms.NumericUpDown()
        Me.RFIDIsNew = New System.Windows.Forms.Button()
        Me.LastRFIDIP2Val = New System.Windows.Forms.TextBox()
        Me.RFIDIP2Val = New System.Windows.Forms.TextBox()
        Me.RFIDIP2 = New System.Windows.Forms.Button()
        Me.LastRFIDIP1Val = New System.Windows.Forms.TextBox()
        Me.RFIDIP1Val = New System.Windows.Forms.TextBox()
        Me.RFIDIP1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LastWorkBookVal = New System.Windows.Forms.NumericUpDown()
        Me.WorkBookVal = New System.Windows.Forms.NumericUpDown()
        Me.WorkBook = New System.Windows.Forms.Button()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        CType(Me.FullScreenVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoDetectionVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastAutoDetectionVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastFullScreenVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastProVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastCompanyVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastSMSVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SMSVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastMultiUsersVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiUsersVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastFPVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FPVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastRFIDVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RFIDVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastLANVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LANVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastFPIsNewVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FPIsNewVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastSecurityLevelVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecurityLevelVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastGymVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GymVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastRFIDIsNewVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RFIDIsNewVal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.LastWorkBookVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WorkBookVal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NetDBname
        '
        Me.NetDBname.Location = New System.Drawing.Point(494, 21)
        Me.NetDBname.Name = "NetDBname"
        Me.NetDBname.Size = New System.Drawing.Size(96, 23)
        Me.NetDBname.TabIndex = 0
        Me.NetDBname.Text = "Close Project"
        Me.NetDBname.UseVisualStyleBackColor = True
        '
        'NetServerName
        '
        Me.NetServerName.Location = New System.Drawing.Point(494, 50)
        Me.NetServerName.Name = "NetServerName"
        Me.NetServerName.Size = New System.Drawing.Size(96, 23)
        Me.NetServerName.TabIndex = 1
        Me.NetServerName.Text = "NetServerName"
        Me.NetServerName.UseVisualStyleBackColor = True
        '
        'SQLServerComputerName
        '
        Me.SQLServerComputerName.Location = New System.Drawing.Point(494, 79)
        Me.SQLServerComputerName.Name = "SQLServerComputerName"
        Me.SQLServerComputerName.Size = New System.Drawing.Size(96, 23)
        Me.SQLServerComputerName.TabIndex = 2
        Me.SQLServerComputerName.Text = "SQLServerComputerName"
        Me.SQLServerComputerName.UseVisualStyleBackColor = True
        '
        'SQLServerInstanceName
        '
        Me.SQLServerInstanceName.Location = New System.Drawing.Point(494, 108)
        Me.SQLServerInstanceName.Name = "SQLServerInstanceName"
        Me.SQLServerInstanceName.Size = New System.Drawing.Size(96, 23)
        Me.SQLServerInstanceName.TabIndex = 3
        Me.SQLServerInstanceName.Text = "SQLServerInstanceName"
        Me.SQLServerInstanceName.UseVisualStyleBackColor = True
        '
        'FullScreen
        '
        Me.FullScreen.Location = New System.Drawing.Point(495, 231)
        Me.FullScreen.Name = "FullScreen"
        Me.FullScreen.Size = New System.Drawing.Size(96, 23)
        Me.FullScreen.TabIndex = 4
        Me.FullScreen.Text = "FullScreen"
        Me.FullScreen.UseVisualStyleBackColor = True
        '
        'AutoDetection
        '
        Me.AutoDetection.Location = New System.Drawing.Point(495, 257)
        Me.AutoDetection.Name = "AutoDetection"
        Me.AutoDetection.Size = New System.Drawing.Size(96, 23)
        Me.AutoDetection.TabIndex = 5
        Me.AutoDetection.Text = "AutoDetection"
        Me.AutoDetection.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(302, 7)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 23)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "DB settings"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(9, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(287, 20)
        Me.TextBox1.TabIndex = 7
        '
        'NetDBNameText
        '
        Me.NetDBNameText.Location = New System.Drawing.Point(260, 24)
        Me.NetDBNameText.Name = "NetDBNameText"
        Me.NetDBNameText.Size = New System.Drawing.Size(224, 20)
        Me.NetDBNameText.TabIndex = 8
        '
        'NetServerNameText
        '
        Me.NetServerNameText.Location = New System.Drawing.Point(260, 52)
        Me.NetServerNameText.Name = "NetServerNameText"
        Me.NetServerNameText.Size = New System.Drawing.Size(224, 20)
        Me.NetServerNameText.TabIndex = 9
        '
        'SQLServerComputerNameText
        '
        Me.SQLServerComputerNameText.Location = New System.Drawing.Point(260, 81)
        Me.SQLServerComputerNameText.Name = "SQLServerComputerNameText"
        Me.SQLServerComputerNameText.Size = New System.Drawing.Size(224, 20)
        Me.SQLServerComputerNameText.TabIndex = 10
        '
        'SQLServerInstanceNameText
        '
        Me.SQLServerInstanceNameText.Location = New System.Drawing.Point(259, 110)
        Me.SQLServerInstanceNameText.Name = "SQLServerInstanceNameText"
        Me.SQLServerInstanceNameText.Size = New System.Drawing.Size(224, 20)
        Me.SQLServerInstanceNameText.TabIndex = 11
        '
        'FullScreenVal
        '
        Me.FullScreenVal.Location = New System.Drawing.Point(361, 234)
        Me.FullScreenVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FullScreenVal.Name = "FullScreenVal"
        Me.FullScreenVal.Size = New System.Drawing.Size(43, 20)
        Me.FullScreenVal.TabIndex = 12
        Me.FullScreenVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AutoDetectionVal
        '
        Me.AutoDetectionVal.Location = New System.Drawing.Point(361, 260)
        Me.AutoDetectionVal.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.AutoDetectionVal.Name = "AutoDetectionVal"
        Me.AutoDetectionVal.Size = New System.Drawing.Size(43, 20)
        Me.AutoDetectionVal.TabIndex = 13
        Me.AutoDetectionVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(503, -1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Add Folder"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(398, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(85, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Remove"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'LastAutoDetectionVal
        '
        Me.LastAutoDetectionVal.Enabled = False
        Me.LastAutoDetectionVal.Location = New System.Drawing.Point(158, 260)
        Me.LastAutoDetectionVal.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.LastAutoDetectionVal.Name = "LastAutoDetectionVal"
        Me.LastAutoDetectionVal.ReadOnly = True
        Me.LastAutoDetectionVal.Size = New System.Drawing.Size(36, 20)
        Me.LastAutoDetectionVal.TabIndex = 21
        Me.LastAutoDetectionVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LastFullScreenVal
        '
        Me.LastFullScreenVal.Enabled = False
        Me.LastFullScreenVal.Location = New System.Drawing.Point(158, 234)
        Me.LastFullScreenVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastFullScreenVal.Name = "LastFullScreenVal"
        Me.LastFullScreenVal.ReadOnly = True
        Me.LastFullScreenVal.Size = New System.Drawing.Size(36, 20)
        Me.LastFullScreenVal.TabIndex = 20
        Me.LastFullScreenVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LastSQLServerInstanceNameText
        '
        Me.LastSQLServerInstanceNameText.Location = New System.Drawing.Point(8, 110)
        Me.LastSQLServerInstanceNameText.Name = "LastSQLServerInstanceNameText"
        Me.LastSQLServerInstanceNameText.ReadOnly = True
        Me.LastSQLServerInstanceNameText.Size = New System.Drawing.Size(245, 20)
        Me.LastSQLServerInstanceNameText.TabIndex = 19
        '
        'LastSQLServerComputerNameText
        '
        Me.LastSQLServerComputerNameText.Location = New System.Drawing.Point(8, 81)
        Me.LastSQLServerComputerNameText.Name = "LastSQLServerComputerNameText"
        Me.LastSQLServerComputerNameText.ReadOnly = True
        Me.LastSQLServerComputerNameText.Size = New System.Drawing.Size(245, 20)
        Me.LastSQLServerComputerNameText.TabIndex = 18
        '
        'LastNetServerNameText
        '
        Me.LastNetServerNameText.Location = New System.Drawing.Point(8, 52)
        Me.LastNetServerNameText.Name = "LastNetServerNameText"
        Me.LastNetServerNameText.ReadOnly = True
        Me.LastNetServerNameText.Size = New System.Drawing.Size(245, 20)
        Me.LastNetServerNameText.TabIndex = 17
        '
        'LastNetDBNameText
        '
        Me.LastNetDBNameText.Location = New System.Drawing.Point(8, 24)
        Me.LastNetDBNameText.Name = "LastNetDBNameText"
        Me.LastNetDBNameText.ReadOnly = True
        Me.LastNetDBNameText.Size = New System.Drawing.Size(245, 20)
        Me.LastNetDBNameText.TabIndex = 16
        '
        'LastDataBaseNameText
        '
        Me.LastDataBaseNameText.Location = New System.Drawing.Point(8, 139)
        Me.LastDataBaseNameText.Name = "LastDataBaseNameText"
        Me.LastDataBaseNameText.ReadOnly = True
        Me.LastDataBaseNameText.Size = New System.Drawing.Size(245, 20)
        Me.LastDataBaseNameText.TabIndex = 24
        '
        'DataBaseNameText
        '
        Me.DataBaseNameText.Location = New System.Drawing.Point(259, 139)
        Me.DataBaseNameText.Name = "DataBaseNameText"
        Me.DataBaseNameText.Size = New System.Drawing.Size(224, 20)
        Me.DataBaseNameText.TabIndex = 23
        '
        'DataBaseName
        '
        Me.DataBaseName.Location = New System.Drawing.Point(494, 137)
        Me.DataBaseName.Name = "DataBaseName"
        Me.DataBaseName.Size = New System.Drawing.Size(96, 23)
        Me.DataBaseName.TabIndex = 22
        Me.DataBaseName.Text = "DataBaseName"
        Me.DataBaseName.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(472, 10)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton1.TabIndex = 25
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Input"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(539, 10)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton2.TabIndex = 26
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Output"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Mode
        '
        Me.Mode.Location = New System.Drawing.Point(495, 205)
        Me.Mode.Name = "Mode"
        Me.Mode.Size = New System.Drawing.Size(96, 23)
        Me.Mode.TabIndex = 27
        Me.Mode.Text = "Mode"
        Me.Mode.UseVisualStyleBackColor = True
        '
        'LastModeText
        '
        Me.LastModeText.Location = New System.Drawing.Point(129, 205)
        Me.LastModeText.Name = "LastModeText"
        Me.LastModeText.ReadOnly = True
        Me.LastModeText.Size = New System.Drawing.Size(100, 20)
        Me.LastModeText.TabIndex = 28
        '
        'ModeText
        '
        Me.ModeText.FormattingEnabled = True
        Me.ModeText.Items.AddRange(New Object() {"OFF", "INFO"})
        Me.ModeText.Location = New System.Drawing.Point(305, 205)
        Me.ModeText.Name = "ModeText"
        Me.ModeText.Size = New System.Drawing.Size(121, 21)
        Me.ModeText.TabIndex = 29
        '
        'LastProVal
        '
        Me.LastProVal.Enabled = False
        Me.LastProVal.Location = New System.Drawing.Point(158, 286)
        Me.LastProVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastProVal.Name = "LastProVal"
        Me.LastProVal.ReadOnly = True
        Me.LastProVal.Size = New System.Drawing.Size(36, 20)
        Me.LastProVal.TabIndex = 32
        Me.LastProVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ProVal
        '
        Me.ProVal.Location = New System.Drawing.Point(361, 286)
        Me.ProVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ProVal.Name = "ProVal"
        Me.ProVal.Size = New System.Drawing.Size(43, 20)
        Me.ProVal.TabIndex = 31
        Me.ProVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Pro
        '
        Me.Pro.Location = New System.Drawing.Point(495, 283)
        Me.Pro.Name = "Pro"
        Me.Pro.Size = New System.Drawing.Size(96, 23)
        Me.Pro.TabIndex = 30
        Me.Pro.Text = "Pro"
        Me.Pro.UseVisualStyleBackColor = True
        '
        'LastCompanyVal
        '
        Me.LastCompanyVal.Enabled = False
        Me.LastCompanyVal.Location = New System.Drawing.Point(158, 312)
        Me.LastCompanyVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastCompanyVal.Name = "LastCompanyVal"
        Me.LastCompanyVal.ReadOnly = True
        Me.LastCompanyVal.Size = New System.Drawing.Size(36, 20)
        Me.LastCompanyVal.TabIndex = 35
        Me.LastCompanyVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CompanyVal
        '
        Me.CompanyVal.Location = New System.Drawing.Point(361, 312)
        Me.CompanyVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CompanyVal.Name = "CompanyVal"
        Me.CompanyVal.Size = New System.Drawing.Size(43, 20)
        Me.CompanyVal.TabIndex = 34
        Me.CompanyVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Company
        '
        Me.Company.Location = New System.Drawing.Point(495, 309)
        Me.Company.Name = "Company"
        Me.Company.Size = New System.Drawing.Size(96, 23)
        Me.Company.TabIndex = 33
        Me.Company.Text = "Company"
        Me.Company.UseVisualStyleBackColor = True
        '
        'LastSMSVal
        '
        Me.LastSMSVal.Enabled = False
        Me.LastSMSVal.Location = New System.Drawing.Point(158, 365)
        Me.LastSMSVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastSMSVal.Name = "LastSMSVal"
        Me.LastSMSVal.ReadOnly = True
        Me.LastSMSVal.Size = New System.Drawing.Size(36, 20)
        Me.LastSMSVal.TabIndex = 38
        Me.LastSMSVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SMSVal
        '
        Me.SMSVal.Location = New System.Drawing.Point(361, 365)
        Me.SMSVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SMSVal.Name = "SMSVal"
        Me.SMSVal.Size = New System.Drawing.Size(43, 20)
        Me.SMSVal.TabIndex = 37
        Me.SMSVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SMS
        '
        Me.SMS.Location = New System.Drawing.Point(495, 362)
        Me.SMS.Name = "SMS"
        Me.SMS.Size = New System.Drawing.Size(96, 23)
        Me.SMS.TabIndex = 36
        Me.SMS.Text = "SMS"
        Me.SMS.UseVisualStyleBackColor = True
        '
        'LastMultiUsersVal
        '
        Me.LastMultiUsersVal.Enabled = False
        Me.LastMultiUsersVal.Location = New System.Drawing.Point(158, 391)
        Me.LastMultiUsersVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastMultiUsersVal.Name = "LastMultiUsersVal"
        Me.LastMultiUsersVal.ReadOnly = True
        Me.LastMultiUsersVal.Size = New System.Drawing.Size(36, 20)
        Me.LastMultiUsersVal.TabIndex = 41
        Me.LastMultiUsersVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MultiUsersVal
        '
        Me.MultiUsersVal.Location = New System.Drawing.Point(361, 391)
        Me.MultiUsersVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MultiUsersVal.Name = "MultiUsersVal"
        Me.MultiUsersVal.Size = New System.Drawing.Size(43, 20)
        Me.MultiUsersVal.TabIndex = 40
        Me.MultiUsersVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MultiUsers
        '
        Me.MultiUsers.Location = New System.Drawing.Point(495, 388)
        Me.MultiUsers.Name = "MultiUsers"
        Me.MultiUsers.Size = New System.Drawing.Size(96, 23)
        Me.MultiUsers.TabIndex = 39
        Me.MultiUsers.Text = "MultiUsers"
        Me.MultiUsers.UseVisualStyleBackColor = True
        '
        'LastFPVal
        '
        Me.LastFPVal.Enabled = False
        Me.LastFPVal.Location = New System.Drawing.Point(158, 417)
        Me.LastFPVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastFPVal.Name = "LastFPVal"
        Me.LastFPVal.ReadOnly = True
        Me.LastFPVal.Size = New System.Drawing.Size(36, 20)
        Me.LastFPVal.TabIndex = 44
        Me.LastFPVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FPVal
        '
        Me.FPVal.Location = New System.Drawing.Point(361, 417)
        Me.FPVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FPVal.Name = "FPVal"
        Me.FPVal.Size = New System.Drawing.Size(43, 20)
        Me.FPVal.TabIndex = 43
        Me.FPVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FP
        '
        Me.FP.Location = New System.Drawing.Point(495, 414)
        Me.FP.Name = "FP"
        Me.FP.Size = New System.Drawing.Size(96, 23)
        Me.FP.TabIndex = 42
        Me.FP.Text = "FP"
        Me.FP.UseVisualStyleBackColor = True
        '
        'LastRFIDVal
        '
        Me.LastRFIDVal.Enabled = False
        Me.LastRFIDVal.Location = New System.Drawing.Point(158, 443)
        Me.LastRFIDVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastRFIDVal.Name = "LastRFIDVal"
        Me.LastRFIDVal.ReadOnly = True
        Me.LastRFIDVal.Size = New System.Drawing.Size(36, 20)
        Me.LastRFIDVal.TabIndex = 47
        Me.LastRFIDVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RFIDVal
        '
        Me.RFIDVal.Location = New System.Drawing.Point(361, 443)
        Me.RFIDVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RFIDVal.Name = "RFIDVal"
        Me.RFIDVal.Size = New System.Drawing.Size(43, 20)
        Me.RFIDVal.TabIndex = 46
        Me.RFIDVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RFID
        '
        Me.RFID.Location = New System.Drawing.Point(495, 440)
        Me.RFID.Name = "RFID"
        Me.RFID.Size = New System.Drawing.Size(96, 23)
        Me.RFID.TabIndex = 45
        Me.RFID.Text = "RFID"
        Me.RFID.UseVisualStyleBackColor = True
        '
        'LastLANVal
        '
        Me.LastLANVal.Enabled = False
        Me.LastLANVal.Location = New System.Drawing.Point(158, 470)
        Me.LastLANVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastLANVal.Name = "LastLANVal"
        Me.LastLANVal.ReadOnly = True
        Me.LastLANVal.Size = New System.Drawing.Size(36, 20)
        Me.LastLANVal.TabIndex = 50
        Me.LastLANVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LANVal
        '
        Me.LANVal.Location = New System.Drawing.Point(361, 470)
        Me.LANVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LANVal.Name = "LANVal"
        Me.LANVal.Size = New System.Drawing.Size(43, 20)
        Me.LANVal.TabIndex = 49
        Me.LANVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LAN
        '
        Me.LAN.Location = New System.Drawing.Point(495, 467)
        Me.LAN.Name = "LAN"
        Me.LAN.Size = New System.Drawing.Size(96, 23)
        Me.LAN.TabIndex = 48
        Me.LAN.Text = "LAN"
        Me.LAN.UseVisualStyleBackColor = True
        '
        'LastFPIsNewVal
        '
        Me.LastFPIsNewVal.Enabled = False
        Me.LastFPIsNewVal.Location = New System.Drawing.Point(158, 499)
        Me.LastFPIsNewVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastFPIsNewVal.Name = "LastFPIsNewVal"
        Me.LastFPIsNewVal.ReadOnly = True
        Me.LastFPIsNewVal.Size = New System.Drawing.Size(36, 20)
        Me.LastFPIsNewVal.TabIndex = 53
        Me.LastFPIsNewVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FPIsNewVal
        '
        Me.FPIsNewVal.Location = New System.Drawing.Point(361, 499)
        Me.FPIsNewVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FPIsNewVal.Name = "FPIsNewVal"
        Me.FPIsNewVal.Size = New System.Drawing.Size(43, 20)
        Me.FPIsNewVal.TabIndex = 52
        Me.FPIsNewVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FPIsNew
        '
        Me.FPIsNew.Location = New System.Drawing.Point(495, 496)
        Me.FPIsNew.Name = "FPIsNew"
        Me.FPIsNew.Size = New System.Drawing.Size(96, 23)
        Me.FPIsNew.TabIndex = 51
        Me.FPIsNew.Text = "FPIsNew"
        Me.FPIsNew.UseVisualStyleBackColor = True
        '
        'FPIP
        '
        Me.FPIP.Location = New System.Drawing.Point(495, 525)
        Me.FPIP.Name = "FPIP"
        Me.FPIP.Size = New System.Drawing.Size(96, 23)
        Me.FPIP.TabIndex = 54
        Me.FPIP.Text = "FPIP"
        Me.FPIP.UseVisualStyleBackColor = True
        '
        'LastFPIPVal
        '
        Me.LastFPIPVal.Location = New System.Drawing.Point(118, 528)
        Me.LastFPIPVal.Name = "LastFPIPVal"
        Me.LastFPIPVal.ReadOnly = True
        Me.LastFPIPVal.Size = New System.Drawing.Size(131, 20)
        Me.LastFPIPVal.TabIndex = 56
        '
        'FPIPVal
        '
        Me.FPIPVal.Location = New System.Drawing.Point(327, 528)
        Me.FPIPVal.Name = "FPIPVal"
        Me.FPIPVal.Size = New System.Drawing.Size(120, 20)
        Me.FPIPVal.TabIndex = 55
        '
        'LastSecurityLevelVal
        '
        Me.LastSecurityLevelVal.Enabled = False
        Me.LastSecurityLevelVal.Location = New System.Drawing.Point(158, 658)
        Me.LastSecurityLevelVal.Name = "LastSecurityLevelVal"
        Me.LastSecurityLevelVal.ReadOnly = True
        Me.LastSecurityLevelVal.Size = New System.Drawing.Size(36, 20)
        Me.LastSecurityLevelVal.TabIndex = 59
        Me.LastSecurityLevelVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SecurityLevelVal
        '
        Me.SecurityLevelVal.Location = New System.Drawing.Point(361, 658)
        Me.SecurityLevelVal.Name = "SecurityLevelVal"
        Me.SecurityLevelVal.Size = New System.Drawing.Size(43, 20)
        Me.SecurityLevelVal.TabIndex = 58
        Me.SecurityLevelVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SecurityLevel
        '
        Me.SecurityLevel.Location = New System.Drawing.Point(495, 655)
        Me.SecurityLevel.Name = "SecurityLevel"
        Me.SecurityLevel.Size = New System.Drawing.Size(96, 23)
        Me.SecurityLevel.TabIndex = 57
        Me.SecurityLevel.Text = "SecurityLevel"
        Me.SecurityLevel.UseVisualStyleBackColor = True
        '
        'LastGymVal
        '
        Me.LastGymVal.Enabled = False
        Me.LastGymVal.Location = New System.Drawing.Point(158, 338)
        Me.LastGymVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastGymVal.Name = "LastGymVal"
        Me.LastGymVal.ReadOnly = True
        Me.LastGymVal.Size = New System.Drawing.Size(36, 20)
        Me.LastGymVal.TabIndex = 62
        Me.LastGymVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GymVal
        '
        Me.GymVal.Location = New System.Drawing.Point(361, 338)
        Me.GymVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GymVal.Name = "GymVal"
        Me.GymVal.Size = New System.Drawing.Size(43, 20)
        Me.GymVal.TabIndex = 61
        Me.GymVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Gym
        '
        Me.Gym.Location = New System.Drawing.Point(495, 335)
        Me.Gym.Name = "Gym"
        Me.Gym.Size = New System.Drawing.Size(96, 23)
        Me.Gym.TabIndex = 60
        Me.Gym.Text = "Gym"
        Me.Gym.UseVisualStyleBackColor = True
        '
        'LastRFIDIP3Val
        '
        Me.LastRFIDIP3Val.Location = New System.Drawing.Point(118, 632)
        Me.LastRFIDIP3Val.Name = "LastRFIDIP3Val"
        Me.LastRFIDIP3Val.ReadOnly = True
        Me.LastRFIDIP3Val.Size = New System.Drawing.Size(131, 20)
        Me.LastRFIDIP3Val.TabIndex = 68
        '
        'RFIDIP3Val
        '
        Me.RFIDIP3Val.Location = New System.Drawing.Point(327, 632)
        Me.RFIDIP3Val.Name = "RFIDIP3Val"
        Me.RFIDIP3Val.Size = New System.Drawing.Size(120, 20)
        Me.RFIDIP3Val.TabIndex = 67
        '
        'RFIDIP3
        '
        Me.RFIDIP3.Location = New System.Drawing.Point(495, 629)
        Me.RFIDIP3.Name = "RFIDIP3"
        Me.RFIDIP3.Size = New System.Drawing.Size(96, 23)
        Me.RFIDIP3.TabIndex = 66
        Me.RFIDIP3.Text = "RFIDIP3"
        Me.RFIDIP3.UseVisualStyleBackColor = True
        '
        'LastRFIDIsNewVal
        '
        Me.LastRFIDIsNewVal.Enabled = False
        Me.LastRFIDIsNewVal.Location = New System.Drawing.Point(158, 554)
        Me.LastRFIDIsNewVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastRFIDIsNewVal.Name = "LastRFIDIsNewVal"
        Me.LastRFIDIsNewVal.ReadOnly = True
        Me.LastRFIDIsNewVal.Size = New System.Drawing.Size(36, 20)
        Me.LastRFIDIsNewVal.TabIndex = 74
        Me.LastRFIDIsNewVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RFIDIsNewVal
        '
        Me.RFIDIsNewVal.Location = New System.Drawing.Point(361, 554)
        Me.RFIDIsNewVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RFIDIsNewVal.Name = "RFIDIsNewVal"
        Me.RFIDIsNewVal.Size = New System.Drawing.Size(43, 20)
        Me.RFIDIsNewVal.TabIndex = 73
        Me.RFIDIsNewVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RFIDIsNew
        '
        Me.RFIDIsNew.Location = New System.Drawing.Point(495, 551)
        Me.RFIDIsNew.Name = "RFIDIsNew"
        Me.RFIDIsNew.Size = New System.Drawing.Size(96, 23)
        Me.RFIDIsNew.TabIndex = 72
        Me.RFIDIsNew.Text = "RFIDIsNew"
        Me.RFIDIsNew.UseVisualStyleBackColor = True
        '
        'LastRFIDIP2Val
        '
        Me.LastRFIDIP2Val.Location = New System.Drawing.Point(118, 606)
        Me.LastRFIDIP2Val.Name = "LastRFIDIP2Val"
        Me.LastRFIDIP2Val.ReadOnly = True
        Me.LastRFIDIP2Val.Size = New System.Drawing.Size(131, 20)
        Me.LastRFIDIP2Val.TabIndex = 77
        '
        'RFIDIP2Val
        '
        Me.RFIDIP2Val.Location = New System.Drawing.Point(327, 606)
        Me.RFIDIP2Val.Name = "RFIDIP2Val"
        Me.RFIDIP2Val.Size = New System.Drawing.Size(120, 20)
        Me.RFIDIP2Val.TabIndex = 76
        '
        'RFIDIP2
        '
        Me.RFIDIP2.Location = New System.Drawing.Point(495, 603)
        Me.RFIDIP2.Name = "RFIDIP2"
        Me.RFIDIP2.Size = New System.Drawing.Size(96, 23)
        Me.RFIDIP2.TabIndex = 75
        Me.RFIDIP2.Text = "RFIDIP2"
        Me.RFIDIP2.UseVisualStyleBackColor = True
        '
        'LastRFIDIP1Val
        '
        Me.LastRFIDIP1Val.Location = New System.Drawing.Point(118, 580)
        Me.LastRFIDIP1Val.Name = "LastRFIDIP1Val"
        Me.LastRFIDIP1Val.ReadOnly = True
        Me.LastRFIDIP1Val.Size = New System.Drawing.Size(131, 20)
        Me.LastRFIDIP1Val.TabIndex = 80
        '
        'RFIDIP1Val
        '
        Me.RFIDIP1Val.Location = New System.Drawing.Point(327, 580)
        Me.RFIDIP1Val.Name = "RFIDIP1Val"
        Me.RFIDIP1Val.Size = New System.Drawing.Size(120, 20)
        Me.RFIDIP1Val.TabIndex = 79
        '
        'RFIDIP1
        '
        Me.RFIDIP1.Location = New System.Drawing.Point(495, 577)
        Me.RFIDIP1.Name = "RFIDIP1"
        Me.RFIDIP1.Size = New System.Drawing.Size(96, 23)
        Me.RFIDIP1.TabIndex = 78
        Me.RFIDIP1.Text = "RFIDIP1"
        Me.RFIDIP1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LastDataBaseNameText)
        Me.Panel1.Controls.Add(Me.NetDBname)
        Me.Panel1.Controls.Add(Me.NetServerName)
        Me.Panel1.Controls.Add(Me.SQLServerComputerName)
        Me.Panel1.Controls.Add(Me.SQLServerInstanceName)
        Me.Panel1.Controls.Add(Me.NetDBNameText)
        Me.Panel1.Controls.Add(Me.NetServerNameText)
        Me.Panel1.Controls.Add(Me.SQLServerComputerNameText)
        Me.Panel1.Controls.Add(Me.SQLServerInstanceNameText)
        Me.Panel1.Controls.Add(Me.LastNetDBNameText)
        Me.Panel1.Controls.Add(Me.LastNetServerNameText)
        Me.Panel1.Controls.Add(Me.LastSQLServerComputerNameText)
        Me.Panel1.Controls.Add(Me.LastSQLServerInstanceNameText)
        Me.Panel1.Controls.Add(Me.DataBaseName)
        Me.Panel1.Controls.Add(Me.DataBaseNameText)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(6, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(597, 164)
        Me.Panel1.TabIndex = 81
        '
        'LastWorkBookVal
        '
        Me.LastWorkBookVal.Enabled = False
        Me.LastWorkBookVal.Location = New System.Drawing.Point(158, 208)
        Me.LastWorkBookVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LastWorkBookVal.Name = "LastWorkBookVal"
        Me.LastWorkBookVal.ReadOnly = True
        Me.LastWorkBookVal.Size = New System.Drawing.Size(36, 20)
        Me.LastWorkBookVal.TabIndex = 84
        Me.LastWorkBookVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WorkBookVal
        '
        Me.WorkBookVal.Location = New System.Drawing.Point(361, 208)
        Me.WorkBookVal.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WorkBookVal.Name = "WorkBookVal"
        Me.WorkBookVal.Size = New System.Drawing.Size(43, 20)
        Me.WorkBookVal.TabIndex = 83
        Me.WorkBookVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WorkBook
        '
        Me.WorkBook.Location = New System.Drawing.Point(495, 205)
        Me.WorkBook.Name = "WorkBook"
        Me.WorkBook.Size = New System.Drawing.Size(96, 23)
        Me.WorkBook.TabIndex = 82
        Me.WorkBook.Text = "WorkBook"
        Me.WorkBook.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(396, 10)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton3.TabIndex = 85
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Specific"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'ChangeAppset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(605, 682)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.LastWorkBookVal)
        Me.Controls.Add(Me.WorkBookVal)
        Me.Controls.Add(Me.WorkBook)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LastRFIDIP1Val)
        Me.Controls.Add(Me.RFIDIP1Val)
        Me.Controls.Add(Me.RFIDIP1)
        Me.Controls.Add(Me.LastRFIDIP2Val)
        Me.Controls.Add(Me.RFIDIP2Val)
        Me.Controls.Add(Me.RFIDIP2)
        Me.Controls.Add(Me.LastRFIDIsNewVal)
        Me.Controls.Add(Me.RFIDIsNewVal)
        Me.Controls.Add(Me.RFIDIsNew)
        Me.Controls.Add(Me.LastRFIDIP3Val)
        Me.Controls.Add(Me.RFIDIP3Val)
        Me.Controls.Add(Me.RFIDIP3)
        Me.Controls.Add(Me.LastGymVal)
        Me.Controls.Add(Me.GymVal)
        Me.Controls.Add(Me.Gym)
        Me.Controls.Add(Me.LastSecurityLevelVal)
        Me.Controls.Add(Me.SecurityLevelVal)
        Me.Controls.Add(Me.SecurityLevel)
        Me.Controls.Add(Me.LastFPIPVal)
        Me.Controls.Add(Me.FPIPVal)
        Me.Controls.Add(Me.FPIP)
        Me.Controls.Add(Me.LastFPIsNewVal)
        Me.Controls.Add(Me.FPIsNewVal)
        Me.Controls.Add(Me.FPIsNew)
        Me.Controls.Add(Me.LastLANVal)
        Me.Controls.Add(Me.LANVal)
        Me.Controls.Add(Me.LAN)
        Me.Controls.Add(Me.LastRFIDVal)
        Me.Controls.Add(Me.RFIDVal)
        Me.Controls.Add(Me.RFID)
        Me.Controls.Add(Me.LastFPVal)
        Me.Controls.Add(Me.FPVal)
        Me.Controls.Add(Me.FP)
        Me.Controls.Add(Me.LastMultiUsersVal)
        Me.Controls.Add(Me.MultiUsersVal)
        Me.Controls.Add(Me.MultiUsers)
        Me.Controls.Add(Me.LastSMSVal)
        Me.Controls.Add(Me.SMSVal)
        Me.Controls.Add(Me.SMS)
        Me.Controls.Add(Me.LastCompanyVal)
        Me.Controls.Add(Me.CompanyVal)
        Me.Controls.Add(Me.Company)
        Me.Controls.Add(Me.LastProVal)
        Me.Controls.Add(Me.ProVal)
        Me.Controls.Add(Me.Pro)
        Me.Controls.Add(Me.ModeText)
        Me.Controls.Add(Me.LastModeText)
        Me.Controls.Add(Me.Mode)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.LastAutoDetectionVal)
        Me.Controls.Add(Me.LastFullScreenVal)
        Me.Controls.Add(Me.AutoDetectionVal)
        Me.Controls.Add(Me.FullScreenVal)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.AutoDetection)
        Me.Controls.Add(Me.FullScreen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChangeAppset"
        Me.Text = "ChangeAppset"
        CType(Me.FullScreenVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoDetectionVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastAutoDetectionVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastFullScreenVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastProVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastCompanyVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastSMSVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SMSVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastMultiUsersVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiUsersVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastFPVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FPVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastRFIDVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RFIDVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastLANVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LANVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastFPIsNewVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FPIsNewVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastSecurityLevelVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecurityLevelVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastGymVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GymVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastRFIDIsNewVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RFIDIsNewVal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.LastWorkBookVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WorkBookVal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
