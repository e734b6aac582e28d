Namespace RenreNo
Partial Class AddContract
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddContract))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FullNameTxt = New System.Windows.Forms.TextBox()
        Me.NUD_OvertimeFactor = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.NUD_F_7 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_I_7 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_F_6 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_I_6 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_F_5 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_I_5 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_F_4 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_I_4 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_F_3 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_I_3 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_F_2 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_I_2 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_F_1 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_I_1 = New System.Windows.Forms.NumericUpDown()
        Me.DayofWeek7 = New System.Windows.Forms.Button()
        Me.DayofWeek6 = New System.Windows.Forms.Button()
        Me.DayofWeek5 = New System.Windows.Forms.Button()
        Me.DayofWeek4 = New System.Windows.Forms.Button()
        Me.DayofWeek3 = New System.Windows.Forms.Button()
        Me.DayofWeek2 = New System.Windows.Forms.Button()
        Me.DayofWeek1 = New System.Windows.Forms.Button()
        Me.Txt_MonthlySalary = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Txt_HourlyWages = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Txt_PersonalCode = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Txt_InsuranceCode = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.NUD_DelayFactor = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.NUD_MissionFactor = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NUD_O_7 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_O_6 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_O_5 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_O_4 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_O_3 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_O_2 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_O_1 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_D_7 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_D_6 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_D_5 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_D_4 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_D_3 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_D_2 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_D_1 = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.CB_Month = New System.Windows.Forms.ComboBox()
        Me.SaveButt_Contract = New System.Windows.Forms.Button()
        Me.Txt_MonthlySalaryBalance = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Txt_Insurance = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Txt_OfficialSalary = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_GroceryRight = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Txt_RentRebate = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Txt_ChildrenAllowance = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Txt_FreightAllowance = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Txt_PromissoryNoteAmount = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Txt_SeverancePay = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Txt_InsuranceDeduction = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Txt_ComplementaryInsuranceDeduction = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Txt_LoanDeduction = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Txt_OtherDeductions = New System.Windows.Forms.TextBox()
        Me.Txt_ComplementaryInsurance = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.NUD_LeaveClearanceInMonth = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DGVContracts = New System.Windows.Forms.DataGridView()
        Me.ContractIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EffectiveDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DueDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RegDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Txt_StartWorkDate = New System.Windows.Forms.TextBox()
        Me.Txt_StartInsuranceDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NUD_R_7 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_R_6 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_R_5 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_R_4 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_R_3 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_R_2 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_R_1 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Butt_CalSalaryBalance = New System.Windows.Forms.Button()
        Me.Butt_CalHourWage = New System.Windows.Forms.Button()
        Me.DGV_ContractArchives = New System.Windows.Forms.DataGridView()
        Me.ContractIDColArchive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaffCodeColArchive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EffectiveDateColArchive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RegDateColArchive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserIDColArchive = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Butt_CalInsurance = New System.Windows.Forms.Button()
        Me.Butt_CalInsuranceDeduction = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CB_Month_End = New System.Windows.Forms.ComboBox()
        Me.Exit_But = New System.Windows.Forms.Button()
        Me.Txt_TaxDeduction = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_ResponsibilityRight = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Txt_PositionAllowance = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_BasicYears = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Txt_MeritPay = New System.Windows.Forms.TextBox()
        Me.Butt_SetDefualt = New System.Windows.Forms.Button()
        Me.Butt_CalTaxDeduction = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Txt_TPayment = New System.Windows.Forms.TextBox()
        Me.Butt_CalTPayment = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Lb_THour_Week = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CB_Workhouse = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CB_CostCenter = New System.Windows.Forms.ComboBox()
        Me.Txt_DailyWages = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Txt_OfficialJobAllowance = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Butt_CalDayWage = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CB_HeadlineCostCenter = New System.Windows.Forms.ComboBox()
        Me.Butt_CalWeekHours = New System.Windows.Forms.Button()
        Me.Txt_FamilyAllowance = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NUD_LeaveBalance = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CB_TaxOffice = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Txt_JobPosition = New System.Windows.Forms.TextBox()
        CType(Me.NUD_OvertimeFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_F_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_I_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_F_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_I_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_F_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_I_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_F_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_I_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_F_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_I_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_F_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_I_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_F_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_I_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_DelayFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_MissionFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_O_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_O_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_O_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_O_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_O_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_O_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_O_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_D_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_D_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_D_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_D_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_D_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_D_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_D_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_LeaveClearanceInMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVContracts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_R_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_R_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_R_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_R_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_R_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_R_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_R_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_ContractArchives, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_LeaveBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(410, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "نام خانوادگی"
        '
        'FullNameTxt
        '
        Me.FullNameTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FullNameTxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FullNameTxt.Location = New System.Drawing.Point(464, 134)
        Me.FullNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FullNameTxt.MaxLength = 50
        Me.FullNameTxt.Name = "FullNameTxt"
        Me.FullNameTxt.ReadOnly = True
        Me.FullNameTxt.Size = New System.Drawing.Size(148, 30)
        Me.FullNameTxt.TabIndex = 2
        '
        'NUD_OvertimeFactor
        '
        Me.NUD_OvertimeFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_OvertimeFactor.DecimalPlaces = 1
        Me.NUD_OvertimeFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_OvertimeFactor.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NUD_OvertimeFactor.Location = New System.Drawing.Point(338, 156)
        Me.NUD_OvertimeFactor.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NUD_OvertimeFactor.Name = "NUD_OvertimeFactor"
        Me.NUD_OvertimeFactor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_OvertimeFactor.Size = New System.Drawing.Size(44, 30)
        Me.NUD_OvertimeFactor.TabIndex = 7
        Me.NUD_OvertimeFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_OvertimeFactor.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label27.Location = New System.Drawing.Point(249, 160)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label27.Size = New System.Drawing.Size(87, 23)
        Me.Label27.TabIndex = 691
        Me.Label27.Text = "ضریب اضافه کار"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_F_7
        '
        Me.NUD_F_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_F_7.DecimalPlaces = 1
        Me.NUD_F_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_F_7.Location = New System.Drawing.Point(728, 443)
        Me.NUD_F_7.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_F_7.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_F_7.Name = "NUD_F_7"
        Me.NUD_F_7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_F_7.Size = New System.Drawing.Size(51, 30)
        Me.NUD_F_7.TabIndex = 25
        Me.NUD_F_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_F_7.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NUD_I_7
        '
        Me.NUD_I_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_I_7.DecimalPlaces = 1
        Me.NUD_I_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_I_7.Location = New System.Drawing.Point(728, 410)
        Me.NUD_I_7.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_I_7.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NUD_I_7.Name = "NUD_I_7"
        Me.NUD_I_7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_I_7.Size = New System.Drawing.Size(51, 30)
        Me.NUD_I_7.TabIndex = 17
        Me.NUD_I_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_I_7.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'NUD_F_6
        '
        Me.NUD_F_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_F_6.DecimalPlaces = 1
        Me.NUD_F_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_F_6.Location = New System.Drawing.Point(675, 443)
        Me.NUD_F_6.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_F_6.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_F_6.Name = "NUD_F_6"
        Me.NUD_F_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_F_6.Size = New System.Drawing.Size(51, 30)
        Me.NUD_F_6.TabIndex = 24
        Me.NUD_F_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_F_6.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NUD_I_6
        '
        Me.NUD_I_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_I_6.DecimalPlaces = 1
        Me.NUD_I_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_I_6.Location = New System.Drawing.Point(675, 410)
        Me.NUD_I_6.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_I_6.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NUD_I_6.Name = "NUD_I_6"
        Me.NUD_I_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_I_6.Size = New System.Drawing.Size(51, 30)
        Me.NUD_I_6.TabIndex = 16
        Me.NUD_I_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_I_6.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'NUD_F_5
        '
        Me.NUD_F_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_F_5.DecimalPlaces = 1
        Me.NUD_F_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_F_5.Location = New System.Drawing.Point(623, 443)
        Me.NUD_F_5.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_F_5.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_F_5.Name = "NUD_F_5"
        Me.NUD_F_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_F_5.Size = New System.Drawing.Size(51, 30)
        Me.NUD_F_5.TabIndex = 23
        Me.NUD_F_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_F_5.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NUD_I_5
        '
        Me.NUD_I_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_I_5.DecimalPlaces = 1
        Me.NUD_I_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_I_5.Location = New System.Drawing.Point(623, 410)
        Me.NUD_I_5.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_I_5.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NUD_I_5.Name = "NUD_I_5"
        Me.NUD_I_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_I_5.Size = New System.Drawing.Size(51, 30)
        Me.NUD_I_5.TabIndex = 15
        Me.NUD_I_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_I_5.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'NUD_F_4
        '
        Me.NUD_F_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_F_4.DecimalPlaces = 1
        Me.NUD_F_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_F_4.Location = New System.Drawing.Point(571, 443)
        Me.NUD_F_4.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_F_4.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_F_4.Name = "NUD_F_4"
        Me.NUD_F_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_F_4.Size = New System.Drawing.Size(51, 30)
        Me.NUD_F_4.TabIndex = 22
        Me.NUD_F_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_F_4.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NUD_I_4
        '
        Me.NUD_I_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_I_4.DecimalPlaces = 1
        Me.NUD_I_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_I_4.Location = New System.Drawing.Point(571, 410)
        Me.NUD_I_4.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_I_4.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NUD_I_4.Name = "NUD_I_4"
        Me.NUD_I_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_I_4.Size = New System.Drawing.Size(51, 30)
        Me.NUD_I_4.TabIndex = 14
        Me.NUD_I_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_I_4.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'NUD_F_3
        '
        Me.NUD_F_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_F_3.DecimalPlaces = 1
        Me.NUD_F_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_F_3.Location = New System.Drawing.Point(519, 443)
        Me.NUD_F_3.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_F_3.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_F_3.Name = "NUD_F_3"
        Me.NUD_F_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_F_3.Size = New System.Drawing.Size(51, 30)
        Me.NUD_F_3.TabIndex = 21
        Me.NUD_F_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_F_3.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NUD_I_3
        '
        Me.NUD_I_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_I_3.DecimalPlaces = 1
        Me.NUD_I_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_I_3.Location = New System.Drawing.Point(519, 410)
        Me.NUD_I_3.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_I_3.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NUD_I_3.Name = "NUD_I_3"
        Me.NUD_I_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_I_3.Size = New System.Drawing.Size(51, 30)
        Me.NUD_I_3.TabIndex = 13
        Me.NUD_I_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_I_3.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'NUD_F_2
        '
        Me.NUD_F_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_F_2.DecimalPlaces = 1
        Me.NUD_F_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_F_2.Location = New System.Drawing.Point(468, 443)
        Me.NUD_F_2.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_F_2.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_F_2.Name = "NUD_F_2"
        Me.NUD_F_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_F_2.Size = New System.Drawing.Size(49, 30)
        Me.NUD_F_2.TabIndex = 20
        Me.NUD_F_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_F_2.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NUD_I_2
        '
        Me.NUD_I_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_I_2.DecimalPlaces = 1
        Me.NUD_I_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_I_2.Location = New System.Drawing.Point(468, 410)
        Me.NUD_I_2.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_I_2.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NUD_I_2.Name = "NUD_I_2"
        Me.NUD_I_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_I_2.Size = New System.Drawing.Size(49, 30)
        Me.NUD_I_2.TabIndex = 12
        Me.NUD_I_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_I_2.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'NUD_F_1
        '
        Me.NUD_F_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_F_1.DecimalPlaces = 1
        Me.NUD_F_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_F_1.Location = New System.Drawing.Point(416, 443)
        Me.NUD_F_1.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_F_1.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_F_1.Name = "NUD_F_1"
        Me.NUD_F_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_F_1.Size = New System.Drawing.Size(50, 30)
        Me.NUD_F_1.TabIndex = 18
        Me.NUD_F_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_F_1.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'NUD_I_1
        '
        Me.NUD_I_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_I_1.DecimalPlaces = 2
        Me.NUD_I_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_I_1.Location = New System.Drawing.Point(416, 410)
        Me.NUD_I_1.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NUD_I_1.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NUD_I_1.Name = "NUD_I_1"
        Me.NUD_I_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_I_1.Size = New System.Drawing.Size(50, 30)
        Me.NUD_I_1.TabIndex = 11
        Me.NUD_I_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_I_1.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'DayofWeek7
        '
        Me.DayofWeek7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DayofWeek7.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek7.Location = New System.Drawing.Point(728, 374)
        Me.DayofWeek7.Name = "DayofWeek7"
        Me.DayofWeek7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek7.Size = New System.Drawing.Size(51, 35)
        Me.DayofWeek7.TabIndex = 672
        Me.DayofWeek7.TabStop = False
        Me.DayofWeek7.Text = "جمعه"
        Me.DayofWeek7.UseVisualStyleBackColor = False
        '
        'DayofWeek6
        '
        Me.DayofWeek6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DayofWeek6.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek6.Location = New System.Drawing.Point(675, 374)
        Me.DayofWeek6.Name = "DayofWeek6"
        Me.DayofWeek6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek6.Size = New System.Drawing.Size(51, 35)
        Me.DayofWeek6.TabIndex = 671
        Me.DayofWeek6.TabStop = False
        Me.DayofWeek6.Text = "پنجشنبه"
        Me.DayofWeek6.UseVisualStyleBackColor = False
        '
        'DayofWeek5
        '
        Me.DayofWeek5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DayofWeek5.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek5.Location = New System.Drawing.Point(623, 374)
        Me.DayofWeek5.Name = "DayofWeek5"
        Me.DayofWeek5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek5.Size = New System.Drawing.Size(51, 35)
        Me.DayofWeek5.TabIndex = 670
        Me.DayofWeek5.TabStop = False
        Me.DayofWeek5.Text = "چهارشنبه"
        Me.DayofWeek5.UseVisualStyleBackColor = False
        '
        'DayofWeek4
        '
        Me.DayofWeek4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DayofWeek4.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek4.Location = New System.Drawing.Point(571, 374)
        Me.DayofWeek4.Name = "DayofWeek4"
        Me.DayofWeek4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek4.Size = New System.Drawing.Size(51, 35)
        Me.DayofWeek4.TabIndex = 669
        Me.DayofWeek4.TabStop = False
        Me.DayofWeek4.Text = "سه شنبه"
        Me.DayofWeek4.UseVisualStyleBackColor = False
        '
        'DayofWeek3
        '
        Me.DayofWeek3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DayofWeek3.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek3.Location = New System.Drawing.Point(519, 374)
        Me.DayofWeek3.Name = "DayofWeek3"
        Me.DayofWeek3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek3.Size = New System.Drawing.Size(51, 35)
        Me.DayofWeek3.TabIndex = 668
        Me.DayofWeek3.TabStop = False
        Me.DayofWeek3.Text = "دوشنبه"
        Me.DayofWeek3.UseVisualStyleBackColor = False
        '
        'DayofWeek2
        '
        Me.DayofWeek2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DayofWeek2.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek2.Location = New System.Drawing.Point(467, 374)
        Me.DayofWeek2.Name = "DayofWeek2"
        Me.DayofWeek2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek2.Size = New System.Drawing.Size(51, 35)
        Me.DayofWeek2.TabIndex = 667
        Me.DayofWeek2.TabStop = False
        Me.DayofWeek2.Text = "یکشنبه"
        Me.DayofWeek2.UseVisualStyleBackColor = False
        '
        'DayofWeek1
        '
        Me.DayofWeek1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DayofWeek1.BackColor = System.Drawing.SystemColors.Control
        Me.DayofWeek1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DayofWeek1.Location = New System.Drawing.Point(415, 374)
        Me.DayofWeek1.Name = "DayofWeek1"
        Me.DayofWeek1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DayofWeek1.Size = New System.Drawing.Size(51, 35)
        Me.DayofWeek1.TabIndex = 666
        Me.DayofWeek1.TabStop = False
        Me.DayofWeek1.Text = "شنبه"
        Me.DayofWeek1.UseVisualStyleBackColor = False
        '
        'Txt_MonthlySalary
        '
        Me.Txt_MonthlySalary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_MonthlySalary.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_MonthlySalary.Location = New System.Drawing.Point(921, 152)
        Me.Txt_MonthlySalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_MonthlySalary.MaxLength = 11
        Me.Txt_MonthlySalary.Name = "Txt_MonthlySalary"
        Me.Txt_MonthlySalary.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_MonthlySalary.Size = New System.Drawing.Size(85, 30)
        Me.Txt_MonthlySalary.TabIndex = 50
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label17.Location = New System.Drawing.Point(860, 155)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label17.Size = New System.Drawing.Size(59, 23)
        Me.Label17.TabIndex = 655
        Me.Label17.Text = "حقوق ماهانه"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_HourlyWages
        '
        Me.Txt_HourlyWages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_HourlyWages.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_HourlyWages.Location = New System.Drawing.Point(921, 183)
        Me.Txt_HourlyWages.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_HourlyWages.MaxLength = 11
        Me.Txt_HourlyWages.Name = "Txt_HourlyWages"
        Me.Txt_HourlyWages.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_HourlyWages.Size = New System.Drawing.Size(85, 30)
        Me.Txt_HourlyWages.TabIndex = 51
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.Location = New System.Drawing.Point(834, 186)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label16.Size = New System.Drawing.Size(85, 23)
        Me.Label16.TabIndex = 653
        Me.Label16.Text = "دستمزد ساعتی"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_PersonalCode
        '
        Me.Txt_PersonalCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_PersonalCode.Enabled = False
        Me.Txt_PersonalCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_PersonalCode.Location = New System.Drawing.Point(464, 195)
        Me.Txt_PersonalCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_PersonalCode.MaxLength = 10
        Me.Txt_PersonalCode.Name = "Txt_PersonalCode"
        Me.Txt_PersonalCode.ReadOnly = True
        Me.Txt_PersonalCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_PersonalCode.Size = New System.Drawing.Size(148, 30)
        Me.Txt_PersonalCode.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(403, 198)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label10.Size = New System.Drawing.Size(59, 23)
        Me.Label10.TabIndex = 649
        Me.Label10.Text = "کد پرسنلی"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_InsuranceCode
        '
        Me.Txt_InsuranceCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_InsuranceCode.Enabled = False
        Me.Txt_InsuranceCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_InsuranceCode.Location = New System.Drawing.Point(464, 225)
        Me.Txt_InsuranceCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_InsuranceCode.MaxLength = 10
        Me.Txt_InsuranceCode.Name = "Txt_InsuranceCode"
        Me.Txt_InsuranceCode.ReadOnly = True
        Me.Txt_InsuranceCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_InsuranceCode.Size = New System.Drawing.Size(148, 30)
        Me.Txt_InsuranceCode.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label29.Location = New System.Drawing.Point(413, 228)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label29.Size = New System.Drawing.Size(49, 23)
        Me.Label29.TabIndex = 631
        Me.Label29.Text = "کد بیمه"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label30.Location = New System.Drawing.Point(405, 319)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label30.Size = New System.Drawing.Size(57, 23)
        Me.Label30.TabIndex = 627
        Me.Label30.Text = "محل خدمت"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label41
        '
        Me.Label41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label41.Location = New System.Drawing.Point(400, 347)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label41.Size = New System.Drawing.Size(62, 23)
        Me.Label41.TabIndex = 695
        Me.Label41.Text = "اتاق هزینه"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_DelayFactor
        '
        Me.NUD_DelayFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_DelayFactor.DecimalPlaces = 1
        Me.NUD_DelayFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_DelayFactor.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NUD_DelayFactor.Location = New System.Drawing.Point(338, 190)
        Me.NUD_DelayFactor.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NUD_DelayFactor.Name = "NUD_DelayFactor"
        Me.NUD_DelayFactor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_DelayFactor.Size = New System.Drawing.Size(44, 30)
        Me.NUD_DelayFactor.TabIndex = 8
        Me.NUD_DelayFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_DelayFactor.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label34.Location = New System.Drawing.Point(268, 194)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label34.Size = New System.Drawing.Size(70, 23)
        Me.Label34.TabIndex = 701
        Me.Label34.Text = "ضریب تاخیر"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_MissionFactor
        '
        Me.NUD_MissionFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_MissionFactor.DecimalPlaces = 1
        Me.NUD_MissionFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_MissionFactor.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NUD_MissionFactor.Location = New System.Drawing.Point(338, 224)
        Me.NUD_MissionFactor.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NUD_MissionFactor.Name = "NUD_MissionFactor"
        Me.NUD_MissionFactor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_MissionFactor.Size = New System.Drawing.Size(44, 30)
        Me.NUD_MissionFactor.TabIndex = 9
        Me.NUD_MissionFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_MissionFactor.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(253, 228)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(83, 23)
        Me.Label6.TabIndex = 703
        Me.Label6.Text = "ضریب مأموریت"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_O_7
        '
        Me.NUD_O_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_O_7.DecimalPlaces = 1
        Me.NUD_O_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_O_7.Location = New System.Drawing.Point(728, 476)
        Me.NUD_O_7.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_O_7.Name = "NUD_O_7"
        Me.NUD_O_7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_O_7.Size = New System.Drawing.Size(51, 30)
        Me.NUD_O_7.TabIndex = 32
        Me.NUD_O_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_O_6
        '
        Me.NUD_O_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_O_6.DecimalPlaces = 1
        Me.NUD_O_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_O_6.Location = New System.Drawing.Point(675, 476)
        Me.NUD_O_6.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_O_6.Name = "NUD_O_6"
        Me.NUD_O_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_O_6.Size = New System.Drawing.Size(51, 30)
        Me.NUD_O_6.TabIndex = 31
        Me.NUD_O_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_O_5
        '
        Me.NUD_O_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_O_5.DecimalPlaces = 1
        Me.NUD_O_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_O_5.Location = New System.Drawing.Point(623, 476)
        Me.NUD_O_5.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_O_5.Name = "NUD_O_5"
        Me.NUD_O_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_O_5.Size = New System.Drawing.Size(51, 30)
        Me.NUD_O_5.TabIndex = 30
        Me.NUD_O_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_O_4
        '
        Me.NUD_O_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_O_4.DecimalPlaces = 1
        Me.NUD_O_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_O_4.Location = New System.Drawing.Point(571, 476)
        Me.NUD_O_4.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_O_4.Name = "NUD_O_4"
        Me.NUD_O_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_O_4.Size = New System.Drawing.Size(51, 30)
        Me.NUD_O_4.TabIndex = 29
        Me.NUD_O_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_O_3
        '
        Me.NUD_O_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_O_3.DecimalPlaces = 1
        Me.NUD_O_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_O_3.Location = New System.Drawing.Point(519, 476)
        Me.NUD_O_3.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_O_3.Name = "NUD_O_3"
        Me.NUD_O_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_O_3.Size = New System.Drawing.Size(51, 30)
        Me.NUD_O_3.TabIndex = 28
        Me.NUD_O_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_O_2
        '
        Me.NUD_O_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_O_2.DecimalPlaces = 1
        Me.NUD_O_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_O_2.Location = New System.Drawing.Point(468, 476)
        Me.NUD_O_2.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_O_2.Name = "NUD_O_2"
        Me.NUD_O_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_O_2.Size = New System.Drawing.Size(49, 30)
        Me.NUD_O_2.TabIndex = 27
        Me.NUD_O_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_O_1
        '
        Me.NUD_O_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_O_1.DecimalPlaces = 1
        Me.NUD_O_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_O_1.Location = New System.Drawing.Point(416, 476)
        Me.NUD_O_1.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_O_1.Name = "NUD_O_1"
        Me.NUD_O_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_O_1.Size = New System.Drawing.Size(50, 30)
        Me.NUD_O_1.TabIndex = 26
        Me.NUD_O_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_D_7
        '
        Me.NUD_D_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_D_7.DecimalPlaces = 1
        Me.NUD_D_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_D_7.Location = New System.Drawing.Point(728, 542)
        Me.NUD_D_7.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_D_7.Name = "NUD_D_7"
        Me.NUD_D_7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_D_7.Size = New System.Drawing.Size(51, 30)
        Me.NUD_D_7.TabIndex = 46
        Me.NUD_D_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_D_7.Visible = False
        '
        'NUD_D_6
        '
        Me.NUD_D_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_D_6.DecimalPlaces = 1
        Me.NUD_D_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_D_6.Location = New System.Drawing.Point(675, 542)
        Me.NUD_D_6.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_D_6.Name = "NUD_D_6"
        Me.NUD_D_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_D_6.Size = New System.Drawing.Size(51, 30)
        Me.NUD_D_6.TabIndex = 45
        Me.NUD_D_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_D_6.Visible = False
        '
        'NUD_D_5
        '
        Me.NUD_D_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_D_5.DecimalPlaces = 1
        Me.NUD_D_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_D_5.Location = New System.Drawing.Point(623, 542)
        Me.NUD_D_5.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_D_5.Name = "NUD_D_5"
        Me.NUD_D_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_D_5.Size = New System.Drawing.Size(51, 30)
        Me.NUD_D_5.TabIndex = 44
        Me.NUD_D_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_D_5.Visible = False
        '
        'NUD_D_4
        '
        Me.NUD_D_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_D_4.DecimalPlaces = 1
        Me.NUD_D_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_D_4.Location = New System.Drawing.Point(571, 542)
        Me.NUD_D_4.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_D_4.Name = "NUD_D_4"
        Me.NUD_D_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_D_4.Size = New System.Drawing.Size(51, 30)
        Me.NUD_D_4.TabIndex = 43
        Me.NUD_D_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_D_4.Visible = False
        '
        'NUD_D_3
        '
        Me.NUD_D_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_D_3.DecimalPlaces = 1
        Me.NUD_D_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_D_3.Location = New System.Drawing.Point(519, 542)
        Me.NUD_D_3.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_D_3.Name = "NUD_D_3"
        Me.NUD_D_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_D_3.Size = New System.Drawing.Size(51, 30)
        Me.NUD_D_3.TabIndex = 42
        Me.NUD_D_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_D_3.Visible = False
        '
        'NUD_D_2
        '
        Me.NUD_D_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_D_2.DecimalPlaces = 1
        Me.NUD_D_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_D_2.Location = New System.Drawing.Point(468, 542)
        Me.NUD_D_2.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_D_2.Name = "NUD_D_2"
        Me.NUD_D_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_D_2.Size = New System.Drawing.Size(49, 30)
        Me.NUD_D_2.TabIndex = 41
        Me.NUD_D_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_D_2.Visible = False
        '
        'NUD_D_1
        '
        Me.NUD_D_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_D_1.DecimalPlaces = 1
        Me.NUD_D_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_D_1.Location = New System.Drawing.Point(416, 542)
        Me.NUD_D_1.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_D_1.Name = "NUD_D_1"
        Me.NUD_D_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_D_1.Size = New System.Drawing.Size(50, 30)
        Me.NUD_D_1.TabIndex = 40
        Me.NUD_D_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_D_1.Visible = False
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label35.Location = New System.Drawing.Point(371, 72)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label35.Size = New System.Drawing.Size(91, 23)
        Me.Label35.TabIndex = 721
        Me.Label35.Text = "ماه پایان اصلاحی"
        '
        'CB_Month
        '
        Me.CB_Month.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Month.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Month.FormattingEnabled = True
        Me.CB_Month.Items.AddRange(New Object() {"اسفند", "دی", "آذر", "آبان", "مهرماه", "شهریور", "مرداد", "تیر", "خرداد", "اردیبهشت", "فروردین", "تا اینجا"})
        Me.CB_Month.Location = New System.Drawing.Point(464, 68)
        Me.CB_Month.Name = "CB_Month"
        Me.CB_Month.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Month.Size = New System.Drawing.Size(148, 31)
        Me.CB_Month.TabIndex = 1
        '
        'SaveButt_Contract
        '
        Me.SaveButt_Contract.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt_Contract.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt_Contract.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt_Contract.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.SaveButt_Contract.Location = New System.Drawing.Point(508, 579)
        Me.SaveButt_Contract.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt_Contract.Name = "SaveButt_Contract"
        Me.SaveButt_Contract.Size = New System.Drawing.Size(271, 47)
        Me.SaveButt_Contract.TabIndex = 67
        Me.SaveButt_Contract.UseVisualStyleBackColor = True
        '
        'Txt_MonthlySalaryBalance
        '
        Me.Txt_MonthlySalaryBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_MonthlySalaryBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_MonthlySalaryBalance.Location = New System.Drawing.Point(921, 62)
        Me.Txt_MonthlySalaryBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_MonthlySalaryBalance.MaxLength = 11
        Me.Txt_MonthlySalaryBalance.Name = "Txt_MonthlySalaryBalance"
        Me.Txt_MonthlySalaryBalance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_MonthlySalaryBalance.Size = New System.Drawing.Size(100, 30)
        Me.Txt_MonthlySalaryBalance.TabIndex = 47
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label36.Location = New System.Drawing.Point(824, 65)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label36.Size = New System.Drawing.Size(95, 23)
        Me.Label36.TabIndex = 762
        Me.Label36.Text = "مانده حقوق ماهانه"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Insurance
        '
        Me.Txt_Insurance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Insurance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Insurance.Location = New System.Drawing.Point(921, 245)
        Me.Txt_Insurance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Insurance.MaxLength = 11
        Me.Txt_Insurance.Name = "Txt_Insurance"
        Me.Txt_Insurance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Insurance.Size = New System.Drawing.Size(85, 30)
        Me.Txt_Insurance.TabIndex = 53
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label38.Location = New System.Drawing.Point(862, 248)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label38.Size = New System.Drawing.Size(57, 23)
        Me.Label38.TabIndex = 766
        Me.Label38.Text = "حقوق مقرر"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OfficialSalary
        '
        Me.Txt_OfficialSalary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OfficialSalary.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_OfficialSalary.Location = New System.Drawing.Point(921, 92)
        Me.Txt_OfficialSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OfficialSalary.MaxLength = 11
        Me.Txt_OfficialSalary.Name = "Txt_OfficialSalary"
        Me.Txt_OfficialSalary.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OfficialSalary.Size = New System.Drawing.Size(100, 30)
        Me.Txt_OfficialSalary.TabIndex = 49
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label42.Location = New System.Drawing.Point(847, 95)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label42.Size = New System.Drawing.Size(72, 23)
        Me.Label42.TabIndex = 768
        Me.Label42.Text = "حقوق اعلامی"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.Location = New System.Drawing.Point(875, 309)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(44, 23)
        Me.Label9.TabIndex = 657
        Me.Label9.Text = "خوبار"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_GroceryRight
        '
        Me.Txt_GroceryRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_GroceryRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_GroceryRight.Location = New System.Drawing.Point(921, 306)
        Me.Txt_GroceryRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_GroceryRight.MaxLength = 11
        Me.Txt_GroceryRight.Name = "Txt_GroceryRight"
        Me.Txt_GroceryRight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_GroceryRight.Size = New System.Drawing.Size(100, 30)
        Me.Txt_GroceryRight.TabIndex = 55
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label21.Location = New System.Drawing.Point(807, 340)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label21.Size = New System.Drawing.Size(112, 23)
        Me.Label21.TabIndex = 659
        Me.Label21.Text = "حق عائله مدت دار"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_RentRebate
        '
        Me.Txt_RentRebate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_RentRebate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_RentRebate.Location = New System.Drawing.Point(921, 337)
        Me.Txt_RentRebate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_RentRebate.MaxLength = 11
        Me.Txt_RentRebate.Name = "Txt_RentRebate"
        Me.Txt_RentRebate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RentRebate.Size = New System.Drawing.Size(100, 30)
        Me.Txt_RentRebate.TabIndex = 56
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label23.Location = New System.Drawing.Point(866, 371)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label23.Size = New System.Drawing.Size(53, 23)
        Me.Label23.TabIndex = 661
        Me.Label23.Text = "بن مسکن"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_ChildrenAllowance
        '
        Me.Txt_ChildrenAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ChildrenAllowance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_ChildrenAllowance.Location = New System.Drawing.Point(921, 368)
        Me.Txt_ChildrenAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_ChildrenAllowance.MaxLength = 11
        Me.Txt_ChildrenAllowance.Name = "Txt_ChildrenAllowance"
        Me.Txt_ChildrenAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_ChildrenAllowance.Size = New System.Drawing.Size(100, 30)
        Me.Txt_ChildrenAllowance.TabIndex = 57
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label24.Location = New System.Drawing.Point(849, 433)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label24.Size = New System.Drawing.Size(70, 23)
        Me.Label24.TabIndex = 663
        Me.Label24.Text = "حق اولاد ٭"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_FreightAllowance
        '
        Me.Txt_FreightAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_FreightAllowance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_FreightAllowance.Location = New System.Drawing.Point(921, 430)
        Me.Txt_FreightAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_FreightAllowance.MaxLength = 11
        Me.Txt_FreightAllowance.Name = "Txt_FreightAllowance"
        Me.Txt_FreightAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_FreightAllowance.Size = New System.Drawing.Size(100, 30)
        Me.Txt_FreightAllowance.TabIndex = 59
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label26.Location = New System.Drawing.Point(858, 591)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label26.Size = New System.Drawing.Size(61, 23)
        Me.Label26.TabIndex = 690
        Me.Label26.Text = "مبلغ سفته"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_PromissoryNoteAmount
        '
        Me.Txt_PromissoryNoteAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_PromissoryNoteAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_PromissoryNoteAmount.Location = New System.Drawing.Point(921, 588)
        Me.Txt_PromissoryNoteAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_PromissoryNoteAmount.MaxLength = 11
        Me.Txt_PromissoryNoteAmount.Name = "Txt_PromissoryNoteAmount"
        Me.Txt_PromissoryNoteAmount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_PromissoryNoteAmount.Size = New System.Drawing.Size(100, 30)
        Me.Txt_PromissoryNoteAmount.TabIndex = 64
        '
        'Label68
        '
        Me.Label68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label68.Location = New System.Drawing.Point(815, 560)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label68.Size = New System.Drawing.Size(104, 23)
        Me.Label68.TabIndex = 753
        Me.Label68.Text = "بن هزینه حقوق"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_SeverancePay
        '
        Me.Txt_SeverancePay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_SeverancePay.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_SeverancePay.Location = New System.Drawing.Point(921, 557)
        Me.Txt_SeverancePay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_SeverancePay.MaxLength = 11
        Me.Txt_SeverancePay.Name = "Txt_SeverancePay"
        Me.Txt_SeverancePay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_SeverancePay.Size = New System.Drawing.Size(100, 30)
        Me.Txt_SeverancePay.TabIndex = 63
        '
        'Label59
        '
        Me.Label59.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label59.Location = New System.Drawing.Point(636, 81)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label59.Size = New System.Drawing.Size(75, 23)
        Me.Label59.TabIndex = 755
        Me.Label59.Text = "کسر بیمه ای"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_InsuranceDeduction
        '
        Me.Txt_InsuranceDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_InsuranceDeduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Txt_InsuranceDeduction.Location = New System.Drawing.Point(710, 79)
        Me.Txt_InsuranceDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_InsuranceDeduction.MaxLength = 11
        Me.Txt_InsuranceDeduction.Name = "Txt_InsuranceDeduction"
        Me.Txt_InsuranceDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_InsuranceDeduction.Size = New System.Drawing.Size(96, 31)
        Me.Txt_InsuranceDeduction.TabIndex = 65
        '
        'Label60
        '
        Me.Label60.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label60.Location = New System.Drawing.Point(617, 113)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label60.Size = New System.Drawing.Size(94, 23)
        Me.Label60.TabIndex = 757
        Me.Label60.Text = "کسر بیمه تکمیلی"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_ComplementaryInsuranceDeduction
        '
        Me.Txt_ComplementaryInsuranceDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ComplementaryInsuranceDeduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Txt_ComplementaryInsuranceDeduction.Location = New System.Drawing.Point(710, 111)
        Me.Txt_ComplementaryInsuranceDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_ComplementaryInsuranceDeduction.MaxLength = 11
        Me.Txt_ComplementaryInsuranceDeduction.Name = "Txt_ComplementaryInsuranceDeduction"
        Me.Txt_ComplementaryInsuranceDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_ComplementaryInsuranceDeduction.Size = New System.Drawing.Size(111, 31)
        Me.Txt_ComplementaryInsuranceDeduction.TabIndex = 66
        '
        'Label61
        '
        Me.Label61.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label61.Location = New System.Drawing.Point(628, 145)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label61.Size = New System.Drawing.Size(83, 23)
        Me.Label61.TabIndex = 759
        Me.Label61.Text = "کسر وام مسکن"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_LoanDeduction
        '
        Me.Txt_LoanDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_LoanDeduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Txt_LoanDeduction.Location = New System.Drawing.Point(710, 143)
        Me.Txt_LoanDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_LoanDeduction.MaxLength = 11
        Me.Txt_LoanDeduction.Name = "Txt_LoanDeduction"
        Me.Txt_LoanDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_LoanDeduction.Size = New System.Drawing.Size(111, 31)
        Me.Txt_LoanDeduction.TabIndex = 67
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label37.Location = New System.Drawing.Point(613, 177)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label37.Size = New System.Drawing.Size(98, 23)
        Me.Label37.TabIndex = 763
        Me.Label37.Text = "سایر کسورات"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OtherDeductions
        '
        Me.Txt_OtherDeductions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OtherDeductions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Txt_OtherDeductions.Location = New System.Drawing.Point(710, 208)
        Me.Txt_OtherDeductions.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OtherDeductions.MaxLength = 11
        Me.Txt_OtherDeductions.Name = "Txt_OtherDeductions"
        Me.Txt_OtherDeductions.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OtherDeductions.Size = New System.Drawing.Size(111, 31)
        Me.Txt_OtherDeductions.TabIndex = 69
        '
        'Txt_ComplementaryInsurance
        '
        Me.Txt_ComplementaryInsurance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ComplementaryInsurance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_ComplementaryInsurance.Location = New System.Drawing.Point(921, 275)
        Me.Txt_ComplementaryInsurance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_ComplementaryInsurance.MaxLength = 11
        Me.Txt_ComplementaryInsurance.Name = "Txt_ComplementaryInsurance"
        Me.Txt_ComplementaryInsurance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_ComplementaryInsurance.Size = New System.Drawing.Size(100, 30)
        Me.Txt_ComplementaryInsurance.TabIndex = 54
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label43.Location = New System.Drawing.Point(819, 278)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label43.Size = New System.Drawing.Size(100, 23)
        Me.Label43.TabIndex = 770
        Me.Label43.Text = "حق بیمه تکمیلی"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_LeaveClearanceInMonth
        '
        Me.NUD_LeaveClearanceInMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_LeaveClearanceInMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_LeaveClearanceInMonth.Location = New System.Drawing.Point(338, 292)
        Me.NUD_LeaveClearanceInMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NUD_LeaveClearanceInMonth.Name = "NUD_LeaveClearanceInMonth"
        Me.NUD_LeaveClearanceInMonth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_LeaveClearanceInMonth.Size = New System.Drawing.Size(44, 30)
        Me.NUD_LeaveClearanceInMonth.TabIndex = 10
        Me.NUD_LeaveClearanceInMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUD_LeaveClearanceInMonth.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label44.Location = New System.Drawing.Point(215, 296)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label44.Size = New System.Drawing.Size(124, 23)
        Me.Label44.TabIndex = 772
        Me.Label44.Text = "تسویه مرخصی  در ماه"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DGVContracts
        '
        Me.DGVContracts.AllowUserToAddRows = False
        Me.DGVContracts.AllowUserToDeleteRows = False
        Me.DGVContracts.AllowUserToOrderColumns = True
        Me.DGVContracts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVContracts.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGVContracts.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGVContracts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVContracts.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVContracts.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGVContracts.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVContracts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGVContracts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVContracts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ContractIDCol, Me.IDCol, Me.EffectiveDateCol, Me.DueDateCol, Me.RegDateCol, Me.DelCol})
        Me.DGVContracts.EnableHeadersVisualStyles = False
        Me.DGVContracts.Location = New System.Drawing.Point(12, 17)
        Me.DGVContracts.Name = "DGVContracts"
        Me.DGVContracts.ReadOnly = True
        Me.DGVContracts.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVContracts.RowHeadersVisible = False
        Me.DGVContracts.RowTemplate.Height = 30
        Me.DGVContracts.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVContracts.Size = New System.Drawing.Size(322, 139)
        Me.DGVContracts.TabIndex = 773
        '
        'ContractIDCol
        '
        Me.ContractIDCol.DataPropertyName = "ContractID"
        Me.ContractIDCol.HeaderText = "ContractID"
        Me.ContractIDCol.Name = "ContractIDCol"
        Me.ContractIDCol.ReadOnly = True
        Me.ContractIDCol.Visible = False
        '
        'IDCol
        '
        Me.IDCol.DataPropertyName = "StaffCode"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.IDCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.IDCol.HeaderText = "ID"
        Me.IDCol.Name = "IDCol"
        Me.IDCol.ReadOnly = True
        Me.IDCol.Visible = False
        Me.IDCol.Width = 40
        '
        'EffectiveDateCol
        '
        Me.EffectiveDateCol.DataPropertyName = "EffectiveDate"
        DataGridViewCellStyle5.Format = "d"
        Me.EffectiveDateCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.EffectiveDateCol.HeaderText = "UD Date"
        Me.EffectiveDateCol.Name = "EffectiveDateCol"
        Me.EffectiveDateCol.ReadOnly = True
        Me.EffectiveDateCol.Width = 70
        '
        'DueDateCol
        '
        Me.DueDateCol.DataPropertyName = "DueDate"
        DataGridViewCellStyle7.Format = "d"
        Me.DueDateCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.DueDateCol.HeaderText = "UD Due"
        Me.DueDateCol.Name = "DueDateCol"
        Me.DueDateCol.ReadOnly = True
        '
        'RegDateCol
        '
        Me.RegDateCol.DataPropertyName = "RegDate"
        DataGridViewCellStyle8.Format = "d"
        Me.RegDateCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.RegDateCol.HeaderText = "Reg Date"
        Me.RegDateCol.Name = "RegDateCol"
        Me.RegDateCol.ReadOnly = True
        Me.RegDateCol.Width = 90
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "Delete"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DelCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.DelCol.HeaderText = "OP"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.ReadOnly = True
        Me.DelCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DelCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DelCol.Text = "OP"
        Me.DelCol.ToolTipText = "OP"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 40
        '
        'Txt_StartWorkDate
        '
        Me.Txt_StartWorkDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_StartWorkDate.Enabled = False
        Me.Txt_StartWorkDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_StartWorkDate.Location = New System.Drawing.Point(464, 316)
        Me.Txt_StartWorkDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_StartWorkDate.MaxLength = 10
        Me.Txt_StartWorkDate.Name = "Txt_StartWorkDate"
        Me.Txt_StartWorkDate.ReadOnly = True
        Me.Txt_StartWorkDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_StartWorkDate.Size = New System.Drawing.Size(148, 27)
        Me.Txt_StartWorkDate.TabIndex = 5
        '
        'Txt_StartInsuranceDate
        '
        Me.Txt_StartInsuranceDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_StartInsuranceDate.Enabled = False
        Me.Txt_StartInsuranceDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_StartInsuranceDate.Location = New System.Drawing.Point(464, 344)
        Me.Txt_StartInsuranceDate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_StartInsuranceDate.MaxLength = 10
        Me.Txt_StartInsuranceDate.Name = "Txt_StartInsuranceDate"
        Me.Txt_StartInsuranceDate.ReadOnly = True
        Me.Txt_StartInsuranceDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_StartInsuranceDate.Size = New System.Drawing.Size(148, 27)
        Me.Txt_StartInsuranceDate.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(361, 412)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(57, 23)
        Me.Label1.TabIndex = 776
        Me.Label1.Text = "محل خدمت"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(362, 445)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(53, 23)
        Me.Label3.TabIndex = 777
        Me.Label3.Text = "کارگاه 1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(323, 478)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(91, 23)
        Me.Label4.TabIndex = 778
        Me.Label4.Text = "ایام سنواتی 1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(342, 544)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(74, 23)
        Me.Label5.TabIndex = 779
        Me.Label5.Text = "ایام سنواتی 2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label5.Visible = False
        '
        'NUD_R_7
        '
        Me.NUD_R_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_R_7.DecimalPlaces = 1
        Me.NUD_R_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_R_7.Location = New System.Drawing.Point(728, 509)
        Me.NUD_R_7.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_R_7.Name = "NUD_R_7"
        Me.NUD_R_7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_R_7.Size = New System.Drawing.Size(51, 30)
        Me.NUD_R_7.TabIndex = 39
        Me.NUD_R_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_R_6
        '
        Me.NUD_R_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_R_6.DecimalPlaces = 1
        Me.NUD_R_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_R_6.Location = New System.Drawing.Point(675, 509)
        Me.NUD_R_6.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_R_6.Name = "NUD_R_6"
        Me.NUD_R_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_R_6.Size = New System.Drawing.Size(51, 30)
        Me.NUD_R_6.TabIndex = 38
        Me.NUD_R_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_R_5
        '
        Me.NUD_R_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_R_5.DecimalPlaces = 1
        Me.NUD_R_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_R_5.Location = New System.Drawing.Point(623, 509)
        Me.NUD_R_5.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_R_5.Name = "NUD_R_5"
        Me.NUD_R_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_R_5.Size = New System.Drawing.Size(51, 30)
        Me.NUD_R_5.TabIndex = 37
        Me.NUD_R_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_R_4
        '
        Me.NUD_R_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_R_4.DecimalPlaces = 1
        Me.NUD_R_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_R_4.Location = New System.Drawing.Point(571, 509)
        Me.NUD_R_4.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_R_4.Name = "NUD_R_4"
        Me.NUD_R_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_R_4.Size = New System.Drawing.Size(51, 30)
        Me.NUD_R_4.TabIndex = 36
        Me.NUD_R_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_R_3
        '
        Me.NUD_R_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_R_3.DecimalPlaces = 1
        Me.NUD_R_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_R_3.Location = New System.Drawing.Point(519, 509)
        Me.NUD_R_3.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_R_3.Name = "NUD_R_3"
        Me.NUD_R_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_R_3.Size = New System.Drawing.Size(51, 30)
        Me.NUD_R_3.TabIndex = 35
        Me.NUD_R_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_R_2
        '
        Me.NUD_R_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_R_2.DecimalPlaces = 1
        Me.NUD_R_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_R_2.Location = New System.Drawing.Point(468, 509)
        Me.NUD_R_2.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_R_2.Name = "NUD_R_2"
        Me.NUD_R_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_R_2.Size = New System.Drawing.Size(49, 30)
        Me.NUD_R_2.TabIndex = 34
        Me.NUD_R_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_R_1
        '
        Me.NUD_R_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_R_1.DecimalPlaces = 1
        Me.NUD_R_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_R_1.Location = New System.Drawing.Point(416, 509)
        Me.NUD_R_1.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NUD_R_1.Name = "NUD_R_1"
        Me.NUD_R_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_R_1.Size = New System.Drawing.Size(50, 30)
        Me.NUD_R_1.TabIndex = 33
        Me.NUD_R_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(356, 510)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(60, 23)
        Me.Label7.TabIndex = 787
        Me.Label7.Text = "کارگاه 2"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Butt_CalSalaryBalance
        '
        Me.Butt_CalSalaryBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalSalaryBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalSalaryBalance.Location = New System.Drawing.Point(1007, 153)
        Me.Butt_CalSalaryBalance.Name = "Butt_CalSalaryBalance"
        Me.Butt_CalSalaryBalance.Size = New System.Drawing.Size(15, 29)
        Me.Butt_CalSalaryBalance.TabIndex = 48
        Me.Butt_CalSalaryBalance.Text = "="
        Me.Butt_CalSalaryBalance.UseVisualStyleBackColor = True
        '
        'Butt_CalHourWage
        '
        Me.Butt_CalHourWage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalHourWage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.Butt_CalHourWage.Location = New System.Drawing.Point(1007, 182)
        Me.Butt_CalHourWage.Margin = New System.Windows.Forms.Padding(0)
        Me.Butt_CalHourWage.Name = "Butt_CalHourWage"
        Me.Butt_CalHourWage.Size = New System.Drawing.Size(15, 31)
        Me.Butt_CalHourWage.TabIndex = 52
        Me.Butt_CalHourWage.Text = "="
        Me.Butt_CalHourWage.UseVisualStyleBackColor = True
        '
        'DGV_ContractArchives
        '
        Me.DGV_ContractArchives.AllowUserToAddRows = False
        Me.DGV_ContractArchives.AllowUserToDeleteRows = False
        Me.DGV_ContractArchives.AllowUserToOrderColumns = True
        Me.DGV_ContractArchives.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_ContractArchives.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGV_ContractArchives.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGV_ContractArchives.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_ContractArchives.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_ContractArchives.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGV_ContractArchives.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_ContractArchives.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DGV_ContractArchives.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ContractArchives.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ContractIDColArchive, Me.StaffCodeColArchive, Me.EffectiveDateColArchive, Me.RegDateColArchive, Me.UserIDColArchive, Me.DesCol})
        Me.DGV_ContractArchives.EnableHeadersVisualStyles = False
        Me.DGV_ContractArchives.Location = New System.Drawing.Point(12, 335)
        Me.DGV_ContractArchives.Name = "DGV_ContractArchives"
        Me.DGV_ContractArchives.ReadOnly = True
        Me.DGV_ContractArchives.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGV_ContractArchives.RowHeadersVisible = False
        Me.DGV_ContractArchives.RowTemplate.Height = 30
        Me.DGV_ContractArchives.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_ContractArchives.Size = New System.Drawing.Size(310, 275)
        Me.DGV_ContractArchives.TabIndex = 790
        '
        'ContractIDColArchive
        '
        Me.ContractIDColArchive.DataPropertyName = "ContractID"
        Me.ContractIDColArchive.HeaderText = "ContractID"
        Me.ContractIDColArchive.Name = "ContractIDColArchive"
        Me.ContractIDColArchive.ReadOnly = True
        Me.ContractIDColArchive.Visible = False
        '
        'StaffCodeColArchive
        '
        Me.StaffCodeColArchive.DataPropertyName = "StaffCode"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.StaffCodeColArchive.DefaultCellStyle = DataGridViewCellStyle12
        Me.StaffCodeColArchive.HeaderText = "ID"
        Me.StaffCodeColArchive.Name = "StaffCodeColArchive"
        Me.StaffCodeColArchive.ReadOnly = True
        Me.StaffCodeColArchive.Visible = False
        Me.StaffCodeColArchive.Width = 40
        '
        'EffectiveDateColArchive
        '
        Me.EffectiveDateColArchive.DataPropertyName = "EffectiveDate"
        DataGridViewCellStyle13.Format = "d"
        Me.EffectiveDateColArchive.DefaultCellStyle = DataGridViewCellStyle13
        Me.EffectiveDateColArchive.HeaderText = "UD Date"
        Me.EffectiveDateColArchive.Name = "EffectiveDateColArchive"
        Me.EffectiveDateColArchive.ReadOnly = True
        Me.EffectiveDateColArchive.Visible = False
        Me.EffectiveDateColArchive.Width = 70
        '
        'RegDateColArchive
        '
        Me.RegDateColArchive.DataPropertyName = "RegDate"
        DataGridViewCellStyle14.Format = "d"
        Me.RegDateColArchive.DefaultCellStyle = DataGridViewCellStyle14
        Me.RegDateColArchive.HeaderText = "Reg Date"
        Me.RegDateColArchive.Name = "RegDateColArchive"
        Me.RegDateColArchive.ReadOnly = True
        Me.RegDateColArchive.Width = 80
        '
        'UserIDColArchive
        '
        Me.UserIDColArchive.DataPropertyName = "UserID"
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.UserIDColArchive.DefaultCellStyle = DataGridViewCellStyle10
        Me.UserIDColArchive.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.UserIDColArchive.HeaderText = "Operator"
        Me.UserIDColArchive.Name = "UserIDColArchive"
        Me.UserIDColArchive.ReadOnly = True
        Me.UserIDColArchive.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.UserIDColArchive.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.UserIDColArchive.Width = 90
        '
        'DesCol
        '
        Me.DesCol.DataPropertyName = "Description"
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DesCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.DesCol.HeaderText = "Des"
        Me.DesCol.Name = "DesCol"
        Me.DesCol.ReadOnly = True
        Me.DesCol.Width = 60
        '
        'Butt_CalInsurance
        '
        Me.Butt_CalInsurance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalInsurance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalInsurance.Location = New System.Drawing.Point(1007, 245)
        Me.Butt_CalInsurance.Name = "Butt_CalInsurance"
        Me.Butt_CalInsurance.Size = New System.Drawing.Size(15, 31)
        Me.Butt_CalInsurance.TabIndex = 791
        Me.Butt_CalInsurance.Text = "="
        Me.Butt_CalInsurance.UseVisualStyleBackColor = True
        '
        'Butt_CalInsuranceDeduction
        '
        Me.Butt_CalInsuranceDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalInsuranceDeduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalInsuranceDeduction.Location = New System.Drawing.Point(807, 79)
        Me.Butt_CalInsuranceDeduction.Name = "Butt_CalInsuranceDeduction"
        Me.Butt_CalInsuranceDeduction.Size = New System.Drawing.Size(15, 31)
        Me.Butt_CalInsuranceDeduction.TabIndex = 792
        Me.Butt_CalInsuranceDeduction.Text = "="
        Me.Butt_CalInsuranceDeduction.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(375, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(87, 23)
        Me.Label8.TabIndex = 794
        Me.Label8.Text = "ماه پایان حکم"
        '
        'CB_Month_End
        '
        Me.CB_Month_End.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Month_End.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Month_End.FormattingEnabled = True
        Me.CB_Month_End.Items.AddRange(New Object() {"اسفند", "دی", "آذر", "آبان", "مهرماه", "شهریور", "مرداد", "تیر", "خرداد", "اردیبهشت", "فروردین", "تا اینجا"})
        Me.CB_Month_End.Location = New System.Drawing.Point(464, 100)
        Me.CB_Month_End.Name = "CB_Month_End"
        Me.CB_Month_End.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Month_End.Size = New System.Drawing.Size(148, 31)
        Me.CB_Month_End.TabIndex = 793
        '
        'Exit_But
        '
        Me.Exit_But.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Exit_But.BackColor = System.Drawing.Color.Transparent
        Me.Exit_But.BackgroundImage = CType(resources.GetObject("Exit_But.BackgroundImage"), System.Drawing.Image)
        Me.Exit_But.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Exit_But.FlatAppearance.BorderSize = 0
        Me.Exit_But.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Exit_But.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Exit_But.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Exit_But.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Exit_But.ForeColor = System.Drawing.Color.Black
        Me.Exit_But.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Exit_But.Location = New System.Drawing.Point(947, 5)
        Me.Exit_But.Name = "Exit_But"
        Me.Exit_But.Size = New System.Drawing.Size(49, 35)
        Me.Exit_But.TabIndex = 795
        Me.Exit_But.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Exit_But.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Exit_But.UseMnemonic = False
        Me.Exit_But.UseVisualStyleBackColor = False
        '
        'Txt_TaxDeduction
        '
        Me.Txt_TaxDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_TaxDeduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Txt_TaxDeduction.Location = New System.Drawing.Point(710, 175)
        Me.Txt_TaxDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_TaxDeduction.MaxLength = 11
        Me.Txt_TaxDeduction.Name = "Txt_TaxDeduction"
        Me.Txt_TaxDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TaxDeduction.Size = New System.Drawing.Size(96, 31)
        Me.Txt_TaxDeduction.TabIndex = 68
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.Location = New System.Drawing.Point(648, 210)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label11.Size = New System.Drawing.Size(63, 23)
        Me.Label11.TabIndex = 797
        Me.Label11.Text = "مالیات کسر"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_ResponsibilityRight
        '
        Me.Txt_ResponsibilityRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ResponsibilityRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_ResponsibilityRight.Location = New System.Drawing.Point(921, 494)
        Me.Txt_ResponsibilityRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_ResponsibilityRight.MaxLength = 11
        Me.Txt_ResponsibilityRight.Name = "Txt_ResponsibilityRight"
        Me.Txt_ResponsibilityRight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_ResponsibilityRight.Size = New System.Drawing.Size(100, 30)
        Me.Txt_ResponsibilityRight.TabIndex = 61
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label12.Location = New System.Drawing.Point(843, 497)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label12.Size = New System.Drawing.Size(76, 23)
        Me.Label12.TabIndex = 817
        Me.Label12.Text = "عائله مستمر"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_PositionAllowance
        '
        Me.Txt_PositionAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_PositionAllowance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_PositionAllowance.Location = New System.Drawing.Point(921, 462)
        Me.Txt_PositionAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_PositionAllowance.MaxLength = 11
        Me.Txt_PositionAllowance.Name = "Txt_PositionAllowance"
        Me.Txt_PositionAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_PositionAllowance.Size = New System.Drawing.Size(100, 30)
        Me.Txt_PositionAllowance.TabIndex = 60
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label13.Location = New System.Drawing.Point(861, 465)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label13.Size = New System.Drawing.Size(58, 23)
        Me.Label13.TabIndex = 815
        Me.Label13.Text = "فوق شغل"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_BasicYears
        '
        Me.Txt_BasicYears.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_BasicYears.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_BasicYears.Location = New System.Drawing.Point(921, 399)
        Me.Txt_BasicYears.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_BasicYears.MaxLength = 11
        Me.Txt_BasicYears.Name = "Txt_BasicYears"
        Me.Txt_BasicYears.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_BasicYears.Size = New System.Drawing.Size(100, 30)
        Me.Txt_BasicYears.TabIndex = 58
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label33.Location = New System.Drawing.Point(856, 402)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label33.Size = New System.Drawing.Size(63, 23)
        Me.Label33.TabIndex = 813
        Me.Label33.Text = "سنوات تبعی"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label28.Location = New System.Drawing.Point(882, 529)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label28.Size = New System.Drawing.Size(37, 23)
        Me.Label28.TabIndex = 694
        Me.Label28.Text = "فوق ±"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label28.Visible = False
        '
        'Txt_MeritPay
        '
        Me.Txt_MeritPay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_MeritPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Txt_MeritPay.Location = New System.Drawing.Point(921, 520)
        Me.Txt_MeritPay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_MeritPay.MaxLength = 11
        Me.Txt_MeritPay.Name = "Txt_MeritPay"
        Me.Txt_MeritPay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_MeritPay.Size = New System.Drawing.Size(100, 31)
        Me.Txt_MeritPay.TabIndex = 62
        Me.Txt_MeritPay.Visible = False
        '
        'Butt_SetDefualt
        '
        Me.Butt_SetDefualt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_SetDefualt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_SetDefualt.Location = New System.Drawing.Point(429, 579)
        Me.Butt_SetDefualt.Name = "Butt_SetDefualt"
        Me.Butt_SetDefualt.Size = New System.Drawing.Size(73, 31)
        Me.Butt_SetDefualt.TabIndex = 818
        Me.Butt_SetDefualt.Text = "پیشفرض"
        Me.Butt_SetDefualt.UseVisualStyleBackColor = True
        '
        'Butt_CalTaxDeduction
        '
        Me.Butt_CalTaxDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalTaxDeduction.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalTaxDeduction.Location = New System.Drawing.Point(807, 175)
        Me.Butt_CalTaxDeduction.Name = "Butt_CalTaxDeduction"
        Me.Butt_CalTaxDeduction.Size = New System.Drawing.Size(15, 31)
        Me.Butt_CalTaxDeduction.TabIndex = 819
        Me.Butt_CalTaxDeduction.Text = "="
        Me.Butt_CalTaxDeduction.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label14.Location = New System.Drawing.Point(633, 246)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label14.Size = New System.Drawing.Size(78, 23)
        Me.Label14.TabIndex = 821
        Me.Label14.Text = "کارکرد ساعتی"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_TPayment
        '
        Me.Txt_TPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_TPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_TPayment.Location = New System.Drawing.Point(709, 243)
        Me.Txt_TPayment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_TPayment.MaxLength = 11
        Me.Txt_TPayment.Name = "Txt_TPayment"
        Me.Txt_TPayment.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TPayment.Size = New System.Drawing.Size(97, 31)
        Me.Txt_TPayment.TabIndex = 820
        '
        'Butt_CalTPayment
        '
        Me.Butt_CalTPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalTPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalTPayment.Location = New System.Drawing.Point(807, 244)
        Me.Butt_CalTPayment.Name = "Butt_CalTPayment"
        Me.Butt_CalTPayment.Size = New System.Drawing.Size(15, 31)
        Me.Butt_CalTPayment.TabIndex = 822
        Me.Butt_CalTPayment.Text = "="
        Me.Butt_CalTPayment.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label15.Location = New System.Drawing.Point(627, 344)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label15.Size = New System.Drawing.Size(87, 20)
        Me.Label15.TabIndex = 823
        Me.Label15.Text = "کار تا پایان هفته"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lb_THour_Week
        '
        Me.Lb_THour_Week.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_THour_Week.AutoSize = True
        Me.Lb_THour_Week.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_THour_Week.Location = New System.Drawing.Point(714, 344)
        Me.Lb_THour_Week.Name = "Lb_THour_Week"
        Me.Lb_THour_Week.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_THour_Week.Size = New System.Drawing.Size(17, 23)
        Me.Lb_THour_Week.TabIndex = 824
        Me.Lb_THour_Week.Text = "..."
        Me.Lb_THour_Week.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label18.Location = New System.Drawing.Point(420, 260)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label18.Size = New System.Drawing.Size(42, 23)
        Me.Label18.TabIndex = 826
        Me.Label18.Text = "کارگاه:"
        '
        'CB_Workhouse
        '
        Me.CB_Workhouse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Workhouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Workhouse.FormattingEnabled = True
        Me.CB_Workhouse.Items.AddRange(New Object() {"اسفند", "دی", "آذر", "آبان", "مهرماه", "شهریور", "مرداد", "تیر", "خرداد", "اردیبهشت", "فروردین", "تا اینجا"})
        Me.CB_Workhouse.Location = New System.Drawing.Point(464, 256)
        Me.CB_Workhouse.Name = "CB_Workhouse"
        Me.CB_Workhouse.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Workhouse.Size = New System.Drawing.Size(148, 28)
        Me.CB_Workhouse.TabIndex = 825
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(397, 39)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label19.Size = New System.Drawing.Size(65, 23)
        Me.Label19.TabIndex = 828
        Me.Label19.Text = "اتاق هزینه"
        '
        'CB_CostCenter
        '
        Me.CB_CostCenter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_CostCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_CostCenter.FormattingEnabled = True
        Me.CB_CostCenter.Location = New System.Drawing.Point(464, 35)
        Me.CB_CostCenter.Name = "CB_CostCenter"
        Me.CB_CostCenter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_CostCenter.Size = New System.Drawing.Size(148, 32)
        Me.CB_CostCenter.TabIndex = 827
        '
        'Txt_DailyWages
        '
        Me.Txt_DailyWages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_DailyWages.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_DailyWages.Location = New System.Drawing.Point(922, 213)
        Me.Txt_DailyWages.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_DailyWages.MaxLength = 11
        Me.Txt_DailyWages.Name = "Txt_DailyWages"
        Me.Txt_DailyWages.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_DailyWages.Size = New System.Drawing.Size(84, 30)
        Me.Txt_DailyWages.TabIndex = 829
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label20.Location = New System.Drawing.Point(840, 216)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label20.Size = New System.Drawing.Size(79, 23)
        Me.Label20.TabIndex = 830
        Me.Label20.Text = "دستمزد روزانه"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OfficialJobAllowance
        '
        Me.Txt_OfficialJobAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OfficialJobAllowance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_OfficialJobAllowance.Location = New System.Drawing.Point(921, 122)
        Me.Txt_OfficialJobAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OfficialJobAllowance.MaxLength = 11
        Me.Txt_OfficialJobAllowance.Name = "Txt_OfficialJobAllowance"
        Me.Txt_OfficialJobAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OfficialJobAllowance.Size = New System.Drawing.Size(100, 30)
        Me.Txt_OfficialJobAllowance.TabIndex = 831
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label22.Location = New System.Drawing.Point(835, 125)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label22.Size = New System.Drawing.Size(84, 23)
        Me.Label22.TabIndex = 832
        Me.Label22.Text = "فوق اداری ث"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Butt_CalDayWage
        '
        Me.Butt_CalDayWage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalDayWage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalDayWage.Location = New System.Drawing.Point(1007, 213)
        Me.Butt_CalDayWage.Name = "Butt_CalDayWage"
        Me.Butt_CalDayWage.Size = New System.Drawing.Size(15, 31)
        Me.Butt_CalDayWage.TabIndex = 833
        Me.Butt_CalDayWage.Text = "="
        Me.Butt_CalDayWage.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(373, 6)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label31.Size = New System.Drawing.Size(89, 23)
        Me.Label31.TabIndex = 837
        Me.Label31.Text = "اتاق سرفصل :"
        '
        'CB_HeadlineCostCenter
        '
        Me.CB_HeadlineCostCenter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_HeadlineCostCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_HeadlineCostCenter.FormattingEnabled = True
        Me.CB_HeadlineCostCenter.Location = New System.Drawing.Point(464, 2)
        Me.CB_HeadlineCostCenter.Name = "CB_HeadlineCostCenter"
        Me.CB_HeadlineCostCenter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_HeadlineCostCenter.Size = New System.Drawing.Size(148, 32)
        Me.CB_HeadlineCostCenter.TabIndex = 836
        '
        'Butt_CalWeekHours
        '
        Me.Butt_CalWeekHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_CalWeekHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_CalWeekHours.Location = New System.Drawing.Point(764, 340)
        Me.Butt_CalWeekHours.Name = "Butt_CalWeekHours"
        Me.Butt_CalWeekHours.Size = New System.Drawing.Size(15, 31)
        Me.Butt_CalWeekHours.TabIndex = 838
        Me.Butt_CalWeekHours.Text = "="
        Me.Butt_CalWeekHours.UseVisualStyleBackColor = True
        '
        'Txt_FamilyAllowance
        '
        Me.Txt_FamilyAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_FamilyAllowance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_FamilyAllowance.Location = New System.Drawing.Point(922, 525)
        Me.Txt_FamilyAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_FamilyAllowance.MaxLength = 11
        Me.Txt_FamilyAllowance.Name = "Txt_FamilyAllowance"
        Me.Txt_FamilyAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_FamilyAllowance.Size = New System.Drawing.Size(100, 30)
        Me.Txt_FamilyAllowance.TabIndex = 839
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label25.Location = New System.Drawing.Point(838, 528)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label25.Size = New System.Drawing.Size(81, 23)
        Me.Label25.TabIndex = 840
        Me.Label25.Text = "حق سرپرستی"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_LeaveBalance
        '
        Me.NUD_LeaveBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_LeaveBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_LeaveBalance.Location = New System.Drawing.Point(338, 258)
        Me.NUD_LeaveBalance.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NUD_LeaveBalance.Name = "NUD_LeaveBalance"
        Me.NUD_LeaveBalance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_LeaveBalance.Size = New System.Drawing.Size(44, 30)
        Me.NUD_LeaveBalance.TabIndex = 841
        Me.NUD_LeaveBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label32.Location = New System.Drawing.Point(225, 262)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label32.Size = New System.Drawing.Size(109, 23)
        Me.Label32.TabIndex = 842
        Me.Label32.Text = "مانده مرخصی ‌ت م"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label39.Location = New System.Drawing.Point(392, 289)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label39.Size = New System.Drawing.Size(70, 23)
        Me.Label39.TabIndex = 844
        Me.Label39.Text = "اداره دارایی"
        '
        'CB_TaxOffice
        '
        Me.CB_TaxOffice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_TaxOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_TaxOffice.FormattingEnabled = True
        Me.CB_TaxOffice.Items.AddRange(New Object() {"اسفند", "دی", "آذر", "آبان", "مهرماه", "شهریور", "مرداد", "تیر", "خرداد", "اردیبهشت", "فروردین", "تا اینجا"})
        Me.CB_TaxOffice.Location = New System.Drawing.Point(464, 285)
        Me.CB_TaxOffice.Name = "CB_TaxOffice"
        Me.CB_TaxOffice.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_TaxOffice.Size = New System.Drawing.Size(148, 28)
        Me.CB_TaxOffice.TabIndex = 843
        '
        'Label40
        '
        Me.Label40.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label40.Location = New System.Drawing.Point(424, 168)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(38, 23)
        Me.Label40.TabIndex = 846
        Me.Label40.Text = "سمت:"
        '
        'Txt_JobPosition
        '
        Me.Txt_JobPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_JobPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_JobPosition.Location = New System.Drawing.Point(464, 165)
        Me.Txt_JobPosition.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_JobPosition.MaxLength = 50
        Me.Txt_JobPosition.Name = "Txt_JobPosition"
        Me.Txt_JobPosition.Size = New System.Drawing.Size(148, 30)
        Me.Txt_JobPosition.TabIndex = 845
        '
        'AddContract
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1026, 630)
        Me.Controls.Add(Me.Txt_JobPosition)
        Me.Controls.Add(Me.Txt_PersonalCode)
        Me.Controls.Add(Me.Txt_InsuranceCode)
        Me.Controls.Add(Me.FullNameTxt)
        Me.Controls.Add(Me.CB_TaxOffice)
        Me.Controls.Add(Me.NUD_LeaveBalance)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Txt_FamilyAllowance)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Butt_CalWeekHours)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.CB_HeadlineCostCenter)
        Me.Controls.Add(Me.Butt_CalDayWage)
        Me.Controls.Add(Me.Txt_OfficialJobAllowance)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Txt_DailyWages)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.CB_CostCenter)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.CB_Workhouse)
        Me.Controls.Add(Me.Lb_THour_Week)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.NUD_LeaveClearanceInMonth)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Butt_CalTPayment)
        Me.Controls.Add(Me.Txt_TPayment)
        Me.Controls.Add(Me.Butt_CalTaxDeduction)
        Me.Controls.Add(Me.Butt_SetDefualt)
        Me.Controls.Add(Me.Txt_ResponsibilityRight)
        Me.Controls.Add(Me.Txt_PositionAllowance)
        Me.Controls.Add(Me.Txt_BasicYears)
        Me.Controls.Add(Me.Txt_TaxDeduction)
        Me.Controls.Add(Me.Exit_But)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CB_Month_End)
        Me.Controls.Add(Me.Butt_CalInsuranceDeduction)
        Me.Controls.Add(Me.Butt_CalInsurance)
        Me.Controls.Add(Me.DGV_ContractArchives)
        Me.Controls.Add(Me.Butt_CalHourWage)
        Me.Controls.Add(Me.Butt_CalSalaryBalance)
        Me.Controls.Add(Me.Txt_StartInsuranceDate)
        Me.Controls.Add(Me.Txt_StartWorkDate)
        Me.Controls.Add(Me.DGVContracts)
        Me.Controls.Add(Me.Txt_ComplementaryInsurance)
        Me.Controls.Add(Me.Txt_Insurance)
        Me.Controls.Add(Me.Txt_OtherDeductions)
        Me.Controls.Add(Me.Txt_LoanDeduction)
        Me.Controls.Add(Me.Txt_ComplementaryInsuranceDeduction)
        Me.Controls.Add(Me.Txt_InsuranceDeduction)
        Me.Controls.Add(Me.Txt_SeverancePay)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.CB_Month)
        Me.Controls.Add(Me.SaveButt_Contract)
        Me.Controls.Add(Me.NUD_D_7)
        Me.Controls.Add(Me.NUD_D_6)
        Me.Controls.Add(Me.NUD_D_5)
        Me.Controls.Add(Me.NUD_D_4)
        Me.Controls.Add(Me.NUD_D_3)
        Me.Controls.Add(Me.NUD_D_2)
        Me.Controls.Add(Me.NUD_D_1)
        Me.Controls.Add(Me.NUD_O_7)
        Me.Controls.Add(Me.NUD_O_6)
        Me.Controls.Add(Me.NUD_O_5)
        Me.Controls.Add(Me.NUD_O_4)
        Me.Controls.Add(Me.NUD_O_3)
        Me.Controls.Add(Me.NUD_O_2)
        Me.Controls.Add(Me.NUD_O_1)
        Me.Controls.Add(Me.NUD_MissionFactor)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NUD_DelayFactor)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.NUD_OvertimeFactor)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Txt_PromissoryNoteAmount)
        Me.Controls.Add(Me.NUD_F_7)
        Me.Controls.Add(Me.NUD_I_7)
        Me.Controls.Add(Me.NUD_F_6)
        Me.Controls.Add(Me.NUD_I_6)
        Me.Controls.Add(Me.NUD_F_5)
        Me.Controls.Add(Me.NUD_I_5)
        Me.Controls.Add(Me.NUD_F_4)
        Me.Controls.Add(Me.NUD_I_4)
        Me.Controls.Add(Me.NUD_F_3)
        Me.Controls.Add(Me.NUD_I_3)
        Me.Controls.Add(Me.NUD_F_2)
        Me.Controls.Add(Me.NUD_I_2)
        Me.Controls.Add(Me.NUD_F_1)
        Me.Controls.Add(Me.NUD_I_1)
        Me.Controls.Add(Me.DayofWeek7)
        Me.Controls.Add(Me.DayofWeek6)
        Me.Controls.Add(Me.DayofWeek5)
        Me.Controls.Add(Me.DayofWeek4)
        Me.Controls.Add(Me.DayofWeek3)
        Me.Controls.Add(Me.DayofWeek2)
        Me.Controls.Add(Me.DayofWeek1)
        Me.Controls.Add(Me.Txt_FreightAllowance)
        Me.Controls.Add(Me.Txt_ChildrenAllowance)
        Me.Controls.Add(Me.Txt_RentRebate)
        Me.Controls.Add(Me.Txt_HourlyWages)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_OfficialSalary)
        Me.Controls.Add(Me.Txt_MeritPay)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NUD_R_7)
        Me.Controls.Add(Me.NUD_R_6)
        Me.Controls.Add(Me.NUD_R_5)
        Me.Controls.Add(Me.NUD_R_4)
        Me.Controls.Add(Me.NUD_R_3)
        Me.Controls.Add(Me.NUD_R_2)
        Me.Controls.Add(Me.NUD_R_1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Txt_MonthlySalaryBalance)
        Me.Controls.Add(Me.Txt_MonthlySalary)
        Me.Controls.Add(Me.Txt_GroceryRight)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label61)
        Me.Controls.Add(Me.Label60)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label68)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label40)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddContract"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "افزودن/ویرایش حکم کارگزینی"
        CType(Me.NUD_OvertimeFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_F_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_I_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_F_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_I_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_F_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_I_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_F_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_I_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_F_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_I_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_F_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_I_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_F_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_I_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_DelayFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_MissionFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_O_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_O_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_O_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_O_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_O_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_O_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_O_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_D_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_D_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_D_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_D_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_D_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_D_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_D_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_LeaveClearanceInMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVContracts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_R_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_R_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_R_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_R_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_R_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_R_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_R_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_ContractArchives, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_LeaveBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
