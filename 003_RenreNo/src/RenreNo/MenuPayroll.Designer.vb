Namespace RenreNo
Partial Class MenuPayroll
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle88 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        TabControl1 = New TabControl()
        Tab_Staff = New TabPage()
        Txt_FullName_Con = New TextBox()
        Butt_Show = New Button()
        Butt_Print_C = New Button()
        Butt_ExcelExport_C = New Button()
        Butt_ColSelect_C = New Button()
        DGV_Contract = New DataGridView()
        DGVStaff = New DataGridView()
        IDCol = New DataGridViewTextBoxColumn()
        DetailAccountIDCol = New DataGridViewTextBoxColumn()
        TopicCol = New DataGridViewTextBoxColumn()
        InsuranceCodeCol = New DataGridViewTextBoxColumn()
        StartWorkDateCol = New DataGridViewTextBoxColumn()
        StartInsuranceDateCol = New DataGridViewTextBoxColumn()
        TextBox15 = New TextBox()
        Tab_SalaryList = New TabPage()
        Txt_FullName = New TextBox()
        CB_HeadlineCostCenter = New ComboBox()
        Label2 = New Label()
        CB_CostCenter = New ComboBox()
        CB_Staff = New ComboBox()
        CB_Month = New ComboBox()
        Butt_ColSelect = New Button()
        Butt_Print = New Button()
        Butt_ExcelExport = New Button()
        Butt_Add = New Button()
        Label1 = New Label()
        Label29 = New Label()
        TextBox18 = New TextBox()
        DGV_Wages = New DataGridView()
        RadifCol = New DataGridViewTextBoxColumn()
        WageIDCol = New DataGridViewTextBoxColumn()
        DateCol = New DataGridViewTextBoxColumn()
        ContractIDCol = New DataGridViewTextBoxColumn()
        StaffCodeCol = New DataGridViewTextBoxColumn()
        FullNameCol = New DataGridViewTextBoxColumn()
        EditCol = New DataGridViewButtonColumn()
        PrintCol = New DataGridViewButtonColumn()
        PrintOfficialCol = New DataGridViewButtonColumn()
        DelCol = New DataGridViewButtonColumn()
        UnitNameCol = New DataGridViewTextBoxColumn()
        InsuranceCol = New DataGridViewTextBoxColumn()
        BasicWageCol = New DataGridViewTextBoxColumn()
        DutyHoursCol = New DataGridViewTextBoxColumn()
        DutyDoHoursCol = New DataGridViewTextBoxColumn()
        LeaveHoursCol = New DataGridViewTextBoxColumn()
        LeaveHoursInMonthCol = New DataGridViewTextBoxColumn()
        RemainLeaveHoursCol = New DataGridViewTextBoxColumn()
        VacationHoursCol = New DataGridViewTextBoxColumn()
        OvertimeHoursCol = New DataGridViewTextBoxColumn()
        MissionHoursCol = New DataGridViewTextBoxColumn()
        DeductionHoursCol = New DataGridViewTextBoxColumn()
        DelayHoursCol = New DataGridViewTextBoxColumn()
        WorkHoursCol = New DataGridViewTextBoxColumn()
        WageCol = New DataGridViewTextBoxColumn()
        PorsantCol = New DataGridViewTextBoxColumn()
        RewardCol = New DataGridViewTextBoxColumn()
        GroceryRightCol = New DataGridViewTextBoxColumn()
        RentRebateCol = New DataGridViewTextBoxColumn()
        BasicYearsCol = New DataGridViewTextBoxColumn()
        FamilyAllowanceCol = New DataGridViewTextBoxColumn()
        ChildrenAllowanceCol = New DataGridViewTextBoxColumn()
        FreightAllowanceCol = New DataGridViewTextBoxColumn()
        AddedHoursWageCol = New DataGridViewTextBoxColumn()
        MissionWageCol = New DataGridViewTextBoxColumn()
        PositionAllowanceCol = New DataGridViewTextBoxColumn()
        ResponsibilityRightCol = New DataGridViewTextBoxColumn()
        SeverancePayCol = New DataGridViewTextBoxColumn()
        AdvancePaymentCol = New DataGridViewTextBoxColumn()
        LoanCol = New DataGridViewTextBoxColumn()
        MeritPayCol = New DataGridViewTextBoxColumn()
        LeaveBalanceCol = New DataGridViewTextBoxColumn()
        OtherBenefitsCol = New DataGridViewTextBoxColumn()
        RemainingBeforePlus_Col = New DataGridViewTextBoxColumn()
        TotalBenefitsIncludedInsuranceCol = New DataGridViewTextBoxColumn()
        TotalBenefitsIncludedTaxCol = New DataGridViewTextBoxColumn()
        TotalBenefitsCol = New DataGridViewTextBoxColumn()
        DeductionHoursWageCol = New DataGridViewTextBoxColumn()
        DeductionDelay_Col = New DataGridViewTextBoxColumn()
        AdvancePaymentDeductionCol = New DataGridViewTextBoxColumn()
        LoanDeductionCol = New DataGridViewTextBoxColumn()
        InsuranceDeductionCol = New DataGridViewTextBoxColumn()
        ComplementaryInsuranceDeductionCol = New DataGridViewTextBoxColumn()
        TaxDeductionCol = New DataGridViewTextBoxColumn()
        OtherDeductionsCol = New DataGridViewTextBoxColumn()
        RemainingBeforeMinus_Col = New DataGridViewTextBoxColumn()
        TotalDeductionsCol = New DataGridViewTextBoxColumn()
        Insurance23Col = New DataGridViewTextBoxColumn()
        NetPayCol = New DataGridViewTextBoxColumn()
        Payment1_Col = New DataGridViewTextBoxColumn()
        Payment2_Col = New DataGridViewTextBoxColumn()
        OfficialSalary_Col = New DataGridViewTextBoxColumn()
        OfficialJobAllowance_Col = New DataGridViewTextBoxColumn()
        NetOfficialSalary_Col = New DataGridViewTextBoxColumn()
        DescriptionCol = New DataGridViewTextBoxColumn()
        UserIDCol = New DataGridViewTextBoxColumn()
        EmailCol = New DataGridViewTextBoxColumn()
        RegDateCol = New DataGridViewTextBoxColumn()
        HourlyWagesCol = New DataGridViewTextBoxColumn()
        DailyWagesCol = New DataGridViewTextBoxColumn()
        DGV_Staff_Function = New DataGridView()
        IDCol_Function = New DataGridViewTextBoxColumn()
        DetailAccountIDCol_Function = New DataGridViewTextBoxColumn()
        TopicCol_Function = New DataGridViewTextBoxColumn()
        StartInsuranceDateCol_Function = New DataGridViewTextBoxColumn()
        StartWorkDateCol_Function = New DataGridViewTextBoxColumn()
        InsuranceCodeCol_Function = New DataGridViewTextBoxColumn()
        Butt_Print_Payslip = New Button()
        Label26 = New Label()
        Tab_PrimarySetting = New TabPage()
        NUD_LeaveHuorseInYear = New NumericUpDown()
        Butt_Save_EmailSetting = New Button()
        Txt_Password = New TextBox()
        Txt_UserName = New TextBox()
        Txt_Email = New TextBox()
        DGV_Tax_Insurance = New DataGridView()
        Item_ID_Col = New DataGridViewTextBoxColumn()
        Topic_Col = New DataGridViewTextBoxColumn()
        Select_Tax_Col = New DataGridViewCheckBoxColumn()
        Select_Insurance_Col = New DataGridViewCheckBoxColumn()
        ActiveCol = New DataGridViewCheckBoxColumn()
        Payment1Col = New DataGridViewCheckBoxColumn()
        Payment2Col = New DataGridViewCheckBoxColumn()
        Payslip_OfficialCol = New DataGridViewCheckBoxColumn()
        DB_FieldName_Col = New DataGridViewTextBoxColumn()
        Butt_SaveInclude = New Button()
        Butt_Save_WorkDays = New Button()
        Text_Year = New TextBox()
        Text_Month = New TextBox()
        Butt_Next = New Button()
        Butt_Pre = New Button()
        Label34 = New Label()
        Label35 = New Label()
        Label36 = New Label()
        Label33 = New Label()
        Label32 = New Label()
        Lab_1 = New Label()
        Lab_0 = New Label()
        Label3 = New Label()
        Label54 = New Label()
        Label49 = New Label()
        Label23 = New Label()
        PrimarySettingButt = New Button()
        SalaryListButt = New Button()
        StuffButt = New Button()
        Timer1 = New Timer(components)
        Exit_But = New Button()
        RadifCol_C = New DataGridViewTextBoxColumn()
        ContractIDCol_C = New DataGridViewTextBoxColumn()
        StaffCodeCol_C = New DataGridViewTextBoxColumn()
        FullNameCol_C = New DataGridViewTextBoxColumn()
        EditCol_C = New DataGridViewButtonColumn()
        PrintCol_C = New DataGridViewButtonColumn()
        DelCol_C = New DataGridViewButtonColumn()
        RegdateCol_C = New DataGridViewTextBoxColumn()
        EffectiveDateCol_C = New DataGridViewTextBoxColumn()
        DueDateCol_C = New DataGridViewTextBoxColumn()
        InsuranceCol_C = New DataGridViewTextBoxColumn()
        ComplementaryInsuranceCol_C = New DataGridViewTextBoxColumn()
        GroceryRightCol_C = New DataGridViewTextBoxColumn()
        RentRebateCol_C = New DataGridViewTextBoxColumn()
        BasicYearsCol_C = New DataGridViewTextBoxColumn()
        FamilyAllowanceCol_C = New DataGridViewTextBoxColumn()
        ChildrenAllowanceCol_C = New DataGridViewTextBoxColumn()
        FreightAllowanceCol_C = New DataGridViewTextBoxColumn()
        ResponsibilityRightCol_C = New DataGridViewTextBoxColumn()
        PositionAllowanceCol_C = New DataGridViewTextBoxColumn()
        SeverancePayCol_C = New DataGridViewTextBoxColumn()
        MeritPayCol_C = New DataGridViewTextBoxColumn()
        OtherBenefitsCol_C = New DataGridViewTextBoxColumn()
        InsuranceDeductionCol_C = New DataGridViewTextBoxColumn()
        ComplementaryInsuranceDeductionCol_C = New DataGridViewTextBoxColumn()
        TaxDeductionCol_C = New DataGridViewTextBoxColumn()
        OtherDeductionsCol_C = New DataGridViewTextBoxColumn()
        HourlyWagesCol_C = New DataGridViewTextBoxColumn()
        MonthlySalaryCol_C = New DataGridViewTextBoxColumn()
        MonthlySalaryBalanceCol_C = New DataGridViewTextBoxColumn()
        OfficialSalaryCol_C = New DataGridViewTextBoxColumn()
        OfficialJobAllowanceCol_C = New DataGridViewTextBoxColumn()
        WeeklySalariesCol_C = New DataGridViewTextBoxColumn()
        DailyWagesCol_C = New DataGridViewTextBoxColumn()
        DelayFactorCol_C = New DataGridViewTextBoxColumn()
        MissionFactorCol_C = New DataGridViewTextBoxColumn()
        OvertimeFactorCol_C = New DataGridViewTextBoxColumn()
        LeaveClearanceInMonthCol_C = New DataGridViewTextBoxColumn()
        Col_LeaveBalance = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn55 = New DataGridViewTextBoxColumn()
        EmailCol_C = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn54 = New DataGridViewTextBoxColumn()
        PromissoryNoteAmountCol_C = New DataGridViewTextBoxColumn()
        TabControl1.SuspendLayout()
        Tab_Staff.SuspendLayout()
        CType(DGV_Contract, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGVStaff, ComponentModel.ISupportInitialize).BeginInit()
        Tab_SalaryList.SuspendLayout()
        CType(DGV_Wages, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGV_Staff_Function, ComponentModel.ISupportInitialize).BeginInit()
        Tab_PrimarySetting.SuspendLayout()
        CType(NUD_LeaveHuorseInYear, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGV_Tax_Insurance, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TabControl1
        ' 
        TabControl1.Alignment = TabAlignment.Right
        TabControl1.Appearance = TabAppearance.Buttons
        TabControl1.Controls.Add(Tab_Staff)
        TabControl1.Controls.Add(Tab_SalaryList)
        TabControl1.Controls.Add(Tab_PrimarySetting)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
        TabControl1.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        TabControl1.ImeMode = ImeMode.NoControl
        TabControl1.ItemSize = New Size(20, 20)
        TabControl1.Location = New Point(0, 0)
        TabControl1.Multiline = True
        TabControl1.Name = StringTable.GetString(161765)
        TabControl1.RightToLeft = RightToLeft.No
        TabControl1.RightToLeftLayout = True
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(1345, 470)
        TabControl1.SizeMode = TabSizeMode.Fixed
        TabControl1.TabIndex = 0
        ' 
        ' Tab_Staff
        ' 
        Tab_Staff.AutoScroll = True
        Tab_Staff.Controls.Add(Txt_FullName_Con)
        Tab_Staff.Controls.Add(Butt_Show)
        Tab_Staff.Controls.Add(Butt_Print_C)
        Tab_Staff.Controls.Add(Butt_ExcelExport_C)
        Tab_Staff.Controls.Add(Butt_ColSelect_C)
        Tab_Staff.Controls.Add(DGV_Contract)
        Tab_Staff.Controls.Add(DGVStaff)
        Tab_Staff.Controls.Add(TextBox15)
        Tab_Staff.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Tab_Staff.Location = New Point(4, 4)
        Tab_Staff.Name = StringTable.GetString(597305)
        Tab_Staff.Padding = New Padding(3)
        Tab_Staff.Size = New Size(1271, 462)
        Tab_Staff.TabIndex = 0
        Tab_Staff.Text = StringTable.GetString(302741)
        Tab_Staff.UseVisualStyleBackColor = True
        ' 
        ' Txt_FullName_Con
        ' 
        Txt_FullName_Con.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Txt_FullName_Con.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Txt_FullName_Con.Location = New Point(1101, 39)
        Txt_FullName_Con.MaxLength = 20
        Txt_FullName_Con.Name = StringTable.GetString(597324)
        Txt_FullName_Con.RightToLeft = RightToLeft.Yes
        Txt_FullName_Con.Size = New Size(164, 31)
        Txt_FullName_Con.TabIndex = 835
        Txt_FullName_Con.TextAlign = HorizontalAlignment.Center
        ' 
        ' Butt_Show
        ' 
        Butt_Show.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_Show.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_Show.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_Show.Location = New Point(363, 37)
        Butt_Show.Name = StringTable.GetString(597357)
        Butt_Show.RightToLeft = RightToLeft.Yes
        Butt_Show.Size = New Size(126, 34)
        Butt_Show.TabIndex = 625
        Butt_Show.Text = StringTable.GetString(597376)
        Butt_Show.UseVisualStyleBackColor = False
        ' 
        ' Butt_Print_C
        ' 
        Butt_Print_C.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_Print_C.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_Print_C.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_Print_C.Location = New Point(690, 36)
        Butt_Print_C.Name = StringTable.GetString(597407)
        Butt_Print_C.RightToLeft = RightToLeft.Yes
        Butt_Print_C.Size = New Size(87, 34)
        Butt_Print_C.TabIndex = 624
        Butt_Print_C.Text = StringTable.GetString(30020)
        Butt_Print_C.UseVisualStyleBackColor = False
        ' 
        ' Butt_ExcelExport_C
        ' 
        Butt_ExcelExport_C.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_ExcelExport_C.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_ExcelExport_C.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_ExcelExport_C.Location = New Point(566, 36)
        Butt_ExcelExport_C.Name = StringTable.GetString(597432)
        Butt_ExcelExport_C.RightToLeft = RightToLeft.Yes
        Butt_ExcelExport_C.Size = New Size(118, 34)
        Butt_ExcelExport_C.TabIndex = 623
        Butt_ExcelExport_C.Text = StringTable.GetString(30126)
        Butt_ExcelExport_C.UseVisualStyleBackColor = False
        ' 
        ' Butt_ColSelect_C
        ' 
        Butt_ColSelect_C.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_ColSelect_C.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_ColSelect_C.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_ColSelect_C.Location = New Point(495, 36)
        Butt_ColSelect_C.Name = StringTable.GetString(597469)
        Butt_ColSelect_C.RightToLeft = RightToLeft.Yes
        Butt_ColSelect_C.Size = New Size(65, 34)
        Butt_ColSelect_C.TabIndex = 622
        Butt_ColSelect_C.Text = StringTable.GetString(306897)
        Butt_ColSelect_C.UseVisualStyleBackColor = False
        ' 
        ' DGV_Contract
        ' 
        DGV_Contract.AllowUserToAddRows = False
        DGV_Contract.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        DGV_Contract.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DGV_Contract.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DGV_Contract.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DGV_Contract.BackgroundColor = Color.White
        DGV_Contract.BorderStyle = BorderStyle.None
        DGV_Contract.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DGV_Contract.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = Color.LightGray
        DataGridViewCellStyle2.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle2.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.[True]
        DGV_Contract.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        DGV_Contract.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV_Contract.Columns.AddRange(New DataGridViewColumn() {RadifCol_C, ContractIDCol_C, StaffCodeCol_C, FullNameCol_C, EditCol_C, PrintCol_C, DelCol_C, RegdateCol_C, EffectiveDateCol_C, DueDateCol_C, InsuranceCol_C, ComplementaryInsuranceCol_C, GroceryRightCol_C, RentRebateCol_C, BasicYearsCol_C, FamilyAllowanceCol_C, ChildrenAllowanceCol_C, FreightAllowanceCol_C, ResponsibilityRightCol_C, PositionAllowanceCol_C, SeverancePayCol_C, MeritPayCol_C, OtherBenefitsCol_C, InsuranceDeductionCol_C, ComplementaryInsuranceDeductionCol_C, TaxDeductionCol_C, OtherDeductionsCol_C, HourlyWagesCol_C, MonthlySalaryCol_C, MonthlySalaryBalanceCol_C, OfficialSalaryCol_C, OfficialJobAllowanceCol_C, WeeklySalariesCol_C, DailyWagesCol_C, DelayFactorCol_C, MissionFactorCol_C, OvertimeFactorCol_C, LeaveClearanceInMonthCol_C, Col_LeaveBalance, DataGridViewTextBoxColumn55, EmailCol_C, DataGridViewTextBoxColumn54, PromissoryNoteAmountCol_C})
        DGV_Contract.EnableHeadersVisualStyles = False
        DGV_Contract.Location = New Point(6, 74)
        DGV_Contract.Name = StringTable.GetString(597502)
        DGV_Contract.ReadOnly = True
        DGV_Contract.RightToLeft = RightToLeft.Yes
        DGV_Contract.RowHeadersVisible = False
        DGV_Contract.RowTemplate.DefaultCellStyle.Font = New Font(StringTable.GetString(1529), 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DGV_Contract.RowTemplate.Height = 30
        DGV_Contract.RowTemplate.Resizable = DataGridViewTriState.[False]
        DGV_Contract.Size = New Size(1090, 382)
        DGV_Contract.TabIndex = 611
        ' 
        ' DGVStaff
        ' 
        DGVStaff.AllowUserToAddRows = False
        DGVStaff.AllowUserToDeleteRows = False
        DGVStaff.AllowUserToOrderColumns = True
        DGVStaff.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        DGVStaff.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DGVStaff.BackgroundColor = Color.White
        DGVStaff.BorderStyle = BorderStyle.None
        DGVStaff.CellBorderStyle = DataGridViewCellBorderStyle.None
        DGVStaff.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DGVStaff.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = Color.LightGray
        DataGridViewCellStyle3.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle3.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.[True]
        DGVStaff.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        DGVStaff.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGVStaff.Columns.AddRange(New DataGridViewColumn() {IDCol, DetailAccountIDCol, TopicCol, InsuranceCodeCol, StartWorkDateCol, StartInsuranceDateCol})
        DGVStaff.EnableHeadersVisualStyles = False
        DGVStaff.Location = New Point(1101, 74)
        DGVStaff.Name = StringTable.GetString(597527)
        DGVStaff.ReadOnly = True
        DGVStaff.RightToLeft = RightToLeft.Yes
        DGVStaff.RowHeadersVisible = False
        DGVStaff.RowTemplate.Height = 30
        DGVStaff.RowTemplate.Resizable = DataGridViewTriState.[False]
        DGVStaff.Size = New Size(164, 381)
        DGVStaff.TabIndex = 366
        ' 
        ' IDCol
        ' 
        IDCol.DataPropertyName = StringTable.GetString(7952)
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleRight
        IDCol.DefaultCellStyle = DataGridViewCellStyle4
        IDCol.HeaderText = StringTable.GetString(7971)
        IDCol.Name = StringTable.GetString(7988)
        IDCol.ReadOnly = True
        IDCol.Visible = False
        IDCol.Width = 40
        ' 
        ' DetailAccountIDCol
        ' 
        DetailAccountIDCol.DataPropertyName = StringTable.GetString(10576)
        DetailAccountIDCol.HeaderText = StringTable.GetString(84969)
        DetailAccountIDCol.Name = StringTable.GetString(29065)
        DetailAccountIDCol.ReadOnly = True
        DetailAccountIDCol.Visible = False
        ' 
        ' TopicCol
        ' 
        TopicCol.DataPropertyName = StringTable.GetString(10565)
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New Font(StringTable.GetString(118482), 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        TopicCol.DefaultCellStyle = DataGridViewCellStyle5
        TopicCol.HeaderText = StringTable.GetString(163241)
        TopicCol.Name = StringTable.GetString(146992)
        TopicCol.ReadOnly = True
        TopicCol.Resizable = DataGridViewTriState.[True]
        TopicCol.Width = 130
        ' 
        ' InsuranceCodeCol
        ' 
        InsuranceCodeCol.DataPropertyName = StringTable.GetString(195726)
        InsuranceCodeCol.HeaderText = StringTable.GetString(537709)
        InsuranceCodeCol.Name = StringTable.GetString(537722)
        InsuranceCodeCol.ReadOnly = True
        InsuranceCodeCol.Visible = False
        ' 
        ' StartWorkDateCol
        ' 
        StartWorkDateCol.DataPropertyName = StringTable.GetString(537795)
        StartWorkDateCol.HeaderText = StringTable.GetString(537795)
        StartWorkDateCol.Name = StringTable.GetString(537843)
        StartWorkDateCol.ReadOnly = True
        StartWorkDateCol.Visible = False
        ' 
        ' StartInsuranceDateCol
        ' 
        StartInsuranceDateCol.DataPropertyName = StringTable.GetString(537876)
        StartInsuranceDateCol.HeaderText = StringTable.GetString(537876)
        StartInsuranceDateCol.Name = StringTable.GetString(537932)
        StartInsuranceDateCol.ReadOnly = True
        StartInsuranceDateCol.Visible = False
        ' 
        ' TextBox15
        ' 
        TextBox15.BackColor = Color.LightGray
        TextBox15.BorderStyle = BorderStyle.None
        TextBox15.Dock = DockStyle.Top
        TextBox15.Font = New Font(StringTable.GetString(1529), 16F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        TextBox15.Location = New Point(3, 3)
        TextBox15.Multiline = True
        TextBox15.Name = StringTable.GetString(597544)
        TextBox15.ReadOnly = True
        TextBox15.RightToLeft = RightToLeft.Yes
        TextBox15.Size = New Size(1265, 31)
        TextBox15.TabIndex = 610
        TextBox15.TabStop = False
        TextBox15.Text = StringTable.GetString(597563)
        TextBox15.TextAlign = HorizontalAlignment.Center
        ' 
        ' Tab_SalaryList
        ' 
        Tab_SalaryList.Controls.Add(Txt_FullName)
        Tab_SalaryList.Controls.Add(CB_HeadlineCostCenter)
        Tab_SalaryList.Controls.Add(Label2)
        Tab_SalaryList.Controls.Add(CB_CostCenter)
        Tab_SalaryList.Controls.Add(CB_Staff)
        Tab_SalaryList.Controls.Add(CB_Month)
        Tab_SalaryList.Controls.Add(Butt_ColSelect)
        Tab_SalaryList.Controls.Add(Butt_Print)
        Tab_SalaryList.Controls.Add(Butt_ExcelExport)
        Tab_SalaryList.Controls.Add(Butt_Add)
        Tab_SalaryList.Controls.Add(Label1)
        Tab_SalaryList.Controls.Add(Label29)
        Tab_SalaryList.Controls.Add(TextBox18)
        Tab_SalaryList.Controls.Add(DGV_Wages)
        Tab_SalaryList.Controls.Add(DGV_Staff_Function)
        Tab_SalaryList.Controls.Add(Butt_Print_Payslip)
        Tab_SalaryList.Controls.Add(Label26)
        Tab_SalaryList.Location = New Point(4, 4)
        Tab_SalaryList.Name = StringTable.GetString(597582)
        Tab_SalaryList.Padding = New Padding(3)
        Tab_SalaryList.Size = New Size(1271, 462)
        Tab_SalaryList.TabIndex = 3
        Tab_SalaryList.Text = StringTable.GetString(597611)
        Tab_SalaryList.UseVisualStyleBackColor = True
        ' 
        ' Txt_FullName
        ' 
        Txt_FullName.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Txt_FullName.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Txt_FullName.Location = New Point(1077, 38)
        Txt_FullName.MaxLength = 20
        Txt_FullName.Name = StringTable.GetString(597626)
        Txt_FullName.RightToLeft = RightToLeft.Yes
        Txt_FullName.Size = New Size(188, 31)
        Txt_FullName.TabIndex = 834
        Txt_FullName.TextAlign = HorizontalAlignment.Center
        ' 
        ' CB_HeadlineCostCenter
        ' 
        CB_HeadlineCostCenter.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CB_HeadlineCostCenter.Font = New Font(StringTable.GetString(1529), 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        CB_HeadlineCostCenter.FormattingEnabled = True
        CB_HeadlineCostCenter.Location = New Point(569, 39)
        CB_HeadlineCostCenter.Name = StringTable.GetString(10151)
        CB_HeadlineCostCenter.RightToLeft = RightToLeft.Yes
        CB_HeadlineCostCenter.Size = New Size(206, 28)
        CB_HeadlineCostCenter.TabIndex = 832
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(775, 39)
        Label2.Name = StringTable.GetString(2727)
        Label2.RightToLeft = RightToLeft.Yes
        Label2.Size = New Size(107, 28)
        Label2.TabIndex = 833
        Label2.Text = StringTable.GetString(10118)
        ' 
        ' CB_CostCenter
        ' 
        CB_CostCenter.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CB_CostCenter.Font = New Font(StringTable.GetString(1529), 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        CB_CostCenter.FormattingEnabled = True
        CB_CostCenter.Location = New Point(569, 74)
        CB_CostCenter.Name = StringTable.GetString(9877)
        CB_CostCenter.RightToLeft = RightToLeft.Yes
        CB_CostCenter.Size = New Size(206, 28)
        CB_CostCenter.TabIndex = 830
        ' 
        ' CB_Staff
        ' 
        CB_Staff.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CB_Staff.Font = New Font(StringTable.GetString(1529), 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        CB_Staff.FormattingEnabled = True
        CB_Staff.Items.AddRange(New Object() {StringTable.GetString(6416), StringTable.GetString(6431), StringTable.GetString(6448), StringTable.GetString(6459), StringTable.GetString(6466), StringTable.GetString(6477), StringTable.GetString(6490), StringTable.GetString(6497), StringTable.GetString(6506), StringTable.GetString(6513), StringTable.GetString(6518), StringTable.GetString(6527)})
        CB_Staff.Location = New Point(866, 75)
        CB_Staff.Name = StringTable.GetString(142103)
        CB_Staff.RightToLeft = RightToLeft.Yes
        CB_Staff.Size = New Size(149, 28)
        CB_Staff.TabIndex = 615
        ' 
        ' CB_Month
        ' 
        CB_Month.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CB_Month.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        CB_Month.FormattingEnabled = True
        CB_Month.Items.AddRange(New Object() {StringTable.GetString(6416), StringTable.GetString(6431), StringTable.GetString(6448), StringTable.GetString(6459), StringTable.GetString(6466), StringTable.GetString(6477), StringTable.GetString(6490), StringTable.GetString(6497), StringTable.GetString(6506), StringTable.GetString(6513), StringTable.GetString(6518), StringTable.GetString(6527), StringTable.GetString(142120)})
        CB_Month.Location = New Point(924, 39)
        CB_Month.Name = StringTable.GetString(6538)
        CB_Month.RightToLeft = RightToLeft.Yes
        CB_Month.Size = New Size(91, 32)
        CB_Month.TabIndex = 613
        ' 
        ' Butt_ColSelect
        ' 
        Butt_ColSelect.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_ColSelect.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_ColSelect.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_ColSelect.Location = New Point(433, 36)
        Butt_ColSelect.Name = StringTable.GetString(597651)
        Butt_ColSelect.RightToLeft = RightToLeft.Yes
        Butt_ColSelect.Size = New Size(65, 34)
        Butt_ColSelect.TabIndex = 621
        Butt_ColSelect.Text = StringTable.GetString(306897)
        Butt_ColSelect.UseVisualStyleBackColor = False
        ' 
        ' Butt_Print
        ' 
        Butt_Print.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_Print.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_Print.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_Print.Location = New Point(504, 36)
        Butt_Print.Name = StringTable.GetString(189605)
        Butt_Print.RightToLeft = RightToLeft.Yes
        Butt_Print.Size = New Size(56, 34)
        Butt_Print.TabIndex = 620
        Butt_Print.Text = StringTable.GetString(30020)
        Butt_Print.UseVisualStyleBackColor = False
        ' 
        ' Butt_ExcelExport
        ' 
        Butt_ExcelExport.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_ExcelExport.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_ExcelExport.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_ExcelExport.Location = New Point(309, 36)
        Butt_ExcelExport.Name = StringTable.GetString(163208)
        Butt_ExcelExport.RightToLeft = RightToLeft.Yes
        Butt_ExcelExport.Size = New Size(118, 34)
        Butt_ExcelExport.TabIndex = 619
        Butt_ExcelExport.Text = StringTable.GetString(30126)
        Butt_ExcelExport.UseVisualStyleBackColor = False
        ' 
        ' Butt_Add
        ' 
        Butt_Add.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_Add.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_Add.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_Add.Location = New Point(309, 71)
        Butt_Add.Name = StringTable.GetString(597680)
        Butt_Add.Size = New Size(118, 34)
        Butt_Add.TabIndex = 618
        Butt_Add.Text = StringTable.GetString(112057)
        Butt_Add.UseVisualStyleBackColor = False
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label1.Location = New Point(1014, 75)
        Label1.Name = StringTable.GetString(3188)
        Label1.RightToLeft = RightToLeft.Yes
        Label1.Size = New Size(57, 28)
        Label1.TabIndex = 616
        Label1.Text = StringTable.GetString(109456)
        ' 
        ' Label29
        ' 
        Label29.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label29.AutoSize = True
        Label29.Location = New Point(1014, 42)
        Label29.Name = StringTable.GetString(5908)
        Label29.RightToLeft = RightToLeft.Yes
        Label29.Size = New Size(31, 28)
        Label29.TabIndex = 614
        Label29.Text = StringTable.GetString(110397)
        ' 
        ' TextBox18
        ' 
        TextBox18.BackColor = Color.LightGray
        TextBox18.BorderStyle = BorderStyle.None
        TextBox18.Dock = DockStyle.Top
        TextBox18.Font = New Font(StringTable.GetString(1529), 16F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        TextBox18.Location = New Point(3, 3)
        TextBox18.Multiline = True
        TextBox18.Name = StringTable.GetString(597697)
        TextBox18.ReadOnly = True
        TextBox18.RightToLeft = RightToLeft.Yes
        TextBox18.Size = New Size(1265, 31)
        TextBox18.TabIndex = 612
        TextBox18.TabStop = False
        TextBox18.Text = StringTable.GetString(597716)
        TextBox18.TextAlign = HorizontalAlignment.Center
        ' 
        ' DGV_Wages
        ' 
        DGV_Wages.AllowUserToAddRows = False
        DGV_Wages.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        DGV_Wages.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        DGV_Wages.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DGV_Wages.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DGV_Wages.BackgroundColor = Color.White
        DGV_Wages.BorderStyle = BorderStyle.None
        DGV_Wages.CellBorderStyle = DataGridViewCellBorderStyle.None
        DGV_Wages.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DGV_Wages.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = Color.LightGray
        DataGridViewCellStyle7.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle7.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = DataGridViewTriState.[True]
        DGV_Wages.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        DGV_Wages.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV_Wages.Columns.AddRange(New DataGridViewColumn() {RadifCol, WageIDCol, DateCol, ContractIDCol, StaffCodeCol, FullNameCol, EditCol, PrintCol, PrintOfficialCol, DelCol, UnitNameCol, InsuranceCol, BasicWageCol, DutyHoursCol, DutyDoHoursCol, LeaveHoursCol, LeaveHoursInMonthCol, RemainLeaveHoursCol, VacationHoursCol, OvertimeHoursCol, MissionHoursCol, DeductionHoursCol, DelayHoursCol, WorkHoursCol, WageCol, PorsantCol, RewardCol, GroceryRightCol, RentRebateCol, BasicYearsCol, FamilyAllowanceCol, ChildrenAllowanceCol, FreightAllowanceCol, AddedHoursWageCol, MissionWageCol, PositionAllowanceCol, ResponsibilityRightCol, SeverancePayCol, AdvancePaymentCol, LoanCol, MeritPayCol, LeaveBalanceCol, OtherBenefitsCol, RemainingBeforePlus_Col, TotalBenefitsIncludedInsuranceCol, TotalBenefitsIncludedTaxCol, TotalBenefitsCol, DeductionHoursWageCol, DeductionDelay_Col, AdvancePaymentDeductionCol, LoanDeductionCol, InsuranceDeductionCol, ComplementaryInsuranceDeductionCol, TaxDeductionCol, OtherDeductionsCol, RemainingBeforeMinus_Col, TotalDeductionsCol, Insurance23Col, NetPayCol, Payment1_Col, Payment2_Col, OfficialSalary_Col, OfficialJobAllowance_Col, NetOfficialSalary_Col, DescriptionCol, UserIDCol, EmailCol, RegDateCol, HourlyWagesCol, DailyWagesCol})
        DGV_Wages.EnableHeadersVisualStyles = False
        DGV_Wages.Location = New Point(17, 106)
        DGV_Wages.Name = StringTable.GetString(142133)
        DGV_Wages.ReadOnly = True
        DGV_Wages.RightToLeft = RightToLeft.Yes
        DGV_Wages.RowHeadersVisible = False
        DGV_Wages.RowTemplate.DefaultCellStyle.Font = New Font(StringTable.GetString(1529), 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DGV_Wages.RowTemplate.Height = 30
        DGV_Wages.RowTemplate.Resizable = DataGridViewTriState.[False]
        DGV_Wages.Size = New Size(1054, 346)
        DGV_Wages.TabIndex = 368
        ' 
        ' RadifCol
        ' 
        RadifCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RadifCol.DataPropertyName = StringTable.GetString(142152)
        RadifCol.Frozen = True
        RadifCol.HeaderText = StringTable.GetString(72723)
        RadifCol.MinimumWidth = 2
        RadifCol.Name = StringTable.GetString(142163)
        RadifCol.ReadOnly = True
        RadifCol.SortMode = DataGridViewColumnSortMode.NotSortable
        RadifCol.Width = 2
        ' 
        ' WageIDCol
        ' 
        WageIDCol.DataPropertyName = StringTable.GetString(47179)
        WageIDCol.Frozen = True
        WageIDCol.HeaderText = StringTable.GetString(597755)
        WageIDCol.MinimumWidth = 2
        WageIDCol.Name = StringTable.GetString(597772)
        WageIDCol.ReadOnly = True
        WageIDCol.Visible = False
        ' 
        ' DateCol
        ' 
        DateCol.DataPropertyName = StringTable.GetString(1469)
        DataGridViewCellStyle8.Format = StringTable.GetString(8026)
        DateCol.DefaultCellStyle = DataGridViewCellStyle8
        DateCol.Frozen = True
        DateCol.HeaderText = StringTable.GetString(142202)
        DateCol.MinimumWidth = 2
        DateCol.Name = StringTable.GetString(597791)
        DateCol.ReadOnly = True
        DateCol.Width = 60
        ' 
        ' ContractIDCol
        ' 
        ContractIDCol.DataPropertyName = StringTable.GetString(7904)
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleRight
        ContractIDCol.DefaultCellStyle = DataGridViewCellStyle9
        ContractIDCol.Frozen = True
        ContractIDCol.HeaderText = StringTable.GetString(597806)
        ContractIDCol.MinimumWidth = 2
        ContractIDCol.Name = StringTable.GetString(7925)
        ContractIDCol.ReadOnly = True
        ContractIDCol.Visible = False
        ContractIDCol.Width = 40
        ' 
        ' StaffCodeCol
        ' 
        StaffCodeCol.DataPropertyName = StringTable.GetString(7952)
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.Font = New Font(StringTable.GetString(118482), 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        StaffCodeCol.DefaultCellStyle = DataGridViewCellStyle10
        StaffCodeCol.Frozen = True
        StaffCodeCol.HeaderText = StringTable.GetString(142244)
        StaffCodeCol.MinimumWidth = 2
        StaffCodeCol.Name = StringTable.GetString(142255)
        StaffCodeCol.ReadOnly = True
        StaffCodeCol.Resizable = DataGridViewTriState.[True]
        StaffCodeCol.Visible = False
        ' 
        ' FullNameCol
        ' 
        FullNameCol.DataPropertyName = StringTable.GetString(15464)
        FullNameCol.Frozen = True
        FullNameCol.HeaderText = StringTable.GetString(142280)
        FullNameCol.MinimumWidth = 2
        FullNameCol.Name = StringTable.GetString(142299)
        FullNameCol.ReadOnly = True
        ' 
        ' EditCol
        ' 
        EditCol.DataPropertyName = StringTable.GetString(119215)
        EditCol.HeaderText = StringTable.GetString(24095)
        EditCol.Name = StringTable.GetString(142322)
        EditCol.ReadOnly = True
        EditCol.Text = StringTable.GetString(24095)
        EditCol.ToolTipText = StringTable.GetString(24095)
        EditCol.UseColumnTextForButtonValue = True
        EditCol.Width = 50
        ' 
        ' PrintCol
        ' 
        PrintCol.DataPropertyName = StringTable.GetString(171670)
        PrintCol.HeaderText = StringTable.GetString(30020)
        PrintCol.Name = StringTable.GetString(98756)
        PrintCol.ReadOnly = True
        PrintCol.Text = StringTable.GetString(30020)
        PrintCol.ToolTipText = StringTable.GetString(30020)
        PrintCol.UseColumnTextForButtonValue = True
        PrintCol.Width = 40
        ' 
        ' PrintOfficialCol
        ' 
        PrintOfficialCol.DataPropertyName = StringTable.GetString(597829)
        PrintOfficialCol.HeaderText = StringTable.GetString(163541)
        PrintOfficialCol.Name = StringTable.GetString(597856)
        PrintOfficialCol.ReadOnly = True
        PrintOfficialCol.Resizable = DataGridViewTriState.[True]
        PrintOfficialCol.Text = StringTable.GetString(163541)
        PrintOfficialCol.ToolTipText = StringTable.GetString(163541)
        PrintOfficialCol.UseColumnTextForButtonValue = True
        PrintOfficialCol.Width = 40
        ' 
        ' DelCol
        ' 
        DelCol.DataPropertyName = StringTable.GetString(8232)
        DelCol.HeaderText = StringTable.GetString(8239)
        DelCol.Name = StringTable.GetString(8246)
        DelCol.ReadOnly = True
        DelCol.Resizable = DataGridViewTriState.[True]
        DelCol.SortMode = DataGridViewColumnSortMode.Automatic
        DelCol.Text = StringTable.GetString(8239)
        DelCol.ToolTipText = StringTable.GetString(8239)
        DelCol.UseColumnTextForButtonValue = True
        DelCol.Width = 40
        ' 
        ' UnitNameCol
        ' 
        UnitNameCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        UnitNameCol.DataPropertyName = StringTable.GetString(215995)
        UnitNameCol.HeaderText = StringTable.GetString(597889)
        UnitNameCol.MinimumWidth = 50
        UnitNameCol.Name = StringTable.GetString(597912)
        UnitNameCol.ReadOnly = True
        UnitNameCol.Width = 50
        ' 
        ' InsuranceCol
        ' 
        InsuranceCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        InsuranceCol.DataPropertyName = StringTable.GetString(15760)
        InsuranceCol.HeaderText = StringTable.GetString(597935)
        InsuranceCol.Name = StringTable.GetString(597944)
        InsuranceCol.ReadOnly = True
        InsuranceCol.Width = 5
        ' 
        ' BasicWageCol
        ' 
        BasicWageCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        BasicWageCol.DataPropertyName = StringTable.GetString(597969)
        DataGridViewCellStyle11.Format = StringTable.GetString(11873)
        BasicWageCol.DefaultCellStyle = DataGridViewCellStyle11
        BasicWageCol.HeaderText = StringTable.GetString(597988)
        BasicWageCol.MinimumWidth = 2
        BasicWageCol.Name = StringTable.GetString(598007)
        BasicWageCol.ReadOnly = True
        BasicWageCol.Width = 2
        ' 
        ' DutyHoursCol
        ' 
        DutyHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DutyHoursCol.DataPropertyName = StringTable.GetString(116057)
        DataGridViewCellStyle12.Format = StringTable.GetString(115165)
        DutyHoursCol.DefaultCellStyle = DataGridViewCellStyle12
        DutyHoursCol.HeaderText = StringTable.GetString(598032)
        DutyHoursCol.MinimumWidth = 2
        DutyHoursCol.Name = StringTable.GetString(598043)
        DutyHoursCol.ReadOnly = True
        DutyHoursCol.Width = 2
        ' 
        ' DutyDoHoursCol
        ' 
        DutyDoHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DutyDoHoursCol.DataPropertyName = StringTable.GetString(598068)
        DataGridViewCellStyle13.Format = StringTable.GetString(115165)
        DutyDoHoursCol.DefaultCellStyle = DataGridViewCellStyle13
        DutyDoHoursCol.HeaderText = StringTable.GetString(598091)
        DutyDoHoursCol.MinimumWidth = 2
        DutyDoHoursCol.Name = StringTable.GetString(598126)
        DutyDoHoursCol.ReadOnly = True
        DutyDoHoursCol.Width = 2
        ' 
        ' LeaveHoursCol
        ' 
        LeaveHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        LeaveHoursCol.DataPropertyName = StringTable.GetString(116266)
        DataGridViewCellStyle14.Format = StringTable.GetString(115165)
        LeaveHoursCol.DefaultCellStyle = DataGridViewCellStyle14
        LeaveHoursCol.HeaderText = StringTable.GetString(598155)
        LeaveHoursCol.MinimumWidth = 2
        LeaveHoursCol.Name = StringTable.GetString(598190)
        LeaveHoursCol.ReadOnly = True
        LeaveHoursCol.Width = 2
        ' 
        ' LeaveHoursInMonthCol
        ' 
        LeaveHoursInMonthCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        LeaveHoursInMonthCol.DataPropertyName = StringTable.GetString(116076)
        DataGridViewCellStyle15.Format = StringTable.GetString(115165)
        LeaveHoursInMonthCol.DefaultCellStyle = DataGridViewCellStyle15
        LeaveHoursInMonthCol.HeaderText = StringTable.GetString(598217)
        LeaveHoursInMonthCol.MinimumWidth = 2
        LeaveHoursInMonthCol.Name = StringTable.GetString(598266)
        LeaveHoursInMonthCol.ReadOnly = True
        LeaveHoursInMonthCol.Visible = False
        ' 
        ' RemainLeaveHoursCol
        ' 
        RemainLeaveHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RemainLeaveHoursCol.DataPropertyName = StringTable.GetString(598307)
        DataGridViewCellStyle16.Format = StringTable.GetString(115165)
        RemainLeaveHoursCol.DefaultCellStyle = DataGridViewCellStyle16
        RemainLeaveHoursCol.HeaderText = StringTable.GetString(598340)
        RemainLeaveHoursCol.MinimumWidth = 2
        RemainLeaveHoursCol.Name = StringTable.GetString(598387)
        RemainLeaveHoursCol.ReadOnly = True
        RemainLeaveHoursCol.Visible = False
        ' 
        ' VacationHoursCol
        ' 
        VacationHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        VacationHoursCol.DataPropertyName = StringTable.GetString(116354)
        DataGridViewCellStyle17.Format = StringTable.GetString(115165)
        VacationHoursCol.DefaultCellStyle = DataGridViewCellStyle17
        VacationHoursCol.HeaderText = StringTable.GetString(598426)
        VacationHoursCol.MinimumWidth = 2
        VacationHoursCol.Name = StringTable.GetString(598475)
        VacationHoursCol.ReadOnly = True
        VacationHoursCol.Visible = False
        ' 
        ' OvertimeHoursCol
        ' 
        OvertimeHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OvertimeHoursCol.DataPropertyName = StringTable.GetString(46939)
        DataGridViewCellStyle18.Format = StringTable.GetString(115165)
        OvertimeHoursCol.DefaultCellStyle = DataGridViewCellStyle18
        OvertimeHoursCol.HeaderText = StringTable.GetString(598508)
        OvertimeHoursCol.MinimumWidth = 2
        OvertimeHoursCol.Name = StringTable.GetString(598553)
        OvertimeHoursCol.ReadOnly = True
        OvertimeHoursCol.Width = 2
        ' 
        ' MissionHoursCol
        ' 
        MissionHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        MissionHoursCol.DataPropertyName = StringTable.GetString(46966)
        DataGridViewCellStyle19.Format = StringTable.GetString(115165)
        MissionHoursCol.DefaultCellStyle = DataGridViewCellStyle19
        MissionHoursCol.HeaderText = StringTable.GetString(598586)
        MissionHoursCol.MinimumWidth = 2
        MissionHoursCol.Name = StringTable.GetString(598625)
        MissionHoursCol.ReadOnly = True
        MissionHoursCol.Width = 2
        ' 
        ' DeductionHoursCol
        ' 
        DeductionHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DeductionHoursCol.DataPropertyName = StringTable.GetString(46910)
        DataGridViewCellStyle20.Format = StringTable.GetString(115165)
        DeductionHoursCol.DefaultCellStyle = DataGridViewCellStyle20
        DeductionHoursCol.HeaderText = StringTable.GetString(598656)
        DeductionHoursCol.MinimumWidth = 2
        DeductionHoursCol.Name = StringTable.GetString(598695)
        DeductionHoursCol.ReadOnly = True
        DeductionHoursCol.Visible = False
        ' 
        ' DelayHoursCol
        ' 
        DelayHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DelayHoursCol.DataPropertyName = StringTable.GetString(46889)
        DataGridViewCellStyle21.Format = StringTable.GetString(115165)
        DelayHoursCol.DefaultCellStyle = DataGridViewCellStyle21
        DelayHoursCol.HeaderText = StringTable.GetString(598730)
        DelayHoursCol.MinimumWidth = 2
        DelayHoursCol.Name = StringTable.GetString(598765)
        DelayHoursCol.ReadOnly = True
        DelayHoursCol.Visible = False
        ' 
        ' WorkHoursCol
        ' 
        WorkHoursCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        WorkHoursCol.DataPropertyName = StringTable.GetString(116111)
        DataGridViewCellStyle22.Format = StringTable.GetString(115165)
        WorkHoursCol.DefaultCellStyle = DataGridViewCellStyle22
        WorkHoursCol.HeaderText = StringTable.GetString(598792)
        WorkHoursCol.MinimumWidth = 2
        WorkHoursCol.Name = StringTable.GetString(598827)
        WorkHoursCol.ReadOnly = True
        WorkHoursCol.Width = 2
        ' 
        ' WageCol
        ' 
        WageCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        WageCol.DataPropertyName = StringTable.GetString(47115)
        DataGridViewCellStyle23.Format = StringTable.GetString(11873)
        WageCol.DefaultCellStyle = DataGridViewCellStyle23
        WageCol.HeaderText = StringTable.GetString(598852)
        WageCol.MinimumWidth = 2
        WageCol.Name = StringTable.GetString(598887)
        WageCol.ReadOnly = True
        WageCol.Width = 2
        ' 
        ' PorsantCol
        ' 
        PorsantCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        PorsantCol.DataPropertyName = StringTable.GetString(47137)
        DataGridViewCellStyle24.Format = StringTable.GetString(11873)
        PorsantCol.DefaultCellStyle = DataGridViewCellStyle24
        PorsantCol.HeaderText = StringTable.GetString(598902)
        PorsantCol.MinimumWidth = 2
        PorsantCol.Name = StringTable.GetString(598955)
        PorsantCol.ReadOnly = True
        PorsantCol.Visible = False
        ' 
        ' RewardCol
        ' 
        RewardCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RewardCol.DataPropertyName = StringTable.GetString(47124)
        DataGridViewCellStyle25.Format = StringTable.GetString(11873)
        RewardCol.DefaultCellStyle = DataGridViewCellStyle25
        RewardCol.HeaderText = StringTable.GetString(598976)
        RewardCol.MinimumWidth = 2
        RewardCol.Name = StringTable.GetString(599013)
        RewardCol.ReadOnly = True
        RewardCol.Visible = False
        ' 
        ' GroceryRightCol
        ' 
        GroceryRightCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        GroceryRightCol.DataPropertyName = StringTable.GetString(16235)
        DataGridViewCellStyle26.Format = StringTable.GetString(11873)
        GroceryRightCol.DefaultCellStyle = DataGridViewCellStyle26
        GroceryRightCol.HeaderText = StringTable.GetString(599032)
        GroceryRightCol.MinimumWidth = 2
        GroceryRightCol.Name = StringTable.GetString(599077)
        GroceryRightCol.ReadOnly = True
        GroceryRightCol.Width = 2
        ' 
        ' RentRebateCol
        ' 
        RentRebateCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RentRebateCol.DataPropertyName = StringTable.GetString(16003)
        DataGridViewCellStyle27.Format = StringTable.GetString(11873)
        RentRebateCol.DefaultCellStyle = DataGridViewCellStyle27
        RentRebateCol.HeaderText = StringTable.GetString(599108)
        RentRebateCol.MinimumWidth = 2
        RentRebateCol.Name = StringTable.GetString(599171)
        RentRebateCol.ReadOnly = True
        RentRebateCol.Width = 2
        ' 
        ' BasicYearsCol
        ' 
        BasicYearsCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        BasicYearsCol.DataPropertyName = StringTable.GetString(16098)
        DataGridViewCellStyle28.Format = StringTable.GetString(11873)
        BasicYearsCol.DefaultCellStyle = DataGridViewCellStyle28
        BasicYearsCol.HeaderText = StringTable.GetString(599198)
        BasicYearsCol.MinimumWidth = 2
        BasicYearsCol.Name = StringTable.GetString(599245)
        BasicYearsCol.ReadOnly = True
        BasicYearsCol.Width = 2
        ' 
        ' FamilyAllowanceCol
        ' 
        FamilyAllowanceCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        FamilyAllowanceCol.DataPropertyName = StringTable.GetString(16119)
        DataGridViewCellStyle29.Format = StringTable.GetString(11873)
        FamilyAllowanceCol.DefaultCellStyle = DataGridViewCellStyle29
        FamilyAllowanceCol.HeaderText = StringTable.GetString(599272)
        FamilyAllowanceCol.MinimumWidth = 2
        FamilyAllowanceCol.Name = StringTable.GetString(599315)
        FamilyAllowanceCol.ReadOnly = True
        FamilyAllowanceCol.Visible = False
        ' 
        ' ChildrenAllowanceCol
        ' 
        ChildrenAllowanceCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        ChildrenAllowanceCol.DataPropertyName = StringTable.GetString(16150)
        DataGridViewCellStyle30.Format = StringTable.GetString(11873)
        ChildrenAllowanceCol.DefaultCellStyle = DataGridViewCellStyle30
        ChildrenAllowanceCol.HeaderText = StringTable.GetString(599352)
        ChildrenAllowanceCol.MinimumWidth = 2
        ChildrenAllowanceCol.Name = StringTable.GetString(599395)
        ChildrenAllowanceCol.ReadOnly = True
        ChildrenAllowanceCol.Width = 2
        ' 
        ' FreightAllowanceCol
        ' 
        FreightAllowanceCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        FreightAllowanceCol.DataPropertyName = StringTable.GetString(16202)
        DataGridViewCellStyle31.Format = StringTable.GetString(11873)
        FreightAllowanceCol.DefaultCellStyle = DataGridViewCellStyle31
        FreightAllowanceCol.HeaderText = StringTable.GetString(599436)
        FreightAllowanceCol.MinimumWidth = 2
        FreightAllowanceCol.Name = StringTable.GetString(599481)
        FreightAllowanceCol.ReadOnly = True
        FreightAllowanceCol.Width = 2
        ' 
        ' AddedHoursWageCol
        ' 
        AddedHoursWageCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        AddedHoursWageCol.DataPropertyName = StringTable.GetString(599520)
        DataGridViewCellStyle32.Format = StringTable.GetString(11873)
        AddedHoursWageCol.DefaultCellStyle = DataGridViewCellStyle32
        AddedHoursWageCol.HeaderText = StringTable.GetString(599549)
        AddedHoursWageCol.MinimumWidth = 2
        AddedHoursWageCol.Name = StringTable.GetString(599596)
        AddedHoursWageCol.ReadOnly = True
        AddedHoursWageCol.Width = 2
        ' 
        ' MissionWageCol
        ' 
        MissionWageCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        MissionWageCol.DataPropertyName = StringTable.GetString(599631)
        DataGridViewCellStyle33.Format = StringTable.GetString(11873)
        MissionWageCol.DefaultCellStyle = DataGridViewCellStyle33
        MissionWageCol.HeaderText = StringTable.GetString(599654)
        MissionWageCol.MinimumWidth = 2
        MissionWageCol.Name = StringTable.GetString(599695)
        MissionWageCol.ReadOnly = True
        MissionWageCol.Width = 2
        ' 
        ' PositionAllowanceCol
        ' 
        PositionAllowanceCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        PositionAllowanceCol.DataPropertyName = StringTable.GetString(16063)
        DataGridViewCellStyle34.Format = StringTable.GetString(11873)
        PositionAllowanceCol.DefaultCellStyle = DataGridViewCellStyle34
        PositionAllowanceCol.HeaderText = StringTable.GetString(599724)
        PositionAllowanceCol.MinimumWidth = 2
        PositionAllowanceCol.Name = StringTable.GetString(599763)
        PositionAllowanceCol.ReadOnly = True
        PositionAllowanceCol.Width = 2
        ' 
        ' ResponsibilityRightCol
        ' 
        ResponsibilityRightCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        ResponsibilityRightCol.DataPropertyName = StringTable.GetString(16024)
        DataGridViewCellStyle35.Format = StringTable.GetString(11873)
        ResponsibilityRightCol.DefaultCellStyle = DataGridViewCellStyle35
        ResponsibilityRightCol.HeaderText = StringTable.GetString(599804)
        ResponsibilityRightCol.MinimumWidth = 2
        ResponsibilityRightCol.Name = StringTable.GetString(599851)
        ResponsibilityRightCol.ReadOnly = True
        ResponsibilityRightCol.Width = 2
        ' 
        ' SeverancePayCol
        ' 
        SeverancePayCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        SeverancePayCol.DataPropertyName = StringTable.GetString(15552)
        DataGridViewCellStyle36.Format = StringTable.GetString(11873)
        SeverancePayCol.DefaultCellStyle = DataGridViewCellStyle36
        SeverancePayCol.HeaderText = StringTable.GetString(599896)
        SeverancePayCol.MinimumWidth = 2
        SeverancePayCol.Name = StringTable.GetString(599933)
        SeverancePayCol.ReadOnly = True
        SeverancePayCol.Visible = False
        ' 
        ' AdvancePaymentCol
        ' 
        AdvancePaymentCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        AdvancePaymentCol.DataPropertyName = StringTable.GetString(47239)
        DataGridViewCellStyle37.Format = StringTable.GetString(11873)
        AdvancePaymentCol.DefaultCellStyle = DataGridViewCellStyle37
        AdvancePaymentCol.HeaderText = StringTable.GetString(599964)
        AdvancePaymentCol.MinimumWidth = 2
        AdvancePaymentCol.Name = StringTable.GetString(600003)
        AdvancePaymentCol.ReadOnly = True
        AdvancePaymentCol.Visible = False
        ' 
        ' LoanCol
        ' 
        LoanCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        LoanCol.DataPropertyName = StringTable.GetString(47268)
        DataGridViewCellStyle38.Font = New Font(StringTable.GetString(1529), 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle38.Format = StringTable.GetString(11873)
        LoanCol.DefaultCellStyle = DataGridViewCellStyle38
        LoanCol.HeaderText = StringTable.GetString(600038)
        LoanCol.MinimumWidth = 2
        LoanCol.Name = StringTable.GetString(600071)
        LoanCol.ReadOnly = True
        LoanCol.Visible = False
        ' 
        ' MeritPayCol
        ' 
        MeritPayCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        MeritPayCol.DataPropertyName = StringTable.GetString(16185)
        DataGridViewCellStyle39.Format = StringTable.GetString(11873)
        MeritPayCol.DefaultCellStyle = DataGridViewCellStyle39
        MeritPayCol.HeaderText = StringTable.GetString(600086)
        MeritPayCol.MinimumWidth = 2
        MeritPayCol.Name = StringTable.GetString(600125)
        MeritPayCol.ReadOnly = True
        MeritPayCol.Visible = False
        ' 
        ' LeaveBalanceCol
        ' 
        LeaveBalanceCol.DataPropertyName = StringTable.GetString(16426)
        LeaveBalanceCol.HeaderText = StringTable.GetString(600148)
        LeaveBalanceCol.Name = StringTable.GetString(600197)
        LeaveBalanceCol.ReadOnly = True
        LeaveBalanceCol.Visible = False
        ' 
        ' OtherBenefitsCol
        ' 
        OtherBenefitsCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OtherBenefitsCol.DataPropertyName = StringTable.GetString(47152)
        DataGridViewCellStyle40.Format = StringTable.GetString(11873)
        OtherBenefitsCol.DefaultCellStyle = DataGridViewCellStyle40
        OtherBenefitsCol.HeaderText = StringTable.GetString(600228)
        OtherBenefitsCol.MinimumWidth = 2
        OtherBenefitsCol.Name = StringTable.GetString(600275)
        OtherBenefitsCol.ReadOnly = True
        OtherBenefitsCol.Width = 2
        ' 
        ' RemainingBeforePlus_Col
        ' 
        RemainingBeforePlus_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RemainingBeforePlus_Col.DataPropertyName = StringTable.GetString(600308)
        DataGridViewCellStyle41.Format = StringTable.GetString(11873)
        RemainingBeforePlus_Col.DefaultCellStyle = DataGridViewCellStyle41
        RemainingBeforePlus_Col.HeaderText = StringTable.GetString(600347)
        RemainingBeforePlus_Col.Name = StringTable.GetString(600398)
        RemainingBeforePlus_Col.ReadOnly = True
        RemainingBeforePlus_Col.Width = 5
        ' 
        ' TotalBenefitsIncludedInsuranceCol
        ' 
        TotalBenefitsIncludedInsuranceCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        TotalBenefitsIncludedInsuranceCol.DataPropertyName = StringTable.GetString(600445)
        DataGridViewCellStyle42.Format = StringTable.GetString(11873)
        TotalBenefitsIncludedInsuranceCol.DefaultCellStyle = DataGridViewCellStyle42
        TotalBenefitsIncludedInsuranceCol.HeaderText = StringTable.GetString(600506)
        TotalBenefitsIncludedInsuranceCol.MinimumWidth = 2
        TotalBenefitsIncludedInsuranceCol.Name = StringTable.GetString(600535)
        TotalBenefitsIncludedInsuranceCol.ReadOnly = True
        TotalBenefitsIncludedInsuranceCol.Width = 2
        ' 
        ' TotalBenefitsIncludedTaxCol
        ' 
        TotalBenefitsIncludedTaxCol.DataPropertyName = StringTable.GetString(600602)
        DataGridViewCellStyle43.Format = StringTable.GetString(11873)
        TotalBenefitsIncludedTaxCol.DefaultCellStyle = DataGridViewCellStyle43
        TotalBenefitsIncludedTaxCol.HeaderText = StringTable.GetString(600651)
        TotalBenefitsIncludedTaxCol.Name = StringTable.GetString(600684)
        TotalBenefitsIncludedTaxCol.ReadOnly = True
        TotalBenefitsIncludedTaxCol.Visible = False
        ' 
        ' TotalBenefitsCol
        ' 
        TotalBenefitsCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        TotalBenefitsCol.DataPropertyName = StringTable.GetString(600739)
        DataGridViewCellStyle44.Format = StringTable.GetString(11873)
        TotalBenefitsCol.DefaultCellStyle = DataGridViewCellStyle44
        TotalBenefitsCol.HeaderText = StringTable.GetString(600766)
        TotalBenefitsCol.MinimumWidth = 70
        TotalBenefitsCol.Name = StringTable.GetString(600779)
        TotalBenefitsCol.ReadOnly = True
        TotalBenefitsCol.Width = 70
        ' 
        ' DeductionHoursWageCol
        ' 
        DeductionHoursWageCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DeductionHoursWageCol.DataPropertyName = StringTable.GetString(600812)
        DataGridViewCellStyle45.Format = StringTable.GetString(11873)
        DeductionHoursWageCol.DefaultCellStyle = DataGridViewCellStyle45
        DeductionHoursWageCol.HeaderText = StringTable.GetString(600849)
        DeductionHoursWageCol.MinimumWidth = 2
        DeductionHoursWageCol.Name = StringTable.GetString(600868)
        DeductionHoursWageCol.ReadOnly = True
        DeductionHoursWageCol.Visible = False
        ' 
        ' DeductionDelay_Col
        ' 
        DeductionDelay_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DeductionDelay_Col.DataPropertyName = StringTable.GetString(600911)
        DataGridViewCellStyle46.Format = StringTable.GetString(11873)
        DeductionDelay_Col.DefaultCellStyle = DataGridViewCellStyle46
        DeductionDelay_Col.HeaderText = StringTable.GetString(600940)
        DeductionDelay_Col.Name = StringTable.GetString(600961)
        DeductionDelay_Col.ReadOnly = True
        DeductionDelay_Col.Width = 5
        ' 
        ' AdvancePaymentDeductionCol
        ' 
        AdvancePaymentDeductionCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        AdvancePaymentDeductionCol.DataPropertyName = StringTable.GetString(47192)
        DataGridViewCellStyle47.Format = StringTable.GetString(11873)
        AdvancePaymentDeductionCol.DefaultCellStyle = DataGridViewCellStyle47
        AdvancePaymentDeductionCol.HeaderText = StringTable.GetString(600998)
        AdvancePaymentDeductionCol.MinimumWidth = 2
        AdvancePaymentDeductionCol.Name = StringTable.GetString(601021)
        AdvancePaymentDeductionCol.ReadOnly = True
        AdvancePaymentDeductionCol.Width = 2
        ' 
        ' LoanDeductionCol
        ' 
        LoanDeductionCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        LoanDeductionCol.DataPropertyName = StringTable.GetString(15733)
        DataGridViewCellStyle48.Format = StringTable.GetString(11873)
        LoanDeductionCol.DefaultCellStyle = DataGridViewCellStyle48
        LoanDeductionCol.HeaderText = StringTable.GetString(601074)
        LoanDeductionCol.MinimumWidth = 2
        LoanDeductionCol.Name = StringTable.GetString(601091)
        LoanDeductionCol.ReadOnly = True
        LoanDeductionCol.Width = 2
        ' 
        ' InsuranceDeductionCol
        ' 
        InsuranceDeductionCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        InsuranceDeductionCol.DataPropertyName = StringTable.GetString(15577)
        DataGridViewCellStyle49.Format = StringTable.GetString(11873)
        InsuranceDeductionCol.DefaultCellStyle = DataGridViewCellStyle49
        InsuranceDeductionCol.HeaderText = StringTable.GetString(601124)
        InsuranceDeductionCol.MinimumWidth = 2
        InsuranceDeductionCol.Name = StringTable.GetString(601163)
        InsuranceDeductionCol.ReadOnly = True
        InsuranceDeductionCol.Width = 2
        ' 
        ' ComplementaryInsuranceDeductionCol
        ' 
        ComplementaryInsuranceDeductionCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        ComplementaryInsuranceDeductionCol.DataPropertyName = StringTable.GetString(15639)
        DataGridViewCellStyle50.Format = StringTable.GetString(11873)
        ComplementaryInsuranceDeductionCol.DefaultCellStyle = DataGridViewCellStyle50
        ComplementaryInsuranceDeductionCol.HeaderText = StringTable.GetString(601206)
        ComplementaryInsuranceDeductionCol.MinimumWidth = 2
        ComplementaryInsuranceDeductionCol.Name = StringTable.GetString(601239)
        ComplementaryInsuranceDeductionCol.ReadOnly = True
        ComplementaryInsuranceDeductionCol.Width = 2
        ' 
        ' TaxDeductionCol
        ' 
        TaxDeductionCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        TaxDeductionCol.DataPropertyName = StringTable.GetString(15614)
        DataGridViewCellStyle51.Format = StringTable.GetString(11873)
        TaxDeductionCol.DefaultCellStyle = DataGridViewCellStyle51
        TaxDeductionCol.HeaderText = StringTable.GetString(601308)
        TaxDeductionCol.MinimumWidth = 2
        TaxDeductionCol.Name = StringTable.GetString(601331)
        TaxDeductionCol.ReadOnly = True
        TaxDeductionCol.Width = 2
        ' 
        ' OtherDeductionsCol
        ' 
        OtherDeductionsCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OtherDeductionsCol.DataPropertyName = StringTable.GetString(15702)
        DataGridViewCellStyle52.Format = StringTable.GetString(11873)
        OtherDeductionsCol.DefaultCellStyle = DataGridViewCellStyle52
        OtherDeductionsCol.HeaderText = StringTable.GetString(601362)
        OtherDeductionsCol.MinimumWidth = 2
        OtherDeductionsCol.Name = StringTable.GetString(601381)
        OtherDeductionsCol.ReadOnly = True
        OtherDeductionsCol.Width = 2
        ' 
        ' RemainingBeforeMinus_Col
        ' 
        RemainingBeforeMinus_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RemainingBeforeMinus_Col.DataPropertyName = StringTable.GetString(601418)
        DataGridViewCellStyle53.Format = StringTable.GetString(11873)
        RemainingBeforeMinus_Col.DefaultCellStyle = DataGridViewCellStyle53
        RemainingBeforeMinus_Col.HeaderText = StringTable.GetString(601459)
        RemainingBeforeMinus_Col.MinimumWidth = 2
        RemainingBeforeMinus_Col.Name = StringTable.GetString(601494)
        RemainingBeforeMinus_Col.ReadOnly = True
        RemainingBeforeMinus_Col.Visible = False
        ' 
        ' TotalDeductionsCol
        ' 
        TotalDeductionsCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        TotalDeductionsCol.DataPropertyName = StringTable.GetString(601543)
        DataGridViewCellStyle54.Format = StringTable.GetString(11873)
        TotalDeductionsCol.DefaultCellStyle = DataGridViewCellStyle54
        TotalDeductionsCol.HeaderText = StringTable.GetString(601574)
        TotalDeductionsCol.MinimumWidth = 2
        TotalDeductionsCol.Name = StringTable.GetString(601591)
        TotalDeductionsCol.ReadOnly = True
        TotalDeductionsCol.Width = 2
        ' 
        ' Insurance23Col
        ' 
        Insurance23Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Insurance23Col.DataPropertyName = StringTable.GetString(601628)
        DataGridViewCellStyle55.Format = StringTable.GetString(11873)
        Insurance23Col.DefaultCellStyle = DataGridViewCellStyle55
        Insurance23Col.HeaderText = StringTable.GetString(601651)
        Insurance23Col.MinimumWidth = 2
        Insurance23Col.Name = StringTable.GetString(601668)
        Insurance23Col.ReadOnly = True
        Insurance23Col.Width = 2
        ' 
        ' NetPayCol
        ' 
        NetPayCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        NetPayCol.DataPropertyName = StringTable.GetString(47277)
        DataGridViewCellStyle56.Format = StringTable.GetString(11873)
        NetPayCol.DefaultCellStyle = DataGridViewCellStyle56
        NetPayCol.HeaderText = StringTable.GetString(601697)
        NetPayCol.MinimumWidth = 2
        NetPayCol.Name = StringTable.GetString(601722)
        NetPayCol.ReadOnly = True
        NetPayCol.Width = 2
        ' 
        ' Payment1_Col
        ' 
        Payment1_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Payment1_Col.DataPropertyName = StringTable.GetString(601741)
        DataGridViewCellStyle57.Font = New Font(StringTable.GetString(1529), 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle57.Format = StringTable.GetString(11873)
        Payment1_Col.DefaultCellStyle = DataGridViewCellStyle57
        Payment1_Col.HeaderText = StringTable.GetString(601758)
        Payment1_Col.MinimumWidth = 2
        Payment1_Col.Name = StringTable.GetString(601777)
        Payment1_Col.ReadOnly = True
        Payment1_Col.Width = 2
        ' 
        ' Payment2_Col
        ' 
        Payment2_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Payment2_Col.DataPropertyName = StringTable.GetString(601802)
        DataGridViewCellStyle58.Font = New Font(StringTable.GetString(1529), 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle58.Format = StringTable.GetString(11873)
        Payment2_Col.DefaultCellStyle = DataGridViewCellStyle58
        Payment2_Col.HeaderText = StringTable.GetString(601819)
        Payment2_Col.MinimumWidth = 2
        Payment2_Col.Name = StringTable.GetString(601842)
        Payment2_Col.ReadOnly = True
        Payment2_Col.Width = 2
        ' 
        ' OfficialSalary_Col
        ' 
        OfficialSalary_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OfficialSalary_Col.DataPropertyName = StringTable.GetString(15824)
        DataGridViewCellStyle59.Font = New Font(StringTable.GetString(1529), 8.25F)
        DataGridViewCellStyle59.Format = StringTable.GetString(11873)
        OfficialSalary_Col.DefaultCellStyle = DataGridViewCellStyle59
        OfficialSalary_Col.HeaderText = StringTable.GetString(601867)
        OfficialSalary_Col.MaxInputLength = 11
        OfficialSalary_Col.MinimumWidth = 2
        OfficialSalary_Col.Name = StringTable.GetString(601886)
        OfficialSalary_Col.ReadOnly = True
        OfficialSalary_Col.Visible = False
        ' 
        ' OfficialJobAllowance_Col
        ' 
        OfficialJobAllowance_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OfficialJobAllowance_Col.DataPropertyName = StringTable.GetString(15853)
        OfficialJobAllowance_Col.HeaderText = StringTable.GetString(601923)
        OfficialJobAllowance_Col.MaxInputLength = 11
        OfficialJobAllowance_Col.MinimumWidth = 2
        OfficialJobAllowance_Col.Name = StringTable.GetString(142428)
        OfficialJobAllowance_Col.ReadOnly = True
        OfficialJobAllowance_Col.Visible = False
        ' 
        ' NetOfficialSalary_Col
        ' 
        NetOfficialSalary_Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        NetOfficialSalary_Col.DataPropertyName = StringTable.GetString(601960)
        DataGridViewCellStyle60.Format = StringTable.GetString(11873)
        NetOfficialSalary_Col.DefaultCellStyle = DataGridViewCellStyle60
        NetOfficialSalary_Col.HeaderText = StringTable.GetString(601995)
        NetOfficialSalary_Col.MinimumWidth = 2
        NetOfficialSalary_Col.Name = StringTable.GetString(602022)
        NetOfficialSalary_Col.ReadOnly = True
        NetOfficialSalary_Col.Visible = False
        ' 
        ' DescriptionCol
        ' 
        DescriptionCol.DataPropertyName = StringTable.GetString(8896)
        DescriptionCol.HeaderText = StringTable.GetString(8919)
        DescriptionCol.MinimumWidth = 2
        DescriptionCol.Name = StringTable.GetString(28946)
        DescriptionCol.ReadOnly = True
        DescriptionCol.Width = 60
        ' 
        ' UserIDCol
        ' 
        UserIDCol.DataPropertyName = StringTable.GetString(594)
        UserIDCol.HeaderText = StringTable.GetString(314213)
        UserIDCol.MinimumWidth = 2
        UserIDCol.Name = StringTable.GetString(602065)
        UserIDCol.ReadOnly = True
        UserIDCol.Visible = False
        UserIDCol.Width = 50
        ' 
        ' EmailCol
        ' 
        EmailCol.DataPropertyName = StringTable.GetString(195760)
        DataGridViewCellStyle61.Font = New Font(StringTable.GetString(1529), 6F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        EmailCol.DefaultCellStyle = DataGridViewCellStyle61
        EmailCol.HeaderText = StringTable.GetString(195760)
        EmailCol.MinimumWidth = 2
        EmailCol.Name = StringTable.GetString(537336)
        EmailCol.ReadOnly = True
        EmailCol.Visible = False
        EmailCol.Width = 60
        ' 
        ' RegDateCol
        ' 
        RegDateCol.DataPropertyName = StringTable.GetString(8156)
        DataGridViewCellStyle62.Font = New Font(StringTable.GetString(1529), 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle62.Format = StringTable.GetString(8171)
        RegDateCol.DefaultCellStyle = DataGridViewCellStyle62
        RegDateCol.HeaderText = StringTable.GetString(29419)
        RegDateCol.MinimumWidth = 2
        RegDateCol.Name = StringTable.GetString(8211)
        RegDateCol.ReadOnly = True
        RegDateCol.Width = 80
        ' 
        ' HourlyWagesCol
        ' 
        HourlyWagesCol.DataPropertyName = StringTable.GetString(16260)
        HourlyWagesCol.HeaderText = StringTable.GetString(602084)
        HourlyWagesCol.MinimumWidth = 2
        HourlyWagesCol.Name = StringTable.GetString(142623)
        HourlyWagesCol.ReadOnly = True
        HourlyWagesCol.Visible = False
        ' 
        ' DailyWagesCol
        ' 
        DailyWagesCol.DataPropertyName = StringTable.GetString(16283)
        DailyWagesCol.HeaderText = StringTable.GetString(602111)
        DailyWagesCol.Name = StringTable.GetString(142669)
        DailyWagesCol.ReadOnly = True
        DailyWagesCol.Visible = False
        ' 
        ' DGV_Staff_Function
        ' 
        DGV_Staff_Function.AllowUserToAddRows = False
        DGV_Staff_Function.AllowUserToDeleteRows = False
        DGV_Staff_Function.AllowUserToOrderColumns = True
        DGV_Staff_Function.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        DGV_Staff_Function.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DGV_Staff_Function.BackgroundColor = Color.White
        DGV_Staff_Function.BorderStyle = BorderStyle.None
        DGV_Staff_Function.CellBorderStyle = DataGridViewCellBorderStyle.None
        DGV_Staff_Function.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DGV_Staff_Function.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle63.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle63.BackColor = Color.LightGray
        DataGridViewCellStyle63.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle63.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle63.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle63.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle63.WrapMode = DataGridViewTriState.[True]
        DGV_Staff_Function.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle63
        DGV_Staff_Function.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV_Staff_Function.Columns.AddRange(New DataGridViewColumn() {IDCol_Function, DetailAccountIDCol_Function, TopicCol_Function, StartInsuranceDateCol_Function, StartWorkDateCol_Function, InsuranceCodeCol_Function})
        DGV_Staff_Function.EnableHeadersVisualStyles = False
        DGV_Staff_Function.Location = New Point(1077, 74)
        DGV_Staff_Function.Name = StringTable.GetString(602136)
        DGV_Staff_Function.ReadOnly = True
        DGV_Staff_Function.RightToLeft = RightToLeft.Yes
        DGV_Staff_Function.RowHeadersVisible = False
        DGV_Staff_Function.RowTemplate.Height = 30
        DGV_Staff_Function.RowTemplate.Resizable = DataGridViewTriState.[False]
        DGV_Staff_Function.Size = New Size(188, 378)
        DGV_Staff_Function.TabIndex = 617
        ' 
        ' IDCol_Function
        ' 
        IDCol_Function.DataPropertyName = StringTable.GetString(7952)
        DataGridViewCellStyle64.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle64.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        IDCol_Function.DefaultCellStyle = DataGridViewCellStyle64
        IDCol_Function.HeaderText = StringTable.GetString(28790)
        IDCol_Function.Name = StringTable.GetString(602173)
        IDCol_Function.ReadOnly = True
        IDCol_Function.Visible = False
        IDCol_Function.Width = 40
        ' 
        ' DetailAccountIDCol_Function
        ' 
        DetailAccountIDCol_Function.DataPropertyName = StringTable.GetString(10576)
        DetailAccountIDCol_Function.HeaderText = StringTable.GetString(84969)
        DetailAccountIDCol_Function.Name = StringTable.GetString(602202)
        DetailAccountIDCol_Function.ReadOnly = True
        DetailAccountIDCol_Function.Visible = False
        ' 
        ' TopicCol_Function
        ' 
        TopicCol_Function.DataPropertyName = StringTable.GetString(10565)
        DataGridViewCellStyle65.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle65.Font = New Font(StringTable.GetString(118482), 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        TopicCol_Function.DefaultCellStyle = DataGridViewCellStyle65
        TopicCol_Function.HeaderText = StringTable.GetString(163241)
        TopicCol_Function.Name = StringTable.GetString(602257)
        TopicCol_Function.ReadOnly = True
        TopicCol_Function.Resizable = DataGridViewTriState.[True]
        TopicCol_Function.Width = 130
        ' 
        ' StartInsuranceDateCol_Function
        ' 
        StartInsuranceDateCol_Function.DataPropertyName = StringTable.GetString(537876)
        StartInsuranceDateCol_Function.HeaderText = StringTable.GetString(537876)
        StartInsuranceDateCol_Function.Name = StringTable.GetString(602292)
        StartInsuranceDateCol_Function.ReadOnly = True
        StartInsuranceDateCol_Function.Visible = False
        ' 
        ' StartWorkDateCol_Function
        ' 
        StartWorkDateCol_Function.DataPropertyName = StringTable.GetString(537795)
        StartWorkDateCol_Function.HeaderText = StringTable.GetString(537795)
        StartWorkDateCol_Function.Name = StringTable.GetString(602353)
        StartWorkDateCol_Function.ReadOnly = True
        StartWorkDateCol_Function.Visible = False
        ' 
        ' InsuranceCodeCol_Function
        ' 
        InsuranceCodeCol_Function.DataPropertyName = StringTable.GetString(195726)
        InsuranceCodeCol_Function.HeaderText = StringTable.GetString(195726)
        InsuranceCodeCol_Function.Name = StringTable.GetString(602404)
        InsuranceCodeCol_Function.ReadOnly = True
        InsuranceCodeCol_Function.Visible = False
        ' 
        ' Butt_Print_Payslip
        ' 
        Butt_Print_Payslip.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_Print_Payslip.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        Butt_Print_Payslip.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Butt_Print_Payslip.Location = New Point(433, 71)
        Butt_Print_Payslip.Name = StringTable.GetString(602455)
        Butt_Print_Payslip.RightToLeft = RightToLeft.Yes
        Butt_Print_Payslip.Size = New Size(127, 34)
        Butt_Print_Payslip.TabIndex = 622
        Butt_Print_Payslip.Text = StringTable.GetString(602492)
        Butt_Print_Payslip.UseVisualStyleBackColor = False
        ' 
        ' Label26
        ' 
        Label26.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label26.AutoSize = True
        Label26.Location = New Point(775, 74)
        Label26.Name = StringTable.GetString(7125)
        Label26.RightToLeft = RightToLeft.Yes
        Label26.Size = New Size(79, 28)
        Label26.TabIndex = 831
        Label26.Text = StringTable.GetString(9854)
        ' 
        ' Tab_PrimarySetting
        ' 
        Tab_PrimarySetting.Controls.Add(NUD_LeaveHuorseInYear)
        Tab_PrimarySetting.Controls.Add(Butt_Save_EmailSetting)
        Tab_PrimarySetting.Controls.Add(Txt_Password)
        Tab_PrimarySetting.Controls.Add(Txt_UserName)
        Tab_PrimarySetting.Controls.Add(Txt_Email)
        Tab_PrimarySetting.Controls.Add(DGV_Tax_Insurance)
        Tab_PrimarySetting.Controls.Add(Butt_SaveInclude)
        Tab_PrimarySetting.Controls.Add(Butt_Save_WorkDays)
        Tab_PrimarySetting.Controls.Add(Text_Year)
        Tab_PrimarySetting.Controls.Add(Text_Month)
        Tab_PrimarySetting.Controls.Add(Butt_Next)
        Tab_PrimarySetting.Controls.Add(Butt_Pre)
        Tab_PrimarySetting.Controls.Add(Label34)
        Tab_PrimarySetting.Controls.Add(Label35)
        Tab_PrimarySetting.Controls.Add(Label36)
        Tab_PrimarySetting.Controls.Add(Label33)
        Tab_PrimarySetting.Controls.Add(Label32)
        Tab_PrimarySetting.Controls.Add(Lab_1)
        Tab_PrimarySetting.Controls.Add(Lab_0)
        Tab_PrimarySetting.Controls.Add(Label3)
        Tab_PrimarySetting.Controls.Add(Label54)
        Tab_PrimarySetting.Controls.Add(Label49)
        Tab_PrimarySetting.Controls.Add(Label23)
        Tab_PrimarySetting.Location = New Point(4, 4)
        Tab_PrimarySetting.Name = StringTable.GetString(602499)
        Tab_PrimarySetting.Padding = New Padding(3)
        Tab_PrimarySetting.Size = New Size(1271, 462)
        Tab_PrimarySetting.TabIndex = 6
        Tab_PrimarySetting.Text = StringTable.GetString(192101)
        Tab_PrimarySetting.UseVisualStyleBackColor = True
        ' 
        ' NUD_LeaveHuorseInYear
        ' 
        NUD_LeaveHuorseInYear.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        NUD_LeaveHuorseInYear.Font = New Font(StringTable.GetString(5164), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        NUD_LeaveHuorseInYear.Location = New Point(445, 121)
        NUD_LeaveHuorseInYear.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        NUD_LeaveHuorseInYear.Name = StringTable.GetString(602536)
        NUD_LeaveHuorseInYear.Size = New Size(161, 32)
        NUD_LeaveHuorseInYear.TabIndex = 633
        NUD_LeaveHuorseInYear.TextAlign = HorizontalAlignment.Center
        ' 
        ' Butt_Save_EmailSetting
        ' 
        Butt_Save_EmailSetting.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Butt_Save_EmailSetting.Location = New Point(482, 407)
        Butt_Save_EmailSetting.Name = StringTable.GetString(602579)
        Butt_Save_EmailSetting.Size = New Size(102, 32)
        Butt_Save_EmailSetting.TabIndex = 630
        Butt_Save_EmailSetting.Text = StringTable.GetString(23668)
        Butt_Save_EmailSetting.UseVisualStyleBackColor = True
        ' 
        ' Txt_Password
        ' 
        Txt_Password.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Txt_Password.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Txt_Password.Location = New Point(445, 81)
        Txt_Password.MaxLength = 50
        Txt_Password.Name = StringTable.GetString(602624)
        Txt_Password.PasswordChar = "*"c
        Txt_Password.RightToLeft = RightToLeft.No
        Txt_Password.Size = New Size(161, 31)
        Txt_Password.TabIndex = 628
        ' 
        ' Txt_UserName
        ' 
        Txt_UserName.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Txt_UserName.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Txt_UserName.Location = New Point(445, 44)
        Txt_UserName.MaxLength = 50
        Txt_UserName.Name = StringTable.GetString(602649)
        Txt_UserName.RightToLeft = RightToLeft.No
        Txt_UserName.Size = New Size(161, 31)
        Txt_UserName.TabIndex = 626
        ' 
        ' Txt_Email
        ' 
        Txt_Email.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Txt_Email.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Txt_Email.Location = New Point(445, 7)
        Txt_Email.MaxLength = 50
        Txt_Email.Name = StringTable.GetString(20107)
        Txt_Email.RightToLeft = RightToLeft.No
        Txt_Email.Size = New Size(161, 31)
        Txt_Email.TabIndex = 624
        ' 
        ' DGV_Tax_Insurance
        ' 
        DGV_Tax_Insurance.AllowUserToAddRows = False
        DGV_Tax_Insurance.AllowUserToDeleteRows = False
        DataGridViewCellStyle66.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(255))
        DGV_Tax_Insurance.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle66
        DGV_Tax_Insurance.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        DGV_Tax_Insurance.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DGV_Tax_Insurance.BackgroundColor = Color.White
        DGV_Tax_Insurance.BorderStyle = BorderStyle.None
        DGV_Tax_Insurance.CellBorderStyle = DataGridViewCellBorderStyle.None
        DGV_Tax_Insurance.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DGV_Tax_Insurance.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle67.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle67.BackColor = Color.LightGray
        DataGridViewCellStyle67.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DataGridViewCellStyle67.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle67.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle67.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle67.WrapMode = DataGridViewTriState.[True]
        DGV_Tax_Insurance.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle67
        DGV_Tax_Insurance.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV_Tax_Insurance.Columns.AddRange(New DataGridViewColumn() {Item_ID_Col, Topic_Col, Select_Tax_Col, Select_Insurance_Col, ActiveCol, Payment1Col, Payment2Col, Payslip_OfficialCol, DB_FieldName_Col})
        DGV_Tax_Insurance.EnableHeadersVisualStyles = False
        DGV_Tax_Insurance.Location = New Point(6, 6)
        DGV_Tax_Insurance.Name = StringTable.GetString(602674)
        DGV_Tax_Insurance.RightToLeft = RightToLeft.Yes
        DGV_Tax_Insurance.RowHeadersVisible = False
        DGV_Tax_Insurance.RowTemplate.DefaultCellStyle.Font = New Font(StringTable.GetString(1529), 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        DGV_Tax_Insurance.RowTemplate.Height = 30
        DGV_Tax_Insurance.RowTemplate.Resizable = DataGridViewTriState.[False]
        DGV_Tax_Insurance.Size = New Size(433, 396)
        DGV_Tax_Insurance.TabIndex = 623
        ' 
        ' Item_ID_Col
        ' 
        Item_ID_Col.DataPropertyName = StringTable.GetString(602709)
        Item_ID_Col.HeaderText = StringTable.GetString(237)
        Item_ID_Col.Name = StringTable.GetString(602728)
        Item_ID_Col.Visible = False
        Item_ID_Col.Width = 50
        ' 
        ' Topic_Col
        ' 
        Topic_Col.DataPropertyName = StringTable.GetString(10565)
        Topic_Col.HeaderText = StringTable.GetString(146981)
        Topic_Col.Name = StringTable.GetString(135269)
        Topic_Col.Width = 150
        ' 
        ' Select_Tax_Col
        ' 
        Select_Tax_Col.DataPropertyName = StringTable.GetString(148923)
        Select_Tax_Col.HeaderText = StringTable.GetString(137609)
        Select_Tax_Col.Name = StringTable.GetString(602751)
        Select_Tax_Col.Width = 50
        ' 
        ' Select_Insurance_Col
        ' 
        Select_Insurance_Col.DataPropertyName = StringTable.GetString(15760)
        Select_Insurance_Col.HeaderText = StringTable.GetString(597935)
        Select_Insurance_Col.Name = StringTable.GetString(602780)
        Select_Insurance_Col.Width = 50
        ' 
        ' ActiveCol
        ' 
        ActiveCol.DataPropertyName = StringTable.GetString(96433)
        ActiveCol.HeaderText = StringTable.GetString(3158)
        ActiveCol.Name = StringTable.GetString(164210)
        ActiveCol.Resizable = DataGridViewTriState.[True]
        ActiveCol.SortMode = DataGridViewColumnSortMode.Automatic
        ActiveCol.Visible = False
        ActiveCol.Width = 50
        ' 
        ' Payment1Col
        ' 
        Payment1Col.DataPropertyName = StringTable.GetString(601741)
        Payment1Col.HeaderText = StringTable.GetString(602821)
        Payment1Col.Name = StringTable.GetString(602846)
        Payment1Col.Width = 110
        ' 
        ' Payment2Col
        ' 
        Payment2Col.DataPropertyName = StringTable.GetString(601802)
        Payment2Col.HeaderText = StringTable.GetString(602869)
        Payment2Col.Name = StringTable.GetString(602886)
        Payment2Col.Visible = False
        Payment2Col.Width = 70
        ' 
        ' Payslip_OfficialCol
        ' 
        Payslip_OfficialCol.DataPropertyName = StringTable.GetString(602909)
        Payslip_OfficialCol.HeaderText = StringTable.GetString(163541)
        Payslip_OfficialCol.Name = StringTable.GetString(602942)
        Payslip_OfficialCol.Resizable = DataGridViewTriState.[True]
        Payslip_OfficialCol.SortMode = DataGridViewColumnSortMode.Automatic
        Payslip_OfficialCol.Width = 50
        ' 
        ' DB_FieldName_Col
        ' 
        DB_FieldName_Col.DataPropertyName = StringTable.GetString(602981)
        DB_FieldName_Col.HeaderText = StringTable.GetString(603006)
        DB_FieldName_Col.Name = StringTable.GetString(603015)
        DB_FieldName_Col.Visible = False
        ' 
        ' Butt_SaveInclude
        ' 
        Butt_SaveInclude.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Butt_SaveInclude.Font = New Font(StringTable.GetString(1529), 12F)
        Butt_SaveInclude.Location = New Point(232, 408)
        Butt_SaveInclude.Name = StringTable.GetString(603048)
        Butt_SaveInclude.Size = New Size(108, 31)
        Butt_SaveInclude.TabIndex = 621
        Butt_SaveInclude.Text = StringTable.GetString(23668)
        Butt_SaveInclude.UseVisualStyleBackColor = True
        ' 
        ' Butt_Save_WorkDays
        ' 
        Butt_Save_WorkDays.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Butt_Save_WorkDays.Location = New Point(856, 407)
        Butt_Save_WorkDays.Name = StringTable.GetString(603081)
        Butt_Save_WorkDays.Size = New Size(102, 32)
        Butt_Save_WorkDays.TabIndex = 619
        Butt_Save_WorkDays.Text = StringTable.GetString(23668)
        Butt_Save_WorkDays.UseVisualStyleBackColor = True
        ' 
        ' Text_Year
        ' 
        Text_Year.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Text_Year.Font = New Font(StringTable.GetString(1529), 12F)
        Text_Year.Location = New Point(960, 5)
        Text_Year.Margin = New Padding(3, 4, 3, 4)
        Text_Year.MaxLength = 10
        Text_Year.Name = StringTable.GetString(603118)
        Text_Year.ReadOnly = True
        Text_Year.RightToLeft = RightToLeft.Yes
        Text_Year.Size = New Size(53, 31)
        Text_Year.TabIndex = 618
        ' 
        ' Text_Month
        ' 
        Text_Month.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Text_Month.Font = New Font(StringTable.GetString(1529), 12F)
        Text_Month.Location = New Point(866, 5)
        Text_Month.Margin = New Padding(3, 4, 3, 4)
        Text_Month.MaxLength = 10
        Text_Month.Name = StringTable.GetString(603137)
        Text_Month.ReadOnly = True
        Text_Month.RightToLeft = RightToLeft.Yes
        Text_Month.Size = New Size(88, 31)
        Text_Month.TabIndex = 617
        ' 
        ' Butt_Next
        ' 
        Butt_Next.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_Next.Location = New Point(758, 5)
        Butt_Next.Name = StringTable.GetString(603158)
        Butt_Next.Size = New Size(102, 32)
        Butt_Next.TabIndex = 8
        Butt_Next.Text = StringTable.GetString(29759)
        Butt_Next.UseVisualStyleBackColor = True
        ' 
        ' Butt_Pre
        ' 
        Butt_Pre.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Butt_Pre.Location = New Point(1019, 5)
        Butt_Pre.Name = StringTable.GetString(603177)
        Butt_Pre.Size = New Size(112, 32)
        Butt_Pre.TabIndex = 7
        Butt_Pre.Text = StringTable.GetString(29735)
        Butt_Pre.UseVisualStyleBackColor = True
        ' 
        ' Label34
        ' 
        Label34.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label34.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label34.Location = New Point(753, 45)
        Label34.Name = StringTable.GetString(6041)
        Label34.Size = New Size(52, 28)
        Label34.TabIndex = 6
        Label34.Text = StringTable.GetString(5493)
        Label34.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label35
        ' 
        Label35.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label35.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label35.Location = New Point(810, 45)
        Label35.Name = StringTable.GetString(6364)
        Label35.Size = New Size(52, 28)
        Label35.TabIndex = 5
        Label35.Text = StringTable.GetString(5523)
        Label35.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label36
        ' 
        Label36.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label36.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label36.Location = New Point(867, 45)
        Label36.Name = StringTable.GetString(6639)
        Label36.Size = New Size(52, 28)
        Label36.TabIndex = 4
        Label36.Text = StringTable.GetString(5555)
        Label36.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label33
        ' 
        Label33.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label33.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label33.Location = New Point(924, 45)
        Label33.Name = StringTable.GetString(9432)
        Label33.Size = New Size(52, 28)
        Label33.TabIndex = 3
        Label33.Text = StringTable.GetString(5587)
        Label33.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label32
        ' 
        Label32.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label32.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label32.Location = New Point(981, 45)
        Label32.Name = StringTable.GetString(10345)
        Label32.Size = New Size(52, 28)
        Label32.TabIndex = 2
        Label32.Text = StringTable.GetString(603194)
        Label32.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Lab_1
        ' 
        Lab_1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Lab_1.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Lab_1.Location = New Point(1038, 45)
        Lab_1.Name = StringTable.GetString(603205)
        Lab_1.Size = New Size(52, 28)
        Lab_1.TabIndex = 1
        Lab_1.Text = StringTable.GetString(603216)
        Lab_1.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Lab_0
        ' 
        Lab_0.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Lab_0.Font = New Font(StringTable.GetString(1529), 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Lab_0.Location = New Point(1086, 45)
        Lab_0.Name = StringTable.GetString(603227)
        Lab_0.Size = New Size(52, 28)
        Lab_0.TabIndex = 0
        Lab_0.Text = StringTable.GetString(5683)
        Lab_0.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label3.BackColor = Color.Transparent
        Label3.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label3.Location = New Point(603, 123)
        Label3.Name = StringTable.GetString(4097)
        Label3.RightToLeft = RightToLeft.Yes
        Label3.Size = New Size(127, 24)
        Label3.TabIndex = 632
        Label3.Text = StringTable.GetString(603238)
        ' 
        ' Label54
        ' 
        Label54.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label54.AutoSize = True
        Label54.BackColor = Color.Transparent
        Label54.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label54.Location = New Point(603, 84)
        Label54.Name = StringTable.GetString(109850)
        Label54.RightToLeft = RightToLeft.Yes
        Label54.Size = New Size(63, 24)
        Label54.TabIndex = 629
        Label54.Text = StringTable.GetString(282505)
        ' 
        ' Label49
        ' 
        Label49.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label49.AutoSize = True
        Label49.BackColor = Color.Transparent
        Label49.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label49.Location = New Point(603, 47)
        Label49.Name = StringTable.GetString(109925)
        Label49.RightToLeft = RightToLeft.Yes
        Label49.Size = New Size(64, 24)
        Label49.TabIndex = 627
        Label49.Text = StringTable.GetString(282526)
        ' 
        ' Label23
        ' 
        Label23.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label23.AutoSize = True
        Label23.BackColor = Color.Transparent
        Label23.Font = New Font(StringTable.GetString(1529), 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Label23.Location = New Point(603, 10)
        Label23.Name = StringTable.GetString(6967)
        Label23.RightToLeft = RightToLeft.Yes
        Label23.Size = New Size(95, 24)
        Label23.TabIndex = 625
        Label23.Text = StringTable.GetString(20126)
        ' 
        ' PrimarySettingButt
        ' 
        PrimarySettingButt.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        PrimarySettingButt.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        PrimarySettingButt.Location = New Point(1151, 78)
        PrimarySettingButt.Name = StringTable.GetString(322693)
        PrimarySettingButt.Size = New Size(118, 39)
        PrimarySettingButt.TabIndex = 91
        PrimarySettingButt.Text = StringTable.GetString(603275)
        PrimarySettingButt.UseVisualStyleBackColor = False
        ' 
        ' SalaryListButt
        ' 
        SalaryListButt.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        SalaryListButt.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        SalaryListButt.Location = New Point(1151, 40)
        SalaryListButt.Name = StringTable.GetString(603300)
        SalaryListButt.Size = New Size(118, 39)
        SalaryListButt.TabIndex = 87
        SalaryListButt.Text = StringTable.GetString(603329)
        SalaryListButt.UseVisualStyleBackColor = False
        ' 
        ' StuffButt
        ' 
        StuffButt.BackColor = Color.White
        StuffButt.FlatAppearance.BorderColor = Color.Black
        StuffButt.FlatAppearance.BorderSize = 2
        StuffButt.Font = New Font(StringTable.GetString(1529), 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        StuffButt.Location = New Point(1151, 0)
        StuffButt.Name = StringTable.GetString(603348)
        StuffButt.Size = New Size(118, 41)
        StuffButt.TabIndex = 85
        StuffButt.Text = StringTable.GetString(603367)
        StuffButt.UseVisualStyleBackColor = False
        ' 
        ' Timer1
        ' 
        Timer1.Interval = 1000
        ' 
        ' Exit_But
        ' 
        Exit_But.BackColor = Color.Transparent
        Exit_But.BackgroundImage = My.Resources.Resources.Home
        Exit_But.BackgroundImageLayout = ImageLayout.Zoom
        Exit_But.FlatAppearance.BorderSize = 0
        Exit_But.FlatAppearance.MouseDownBackColor = Color.FromArgb(CByte(200), CByte(120), CByte(120), CByte(120))
        Exit_But.FlatAppearance.MouseOverBackColor = Color.FromArgb(CByte(110), CByte(120), CByte(120), CByte(120))
        Exit_But.FlatStyle = FlatStyle.Popup
        Exit_But.Font = New Font(StringTable.GetString(1529), 24F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        Exit_But.ForeColor = Color.Black
        Exit_But.ImageAlign = ContentAlignment.MiddleLeft
        Exit_But.Location = New Point(1, 4)
        Exit_But.Name = StringTable.GetString(9159)
        Exit_But.Size = New Size(59, 53)
        Exit_But.TabIndex = 72
        Exit_But.TextAlign = ContentAlignment.TopCenter
        Exit_But.TextImageRelation = TextImageRelation.TextBeforeImage
        Exit_But.UseMnemonic = False
        Exit_But.UseVisualStyleBackColor = False
        ' 
        ' RadifCol_C
        ' 
        RadifCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RadifCol_C.DataPropertyName = StringTable.GetString(142152)
        RadifCol_C.Frozen = True
        RadifCol_C.HeaderText = StringTable.GetString(72723)
        RadifCol_C.MinimumWidth = 2
        RadifCol_C.Name = StringTable.GetString(603394)
        RadifCol_C.ReadOnly = True
        RadifCol_C.SortMode = DataGridViewColumnSortMode.NotSortable
        RadifCol_C.Width = 2
        ' 
        ' ContractIDCol_C
        ' 
        ContractIDCol_C.DataPropertyName = StringTable.GetString(7904)
        ContractIDCol_C.Frozen = True
        ContractIDCol_C.HeaderText = StringTable.GetString(603415)
        ContractIDCol_C.MinimumWidth = 2
        ContractIDCol_C.Name = StringTable.GetString(603440)
        ContractIDCol_C.ReadOnly = True
        ContractIDCol_C.Visible = False
        ' 
        ' StaffCodeCol_C
        ' 
        StaffCodeCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        StaffCodeCol_C.DataPropertyName = StringTable.GetString(7952)
        DataGridViewCellStyle68.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle68.Font = New Font(StringTable.GetString(118482), 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        StaffCodeCol_C.DefaultCellStyle = DataGridViewCellStyle68
        StaffCodeCol_C.Frozen = True
        StaffCodeCol_C.HeaderText = StringTable.GetString(7971)
        StaffCodeCol_C.MinimumWidth = 30
        StaffCodeCol_C.Name = StringTable.GetString(603471)
        StaffCodeCol_C.ReadOnly = True
        StaffCodeCol_C.Resizable = DataGridViewTriState.[True]
        StaffCodeCol_C.Visible = False
        StaffCodeCol_C.Width = 30
        ' 
        ' FullNameCol_C
        ' 
        FullNameCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        FullNameCol_C.DataPropertyName = StringTable.GetString(15464)
        FullNameCol_C.Frozen = True
        FullNameCol_C.HeaderText = StringTable.GetString(142280)
        FullNameCol_C.MinimumWidth = 2
        FullNameCol_C.Name = StringTable.GetString(603500)
        FullNameCol_C.ReadOnly = True
        FullNameCol_C.Width = 93
        ' 
        ' EditCol_C
        ' 
        EditCol_C.DataPropertyName = StringTable.GetString(119215)
        EditCol_C.Frozen = True
        EditCol_C.HeaderText = StringTable.GetString(24095)
        EditCol_C.Name = StringTable.GetString(603527)
        EditCol_C.ReadOnly = True
        EditCol_C.Text = StringTable.GetString(24095)
        EditCol_C.ToolTipText = StringTable.GetString(24095)
        EditCol_C.UseColumnTextForButtonValue = True
        EditCol_C.Width = 60
        ' 
        ' PrintCol_C
        ' 
        PrintCol_C.DataPropertyName = StringTable.GetString(171670)
        PrintCol_C.HeaderText = StringTable.GetString(30020)
        PrintCol_C.Name = StringTable.GetString(603546)
        PrintCol_C.ReadOnly = True
        PrintCol_C.Text = StringTable.GetString(30020)
        PrintCol_C.ToolTipText = StringTable.GetString(30020)
        PrintCol_C.UseColumnTextForButtonValue = True
        PrintCol_C.Visible = False
        PrintCol_C.Width = 40
        ' 
        ' DelCol_C
        ' 
        DelCol_C.DataPropertyName = StringTable.GetString(8232)
        DelCol_C.HeaderText = StringTable.GetString(8239)
        DelCol_C.Name = StringTable.GetString(603567)
        DelCol_C.ReadOnly = True
        DelCol_C.Resizable = DataGridViewTriState.[True]
        DelCol_C.SortMode = DataGridViewColumnSortMode.Automatic
        DelCol_C.Text = StringTable.GetString(8239)
        DelCol_C.ToolTipText = StringTable.GetString(8239)
        DelCol_C.UseColumnTextForButtonValue = True
        DelCol_C.Visible = False
        DelCol_C.Width = 40
        ' 
        ' RegdateCol_C
        ' 
        RegdateCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RegdateCol_C.DataPropertyName = StringTable.GetString(8156)
        DataGridViewCellStyle69.Format = StringTable.GetString(8171)
        RegdateCol_C.DefaultCellStyle = DataGridViewCellStyle69
        RegdateCol_C.HeaderText = StringTable.GetString(603584)
        RegdateCol_C.MinimumWidth = 2
        RegdateCol_C.Name = StringTable.GetString(603603)
        RegdateCol_C.ReadOnly = True
        RegdateCol_C.Width = 2
        ' 
        ' EffectiveDateCol_C
        ' 
        EffectiveDateCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        EffectiveDateCol_C.DataPropertyName = StringTable.GetString(7999)
        DataGridViewCellStyle70.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle70.Format = StringTable.GetString(8026)
        EffectiveDateCol_C.DefaultCellStyle = DataGridViewCellStyle70
        EffectiveDateCol_C.HeaderText = StringTable.GetString(603628)
        EffectiveDateCol_C.MinimumWidth = 2
        EffectiveDateCol_C.Name = StringTable.GetString(603651)
        EffectiveDateCol_C.ReadOnly = True
        EffectiveDateCol_C.Visible = False
        EffectiveDateCol_C.Width = 2
        ' 
        ' DueDateCol_C
        ' 
        DueDateCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DueDateCol_C.DataPropertyName = StringTable.GetString(8097)
        DataGridViewCellStyle71.Format = StringTable.GetString(8026)
        DueDateCol_C.DefaultCellStyle = DataGridViewCellStyle71
        DueDateCol_C.HeaderText = StringTable.GetString(603688)
        DueDateCol_C.Name = StringTable.GetString(603713)
        DueDateCol_C.ReadOnly = True
        DueDateCol_C.Width = 5
        ' 
        ' InsuranceCol_C
        ' 
        InsuranceCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        InsuranceCol_C.DataPropertyName = StringTable.GetString(15760)
        InsuranceCol_C.HeaderText = StringTable.GetString(597935)
        InsuranceCol_C.Name = StringTable.GetString(603738)
        InsuranceCol_C.ReadOnly = True
        InsuranceCol_C.Visible = False
        InsuranceCol_C.Width = 5
        ' 
        ' ComplementaryInsuranceCol_C
        ' 
        ComplementaryInsuranceCol_C.DataPropertyName = StringTable.GetString(15779)
        ComplementaryInsuranceCol_C.HeaderText = StringTable.GetString(603767)
        ComplementaryInsuranceCol_C.Name = StringTable.GetString(603790)
        ComplementaryInsuranceCol_C.ReadOnly = True
        ComplementaryInsuranceCol_C.Visible = False
        ' 
        ' GroceryRightCol_C
        ' 
        GroceryRightCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        GroceryRightCol_C.DataPropertyName = StringTable.GetString(16235)
        DataGridViewCellStyle72.Format = StringTable.GetString(11873)
        GroceryRightCol_C.DefaultCellStyle = DataGridViewCellStyle72
        GroceryRightCol_C.HeaderText = StringTable.GetString(599032)
        GroceryRightCol_C.MinimumWidth = 2
        GroceryRightCol_C.Name = StringTable.GetString(603845)
        GroceryRightCol_C.ReadOnly = True
        GroceryRightCol_C.Width = 2
        ' 
        ' RentRebateCol_C
        ' 
        RentRebateCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        RentRebateCol_C.DataPropertyName = StringTable.GetString(16003)
        DataGridViewCellStyle73.Format = StringTable.GetString(11873)
        RentRebateCol_C.DefaultCellStyle = DataGridViewCellStyle73
        RentRebateCol_C.HeaderText = StringTable.GetString(599108)
        RentRebateCol_C.MinimumWidth = 2
        RentRebateCol_C.Name = StringTable.GetString(603880)
        RentRebateCol_C.ReadOnly = True
        RentRebateCol_C.Width = 2
        ' 
        ' BasicYearsCol_C
        ' 
        BasicYearsCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        BasicYearsCol_C.DataPropertyName = StringTable.GetString(16098)
        DataGridViewCellStyle74.Format = StringTable.GetString(11873)
        BasicYearsCol_C.DefaultCellStyle = DataGridViewCellStyle74
        BasicYearsCol_C.HeaderText = StringTable.GetString(599198)
        BasicYearsCol_C.MinimumWidth = 2
        BasicYearsCol_C.Name = StringTable.GetString(603911)
        BasicYearsCol_C.ReadOnly = True
        BasicYearsCol_C.Width = 2
        ' 
        ' FamilyAllowanceCol_C
        ' 
        FamilyAllowanceCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        FamilyAllowanceCol_C.DataPropertyName = StringTable.GetString(16119)
        DataGridViewCellStyle75.Format = StringTable.GetString(11873)
        FamilyAllowanceCol_C.DefaultCellStyle = DataGridViewCellStyle75
        FamilyAllowanceCol_C.HeaderText = StringTable.GetString(599272)
        FamilyAllowanceCol_C.MinimumWidth = 2
        FamilyAllowanceCol_C.Name = StringTable.GetString(603942)
        FamilyAllowanceCol_C.ReadOnly = True
        FamilyAllowanceCol_C.Visible = False
        FamilyAllowanceCol_C.Width = 2
        ' 
        ' ChildrenAllowanceCol_C
        ' 
        ChildrenAllowanceCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        ChildrenAllowanceCol_C.DataPropertyName = StringTable.GetString(16150)
        DataGridViewCellStyle76.Format = StringTable.GetString(11873)
        ChildrenAllowanceCol_C.DefaultCellStyle = DataGridViewCellStyle76
        ChildrenAllowanceCol_C.HeaderText = StringTable.GetString(599352)
        ChildrenAllowanceCol_C.MinimumWidth = 2
        ChildrenAllowanceCol_C.Name = StringTable.GetString(603983)
        ChildrenAllowanceCol_C.ReadOnly = True
        ChildrenAllowanceCol_C.Width = 2
        ' 
        ' FreightAllowanceCol_C
        ' 
        FreightAllowanceCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        FreightAllowanceCol_C.DataPropertyName = StringTable.GetString(16202)
        DataGridViewCellStyle77.Format = StringTable.GetString(11873)
        FreightAllowanceCol_C.DefaultCellStyle = DataGridViewCellStyle77
        FreightAllowanceCol_C.HeaderText = StringTable.GetString(599436)
        FreightAllowanceCol_C.MinimumWidth = 2
        FreightAllowanceCol_C.Name = StringTable.GetString(604028)
        FreightAllowanceCol_C.ReadOnly = True
        FreightAllowanceCol_C.Width = 2
        ' 
        ' ResponsibilityRightCol_C
        ' 
        ResponsibilityRightCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        ResponsibilityRightCol_C.DataPropertyName = StringTable.GetString(16024)
        DataGridViewCellStyle78.Format = StringTable.GetString(11873)
        ResponsibilityRightCol_C.DefaultCellStyle = DataGridViewCellStyle78
        ResponsibilityRightCol_C.HeaderText = StringTable.GetString(599804)
        ResponsibilityRightCol_C.MinimumWidth = 2
        ResponsibilityRightCol_C.Name = StringTable.GetString(604071)
        ResponsibilityRightCol_C.ReadOnly = True
        ResponsibilityRightCol_C.Width = 2
        ' 
        ' PositionAllowanceCol_C
        ' 
        PositionAllowanceCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        PositionAllowanceCol_C.DataPropertyName = StringTable.GetString(16063)
        DataGridViewCellStyle79.Format = StringTable.GetString(11873)
        PositionAllowanceCol_C.DefaultCellStyle = DataGridViewCellStyle79
        PositionAllowanceCol_C.HeaderText = StringTable.GetString(599724)
        PositionAllowanceCol_C.MinimumWidth = 2
        PositionAllowanceCol_C.Name = StringTable.GetString(604120)
        PositionAllowanceCol_C.ReadOnly = True
        PositionAllowanceCol_C.Width = 2
        ' 
        ' SeverancePayCol_C
        ' 
        SeverancePayCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        SeverancePayCol_C.DataPropertyName = StringTable.GetString(15552)
        DataGridViewCellStyle80.Format = StringTable.GetString(11873)
        SeverancePayCol_C.DefaultCellStyle = DataGridViewCellStyle80
        SeverancePayCol_C.HeaderText = StringTable.GetString(599896)
        SeverancePayCol_C.MinimumWidth = 2
        SeverancePayCol_C.Name = StringTable.GetString(604165)
        SeverancePayCol_C.ReadOnly = True
        SeverancePayCol_C.Visible = False
        SeverancePayCol_C.Width = 2
        ' 
        ' MeritPayCol_C
        ' 
        MeritPayCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        MeritPayCol_C.DataPropertyName = StringTable.GetString(16185)
        DataGridViewCellStyle81.Format = StringTable.GetString(11873)
        MeritPayCol_C.DefaultCellStyle = DataGridViewCellStyle81
        MeritPayCol_C.HeaderText = StringTable.GetString(600086)
        MeritPayCol_C.MinimumWidth = 2
        MeritPayCol_C.Name = StringTable.GetString(604200)
        MeritPayCol_C.ReadOnly = True
        MeritPayCol_C.Visible = False
        MeritPayCol_C.Width = 2
        ' 
        ' OtherBenefitsCol_C
        ' 
        OtherBenefitsCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OtherBenefitsCol_C.DataPropertyName = StringTable.GetString(47152)
        DataGridViewCellStyle82.Format = StringTable.GetString(11873)
        OtherBenefitsCol_C.DefaultCellStyle = DataGridViewCellStyle82
        OtherBenefitsCol_C.HeaderText = StringTable.GetString(600228)
        OtherBenefitsCol_C.MinimumWidth = 2
        OtherBenefitsCol_C.Name = StringTable.GetString(604227)
        OtherBenefitsCol_C.ReadOnly = True
        OtherBenefitsCol_C.Visible = False
        OtherBenefitsCol_C.Width = 2
        ' 
        ' InsuranceDeductionCol_C
        ' 
        InsuranceDeductionCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        InsuranceDeductionCol_C.DataPropertyName = StringTable.GetString(15577)
        DataGridViewCellStyle83.Format = StringTable.GetString(11873)
        InsuranceDeductionCol_C.DefaultCellStyle = DataGridViewCellStyle83
        InsuranceDeductionCol_C.HeaderText = StringTable.GetString(601124)
        InsuranceDeductionCol_C.MinimumWidth = 2
        InsuranceDeductionCol_C.Name = StringTable.GetString(604264)
        InsuranceDeductionCol_C.ReadOnly = True
        InsuranceDeductionCol_C.Visible = False
        InsuranceDeductionCol_C.Width = 2
        ' 
        ' ComplementaryInsuranceDeductionCol_C
        ' 
        ComplementaryInsuranceDeductionCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        ComplementaryInsuranceDeductionCol_C.DataPropertyName = StringTable.GetString(15639)
        DataGridViewCellStyle84.Format = StringTable.GetString(11873)
        ComplementaryInsuranceDeductionCol_C.DefaultCellStyle = DataGridViewCellStyle84
        ComplementaryInsuranceDeductionCol_C.HeaderText = StringTable.GetString(601206)
        ComplementaryInsuranceDeductionCol_C.MinimumWidth = 2
        ComplementaryInsuranceDeductionCol_C.Name = StringTable.GetString(604311)
        ComplementaryInsuranceDeductionCol_C.ReadOnly = True
        ComplementaryInsuranceDeductionCol_C.Visible = False
        ComplementaryInsuranceDeductionCol_C.Width = 2
        ' 
        ' TaxDeductionCol_C
        ' 
        TaxDeductionCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        TaxDeductionCol_C.DataPropertyName = StringTable.GetString(15614)
        DataGridViewCellStyle85.Format = StringTable.GetString(11873)
        TaxDeductionCol_C.DefaultCellStyle = DataGridViewCellStyle85
        TaxDeductionCol_C.HeaderText = StringTable.GetString(601308)
        TaxDeductionCol_C.MinimumWidth = 2
        TaxDeductionCol_C.Name = StringTable.GetString(604384)
        TaxDeductionCol_C.ReadOnly = True
        TaxDeductionCol_C.Visible = False
        TaxDeductionCol_C.Width = 2
        ' 
        ' OtherDeductionsCol_C
        ' 
        OtherDeductionsCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OtherDeductionsCol_C.DataPropertyName = StringTable.GetString(15702)
        DataGridViewCellStyle86.Format = StringTable.GetString(11873)
        OtherDeductionsCol_C.DefaultCellStyle = DataGridViewCellStyle86
        OtherDeductionsCol_C.HeaderText = StringTable.GetString(601362)
        OtherDeductionsCol_C.MinimumWidth = 2
        OtherDeductionsCol_C.Name = StringTable.GetString(604419)
        OtherDeductionsCol_C.ReadOnly = True
        OtherDeductionsCol_C.Visible = False
        OtherDeductionsCol_C.Width = 2
        ' 
        ' HourlyWagesCol_C
        ' 
        HourlyWagesCol_C.DataPropertyName = StringTable.GetString(16260)
        DataGridViewCellStyle87.Format = StringTable.GetString(11873)
        HourlyWagesCol_C.DefaultCellStyle = DataGridViewCellStyle87
        HourlyWagesCol_C.HeaderText = StringTable.GetString(604460)
        HourlyWagesCol_C.MinimumWidth = 2
        HourlyWagesCol_C.Name = StringTable.GetString(604481)
        HourlyWagesCol_C.ReadOnly = True
        HourlyWagesCol_C.Visible = False
        ' 
        ' MonthlySalaryCol_C
        ' 
        MonthlySalaryCol_C.DataPropertyName = StringTable.GetString(15894)
        DataGridViewCellStyle88.Format = StringTable.GetString(11873)
        MonthlySalaryCol_C.DefaultCellStyle = DataGridViewCellStyle88
        MonthlySalaryCol_C.HeaderText = StringTable.GetString(604514)
        MonthlySalaryCol_C.Name = StringTable.GetString(604537)
        MonthlySalaryCol_C.ReadOnly = True
        ' 
        ' MonthlySalaryBalanceCol_C
        ' 
        MonthlySalaryBalanceCol_C.DataPropertyName = StringTable.GetString(15921)
        DataGridViewCellStyle89.Format = StringTable.GetString(11873)
        MonthlySalaryBalanceCol_C.DefaultCellStyle = DataGridViewCellStyle89
        MonthlySalaryBalanceCol_C.HeaderText = StringTable.GetString(604574)
        MonthlySalaryBalanceCol_C.Name = StringTable.GetString(604609)
        MonthlySalaryBalanceCol_C.ReadOnly = True
        ' 
        ' OfficialSalaryCol_C
        ' 
        OfficialSalaryCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        OfficialSalaryCol_C.DataPropertyName = StringTable.GetString(15824)
        DataGridViewCellStyle90.Format = StringTable.GetString(11873)
        OfficialSalaryCol_C.DefaultCellStyle = DataGridViewCellStyle90
        OfficialSalaryCol_C.HeaderText = StringTable.GetString(604660)
        OfficialSalaryCol_C.MinimumWidth = 2
        OfficialSalaryCol_C.Name = StringTable.GetString(604679)
        OfficialSalaryCol_C.ReadOnly = True
        OfficialSalaryCol_C.Width = 108
        ' 
        ' OfficialJobAllowanceCol_C
        ' 
        OfficialJobAllowanceCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OfficialJobAllowanceCol_C.DataPropertyName = StringTable.GetString(15853)
        OfficialJobAllowanceCol_C.HeaderText = StringTable.GetString(604718)
        OfficialJobAllowanceCol_C.MinimumWidth = 2
        OfficialJobAllowanceCol_C.Name = StringTable.GetString(604757)
        OfficialJobAllowanceCol_C.ReadOnly = True
        OfficialJobAllowanceCol_C.Width = 2
        ' 
        ' WeeklySalariesCol_C
        ' 
        WeeklySalariesCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        WeeklySalariesCol_C.DataPropertyName = StringTable.GetString(604808)
        DataGridViewCellStyle91.Format = StringTable.GetString(11873)
        WeeklySalariesCol_C.DefaultCellStyle = DataGridViewCellStyle91
        WeeklySalariesCol_C.HeaderText = StringTable.GetString(604837)
        WeeklySalariesCol_C.Name = StringTable.GetString(604858)
        WeeklySalariesCol_C.ReadOnly = True
        WeeklySalariesCol_C.Visible = False
        WeeklySalariesCol_C.Width = 111
        ' 
        ' DailyWagesCol_C
        ' 
        DailyWagesCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DailyWagesCol_C.DataPropertyName = StringTable.GetString(16283)
        DataGridViewCellStyle92.Format = StringTable.GetString(11873)
        DailyWagesCol_C.DefaultCellStyle = DataGridViewCellStyle92
        DailyWagesCol_C.HeaderText = StringTable.GetString(604897)
        DailyWagesCol_C.Name = StringTable.GetString(604920)
        DailyWagesCol_C.ReadOnly = True
        DailyWagesCol_C.Visible = False
        DailyWagesCol_C.Width = 104
        ' 
        ' DelayFactorCol_C
        ' 
        DelayFactorCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DelayFactorCol_C.DataPropertyName = StringTable.GetString(16304)
        DataGridViewCellStyle93.Format = StringTable.GetString(115165)
        DelayFactorCol_C.DefaultCellStyle = DataGridViewCellStyle93
        DelayFactorCol_C.HeaderText = StringTable.GetString(604951)
        DelayFactorCol_C.Name = StringTable.GetString(604972)
        DelayFactorCol_C.ReadOnly = True
        DelayFactorCol_C.Visible = False
        DelayFactorCol_C.Width = 5
        ' 
        ' MissionFactorCol_C
        ' 
        MissionFactorCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        MissionFactorCol_C.DataPropertyName = StringTable.GetString(16327)
        DataGridViewCellStyle94.Format = StringTable.GetString(115165)
        MissionFactorCol_C.DefaultCellStyle = DataGridViewCellStyle94
        MissionFactorCol_C.HeaderText = StringTable.GetString(605005)
        MissionFactorCol_C.Name = StringTable.GetString(605030)
        MissionFactorCol_C.ReadOnly = True
        MissionFactorCol_C.Visible = False
        MissionFactorCol_C.Width = 5
        ' 
        ' OvertimeFactorCol_C
        ' 
        OvertimeFactorCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        OvertimeFactorCol_C.DataPropertyName = StringTable.GetString(16354)
        DataGridViewCellStyle95.Format = StringTable.GetString(115165)
        OvertimeFactorCol_C.DefaultCellStyle = DataGridViewCellStyle95
        OvertimeFactorCol_C.HeaderText = StringTable.GetString(605067)
        OvertimeFactorCol_C.Name = StringTable.GetString(605096)
        OvertimeFactorCol_C.ReadOnly = True
        OvertimeFactorCol_C.Visible = False
        OvertimeFactorCol_C.Width = 5
        ' 
        ' LeaveClearanceInMonthCol_C
        ' 
        LeaveClearanceInMonthCol_C.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        LeaveClearanceInMonthCol_C.DataPropertyName = StringTable.GetString(16383)
        LeaveClearanceInMonthCol_C.HeaderText = StringTable.GetString(605135)
        LeaveClearanceInMonthCol_C.Name = StringTable.GetString(605178)
        LeaveClearanceInMonthCol_C.ReadOnly = True
        LeaveClearanceInMonthCol_C.Visible = False
        LeaveClearanceInMonthCol_C.Width = 5
        ' 
        ' Col_LeaveBalance
        ' 
        Col_LeaveBalance.DataPropertyName = StringTable.GetString(16426)
        Col_LeaveBalance.HeaderText = StringTable.GetString(16426)
        Col_LeaveBalance.Name = StringTable.GetString(605231)
        Col_LeaveBalance.ReadOnly = True
        Col_LeaveBalance.Visible = False
        ' 
        ' DataGridViewTextBoxColumn55
        ' 
        DataGridViewTextBoxColumn55.DataPropertyName = StringTable.GetString(594)
        DataGridViewTextBoxColumn55.HeaderText = StringTable.GetString(314213)
        DataGridViewTextBoxColumn55.MinimumWidth = 2
        DataGridViewTextBoxColumn55.Name = StringTable.GetString(605264)
        DataGridViewTextBoxColumn55.ReadOnly = True
        DataGridViewTextBoxColumn55.Visible = False
        DataGridViewTextBoxColumn55.Width = 50
        ' 
        ' EmailCol_C
        ' 
        EmailCol_C.DataPropertyName = StringTable.GetString(195760)
        DataGridViewCellStyle96.Font = New Font(StringTable.GetString(1529), 6F, FontStyle.Regular, GraphicsUnit.Point, CByte(178))
        EmailCol_C.DefaultCellStyle = DataGridViewCellStyle96
        EmailCol_C.HeaderText = StringTable.GetString(195760)
        EmailCol_C.MinimumWidth = 2
        EmailCol_C.Name = StringTable.GetString(605319)
        EmailCol_C.ReadOnly = True
        EmailCol_C.Visible = False
        EmailCol_C.Width = 60
        ' 
        ' DataGridViewTextBoxColumn54
        ' 
        DataGridViewTextBoxColumn54.DataPropertyName = StringTable.GetString(8896)
        DataGridViewTextBoxColumn54.HeaderText = StringTable.GetString(8919)
        DataGridViewTextBoxColumn54.MinimumWidth = 2
        DataGridViewTextBoxColumn54.Name = StringTable.GetString(605340)
        DataGridViewTextBoxColumn54.ReadOnly = True
        DataGridViewTextBoxColumn54.Visible = False
        DataGridViewTextBoxColumn54.Width = 60
        ' 
        ' PromissoryNoteAmountCol_C
        ' 
        PromissoryNoteAmountCol_C.DataPropertyName = StringTable.GetString(15962)
        PromissoryNoteAmountCol_C.HeaderText = StringTable.GetString(605395)
        PromissoryNoteAmountCol_C.Name = StringTable.GetString(605414)
        PromissoryNoteAmountCol_C.ReadOnly = True
        PromissoryNoteAmountCol_C.Visible = False
        ' 
        ' MenuPayroll
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1345, 470)
        Controls.Add(PrimarySettingButt)
        Controls.Add(SalaryListButt)
        Controls.Add(StuffButt)
        Controls.Add(Exit_But)
        Controls.Add(TabControl1)
        FormBorderStyle = FormBorderStyle.None
        Name = StringTable.GetString(276213)
        RightToLeft = RightToLeft.No
        RightToLeftLayout = True
        Text = StringTable.GetString(2183)
        TabControl1.ResumeLayout(False)
        Tab_Staff.ResumeLayout(False)
        Tab_Staff.PerformLayout()
        CType(DGV_Contract, ComponentModel.ISupportInitialize).EndInit()
        CType(DGVStaff, ComponentModel.ISupportInitialize).EndInit()
        Tab_SalaryList.ResumeLayout(False)
        Tab_SalaryList.PerformLayout()
        CType(DGV_Wages, ComponentModel.ISupportInitialize).EndInit()
        CType(DGV_Staff_Function, ComponentModel.ISupportInitialize).EndInit()
        Tab_PrimarySetting.ResumeLayout(False)
        Tab_PrimarySetting.PerformLayout()
        CType(NUD_LeaveHuorseInYear, ComponentModel.ISupportInitialize).EndInit()
        CType(DGV_Tax_Insurance, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

End Class
End Namespace
