Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeAppset))
        Me.btnCloseProject = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnChangeAppSettings = New System.Windows.Forms.Button()
        Me.btnChangeDBSettings = New System.Windows.Forms.Button()
        Me.btnResetProjectsSetting = New System.Windows.Forms.Button()
        Me.btnViewLoadFile = New System.Windows.Forms.Button()
        Me.btnChangeFileSettings = New System.Windows.Forms.Button()
        Me.tboxSourceFile = New System.Windows.Forms.TextBox()
        Me.tbDBserver = New System.Windows.Forms.TextBox()
        Me.tbDBloginID = New System.Windows.Forms.TextBox()
        Me.tbDBloginPwd = New System.Windows.Forms.TextBox()
        Me.tbDBName = New System.Windows.Forms.TextBox()
        Me.nudDBPool = New System.Windows.Forms.NumericUpDown()
        Me.nudMaxPool = New System.Windows.Forms.NumericUpDown()
        Me.btnAddFolder = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.nudTimeInterval = New System.Windows.Forms.NumericUpDown()
        Me.nudPageSize = New System.Windows.Forms.NumericUpDown()
        Me.tbSearchPath1 = New System.Windows.Forms.TextBox()
        Me.tbSearchPath2 = New System.Windows.Forms.TextBox()
        Me.tbSearchPath3 = New System.Windows.Forms.TextBox()
        Me.tbSearchPath4 = New System.Windows.Forms.TextBox()
        Me.tbSearchPath5 = New System.Windows.Forms.TextBox()
        Me.tbSearchPath6 = New System.Windows.Forms.TextBox()
        Me.btnStartProcess = New System.Windows.Forms.Button()
        Me.rbCalmeno = New System.Windows.Forms.RadioButton()
        Me.rbNewCalmeno = New System.Windows.Forms.RadioButton()
        Me.btnIncrementIter = New System.Windows.Forms.Button()
        Me.tbOutPutPath = New System.Windows.Forms.TextBox()
        Me.cmbLoggingLevel = New System.Windows.Forms.ComboBox()
        Me.nudSpecificResourceAvg = New System.Windows.Forms.NumericUpDown()
        Me.nudSpecificResourceMin = New System.Windows.Forms.NumericUpDown()
        Me.btnSpecificResourceTime = New System.Windows.Forms.Button()
        Me.nudUseItsOwnSpecificResourceTime = New System.Windows.Forms.NumericUpDown()
        Me.nudUseItsOwnSpecificResourcLevel = New System.Windows.Forms.NumericUpDown()
        Me.btnUseItsOwnSpecificResource = New System.Windows.Forms.Button()
        Me.nudRAPUseItsMinigroupPooltimeout = New System.Windows.Forms.NumericUpDown()
        Me.nudRAPUseItsMinigroupPoolLevel = New System.Windows.Forms.NumericUpDown()
        Me.btnRAPUseItsMinigroupPool = New System.Windows.Forms.Button()
        Me.nudRAPpoolSnr = New System.Windows.Forms.NumericUpDown()
        Me.nudRAPPoolTimeout = New System.Windows.Forms.NumericUpDown()
        Me.btnRAPPool = New System.Windows.Forms.Button()
        Me.nudPSPpoolTimeout = New System.Windows.Forms.NumericUpDown()
        Me.nudPSPPoolLevel = New System.Windows.Forms.NumericUpDown()
        Me.btnPSPPool = New System.Windows.Forms.Button()
        Me.nudUSPUseItsMinigroupPoolTimeout = New System.Windows.Forms.NumericUpDown()
        Me.nudUSPPoolSnr = New System.Windows.Forms.NumericUpDown()
        Me.btnUSPPool = New System.Windows.Forms.Button()
        Me.nudSpecificPoolTimeOutRemove = New System.Windows.Forms.NumericUpDown()
        Me.nudSpecificPoolTimeOutAdd = New System.Windows.Forms.NumericUpDown()
        Me.btnSpecificPoolTimeOut = New System.Windows.Forms.Button()
        Me.nudSpecificPoolMinPopulation = New System.Windows.Forms.NumericUpDown()
        Me.nudSpecificPoolMaxPopulation = New System.Windows.Forms.NumericUpDown()
        Me.btnSpecificPoolPopulation = New System.Windows.Forms.Button()
        Me.btnSpecificPoolIteration = New System.Windows.Forms.Button()
        Me.nudSpecificPoolInterationCount = New System.Windows.Forms.TextBox()
        Me.nudSpecificPoolIteration = New System.Windows.Forms.TextBox()
        Me.nudSpecificMinAndMaxResource = New System.Windows.Forms.NumericUpDown()
        Me.nudSpecificResourceMinAndMax = New System.Windows.Forms.NumericUpDown()
        Me.btnSpecificResourceCount = New System.Windows.Forms.Button()
        Me.nudSpecificPoolSizeRMS = New System.Windows.Forms.NumericUpDown()
        Me.nudSpecificPoolSizeTURN = New System.Windows.Forms.NumericUpDown()
        Me.btnSpecificPoolSize = New System.Windows.Forms.Button()
        Me.nudSpecificPoolSignonTimeOut = New System.Windows.Forms.TextBox()
        Me.nudSpecificCSRSignOnTimeOut = New System.Windows.Forms.TextBox()
        Me.btnSpecificPoolSignOn = New System.Windows.Forms.Button()
        Me.nudSpecificPoolSignonPopulationCSR = New System.Windows.Forms.NumericUpDown()
        Me.nudSpecifyReskillCount = New System.Windows.Forms.NumericUpDown()
        Me.btnReSkillIntervalCSR = New System.Windows.Forms.Button()
        Me.nudNewPoolSizeTURN = New System.Windows.Forms.TextBox()
        Me.nudNewPoolSizeRMS = New System.Windows.Forms.TextBox()
        Me.btnNewPoolSize = New System.Windows.Forms.Button()
        Me.nudNewPoolSignonTimeOut = New System.Windows.Forms.TextBox()
        Me.nudNewCSRSignOnTimeOut = New System.Windows.Forms.TextBox()
        Me.btnNewPoolSignOn = New System.Windows.Forms.Button()
        Me.GroupBox_PoolSize = New System.Windows.Forms.Panel()
        Me.nudNewPoolSignonCSR = New System.Windows.Forms.NumericUpDown()
        Me.nudNewCSRDeviationLevel = New System.Windows.Forms.NumericUpDown()
        Me.btnNewCSRDeviationLevel = New System.Windows.Forms.Button()
        Me.rdbSpecPoolSize = New System.Windows.Forms.RadioButton()
        CType(Me.nudDBPool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxPool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimeInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPageSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificResourceAvg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificResourceMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUseItsOwnSpecificResourceTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUseItsOwnSpecificResourcLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRAPUseItsMinigroupPooltimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRAPUseItsMinigroupPoolLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRAPpoolSnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRAPPoolTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPSPpoolTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPSPPoolLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUSPUseItsMinigroupPoolTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUSPPoolSnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificPoolTimeOutRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificPoolTimeOutAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificPoolMinPopulation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificPoolMaxPopulation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificMinAndMaxResource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificResourceMinAndMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificPoolSizeRMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificPoolSizeTURN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecificPoolSignonPopulationCSR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpecifyReskillCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_PoolSize.SuspendLayout()
        CType(Me.nudNewPoolSignonCSR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNewCSRDeviationLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCloseProject
        '
        Me.btnCloseProject.Location = New System.Drawing.Point(494, 21)
        Me.btnCloseProject.Name = "btnCloseProject"
        Me.btnCloseProject.Size = New System.Drawing.Size(96, 23)
        Me.btnCloseProject.TabIndex = 0
        Me.btnCloseProject.Text = "Close Project"
        Me.btnCloseProject.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(494, 50)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(96, 23)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "btnBrowse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnChangeAppSettings
        '
        Me.btnChangeAppSettings.Location = New System.Drawing.Point(494, 79)
        Me.btnChangeAppSettings.Name = "btnChangeAppSettings"
        Me.btnChangeAppSettings.Size = New System.Drawing.Size(96, 23)
        Me.btnChangeAppSettings.TabIndex = 2
        Me.btnChangeAppSettings.Text = "btnChangeAppSettings"
        Me.btnChangeAppSettings.UseVisualStyleBackColor = True
        '
        'btnChangeDBSettings
        '
        Me.btnChangeDBSettings.Location = New System.Drawing.Point(494, 108)
        Me.btnChangeDBSettings.Name = "btnChangeDBSettings"
        Me.btnChangeDBSettings.Size = New System.Drawing.Size(96, 23)
        Me.btnChangeDBSettings.TabIndex = 3
        Me.btnChangeDBSettings.Text = "btnChangeDBSettings"
        Me.btnChangeDBSettings.UseVisualStyleBackColor = True
        '
        'btnResetProjectsSetting
        '
        Me.btnResetProjectsSetting.Location = New System.Drawing.Point(495, 231)
        Me.btnResetProjectsSetting.Name = "btnResetProjectsSetting"
        Me.btnResetProjectsSetting.Size = New System.Drawing.Size(96, 23)
        Me.btnResetProjectsSetting.TabIndex = 4
        Me.btnResetProjectsSetting.Text = "btnResetProjectsSetting"
        Me.btnResetProjectsSetting.UseVisualStyleBackColor = True
        '
        'btnViewLoadFile
        '
        Me.btnViewLoadFile.Location = New System.Drawing.Point(495, 257)
        Me.btnViewLoadFile.Name = "btnViewLoadFile"
        Me.btnViewLoadFile.Size = New System.Drawing.Size(96, 23)
        Me.btnViewLoadFile.TabIndex = 5
        Me.btnViewLoadFile.Text = "btnViewLoadFile"
        Me.btnViewLoadFile.UseVisualStyleBackColor = True
        '
        'btnChangeFileSettings
        '
        Me.btnChangeFileSettings.Location = New System.Drawing.Point(302, 7)
        Me.btnChangeFileSettings.Name = "btnChangeFileSettings"
        Me.btnChangeFileSettings.Size = New System.Drawing.Size(75, 23)
        Me.btnChangeFileSettings.TabIndex = 6
        Me.btnChangeFileSettings.Text = "DB settings"
        Me.btnChangeFileSettings.UseVisualStyleBackColor = True
        '
        'tboxSourceFile
        '
        Me.tboxSourceFile.Location = New System.Drawing.Point(9, 9)
        Me.tboxSourceFile.Name = "tboxSourceFile"
        Me.tboxSourceFile.Size = New System.Drawing.Size(287, 20)
        Me.tboxSourceFile.TabIndex = 7
        '
        'tbDBserver
        '
        Me.tbDBserver.Location = New System.Drawing.Point(260, 24)
        Me.tbDBserver.Name = "tbDBserver"
        Me.tbDBserver.Size = New System.Drawing.Size(224, 20)
        Me.tbDBserver.TabIndex = 8
        '
        'tbDBloginID
        '
        Me.tbDBloginID.Location = New System.Drawing.Point(260, 52)
        Me.tbDBloginID.Name = "tbDBloginID"
        Me.tbDBloginID.Size = New System.Drawing.Size(224, 20)
        Me.tbDBloginID.TabIndex = 9
        '
        'tbDBloginPwd
        '
        Me.tbDBloginPwd.Location = New System.Drawing.Point(260, 81)
        Me.tbDBloginPwd.Name = "tbDBloginPwd"
        Me.tbDBloginPwd.Size = New System.Drawing.Size(224, 20)
        Me.tbDBloginPwd.TabIndex = 10
        '
        'tbDBName
        '
        Me.tbDBName.Location = New System.Drawing.Point(259, 110)
        Me.tbDBName.Name = "tbDBName"
        Me.tbDBName.Size = New System.Drawing.Size(224, 20)
        Me.tbDBName.TabIndex = 11
        '
        'nudDBPool
        '
        Me.nudDBPool.Location = New System.Drawing.Point(361, 234)
        Me.nudDBPool.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDBPool.Name = "nudDBPool"
        Me.nudDBPool.Size = New System.Drawing.Size(43, 20)
        Me.nudDBPool.TabIndex = 12
        Me.nudDBPool.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudMaxPool
        '
        Me.nudMaxPool.Location = New System.Drawing.Point(361, 260)
        Me.nudMaxPool.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudMaxPool.Name = "nudMaxPool"
        Me.nudMaxPool.Size = New System.Drawing.Size(43, 20)
        Me.nudMaxPool.TabIndex = 13
        Me.nudMaxPool.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAddFolder
        '
        Me.btnAddFolder.Location = New System.Drawing.Point(503, -1)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(86, 23)
        Me.btnAddFolder.TabIndex = 14
        Me.btnAddFolder.Text = "Add Folder"
        Me.btnAddFolder.UseVisualStyleBackColor = True
        Me.btnAddFolder.Visible = False
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(398, 0)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(85, 23)
        Me.btnRemove.TabIndex = 15
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        Me.btnRemove.Visible = False
        '
        'nudTimeInterval
        '
        Me.nudTimeInterval.Enabled = False
        Me.nudTimeInterval.Location = New System.Drawing.Point(158, 260)
        Me.nudTimeInterval.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudTimeInterval.Name = "nudTimeInterval"
        Me.nudTimeInterval.ReadOnly = True
        Me.nudTimeInterval.Size = New System.Drawing.Size(36, 20)
        Me.nudTimeInterval.TabIndex = 21
        Me.nudTimeInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudPageSize
        '
        Me.nudPageSize.Enabled = False
        Me.nudPageSize.Location = New System.Drawing.Point(158, 234)
        Me.nudPageSize.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPageSize.Name = "nudPageSize"
        Me.nudPageSize.ReadOnly = True
        Me.nudPageSize.Size = New System.Drawing.Size(36, 20)
        Me.nudPageSize.TabIndex = 20
        Me.nudPageSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbSearchPath1
        '
        Me.tbSearchPath1.Location = New System.Drawing.Point(8, 110)
        Me.tbSearchPath1.Name = "tbSearchPath1"
        Me.tbSearchPath1.ReadOnly = True
        Me.tbSearchPath1.Size = New System.Drawing.Size(245, 20)
        Me.tbSearchPath1.TabIndex = 19
        '
        'tbSearchPath2
        '
        Me.tbSearchPath2.Location = New System.Drawing.Point(8, 81)
        Me.tbSearchPath2.Name = "tbSearchPath2"
        Me.tbSearchPath2.ReadOnly = True
        Me.tbSearchPath2.Size = New System.Drawing.Size(245, 20)
        Me.tbSearchPath2.TabIndex = 18
        '
        'tbSearchPath3
        '
        Me.tbSearchPath3.Location = New System.Drawing.Point(8, 52)
        Me.tbSearchPath3.Name = "tbSearchPath3"
        Me.tbSearchPath3.ReadOnly = True
        Me.tbSearchPath3.Size = New System.Drawing.Size(245, 20)
        Me.tbSearchPath3.TabIndex = 17
        '
        'tbSearchPath4
        '
        Me.tbSearchPath4.Location = New System.Drawing.Point(8, 24)
        Me.tbSearchPath4.Name = "tbSearchPath4"
        Me.tbSearchPath4.ReadOnly = True
        Me.tbSearchPath4.Size = New System.Drawing.Size(245, 20)
        Me.tbSearchPath4.TabIndex = 16
        '
        'tbSearchPath5
        '
        Me.tbSearchPath5.Location = New System.Drawing.Point(8, 139)
        Me.tbSearchPath5.Name = "tbSearchPath5"
        Me.tbSearchPath5.ReadOnly = True
        Me.tbSearchPath5.Size = New System.Drawing.Size(245, 20)
        Me.tbSearchPath5.TabIndex = 24
        '
        'tbSearchPath6
        '
        Me.tbSearchPath6.Location = New System.Drawing.Point(259, 139)
        Me.tbSearchPath6.Name = "tbSearchPath6"
        Me.tbSearchPath6.Size = New System.Drawing.Size(224, 20)
        Me.tbSearchPath6.TabIndex = 23
        '
        'btnStartProcess
        '
        Me.btnStartProcess.Location = New System.Drawing.Point(494, 137)
        Me.btnStartProcess.Name = "btnStartProcess"
        Me.btnStartProcess.Size = New System.Drawing.Size(96, 23)
        Me.btnStartProcess.TabIndex = 22
        Me.btnStartProcess.Text = "btnStartProcess"
        Me.btnStartProcess.UseVisualStyleBackColor = True
        '
        'rbCalmeno
        '
        Me.rbCalmeno.AutoSize = True
        Me.rbCalmeno.Location = New System.Drawing.Point(472, 10)
        Me.rbCalmeno.Name = "rbCalmeno"
        Me.rbCalmeno.Size = New System.Drawing.Size(51, 17)
        Me.rbCalmeno.TabIndex = 25
        Me.rbCalmeno.TabStop = True
        Me.rbCalmeno.Text = "Input"
        Me.rbCalmeno.UseVisualStyleBackColor = True
        '
        'rbNewCalmeno
        '
        Me.rbNewCalmeno.AutoSize = True
        Me.rbNewCalmeno.Location = New System.Drawing.Point(539, 10)
        Me.rbNewCalmeno.Name = "rbNewCalmeno"
        Me.rbNewCalmeno.Size = New System.Drawing.Size(52, 17)
        Me.rbNewCalmeno.TabIndex = 26
        Me.rbNewCalmeno.TabStop = True
        Me.rbNewCalmeno.Text = "Output"
        Me.rbNewCalmeno.UseVisualStyleBackColor = True
        '
        'btnIncrementIter
        '
        Me.btnIncrementIter.Location = New System.Drawing.Point(495, 205)
        Me.btnIncrementIter.Name = "btnIncrementIter"
        Me.btnIncrementIter.Size = New System.Drawing.Size(96, 23)
        Me.btnIncrementIter.TabIndex = 27
        Me.btnIncrementIter.Text = "btnIncrementIter"
        Me.btnIncrementIter.UseVisualStyleBackColor = True
        '
        'tbOutPutPath
        '
        Me.tbOutPutPath.Location = New System.Drawing.Point(129, 205)
        Me.tbOutPutPath.Name = "tbOutPutPath"
        Me.tbOutPutPath.ReadOnly = True
        Me.tbOutPutPath.Size = New System.Drawing.Size(100, 20)
        Me.tbOutPutPath.TabIndex = 28
        '
        'cmbLoggingLevel
        '
        Me.cmbLoggingLevel.FormattingEnabled = True
        Me.cmbLoggingLevel.Items.AddRange(New Object() {"OFF", "INFO"})
        Me.cmbLoggingLevel.Location = New System.Drawing.Point(305, 205)
        Me.cmbLoggingLevel.Name = "cmbLoggingLevel"
        Me.cmbLoggingLevel.Size = New System.Drawing.Size(121, 21)
        Me.cmbLoggingLevel.TabIndex = 29
        '
        'nudSpecificResourceAvg
        '
        Me.nudSpecificResourceAvg.Enabled = False
        Me.nudSpecificResourceAvg.Location = New System.Drawing.Point(158, 286)
        Me.nudSpecificResourceAvg.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificResourceAvg.Name = "nudSpecificResourceAvg"
        Me.nudSpecificResourceAvg.ReadOnly = True
        Me.nudSpecificResourceAvg.Size = New System.Drawing.Size(36, 20)
        Me.nudSpecificResourceAvg.TabIndex = 32
        Me.nudSpecificResourceAvg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSpecificResourceMin
        '
        Me.nudSpecificResourceMin.Location = New System.Drawing.Point(361, 286)
        Me.nudSpecificResourceMin.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificResourceMin.Name = "nudSpecificResourceMin"
        Me.nudSpecificResourceMin.Size = New System.Drawing.Size(43, 20)
        Me.nudSpecificResourceMin.TabIndex = 31
        Me.nudSpecificResourceMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSpecificResourceTime
        '
        Me.btnSpecificResourceTime.Location = New System.Drawing.Point(495, 283)
        Me.btnSpecificResourceTime.Name = "btnSpecificResourceTime"
        Me.btnSpecificResourceTime.Size = New System.Drawing.Size(96, 23)
        Me.btnSpecificResourceTime.TabIndex = 30
        Me.btnSpecificResourceTime.Text = "btnSpecificResourceTime"
        Me.btnSpecificResourceTime.UseVisualStyleBackColor = True
        '
        'nudUseItsOwnSpecificResourceTime
        '
        Me.nudUseItsOwnSpecificResourceTime.Enabled = False
        Me.nudUseItsOwnSpecificResourceTime.Location = New System.Drawing.Point(158, 312)
        Me.nudUseItsOwnSpecificResourceTime.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudUseItsOwnSpecificResourceTime.Name = "nudUseItsOwnSpecificResourceTime"
        Me.nudUseItsOwnSpecificResourceTime.ReadOnly = True
        Me.nudUseItsOwnSpecificResourceTime.Size = New System.Drawing.Size(36, 20)
        Me.nudUseItsOwnSpecificResourceTime.TabIndex = 35
        Me.nudUseItsOwnSpecificResourceTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudUseItsOwnSpecificResourcLevel
        '
        Me.nudUseItsOwnSpecificResourcLevel.Location = New System.Drawing.Point(361, 312)
        Me.nudUseItsOwnSpecificResourcLevel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudUseItsOwnSpecificResourcLevel.Name = "nudUseItsOwnSpecificResourcLevel"
        Me.nudUseItsOwnSpecificResourcLevel.Size = New System.Drawing.Size(43, 20)
        Me.nudUseItsOwnSpecificResourcLevel.TabIndex = 34
        Me.nudUseItsOwnSpecificResourcLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnUseItsOwnSpecificResource
        '
        Me.btnUseItsOwnSpecificResource.Location = New System.Drawing.Point(495, 309)
        Me.btnUseItsOwnSpecificResource.Name = "btnUseItsOwnSpecificResource"
        Me.btnUseItsOwnSpecificResource.Size = New System.Drawing.Size(96, 23)
        Me.btnUseItsOwnSpecificResource.TabIndex = 33
        Me.btnUseItsOwnSpecificResource.Text = "btnUseItsOwnSpecificResource"
        Me.btnUseItsOwnSpecificResource.UseVisualStyleBackColor = True
        '
        'nudRAPUseItsMinigroupPooltimeout
        '
        Me.nudRAPUseItsMinigroupPooltimeout.Enabled = False
        Me.nudRAPUseItsMinigroupPooltimeout.Location = New System.Drawing.Point(158, 365)
        Me.nudRAPUseItsMinigroupPooltimeout.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRAPUseItsMinigroupPooltimeout.Name = "nudRAPUseItsMinigroupPooltimeout"
        Me.nudRAPUseItsMinigroupPooltimeout.ReadOnly = True
        Me.nudRAPUseItsMinigroupPooltimeout.Size = New System.Drawing.Size(36, 20)
        Me.nudRAPUseItsMinigroupPooltimeout.TabIndex = 38
        Me.nudRAPUseItsMinigroupPooltimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudRAPUseItsMinigroupPoolLevel
        '
        Me.nudRAPUseItsMinigroupPoolLevel.Location = New System.Drawing.Point(361, 365)
        Me.nudRAPUseItsMinigroupPoolLevel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRAPUseItsMinigroupPoolLevel.Name = "nudRAPUseItsMinigroupPoolLevel"
        Me.nudRAPUseItsMinigroupPoolLevel.Size = New System.Drawing.Size(43, 20)
        Me.nudRAPUseItsMinigroupPoolLevel.TabIndex = 37
        Me.nudRAPUseItsMinigroupPoolLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnRAPUseItsMinigroupPool
        '
        Me.btnRAPUseItsMinigroupPool.Location = New System.Drawing.Point(495, 362)
        Me.btnRAPUseItsMinigroupPool.Name = "btnRAPUseItsMinigroupPool"
        Me.btnRAPUseItsMinigroupPool.Size = New System.Drawing.Size(96, 23)
        Me.btnRAPUseItsMinigroupPool.TabIndex = 36
        Me.btnRAPUseItsMinigroupPool.Text = "btnRAPUseItsMinigroupPool"
        Me.btnRAPUseItsMinigroupPool.UseVisualStyleBackColor = True
        '
        'nudRAPpoolSnr
        '
        Me.nudRAPpoolSnr.Enabled = False
        Me.nudRAPpoolSnr.Location = New System.Drawing.Point(158, 391)
        Me.nudRAPpoolSnr.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRAPpoolSnr.Name = "nudRAPpoolSnr"
        Me.nudRAPpoolSnr.ReadOnly = True
        Me.nudRAPpoolSnr.Size = New System.Drawing.Size(36, 20)
        Me.nudRAPpoolSnr.TabIndex = 41
        Me.nudRAPpoolSnr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudRAPPoolTimeout
        '
        Me.nudRAPPoolTimeout.Location = New System.Drawing.Point(361, 391)
        Me.nudRAPPoolTimeout.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRAPPoolTimeout.Name = "nudRAPPoolTimeout"
        Me.nudRAPPoolTimeout.Size = New System.Drawing.Size(43, 20)
        Me.nudRAPPoolTimeout.TabIndex = 40
        Me.nudRAPPoolTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnRAPPool
        '
        Me.btnRAPPool.Location = New System.Drawing.Point(495, 388)
        Me.btnRAPPool.Name = "btnRAPPool"
        Me.btnRAPPool.Size = New System.Drawing.Size(96, 23)
        Me.btnRAPPool.TabIndex = 39
        Me.btnRAPPool.Text = "btnRAPPool"
        Me.btnRAPPool.UseVisualStyleBackColor = True
        '
        'nudPSPpoolTimeout
        '
        Me.nudPSPpoolTimeout.Enabled = False
        Me.nudPSPpoolTimeout.Location = New System.Drawing.Point(158, 417)
        Me.nudPSPpoolTimeout.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPSPpoolTimeout.Name = "nudPSPpoolTimeout"
        Me.nudPSPpoolTimeout.ReadOnly = True
        Me.nudPSPpoolTimeout.Size = New System.Drawing.Size(36, 20)
        Me.nudPSPpoolTimeout.TabIndex = 44
        Me.nudPSPpoolTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudPSPPoolLevel
        '
        Me.nudPSPPoolLevel.Location = New System.Drawing.Point(361, 417)
        Me.nudPSPPoolLevel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPSPPoolLevel.Name = "nudPSPPoolLevel"
        Me.nudPSPPoolLevel.Size = New System.Drawing.Size(43, 20)
        Me.nudPSPPoolLevel.TabIndex = 43
        Me.nudPSPPoolLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPSPPool
        '
        Me.btnPSPPool.Location = New System.Drawing.Point(495, 414)
        Me.btnPSPPool.Name = "btnPSPPool"
        Me.btnPSPPool.Size = New System.Drawing.Size(96, 23)
        Me.btnPSPPool.TabIndex = 42
        Me.btnPSPPool.Text = "btnPSPPool"
        Me.btnPSPPool.UseVisualStyleBackColor = True
        '
        'nudUSPUseItsMinigroupPoolTimeout
        '
        Me.nudUSPUseItsMinigroupPoolTimeout.Enabled = False
        Me.nudUSPUseItsMinigroupPoolTimeout.Location = New System.Drawing.Point(158, 443)
        Me.nudUSPUseItsMinigroupPoolTimeout.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudUSPUseItsMinigroupPoolTimeout.Name = "nudUSPUseItsMinigroupPoolTimeout"
        Me.nudUSPUseItsMinigroupPoolTimeout.ReadOnly = True
        Me.nudUSPUseItsMinigroupPoolTimeout.Size = New System.Drawing.Size(36, 20)
        Me.nudUSPUseItsMinigroupPoolTimeout.TabIndex = 47
        Me.nudUSPUseItsMinigroupPoolTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudUSPPoolSnr
        '
        Me.nudUSPPoolSnr.Location = New System.Drawing.Point(361, 443)
        Me.nudUSPPoolSnr.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudUSPPoolSnr.Name = "nudUSPPoolSnr"
        Me.nudUSPPoolSnr.Size = New System.Drawing.Size(43, 20)
        Me.nudUSPPoolSnr.TabIndex = 46
        Me.nudUSPPoolSnr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnUSPPool
        '
        Me.btnUSPPool.Location = New System.Drawing.Point(495, 440)
        Me.btnUSPPool.Name = "btnUSPPool"
        Me.btnUSPPool.Size = New System.Drawing.Size(96, 23)
        Me.btnUSPPool.TabIndex = 45
        Me.btnUSPPool.Text = "btnUSPPool"
        Me.btnUSPPool.UseVisualStyleBackColor = True
        '
        'nudSpecificPoolTimeOutRemove
        '
        Me.nudSpecificPoolTimeOutRemove.Enabled = False
        Me.nudSpecificPoolTimeOutRemove.Location = New System.Drawing.Point(158, 470)
        Me.nudSpecificPoolTimeOutRemove.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificPoolTimeOutRemove.Name = "nudSpecificPoolTimeOutRemove"
        Me.nudSpecificPoolTimeOutRemove.ReadOnly = True
        Me.nudSpecificPoolTimeOutRemove.Size = New System.Drawing.Size(36, 20)
        Me.nudSpecificPoolTimeOutRemove.TabIndex = 50
        Me.nudSpecificPoolTimeOutRemove.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSpecificPoolTimeOutAdd
        '
        Me.nudSpecificPoolTimeOutAdd.Location = New System.Drawing.Point(361, 470)
        Me.nudSpecificPoolTimeOutAdd.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificPoolTimeOutAdd.Name = "nudSpecificPoolTimeOutAdd"
        Me.nudSpecificPoolTimeOutAdd.Size = New System.Drawing.Size(43, 20)
        Me.nudSpecificPoolTimeOutAdd.TabIndex = 49
        Me.nudSpecificPoolTimeOutAdd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSpecificPoolTimeOut
        '
        Me.btnSpecificPoolTimeOut.Location = New System.Drawing.Point(495, 467)
        Me.btnSpecificPoolTimeOut.Name = "btnSpecificPoolTimeOut"
        Me.btnSpecificPoolTimeOut.Size = New System.Drawing.Size(96, 23)
        Me.btnSpecificPoolTimeOut.TabIndex = 48
        Me.btnSpecificPoolTimeOut.Text = "btnSpecificPoolTimeOut"
        Me.btnSpecificPoolTimeOut.UseVisualStyleBackColor = True
        '
        'nudSpecificPoolMinPopulation
        '
        Me.nudSpecificPoolMinPopulation.Enabled = False
        Me.nudSpecificPoolMinPopulation.Location = New System.Drawing.Point(158, 499)
        Me.nudSpecificPoolMinPopulation.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificPoolMinPopulation.Name = "nudSpecificPoolMinPopulation"
        Me.nudSpecificPoolMinPopulation.ReadOnly = True
        Me.nudSpecificPoolMinPopulation.Size = New System.Drawing.Size(36, 20)
        Me.nudSpecificPoolMinPopulation.TabIndex = 53
        Me.nudSpecificPoolMinPopulation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSpecificPoolMaxPopulation
        '
        Me.nudSpecificPoolMaxPopulation.Location = New System.Drawing.Point(361, 499)
        Me.nudSpecificPoolMaxPopulation.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificPoolMaxPopulation.Name = "nudSpecificPoolMaxPopulation"
        Me.nudSpecificPoolMaxPopulation.Size = New System.Drawing.Size(43, 20)
        Me.nudSpecificPoolMaxPopulation.TabIndex = 52
        Me.nudSpecificPoolMaxPopulation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSpecificPoolPopulation
        '
        Me.btnSpecificPoolPopulation.Location = New System.Drawing.Point(495, 496)
        Me.btnSpecificPoolPopulation.Name = "btnSpecificPoolPopulation"
        Me.btnSpecificPoolPopulation.Size = New System.Drawing.Size(96, 23)
        Me.btnSpecificPoolPopulation.TabIndex = 51
        Me.btnSpecificPoolPopulation.Text = "btnSpecificPoolPopulation"
        Me.btnSpecificPoolPopulation.UseVisualStyleBackColor = True
        '
        'btnSpecificPoolIteration
        '
        Me.btnSpecificPoolIteration.Location = New System.Drawing.Point(495, 525)
        Me.btnSpecificPoolIteration.Name = "btnSpecificPoolIteration"
        Me.btnSpecificPoolIteration.Size = New System.Drawing.Size(96, 23)
        Me.btnSpecificPoolIteration.TabIndex = 54
        Me.btnSpecificPoolIteration.Text = "btnSpecificPoolIteration"
        Me.btnSpecificPoolIteration.UseVisualStyleBackColor = True
        '
        'nudSpecificPoolInterationCount
        '
        Me.nudSpecificPoolInterationCount.Location = New System.Drawing.Point(118, 528)
        Me.nudSpecificPoolInterationCount.Name = "nudSpecificPoolInterationCount"
        Me.nudSpecificPoolInterationCount.ReadOnly = True
        Me.nudSpecificPoolInterationCount.Size = New System.Drawing.Size(131, 20)
        Me.nudSpecificPoolInterationCount.TabIndex = 56
        '
        'nudSpecificPoolIteration
        '
        Me.nudSpecificPoolIteration.Location = New System.Drawing.Point(327, 528)
        Me.nudSpecificPoolIteration.Name = "nudSpecificPoolIteration"
        Me.nudSpecificPoolIteration.Size = New System.Drawing.Size(120, 20)
        Me.nudSpecificPoolIteration.TabIndex = 55
        '
        'nudSpecificMinAndMaxResource
        '
        Me.nudSpecificMinAndMaxResource.Enabled = False
        Me.nudSpecificMinAndMaxResource.Location = New System.Drawing.Point(158, 658)
        Me.nudSpecificMinAndMaxResource.Name = "nudSpecificMinAndMaxResource"
        Me.nudSpecificMinAndMaxResource.ReadOnly = True
        Me.nudSpecificMinAndMaxResource.Size = New System.Drawing.Size(36, 20)
        Me.nudSpecificMinAndMaxResource.TabIndex = 59
        Me.nudSpecificMinAndMaxResource.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSpecificResourceMinAndMax
        '
        Me.nudSpecificResourceMinAndMax.Location = New System.Drawing.Point(361, 658)
        Me.nudSpecificResourceMinAndMax.Name = "nudSpecificResourceMinAndMax"
        Me.nudSpecificResourceMinAndMax.Size = New System.Drawing.Size(43, 20)
        Me.nudSpecificResourceMinAndMax.TabIndex = 58
        Me.nudSpecificResourceMinAndMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSpecificResourceCount
        '
        Me.btnSpecificResourceCount.Location = New System.Drawing.Point(495, 655)
        Me.btnSpecificResourceCount.Name = "btnSpecificResourceCount"
        Me.btnSpecificResourceCount.Size = New System.Drawing.Size(96, 23)
        Me.btnSpecificResourceCount.TabIndex = 57
        Me.btnSpecificResourceCount.Text = "btnSpecificResourceCount"
        Me.btnSpecificResourceCount.UseVisualStyleBackColor = True
        '
        'nudSpecificPoolSizeRMS
        '
        Me.nudSpecificPoolSizeRMS.Enabled = False
        Me.nudSpecificPoolSizeRMS.Location = New System.Drawing.Point(158, 338)
        Me.nudSpecificPoolSizeRMS.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificPoolSizeRMS.Name = "nudSpecificPoolSizeRMS"
        Me.nudSpecificPoolSizeRMS.ReadOnly = True
        Me.nudSpecificPoolSizeRMS.Size = New System.Drawing.Size(36, 20)
        Me.nudSpecificPoolSizeRMS.TabIndex = 62
        Me.nudSpecificPoolSizeRMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSpecificPoolSizeTURN
        '
        Me.nudSpecificPoolSizeTURN.Location = New System.Drawing.Point(361, 338)
        Me.nudSpecificPoolSizeTURN.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificPoolSizeTURN.Name = "nudSpecificPoolSizeTURN"
        Me.nudSpecificPoolSizeTURN.Size = New System.Drawing.Size(43, 20)
        Me.nudSpecificPoolSizeTURN.TabIndex = 61
        Me.nudSpecificPoolSizeTURN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSpecificPoolSize
        '
        Me.btnSpecificPoolSize.Location = New System.Drawing.Point(495, 335)
        Me.btnSpecificPoolSize.Name = "btnSpecificPoolSize"
        Me.btnSpecificPoolSize.Size = New System.Drawing.Size(96, 23)
        Me.btnSpecificPoolSize.TabIndex = 60
        Me.btnSpecificPoolSize.Text = "btnSpecificPoolSize"
        Me.btnSpecificPoolSize.UseVisualStyleBackColor = True
        '
        'nudSpecificPoolSignonTimeOut
        '
        Me.nudSpecificPoolSignonTimeOut.Location = New System.Drawing.Point(118, 632)
        Me.nudSpecificPoolSignonTimeOut.Name = "nudSpecificPoolSignonTimeOut"
        Me.nudSpecificPoolSignonTimeOut.ReadOnly = True
        Me.nudSpecificPoolSignonTimeOut.Size = New System.Drawing.Size(131, 20)
        Me.nudSpecificPoolSignonTimeOut.TabIndex = 68
        '
        'nudSpecificCSRSignOnTimeOut
        '
        Me.nudSpecificCSRSignOnTimeOut.Location = New System.Drawing.Point(327, 632)
        Me.nudSpecificCSRSignOnTimeOut.Name = "nudSpecificCSRSignOnTimeOut"
        Me.nudSpecificCSRSignOnTimeOut.Size = New System.Drawing.Size(120, 20)
        Me.nudSpecificCSRSignOnTimeOut.TabIndex = 67
        '
        'btnSpecificPoolSignOn
        '
        Me.btnSpecificPoolSignOn.Location = New System.Drawing.Point(495, 629)
        Me.btnSpecificPoolSignOn.Name = "btnSpecificPoolSignOn"
        Me.btnSpecificPoolSignOn.Size = New System.Drawing.Size(96, 23)
        Me.btnSpecificPoolSignOn.TabIndex = 66
        Me.btnSpecificPoolSignOn.Text = "btnSpecificPoolSignOn"
        Me.btnSpecificPoolSignOn.UseVisualStyleBackColor = True
        '
        'nudSpecificPoolSignonPopulationCSR
        '
        Me.nudSpecificPoolSignonPopulationCSR.Enabled = False
        Me.nudSpecificPoolSignonPopulationCSR.Location = New System.Drawing.Point(158, 554)
        Me.nudSpecificPoolSignonPopulationCSR.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecificPoolSignonPopulationCSR.Name = "nudSpecificPoolSignonPopulationCSR"
        Me.nudSpecificPoolSignonPopulationCSR.ReadOnly = True
        Me.nudSpecificPoolSignonPopulationCSR.Size = New System.Drawing.Size(36, 20)
        Me.nudSpecificPoolSignonPopulationCSR.TabIndex = 74
        Me.nudSpecificPoolSignonPopulationCSR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSpecifyReskillCount
        '
        Me.nudSpecifyReskillCount.Location = New System.Drawing.Point(361, 554)
        Me.nudSpecifyReskillCount.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSpecifyReskillCount.Name = "nudSpecifyReskillCount"
        Me.nudSpecifyReskillCount.Size = New System.Drawing.Size(43, 20)
        Me.nudSpecifyReskillCount.TabIndex = 73
        Me.nudSpecifyReskillCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnReSkillIntervalCSR
        '
        Me.btnReSkillIntervalCSR.Location = New System.Drawing.Point(495, 551)
        Me.btnReSkillIntervalCSR.Name = "btnReSkillIntervalCSR"
        Me.btnReSkillIntervalCSR.Size = New System.Drawing.Size(96, 23)
        Me.btnReSkillIntervalCSR.TabIndex = 72
        Me.btnReSkillIntervalCSR.Text = "btnReSkillIntervalCSR"
        Me.btnReSkillIntervalCSR.UseVisualStyleBackColor = True
        '
        'nudNewPoolSizeTURN
        '
        Me.nudNewPoolSizeTURN.Location = New System.Drawing.Point(118, 606)
        Me.nudNewPoolSizeTURN.Name = "nudNewPoolSizeTURN"
        Me.nudNewPoolSizeTURN.ReadOnly = True
        Me.nudNewPoolSizeTURN.Size = New System.Drawing.Size(131, 20)
        Me.nudNewPoolSizeTURN.TabIndex = 77
        '
        'nudNewPoolSizeRMS
        '
        Me.nudNewPoolSizeRMS.Location = New System.Drawing.Point(327, 606)
        Me.nudNewPoolSizeRMS.Name = "nudNewPoolSizeRMS"
        Me.nudNewPoolSizeRMS.Size = New System.Drawing.Size(120, 20)
        Me.nudNewPoolSizeRMS.TabIndex = 76
        '
        'btnNewPoolSize
        '
        Me.btnNewPoolSize.Location = New System.Drawing.Point(495, 603)
        Me.btnNewPoolSize.Name = "btnNewPoolSize"
        Me.btnNewPoolSize.Size = New System.Drawing.Size(96, 23)
        Me.btnNewPoolSize.TabIndex = 75
        Me.btnNewPoolSize.Text = "btnNewPoolSize"
        Me.btnNewPoolSize.UseVisualStyleBackColor = True
        '
        'nudNewPoolSignonTimeOut
        '
        Me.nudNewPoolSignonTimeOut.Location = New System.Drawing.Point(118, 580)
        Me.nudNewPoolSignonTimeOut.Name = "nudNewPoolSignonTimeOut"
        Me.nudNewPoolSignonTimeOut.ReadOnly = True
        Me.nudNewPoolSignonTimeOut.Size = New System.Drawing.Size(131, 20)
        Me.nudNewPoolSignonTimeOut.TabIndex = 80
        '
        'nudNewCSRSignOnTimeOut
        '
        Me.nudNewCSRSignOnTimeOut.Location = New System.Drawing.Point(327, 580)
        Me.nudNewCSRSignOnTimeOut.Name = "nudNewCSRSignOnTimeOut"
        Me.nudNewCSRSignOnTimeOut.Size = New System.Drawing.Size(120, 20)
        Me.nudNewCSRSignOnTimeOut.TabIndex = 79
        '
        'btnNewPoolSignOn
        '
        Me.btnNewPoolSignOn.Location = New System.Drawing.Point(495, 577)
        Me.btnNewPoolSignOn.Name = "btnNewPoolSignOn"
        Me.btnNewPoolSignOn.Size = New System.Drawing.Size(96, 23)
        Me.btnNewPoolSignOn.TabIndex = 78
        Me.btnNewPoolSignOn.Text = "btnNewPoolSignOn"
        Me.btnNewPoolSignOn.UseVisualStyleBackColor = True
        '
        'GroupBox_PoolSize
        '
        Me.GroupBox_PoolSize.Controls.Add(Me.tbSearchPath5)
        Me.GroupBox_PoolSize.Controls.Add(Me.btnCloseProject)
        Me.GroupBox_PoolSize.Controls.Add(Me.btnBrowse)
        Me.GroupBox_PoolSize.Controls.Add(Me.btnChangeAppSettings)
        Me.GroupBox_PoolSize.Controls.Add(Me.btnChangeDBSettings)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbDBserver)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbDBloginID)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbDBloginPwd)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbDBName)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbSearchPath4)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbSearchPath3)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbSearchPath2)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbSearchPath1)
        Me.GroupBox_PoolSize.Controls.Add(Me.btnStartProcess)
        Me.GroupBox_PoolSize.Controls.Add(Me.tbSearchPath6)
        Me.GroupBox_PoolSize.Controls.Add(Me.btnRemove)
        Me.GroupBox_PoolSize.Controls.Add(Me.btnAddFolder)
        Me.GroupBox_PoolSize.Location = New System.Drawing.Point(6, 38)
        Me.GroupBox_PoolSize.Name = "GroupBox_PoolSize"
        Me.GroupBox_PoolSize.Size = New System.Drawing.Size(597, 164)
        Me.GroupBox_PoolSize.TabIndex = 81
        '
        'nudNewPoolSignonCSR
        '
        Me.nudNewPoolSignonCSR.Enabled = False
        Me.nudNewPoolSignonCSR.Location = New System.Drawing.Point(158, 208)
        Me.nudNewPoolSignonCSR.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNewPoolSignonCSR.Name = "nudNewPoolSignonCSR"
        Me.nudNewPoolSignonCSR.ReadOnly = True
        Me.nudNewPoolSignonCSR.Size = New System.Drawing.Size(36, 20)
        Me.nudNewPoolSignonCSR.TabIndex = 84
        Me.nudNewPoolSignonCSR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudNewCSRDeviationLevel
        '
        Me.nudNewCSRDeviationLevel.Location = New System.Drawing.Point(361, 208)
        Me.nudNewCSRDeviationLevel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNewCSRDeviationLevel.Name = "nudNewCSRDeviationLevel"
        Me.nudNewCSRDeviationLevel.Size = New System.Drawing.Size(43, 20)
        Me.nudNewCSRDeviationLevel.TabIndex = 83
        Me.nudNewCSRDeviationLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnNewCSRDeviationLevel
        '
        Me.btnNewCSRDeviationLevel.Location = New System.Drawing.Point(495, 205)
        Me.btnNewCSRDeviationLevel.Name = "btnNewCSRDeviationLevel"
        Me.btnNewCSRDeviationLevel.Size = New System.Drawing.Size(96, 23)
        Me.btnNewCSRDeviationLevel.TabIndex = 82
        Me.btnNewCSRDeviationLevel.Text = "btnNewCSRDeviationLevel"
        Me.btnNewCSRDeviationLevel.UseVisualStyleBackColor = True
        '
        'rdbSpecPoolSize
        '
        Me.rdbSpecPoolSize.AutoSize = True
        Me.rdbSpecPoolSize.Location = New System.Drawing.Point(396, 10)
        Me.rdbSpecPoolSize.Name = "rdbSpecPoolSize"
        Me.rdbSpecPoolSize.Size = New System.Drawing.Size(70, 17)
        Me.rdbSpecPoolSize.TabIndex = 85
        Me.rdbSpecPoolSize.TabStop = True
        Me.rdbSpecPoolSize.Text = "Specific"
        Me.rdbSpecPoolSize.UseVisualStyleBackColor = True
        '
        'ChangeAppset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(605, 682)
        Me.Controls.Add(Me.rbCalmeno)
        Me.Controls.Add(Me.rdbSpecPoolSize)
        Me.Controls.Add(Me.nudNewPoolSignonCSR)
        Me.Controls.Add(Me.nudNewCSRDeviationLevel)
        Me.Controls.Add(Me.btnNewCSRDeviationLevel)
        Me.Controls.Add(Me.GroupBox_PoolSize)
        Me.Controls.Add(Me.nudNewPoolSignonTimeOut)
        Me.Controls.Add(Me.nudNewCSRSignOnTimeOut)
        Me.Controls.Add(Me.btnNewPoolSignOn)
        Me.Controls.Add(Me.nudNewPoolSizeTURN)
        Me.Controls.Add(Me.nudNewPoolSizeRMS)
        Me.Controls.Add(Me.btnNewPoolSize)
        Me.Controls.Add(Me.nudSpecificPoolSignonPopulationCSR)
        Me.Controls.Add(Me.nudSpecifyReskillCount)
        Me.Controls.Add(Me.btnReSkillIntervalCSR)
        Me.Controls.Add(Me.nudSpecificPoolSignonTimeOut)
        Me.Controls.Add(Me.nudSpecificCSRSignOnTimeOut)
        Me.Controls.Add(Me.btnSpecificPoolSignOn)
        Me.Controls.Add(Me.nudSpecificPoolSizeRMS)
        Me.Controls.Add(Me.nudSpecificPoolSizeTURN)
        Me.Controls.Add(Me.btnSpecificPoolSize)
        Me.Controls.Add(Me.nudSpecificMinAndMaxResource)
        Me.Controls.Add(Me.nudSpecificResourceMinAndMax)
        Me.Controls.Add(Me.btnSpecificResourceCount)
        Me.Controls.Add(Me.nudSpecificPoolInterationCount)
        Me.Controls.Add(Me.nudSpecificPoolIteration)
        Me.Controls.Add(Me.btnSpecificPoolIteration)
        Me.Controls.Add(Me.nudSpecificPoolMinPopulation)
        Me.Controls.Add(Me.nudSpecificPoolMaxPopulation)
        Me.Controls.Add(Me.btnSpecificPoolPopulation)
        Me.Controls.Add(Me.nudSpecificPoolTimeOutRemove)
        Me.Controls.Add(Me.nudSpecificPoolTimeOutAdd)
        Me.Controls.Add(Me.btnSpecificPoolTimeOut)
        Me.Controls.Add(Me.nudUSPUseItsMinigroupPoolTimeout)
        Me.Controls.Add(Me.nudUSPPoolSnr)
        Me.Controls.Add(Me.btnUSPPool)
        Me.Controls.Add(Me.nudPSPpoolTimeout)
        Me.Controls.Add(Me.nudPSPPoolLevel)
        Me.Controls.Add(Me.btnPSPPool)
        Me.Controls.Add(Me.nudRAPpoolSnr)
        Me.Controls.Add(Me.nudRAPPoolTimeout)
        Me.Controls.Add(Me.btnRAPPool)
        Me.Controls.Add(Me.nudRAPUseItsMinigroupPooltimeout)
        Me.Controls.Add(Me.nudRAPUseItsMinigroupPoolLevel)
        Me.Controls.Add(Me.btnRAPUseItsMinigroupPool)
        Me.Controls.Add(Me.nudUseItsOwnSpecificResourceTime)
        Me.Controls.Add(Me.nudUseItsOwnSpecificResourcLevel)
        Me.Controls.Add(Me.btnUseItsOwnSpecificResource)
        Me.Controls.Add(Me.nudSpecificResourceAvg)
        Me.Controls.Add(Me.nudSpecificResourceMin)
        Me.Controls.Add(Me.btnSpecificResourceTime)
        Me.Controls.Add(Me.cmbLoggingLevel)
        Me.Controls.Add(Me.tbOutPutPath)
        Me.Controls.Add(Me.btnIncrementIter)
        Me.Controls.Add(Me.rbNewCalmeno)
        Me.Controls.Add(Me.nudTimeInterval)
        Me.Controls.Add(Me.nudPageSize)
        Me.Controls.Add(Me.nudMaxPool)
        Me.Controls.Add(Me.nudDBPool)
        Me.Controls.Add(Me.tboxSourceFile)
        Me.Controls.Add(Me.btnChangeFileSettings)
        Me.Controls.Add(Me.btnViewLoadFile)
        Me.Controls.Add(Me.btnResetProjectsSetting)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChangeAppset"
        Me.Text = "ChangeAppset"
        CType(Me.nudDBPool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxPool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimeInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPageSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificResourceAvg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificResourceMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUseItsOwnSpecificResourceTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUseItsOwnSpecificResourcLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRAPUseItsMinigroupPooltimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRAPUseItsMinigroupPoolLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRAPpoolSnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRAPPoolTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPSPpoolTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPSPPoolLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUSPUseItsMinigroupPoolTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUSPPoolSnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificPoolTimeOutRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificPoolTimeOutAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificPoolMinPopulation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificPoolMaxPopulation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificMinAndMaxResource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificResourceMinAndMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificPoolSizeRMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificPoolSizeTURN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecificPoolSignonPopulationCSR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpecifyReskillCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_PoolSize.ResumeLayout(False)
        Me.GroupBox_PoolSize.PerformLayout()
        CType(Me.nudNewPoolSignonCSR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNewCSRDeviationLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
