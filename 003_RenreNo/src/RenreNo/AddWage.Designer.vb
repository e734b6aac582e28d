Namespace RenreNo
Partial Class AddWage
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Txt_StaffName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PrintButt = New System.Windows.Forms.Button()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Txt_Wage = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Txt_SeverancePay = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Txt_AdvancePayment = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Txt_Reward = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Txt_LoanDeduction = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Txt_ComplementaryInsuranceDeduction = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Txt_InsuranceDeduction = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Txt_DeductionHours = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Txt_OvertimeHours = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Txt_RemainLeaveHours = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Txt_DutyHours = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.NUD_VacationHours = New System.Windows.Forms.NumericUpDown()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.NUD_DelayHours = New System.Windows.Forms.NumericUpDown()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.NUD_WorkHours = New System.Windows.Forms.NumericUpDown()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.NUD_MissionHours = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.NUD_LeaveHours = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CB_Month = New System.Windows.Forms.ComboBox()
        Me.Txt_OtherBenefits = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Txt_FreightAllowance = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Txt_ChildrenAllowance = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Txt_RentRebate = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Txt_GroceryRight = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_MonthlySalary = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Txt_HourlyWages = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CalculateWageButt = New System.Windows.Forms.Button()
        Me.Txt_MonthlySalaryBalance = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_NetPay = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_LeaveHoursInMonth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_MeritPay = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_LeaveHoursInMonthBalance = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_OtherDeduction = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Txt_HolidayHours = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Txt_RestHours = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Txt_AdvancePaymentDeduction = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Txt_AllowOvertimeHours = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Txt_Loan = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Butt_Leave = New System.Windows.Forms.Button()
        Me.Butt_SendEmail = New System.Windows.Forms.Button()
        Me.PB_Image = New System.Windows.Forms.PictureBox()
        Me.Txt_Email = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CB_CostCenter = New System.Windows.Forms.ComboBox()
        Me.Txt_TaxDeduction = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Txt_OfficialSalary = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Txt_OverTime = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Txt_Porsant = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.PrintButt_Official = New System.Windows.Forms.Button()
        Me.Txt_BasicYears = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Txt_PositionAllowance = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Txt_ResponsibilityRight = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Txt_Mission = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Txt_Delay = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Txt_Deduction = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CB_Workhouse = New System.Windows.Forms.ComboBox()
        Me.Txt_RemainingBefore = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Txt_Remaining = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Txt_DailyWages = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Txt_OfficialJobAllowance = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.CB_HeadlineCostCenter = New System.Windows.Forms.ComboBox()
        Me.Txt_LeaveBalance = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Txt_Wage1 = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Txt_FamilyAllowance = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Txt_InsuranceEmployer = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        CType(Me.NUD_VacationHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_DelayHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_WorkHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_MissionHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_LeaveHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Txt_StaffName
        '
        Me.Txt_StaffName.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_StaffName.Location = New System.Drawing.Point(110, 4)
        Me.Txt_StaffName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_StaffName.MaxLength = 10
        Me.Txt_StaffName.Name = "Txt_StaffName"
        Me.Txt_StaffName.ReadOnly = True
        Me.Txt_StaffName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_StaffName.Size = New System.Drawing.Size(206, 31)
        Me.Txt_StaffName.TabIndex = 735
        Me.Txt_StaffName.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(58, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(49, 24)
        Me.Label1.TabIndex = 734
        Me.Label1.Text = "مسئول:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrintButt
        '
        Me.PrintButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintButt.Location = New System.Drawing.Point(886, 564)
        Me.PrintButt.Name = "PrintButt"
        Me.PrintButt.Size = New System.Drawing.Size(94, 32)
        Me.PrintButt.TabIndex = 42
        Me.PrintButt.Text = "پرینت فیش"
        Me.PrintButt.UseVisualStyleBackColor = True
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.Location = New System.Drawing.Point(886, 526)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(94, 32)
        Me.SaveButt.TabIndex = 40
        Me.SaveButt.Text = "ذخیره اطلاعات"
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Txt_Wage
        '
        Me.Txt_Wage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Wage.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Wage.Location = New System.Drawing.Point(417, 657)
        Me.Txt_Wage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Wage.MaxLength = 10
        Me.Txt_Wage.Name = "Txt_Wage"
        Me.Txt_Wage.ReadOnly = True
        Me.Txt_Wage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Wage.Size = New System.Drawing.Size(94, 30)
        Me.Txt_Wage.TabIndex = 18
        Me.Txt_Wage.Visible = False
        '
        'Label69
        '
        Me.Label69.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label69.Location = New System.Drawing.Point(796, 449)
        Me.Label69.Name = "Label69"
        Me.Label69.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label69.Size = New System.Drawing.Size(88, 28)
        Me.Label69.TabIndex = 730
        Me.Label69.Text = "سایر کسورات"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_SeverancePay
        '
        Me.Txt_SeverancePay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_SeverancePay.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_SeverancePay.Location = New System.Drawing.Point(627, 282)
        Me.Txt_SeverancePay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_SeverancePay.MaxLength = 10
        Me.Txt_SeverancePay.Name = "Txt_SeverancePay"
        Me.Txt_SeverancePay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_SeverancePay.Size = New System.Drawing.Size(94, 31)
        Me.Txt_SeverancePay.TabIndex = 24
        '
        'Label68
        '
        Me.Label68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label68.Location = New System.Drawing.Point(521, 285)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label68.Size = New System.Drawing.Size(104, 23)
        Me.Label68.TabIndex = 728
        Me.Label68.Text = "فوق العاده سنوات"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_AdvancePayment
        '
        Me.Txt_AdvancePayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_AdvancePayment.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_AdvancePayment.Location = New System.Drawing.Point(627, 250)
        Me.Txt_AdvancePayment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_AdvancePayment.MaxLength = 10
        Me.Txt_AdvancePayment.Name = "Txt_AdvancePayment"
        Me.Txt_AdvancePayment.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_AdvancePayment.Size = New System.Drawing.Size(94, 31)
        Me.Txt_AdvancePayment.TabIndex = 23
        '
        'Label66
        '
        Me.Label66.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label66.Location = New System.Drawing.Point(578, 253)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label66.Size = New System.Drawing.Size(47, 23)
        Me.Label66.TabIndex = 724
        Me.Label66.Text = "مساعده"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Reward
        '
        Me.Txt_Reward.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Reward.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_Reward.Location = New System.Drawing.Point(627, 378)
        Me.Txt_Reward.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Reward.MaxLength = 10
        Me.Txt_Reward.Name = "Txt_Reward"
        Me.Txt_Reward.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Reward.Size = New System.Drawing.Size(94, 31)
        Me.Txt_Reward.TabIndex = 26
        '
        'Label65
        '
        Me.Label65.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label65.Location = New System.Drawing.Point(545, 381)
        Me.Label65.Name = "Label65"
        Me.Label65.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label65.Size = New System.Drawing.Size(80, 23)
        Me.Label65.TabIndex = 722
        Me.Label65.Text = "پاداش کاری"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_LoanDeduction
        '
        Me.Txt_LoanDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_LoanDeduction.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_LoanDeduction.Location = New System.Drawing.Point(886, 313)
        Me.Txt_LoanDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_LoanDeduction.MaxLength = 10
        Me.Txt_LoanDeduction.Name = "Txt_LoanDeduction"
        Me.Txt_LoanDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_LoanDeduction.Size = New System.Drawing.Size(94, 31)
        Me.Txt_LoanDeduction.TabIndex = 30
        '
        'Label61
        '
        Me.Label61.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label61.Location = New System.Drawing.Point(801, 315)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label61.Size = New System.Drawing.Size(83, 23)
        Me.Label61.TabIndex = 714
        Me.Label61.Text = "کسر قروض"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_ComplementaryInsuranceDeduction
        '
        Me.Txt_ComplementaryInsuranceDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ComplementaryInsuranceDeduction.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_ComplementaryInsuranceDeduction.Location = New System.Drawing.Point(886, 281)
        Me.Txt_ComplementaryInsuranceDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_ComplementaryInsuranceDeduction.MaxLength = 10
        Me.Txt_ComplementaryInsuranceDeduction.Name = "Txt_ComplementaryInsuranceDeduction"
        Me.Txt_ComplementaryInsuranceDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_ComplementaryInsuranceDeduction.Size = New System.Drawing.Size(94, 31)
        Me.Txt_ComplementaryInsuranceDeduction.TabIndex = 29
        '
        'Label60
        '
        Me.Label60.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label60.Location = New System.Drawing.Point(790, 283)
        Me.Label60.Name = "Label60"
        Me.Label60.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label60.Size = New System.Drawing.Size(94, 23)
        Me.Label60.TabIndex = 712
        Me.Label60.Text = "حق بیمه تکمیلی"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_InsuranceDeduction
        '
        Me.Txt_InsuranceDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_InsuranceDeduction.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_InsuranceDeduction.Location = New System.Drawing.Point(886, 249)
        Me.Txt_InsuranceDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_InsuranceDeduction.MaxLength = 10
        Me.Txt_InsuranceDeduction.Name = "Txt_InsuranceDeduction"
        Me.Txt_InsuranceDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_InsuranceDeduction.Size = New System.Drawing.Size(94, 31)
        Me.Txt_InsuranceDeduction.TabIndex = 28
        '
        'Label59
        '
        Me.Label59.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label59.Location = New System.Drawing.Point(765, 251)
        Me.Label59.Name = "Label59"
        Me.Label59.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label59.Size = New System.Drawing.Size(119, 23)
        Me.Label59.TabIndex = 710
        Me.Label59.Text = "حق بیمه کارمند"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_DeductionHours
        '
        Me.Txt_DeductionHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_DeductionHours.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_DeductionHours.Location = New System.Drawing.Point(154, 658)
        Me.Txt_DeductionHours.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_DeductionHours.MaxLength = 10
        Me.Txt_DeductionHours.Name = "Txt_DeductionHours"
        Me.Txt_DeductionHours.ReadOnly = True
        Me.Txt_DeductionHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_DeductionHours.Size = New System.Drawing.Size(70, 31)
        Me.Txt_DeductionHours.TabIndex = 14
        Me.Txt_DeductionHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label55
        '
        Me.Label55.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label55.Location = New System.Drawing.Point(222, 663)
        Me.Label55.Name = "Label55"
        Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label55.Size = New System.Drawing.Size(38, 23)
        Me.Label55.TabIndex = 704
        Me.Label55.Text = "ساعت"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label56
        '
        Me.Label56.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label56.Location = New System.Drawing.Point(96, 662)
        Me.Label56.Name = "Label56"
        Me.Label56.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label56.Size = New System.Drawing.Size(55, 23)
        Me.Label56.TabIndex = 703
        Me.Label56.Text = "کسورات"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OvertimeHours
        '
        Me.Txt_OvertimeHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OvertimeHours.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_OvertimeHours.Location = New System.Drawing.Point(154, 626)
        Me.Txt_OvertimeHours.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OvertimeHours.MaxLength = 10
        Me.Txt_OvertimeHours.Name = "Txt_OvertimeHours"
        Me.Txt_OvertimeHours.ReadOnly = True
        Me.Txt_OvertimeHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OvertimeHours.Size = New System.Drawing.Size(70, 31)
        Me.Txt_OvertimeHours.TabIndex = 13
        Me.Txt_OvertimeHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label54.Location = New System.Drawing.Point(222, 631)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label54.Size = New System.Drawing.Size(38, 23)
        Me.Label54.TabIndex = 701
        Me.Label54.Text = "ساعت"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label53
        '
        Me.Label53.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label53.Location = New System.Drawing.Point(223, 564)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label53.Size = New System.Drawing.Size(38, 23)
        Me.Label53.TabIndex = 700
        Me.Label53.Text = "ساعت"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label52.Location = New System.Drawing.Point(223, 532)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label52.Size = New System.Drawing.Size(38, 23)
        Me.Label52.TabIndex = 699
        Me.Label52.Text = "ساعت"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label51.Location = New System.Drawing.Point(223, 500)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label51.Size = New System.Drawing.Size(38, 23)
        Me.Label51.TabIndex = 698
        Me.Label51.Text = "ساعت"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label50
        '
        Me.Label50.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label50.Location = New System.Drawing.Point(223, 448)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label50.Size = New System.Drawing.Size(38, 23)
        Me.Label50.TabIndex = 697
        Me.Label50.Text = "ساعت"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label49.Location = New System.Drawing.Point(222, 350)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label49.Size = New System.Drawing.Size(38, 23)
        Me.Label49.TabIndex = 696
        Me.Label49.Text = "ساعت"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label48.Location = New System.Drawing.Point(222, 316)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label48.Size = New System.Drawing.Size(38, 23)
        Me.Label48.TabIndex = 695
        Me.Label48.Text = "ساعت"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label47.Location = New System.Drawing.Point(222, 216)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label47.Size = New System.Drawing.Size(38, 23)
        Me.Label47.TabIndex = 694
        Me.Label47.Text = "ساعت"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label46.Location = New System.Drawing.Point(86, 630)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label46.Size = New System.Drawing.Size(65, 23)
        Me.Label46.TabIndex = 693
        Me.Label46.Text = "اضافه کاری"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_RemainLeaveHours
        '
        Me.Txt_RemainLeaveHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_RemainLeaveHours.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_RemainLeaveHours.Location = New System.Drawing.Point(154, 444)
        Me.Txt_RemainLeaveHours.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_RemainLeaveHours.MaxLength = 10
        Me.Txt_RemainLeaveHours.Name = "Txt_RemainLeaveHours"
        Me.Txt_RemainLeaveHours.ReadOnly = True
        Me.Txt_RemainLeaveHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RemainLeaveHours.Size = New System.Drawing.Size(70, 31)
        Me.Txt_RemainLeaveHours.TabIndex = 9
        Me.Txt_RemainLeaveHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label45.Location = New System.Drawing.Point(75, 447)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label45.Size = New System.Drawing.Size(76, 23)
        Me.Label45.TabIndex = 691
        Me.Label45.Text = "مانده مرخصی"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_DutyHours
        '
        Me.Txt_DutyHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_DutyHours.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_DutyHours.Location = New System.Drawing.Point(154, 213)
        Me.Txt_DutyHours.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_DutyHours.MaxLength = 10
        Me.Txt_DutyHours.Name = "Txt_DutyHours"
        Me.Txt_DutyHours.ReadOnly = True
        Me.Txt_DutyHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_DutyHours.Size = New System.Drawing.Size(71, 31)
        Me.Txt_DutyHours.TabIndex = 2
        Me.Txt_DutyHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label44.Location = New System.Drawing.Point(56, 499)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label44.Size = New System.Drawing.Size(95, 23)
        Me.Label44.TabIndex = 689
        Me.Label44.Text = "مرخصی استحقاقی"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_VacationHours
        '
        Me.NUD_VacationHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_VacationHours.DecimalPlaces = 1
        Me.NUD_VacationHours.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_VacationHours.Location = New System.Drawing.Point(154, 496)
        Me.NUD_VacationHours.Name = "NUD_VacationHours"
        Me.NUD_VacationHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_VacationHours.Size = New System.Drawing.Size(70, 30)
        Me.NUD_VacationHours.TabIndex = 10
        Me.NUD_VacationHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label43.Location = New System.Drawing.Point(66, 216)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label43.Size = New System.Drawing.Size(85, 23)
        Me.Label43.TabIndex = 687
        Me.Label43.Text = "روزکارآموزی"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label42.Location = New System.Drawing.Point(113, 563)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label42.Size = New System.Drawing.Size(38, 23)
        Me.Label42.TabIndex = 686
        Me.Label42.Text = "ساعت"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_DelayHours
        '
        Me.NUD_DelayHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_DelayHours.DecimalPlaces = 1
        Me.NUD_DelayHours.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_DelayHours.Location = New System.Drawing.Point(154, 560)
        Me.NUD_DelayHours.Name = "NUD_DelayHours"
        Me.NUD_DelayHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_DelayHours.Size = New System.Drawing.Size(70, 30)
        Me.NUD_DelayHours.TabIndex = 12
        Me.NUD_DelayHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label41.Location = New System.Drawing.Point(106, 315)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label41.Size = New System.Drawing.Size(45, 23)
        Me.Label41.TabIndex = 684
        Me.Label41.Text = "ساعت"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_WorkHours
        '
        Me.NUD_WorkHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_WorkHours.DecimalPlaces = 1
        Me.NUD_WorkHours.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_WorkHours.Location = New System.Drawing.Point(154, 312)
        Me.NUD_WorkHours.Maximum = New Decimal(New Integer() {350, 0, 0, 0})
        Me.NUD_WorkHours.Name = "NUD_WorkHours"
        Me.NUD_WorkHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_WorkHours.Size = New System.Drawing.Size(70, 30)
        Me.NUD_WorkHours.TabIndex = 5
        Me.NUD_WorkHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label40.Location = New System.Drawing.Point(81, 531)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label40.Size = New System.Drawing.Size(71, 23)
        Me.Label40.TabIndex = 682
        Me.Label40.Text = "خروج زود"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_MissionHours
        '
        Me.NUD_MissionHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_MissionHours.DecimalPlaces = 1
        Me.NUD_MissionHours.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_MissionHours.Location = New System.Drawing.Point(154, 528)
        Me.NUD_MissionHours.Name = "NUD_MissionHours"
        Me.NUD_MissionHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_MissionHours.Size = New System.Drawing.Size(70, 30)
        Me.NUD_MissionHours.TabIndex = 11
        Me.NUD_MissionHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label31.Location = New System.Drawing.Point(102, 349)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label31.Size = New System.Drawing.Size(49, 23)
        Me.Label31.TabIndex = 680
        Me.Label31.Text = "مرخصی"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NUD_LeaveHours
        '
        Me.NUD_LeaveHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NUD_LeaveHours.DecimalPlaces = 1
        Me.NUD_LeaveHours.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUD_LeaveHours.Location = New System.Drawing.Point(154, 346)
        Me.NUD_LeaveHours.Name = "NUD_LeaveHours"
        Me.NUD_LeaveHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NUD_LeaveHours.Size = New System.Drawing.Size(70, 30)
        Me.NUD_LeaveHours.TabIndex = 6
        Me.NUD_LeaveHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(80, 41)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label30.Size = New System.Drawing.Size(27, 24)
        Me.Label30.TabIndex = 678
        Me.Label30.Text = "ماه"
        '
        'CB_Month
        '
        Me.CB_Month.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Month.FormattingEnabled = True
        Me.CB_Month.Items.AddRange(New Object() {"مهر", "آبان", "آذر", "دی", "بهمن", "اسفند", "فروردین", "اردیبهشت", "خرداد", "تیر", "مرداد", "شهریور"})
        Me.CB_Month.Location = New System.Drawing.Point(110, 38)
        Me.CB_Month.Name = "CB_Month"
        Me.CB_Month.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Month.Size = New System.Drawing.Size(206, 32)
        Me.CB_Month.TabIndex = 1
        '
        'Txt_OtherBenefits
        '
        Me.Txt_OtherBenefits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OtherBenefits.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_OtherBenefits.Location = New System.Drawing.Point(627, 442)
        Me.Txt_OtherBenefits.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OtherBenefits.MaxLength = 10
        Me.Txt_OtherBenefits.Name = "Txt_OtherBenefits"
        Me.Txt_OtherBenefits.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OtherBenefits.Size = New System.Drawing.Size(94, 31)
        Me.Txt_OtherBenefits.TabIndex = 27
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label25.Location = New System.Drawing.Point(568, 445)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label25.Size = New System.Drawing.Size(57, 23)
        Me.Label25.TabIndex = 752
        Me.Label25.Text = "سایر موارد"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_FreightAllowance
        '
        Me.Txt_FreightAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_FreightAllowance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_FreightAllowance.Location = New System.Drawing.Point(417, 412)
        Me.Txt_FreightAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_FreightAllowance.MaxLength = 10
        Me.Txt_FreightAllowance.Name = "Txt_FreightAllowance"
        Me.Txt_FreightAllowance.ReadOnly = True
        Me.Txt_FreightAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_FreightAllowance.Size = New System.Drawing.Size(94, 30)
        Me.Txt_FreightAllowance.TabIndex = 22
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label24.Location = New System.Drawing.Point(345, 415)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label24.Size = New System.Drawing.Size(70, 23)
        Me.Label24.TabIndex = 751
        Me.Label24.Text = "حق سفر ماه"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_ChildrenAllowance
        '
        Me.Txt_ChildrenAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ChildrenAllowance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_ChildrenAllowance.Location = New System.Drawing.Point(417, 382)
        Me.Txt_ChildrenAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_ChildrenAllowance.MaxLength = 10
        Me.Txt_ChildrenAllowance.Name = "Txt_ChildrenAllowance"
        Me.Txt_ChildrenAllowance.ReadOnly = True
        Me.Txt_ChildrenAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_ChildrenAllowance.Size = New System.Drawing.Size(94, 30)
        Me.Txt_ChildrenAllowance.TabIndex = 21
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label23.Location = New System.Drawing.Point(362, 385)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label23.Size = New System.Drawing.Size(53, 23)
        Me.Label23.TabIndex = 750
        Me.Label23.Text = "حق اولاد"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_RentRebate
        '
        Me.Txt_RentRebate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_RentRebate.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_RentRebate.Location = New System.Drawing.Point(417, 322)
        Me.Txt_RentRebate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_RentRebate.MaxLength = 10
        Me.Txt_RentRebate.Name = "Txt_RentRebate"
        Me.Txt_RentRebate.ReadOnly = True
        Me.Txt_RentRebate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RentRebate.Size = New System.Drawing.Size(94, 30)
        Me.Txt_RentRebate.TabIndex = 20
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label21.Location = New System.Drawing.Point(307, 325)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label21.Size = New System.Drawing.Size(108, 23)
        Me.Label21.TabIndex = 749
        Me.Label21.Text = "کمک اجاره مسکن"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_GroceryRight
        '
        Me.Txt_GroceryRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_GroceryRight.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_GroceryRight.Location = New System.Drawing.Point(417, 292)
        Me.Txt_GroceryRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_GroceryRight.MaxLength = 10
        Me.Txt_GroceryRight.Name = "Txt_GroceryRight"
        Me.Txt_GroceryRight.ReadOnly = True
        Me.Txt_GroceryRight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_GroceryRight.Size = New System.Drawing.Size(94, 30)
        Me.Txt_GroceryRight.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.Location = New System.Drawing.Point(371, 295)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(44, 23)
        Me.Label9.TabIndex = 748
        Me.Label9.Text = "بن کارت"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_MonthlySalary
        '
        Me.Txt_MonthlySalary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_MonthlySalary.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_MonthlySalary.Location = New System.Drawing.Point(417, 71)
        Me.Txt_MonthlySalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_MonthlySalary.MaxLength = 10
        Me.Txt_MonthlySalary.Name = "Txt_MonthlySalary"
        Me.Txt_MonthlySalary.ReadOnly = True
        Me.Txt_MonthlySalary.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_MonthlySalary.Size = New System.Drawing.Size(94, 30)
        Me.Txt_MonthlySalary.TabIndex = 16
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label17.Location = New System.Drawing.Point(340, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label17.Size = New System.Drawing.Size(75, 23)
        Me.Label17.TabIndex = 747
        Me.Label17.Text = "حق بیمه (ماه)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_HourlyWages
        '
        Me.Txt_HourlyWages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_HourlyWages.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_HourlyWages.Location = New System.Drawing.Point(417, 132)
        Me.Txt_HourlyWages.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_HourlyWages.MaxLength = 10
        Me.Txt_HourlyWages.Name = "Txt_HourlyWages"
        Me.Txt_HourlyWages.ReadOnly = True
        Me.Txt_HourlyWages.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_HourlyWages.Size = New System.Drawing.Size(94, 30)
        Me.Txt_HourlyWages.TabIndex = 17
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.Location = New System.Drawing.Point(341, 135)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label16.Size = New System.Drawing.Size(74, 23)
        Me.Label16.TabIndex = 746
        Me.Label16.Text = "حق بیمه (روز)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CalculateWageButt
        '
        Me.CalculateWageButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalculateWageButt.Location = New System.Drawing.Point(886, 488)
        Me.CalculateWageButt.Name = "CalculateWageButt"
        Me.CalculateWageButt.Size = New System.Drawing.Size(94, 32)
        Me.CalculateWageButt.TabIndex = 40
        Me.CalculateWageButt.Text = "محاسبه کل"
        Me.CalculateWageButt.UseVisualStyleBackColor = True
        '
        'Txt_MonthlySalaryBalance
        '
        Me.Txt_MonthlySalaryBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_MonthlySalaryBalance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_MonthlySalaryBalance.Location = New System.Drawing.Point(417, 41)
        Me.Txt_MonthlySalaryBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_MonthlySalaryBalance.MaxLength = 10
        Me.Txt_MonthlySalaryBalance.Name = "Txt_MonthlySalaryBalance"
        Me.Txt_MonthlySalaryBalance.ReadOnly = True
        Me.Txt_MonthlySalaryBalance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_MonthlySalaryBalance.Size = New System.Drawing.Size(94, 30)
        Me.Txt_MonthlySalaryBalance.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(320, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(95, 23)
        Me.Label2.TabIndex = 757
        Me.Label2.Text = "حقوق پایه (ماه)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_NetPay
        '
        Me.Txt_NetPay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_NetPay.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_NetPay.Location = New System.Drawing.Point(886, 446)
        Me.Txt_NetPay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_NetPay.MaxLength = 10
        Me.Txt_NetPay.Name = "Txt_NetPay"
        Me.Txt_NetPay.ReadOnly = True
        Me.Txt_NetPay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_NetPay.Size = New System.Drawing.Size(94, 31)
        Me.Txt_NetPay.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(334, 658)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(81, 28)
        Me.Label3.TabIndex = 759
        Me.Label3.Text = "جمع کل:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label3.Visible = False
        '
        'Txt_LeaveHoursInMonth
        '
        Me.Txt_LeaveHoursInMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_LeaveHoursInMonth.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_LeaveHoursInMonth.Location = New System.Drawing.Point(154, 412)
        Me.Txt_LeaveHoursInMonth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_LeaveHoursInMonth.MaxLength = 10
        Me.Txt_LeaveHoursInMonth.Name = "Txt_LeaveHoursInMonth"
        Me.Txt_LeaveHoursInMonth.ReadOnly = True
        Me.Txt_LeaveHoursInMonth.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_LeaveHoursInMonth.Size = New System.Drawing.Size(70, 31)
        Me.Txt_LeaveHoursInMonth.TabIndex = 8
        Me.Txt_LeaveHoursInMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(69, 415)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(82, 23)
        Me.Label4.TabIndex = 760
        Me.Label4.Text = "مرخصی ماه"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(223, 416)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(38, 23)
        Me.Label5.TabIndex = 762
        Me.Label5.Text = "ساعت"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_MeritPay
        '
        Me.Txt_MeritPay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_MeritPay.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_MeritPay.Location = New System.Drawing.Point(627, 314)
        Me.Txt_MeritPay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_MeritPay.MaxLength = 10
        Me.Txt_MeritPay.Name = "Txt_MeritPay"
        Me.Txt_MeritPay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_MeritPay.Size = New System.Drawing.Size(94, 31)
        Me.Txt_MeritPay.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(588, 317)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(37, 23)
        Me.Label6.TabIndex = 763
        Me.Label6.Text = "کارکرد"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_LeaveHoursInMonthBalance
        '
        Me.Txt_LeaveHoursInMonthBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_LeaveHoursInMonthBalance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_LeaveHoursInMonthBalance.Location = New System.Drawing.Point(154, 380)
        Me.Txt_LeaveHoursInMonthBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_LeaveHoursInMonthBalance.MaxLength = 10
        Me.Txt_LeaveHoursInMonthBalance.Name = "Txt_LeaveHoursInMonthBalance"
        Me.Txt_LeaveHoursInMonthBalance.ReadOnly = True
        Me.Txt_LeaveHoursInMonthBalance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_LeaveHoursInMonthBalance.Size = New System.Drawing.Size(70, 31)
        Me.Txt_LeaveHoursInMonthBalance.TabIndex = 7
        Me.Txt_LeaveHoursInMonthBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(49, 383)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(102, 23)
        Me.Label7.TabIndex = 765
        Me.Label7.Text = "مانده مرخصی ماه"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(223, 384)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(38, 23)
        Me.Label8.TabIndex = 767
        Me.Label8.Text = "ساعت"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OtherDeduction
        '
        Me.Txt_OtherDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OtherDeduction.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_OtherDeduction.Location = New System.Drawing.Point(886, 411)
        Me.Txt_OtherDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OtherDeduction.MaxLength = 10
        Me.Txt_OtherDeduction.Name = "Txt_OtherDeduction"
        Me.Txt_OtherDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OtherDeduction.Size = New System.Drawing.Size(94, 31)
        Me.Txt_OtherDeduction.TabIndex = 31
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(821, 413)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label10.Size = New System.Drawing.Size(63, 23)
        Me.Label10.TabIndex = 768
        Me.Label10.Text = "غیبت کار"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_HolidayHours
        '
        Me.Txt_HolidayHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_HolidayHours.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_HolidayHours.Location = New System.Drawing.Point(154, 245)
        Me.Txt_HolidayHours.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_HolidayHours.MaxLength = 10
        Me.Txt_HolidayHours.Name = "Txt_HolidayHours"
        Me.Txt_HolidayHours.ReadOnly = True
        Me.Txt_HolidayHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_HolidayHours.Size = New System.Drawing.Size(71, 31)
        Me.Txt_HolidayHours.TabIndex = 3
        Me.Txt_HolidayHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.Location = New System.Drawing.Point(106, 248)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label11.Size = New System.Drawing.Size(45, 23)
        Me.Label11.TabIndex = 770
        Me.Label11.Text = "تعطیلی"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label12.Location = New System.Drawing.Point(222, 248)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label12.Size = New System.Drawing.Size(38, 23)
        Me.Label12.TabIndex = 772
        Me.Label12.Text = "ساعت"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_RestHours
        '
        Me.Txt_RestHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_RestHours.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_RestHours.Location = New System.Drawing.Point(154, 278)
        Me.Txt_RestHours.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_RestHours.MaxLength = 10
        Me.Txt_RestHours.Name = "Txt_RestHours"
        Me.Txt_RestHours.ReadOnly = True
        Me.Txt_RestHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RestHours.Size = New System.Drawing.Size(71, 31)
        Me.Txt_RestHours.TabIndex = 4
        Me.Txt_RestHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label13.Location = New System.Drawing.Point(97, 281)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label13.Size = New System.Drawing.Size(54, 23)
        Me.Label13.TabIndex = 773
        Me.Label13.Text = "استراحت"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label14.Location = New System.Drawing.Point(222, 281)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label14.Size = New System.Drawing.Size(38, 23)
        Me.Label14.TabIndex = 775
        Me.Label14.Text = "ساعت"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_AdvancePaymentDeduction
        '
        Me.Txt_AdvancePaymentDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_AdvancePaymentDeduction.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_AdvancePaymentDeduction.Location = New System.Drawing.Point(886, 345)
        Me.Txt_AdvancePaymentDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_AdvancePaymentDeduction.MaxLength = 10
        Me.Txt_AdvancePaymentDeduction.Name = "Txt_AdvancePaymentDeduction"
        Me.Txt_AdvancePaymentDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_AdvancePaymentDeduction.Size = New System.Drawing.Size(94, 31)
        Me.Txt_AdvancePaymentDeduction.TabIndex = 776
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label15.Location = New System.Drawing.Point(812, 347)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label15.Size = New System.Drawing.Size(72, 23)
        Me.Label15.TabIndex = 777
        Me.Label15.Text = "اقساط مساعده"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_AllowOvertimeHours
        '
        Me.Txt_AllowOvertimeHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_AllowOvertimeHours.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_AllowOvertimeHours.Location = New System.Drawing.Point(154, 594)
        Me.Txt_AllowOvertimeHours.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_AllowOvertimeHours.MaxLength = 10
        Me.Txt_AllowOvertimeHours.Name = "Txt_AllowOvertimeHours"
        Me.Txt_AllowOvertimeHours.ReadOnly = True
        Me.Txt_AllowOvertimeHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_AllowOvertimeHours.Size = New System.Drawing.Size(70, 31)
        Me.Txt_AllowOvertimeHours.TabIndex = 778
        Me.Txt_AllowOvertimeHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label18.Location = New System.Drawing.Point(58, 598)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label18.Size = New System.Drawing.Size(93, 23)
        Me.Label18.TabIndex = 779
        Me.Label18.Text = "مانده اضافه کار"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label19.Location = New System.Drawing.Point(221, 599)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label19.Size = New System.Drawing.Size(38, 23)
        Me.Label19.TabIndex = 780
        Me.Label19.Text = "ساعت"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Loan
        '
        Me.Txt_Loan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Loan.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_Loan.Location = New System.Drawing.Point(627, 218)
        Me.Txt_Loan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Loan.MaxLength = 10
        Me.Txt_Loan.Name = "Txt_Loan"
        Me.Txt_Loan.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Loan.Size = New System.Drawing.Size(94, 31)
        Me.Txt_Loan.TabIndex = 781
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label20.Location = New System.Drawing.Point(600, 221)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label20.Size = New System.Drawing.Size(25, 23)
        Me.Label20.TabIndex = 782
        Me.Label20.Text = "قرض"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Butt_Leave
        '
        Me.Butt_Leave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_Leave.Location = New System.Drawing.Point(26, 444)
        Me.Butt_Leave.Name = "Butt_Leave"
        Me.Butt_Leave.Size = New System.Drawing.Size(32, 31)
        Me.Butt_Leave.TabIndex = 783
        Me.Butt_Leave.Text = "ثبت مرخصی😇"
        Me.Butt_Leave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Butt_Leave.UseVisualStyleBackColor = True
        '
        'Butt_SendEmail
        '
        Me.Butt_SendEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_SendEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Butt_SendEmail.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Butt_SendEmail.Location = New System.Drawing.Point(886, 640)
        Me.Butt_SendEmail.Name = "Butt_SendEmail"
        Me.Butt_SendEmail.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Butt_SendEmail.Size = New System.Drawing.Size(94, 32)
        Me.Butt_SendEmail.TabIndex = 784
        Me.Butt_SendEmail.Text = "ارسال ایمیل"
        Me.Butt_SendEmail.UseVisualStyleBackColor = False
        '
        'PB_Image
        '
        Me.PB_Image.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Image.Location = New System.Drawing.Point(627, 13)
        Me.PB_Image.Name = "PB_Image"
        Me.PB_Image.Size = New System.Drawing.Size(353, 186)
        Me.PB_Image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Image.TabIndex = 785
        Me.PB_Image.TabStop = False
        '
        'Txt_Email
        '
        Me.Txt_Email.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_Email.Location = New System.Drawing.Point(110, 178)
        Me.Txt_Email.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Email.MaxLength = 10
        Me.Txt_Email.Name = "Txt_Email"
        Me.Txt_Email.ReadOnly = True
        Me.Txt_Email.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Email.Size = New System.Drawing.Size(206, 31)
        Me.Txt_Email.TabIndex = 787
        Me.Txt_Email.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Label22.Location = New System.Drawing.Point(15, 181)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label22.Size = New System.Drawing.Size(92, 24)
        Me.Label22.TabIndex = 786
        Me.Label22.Text = "ایمیل همکار:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(39, 112)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label26.Size = New System.Drawing.Size(68, 24)
        Me.Label26.TabIndex = 796
        Me.Label26.Text = "مرکز هزینه:"
        '
        'CB_CostCenter
        '
        Me.CB_CostCenter.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_CostCenter.FormattingEnabled = True
        Me.CB_CostCenter.Location = New System.Drawing.Point(110, 108)
        Me.CB_CostCenter.Name = "CB_CostCenter"
        Me.CB_CostCenter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_CostCenter.Size = New System.Drawing.Size(206, 32)
        Me.CB_CostCenter.TabIndex = 795
        '
        'Txt_TaxDeduction
        '
        Me.Txt_TaxDeduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_TaxDeduction.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_TaxDeduction.Location = New System.Drawing.Point(886, 378)
        Me.Txt_TaxDeduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_TaxDeduction.MaxLength = 10
        Me.Txt_TaxDeduction.Name = "Txt_TaxDeduction"
        Me.Txt_TaxDeduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_TaxDeduction.Size = New System.Drawing.Size(94, 31)
        Me.Txt_TaxDeduction.TabIndex = 797
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label27.Location = New System.Drawing.Point(786, 380)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label27.Size = New System.Drawing.Size(98, 23)
        Me.Label27.TabIndex = 798
        Me.Label27.Text = "مالیات بر حقوق"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OfficialSalary
        '
        Me.Txt_OfficialSalary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OfficialSalary.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_OfficialSalary.Location = New System.Drawing.Point(417, 229)
        Me.Txt_OfficialSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OfficialSalary.MaxLength = 10
        Me.Txt_OfficialSalary.Name = "Txt_OfficialSalary"
        Me.Txt_OfficialSalary.ReadOnly = True
        Me.Txt_OfficialSalary.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OfficialSalary.Size = New System.Drawing.Size(94, 30)
        Me.Txt_OfficialSalary.TabIndex = 799
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label28.Location = New System.Drawing.Point(332, 232)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label28.Size = New System.Drawing.Size(83, 23)
        Me.Label28.TabIndex = 800
        Me.Label28.Text = "حقوق اداری"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OverTime
        '
        Me.Txt_OverTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OverTime.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_OverTime.Location = New System.Drawing.Point(417, 537)
        Me.Txt_OverTime.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OverTime.MaxLength = 10
        Me.Txt_OverTime.Name = "Txt_OverTime"
        Me.Txt_OverTime.ReadOnly = True
        Me.Txt_OverTime.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OverTime.Size = New System.Drawing.Size(94, 30)
        Me.Txt_OverTime.TabIndex = 801
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label29.Location = New System.Drawing.Point(360, 540)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label29.Size = New System.Drawing.Size(55, 23)
        Me.Label29.TabIndex = 802
        Me.Label29.Text = "اضافه کار"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Porsant
        '
        Me.Txt_Porsant.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Porsant.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_Porsant.Location = New System.Drawing.Point(627, 346)
        Me.Txt_Porsant.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Porsant.MaxLength = 10
        Me.Txt_Porsant.Name = "Txt_Porsant"
        Me.Txt_Porsant.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Porsant.Size = New System.Drawing.Size(94, 31)
        Me.Txt_Porsant.TabIndex = 803
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label32.Location = New System.Drawing.Point(551, 349)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label32.Size = New System.Drawing.Size(74, 23)
        Me.Label32.TabIndex = 804
        Me.Label32.Text = "پورسانت فروش"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrintButt_Official
        '
        Me.PrintButt_Official.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintButt_Official.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PrintButt_Official.Location = New System.Drawing.Point(886, 602)
        Me.PrintButt_Official.Name = "PrintButt_Official"
        Me.PrintButt_Official.Size = New System.Drawing.Size(94, 32)
        Me.PrintButt_Official.TabIndex = 805
        Me.PrintButt_Official.Text = "پرینت فیش رسمی"
        Me.PrintButt_Official.UseVisualStyleBackColor = True
        '
        'Txt_BasicYears
        '
        Me.Txt_BasicYears.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_BasicYears.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_BasicYears.Location = New System.Drawing.Point(417, 442)
        Me.Txt_BasicYears.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_BasicYears.MaxLength = 10
        Me.Txt_BasicYears.Name = "Txt_BasicYears"
        Me.Txt_BasicYears.ReadOnly = True
        Me.Txt_BasicYears.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_BasicYears.Size = New System.Drawing.Size(94, 30)
        Me.Txt_BasicYears.TabIndex = 806
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label33.Location = New System.Drawing.Point(352, 445)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label33.Size = New System.Drawing.Size(63, 23)
        Me.Label33.TabIndex = 807
        Me.Label33.Text = "سنوات پایه"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_PositionAllowance
        '
        Me.Txt_PositionAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_PositionAllowance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_PositionAllowance.Location = New System.Drawing.Point(417, 472)
        Me.Txt_PositionAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_PositionAllowance.MaxLength = 10
        Me.Txt_PositionAllowance.Name = "Txt_PositionAllowance"
        Me.Txt_PositionAllowance.ReadOnly = True
        Me.Txt_PositionAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_PositionAllowance.Size = New System.Drawing.Size(94, 30)
        Me.Txt_PositionAllowance.TabIndex = 808
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label34.Location = New System.Drawing.Point(357, 475)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label34.Size = New System.Drawing.Size(58, 23)
        Me.Label34.TabIndex = 809
        Me.Label34.Text = "پست سازمانی"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_ResponsibilityRight
        '
        Me.Txt_ResponsibilityRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ResponsibilityRight.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_ResponsibilityRight.Location = New System.Drawing.Point(417, 502)
        Me.Txt_ResponsibilityRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_ResponsibilityRight.MaxLength = 10
        Me.Txt_ResponsibilityRight.Name = "Txt_ResponsibilityRight"
        Me.Txt_ResponsibilityRight.ReadOnly = True
        Me.Txt_ResponsibilityRight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_ResponsibilityRight.Size = New System.Drawing.Size(94, 30)
        Me.Txt_ResponsibilityRight.TabIndex = 810
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label35.Location = New System.Drawing.Point(339, 505)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label35.Size = New System.Drawing.Size(76, 23)
        Me.Label35.TabIndex = 811
        Me.Label35.Text = "حق مسئولیت"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Mission
        '
        Me.Txt_Mission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Mission.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Mission.Location = New System.Drawing.Point(417, 567)
        Me.Txt_Mission.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Mission.MaxLength = 10
        Me.Txt_Mission.Name = "Txt_Mission"
        Me.Txt_Mission.ReadOnly = True
        Me.Txt_Mission.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Mission.Size = New System.Drawing.Size(94, 30)
        Me.Txt_Mission.TabIndex = 812
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label36.Location = New System.Drawing.Point(343, 570)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label36.Size = New System.Drawing.Size(72, 23)
        Me.Label36.TabIndex = 813
        Me.Label36.Text = "حق ماموریت"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Delay
        '
        Me.Txt_Delay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Delay.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Delay.Location = New System.Drawing.Point(417, 597)
        Me.Txt_Delay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Delay.MaxLength = 10
        Me.Txt_Delay.Name = "Txt_Delay"
        Me.Txt_Delay.ReadOnly = True
        Me.Txt_Delay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Delay.Size = New System.Drawing.Size(94, 30)
        Me.Txt_Delay.TabIndex = 814
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label37.Location = New System.Drawing.Point(343, 600)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label37.Size = New System.Drawing.Size(72, 23)
        Me.Label37.TabIndex = 815
        Me.Label37.Text = "حق تاخیری"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Deduction
        '
        Me.Txt_Deduction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Deduction.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Deduction.Location = New System.Drawing.Point(417, 627)
        Me.Txt_Deduction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Deduction.MaxLength = 10
        Me.Txt_Deduction.Name = "Txt_Deduction"
        Me.Txt_Deduction.ReadOnly = True
        Me.Txt_Deduction.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Deduction.Size = New System.Drawing.Size(94, 30)
        Me.Txt_Deduction.TabIndex = 816
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label38.Location = New System.Drawing.Point(360, 630)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label38.Size = New System.Drawing.Size(55, 23)
        Me.Label38.TabIndex = 817
        Me.Label38.Text = "کسورات"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(47, 147)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label39.Size = New System.Drawing.Size(60, 24)
        Me.Label39.TabIndex = 819
        Me.Label39.Text = "کار گاه:"
        '
        'CB_Workhouse
        '
        Me.CB_Workhouse.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Workhouse.FormattingEnabled = True
        Me.CB_Workhouse.Items.AddRange(New Object() {"مهر", "آبان", "آذر", "دی", "بهمن", "اسفند", "فروردین", "اردیبهشت", "خرداد", "تیر", "مرداد", "شهریور"})
        Me.CB_Workhouse.Location = New System.Drawing.Point(110, 143)
        Me.CB_Workhouse.Name = "CB_Workhouse"
        Me.CB_Workhouse.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Workhouse.Size = New System.Drawing.Size(206, 32)
        Me.CB_Workhouse.TabIndex = 818
        '
        'Txt_RemainingBefore
        '
        Me.Txt_RemainingBefore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_RemainingBefore.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_RemainingBefore.Location = New System.Drawing.Point(627, 480)
        Me.Txt_RemainingBefore.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_RemainingBefore.MaxLength = 10
        Me.Txt_RemainingBefore.Name = "Txt_RemainingBefore"
        Me.Txt_RemainingBefore.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_RemainingBefore.Size = New System.Drawing.Size(94, 31)
        Me.Txt_RemainingBefore.TabIndex = 820
        Me.Txt_RemainingBefore.Visible = False
        '
        'Label57
        '
        Me.Label57.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label57.Location = New System.Drawing.Point(557, 482)
        Me.Label57.Name = "Label57"
        Me.Label57.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label57.Size = New System.Drawing.Size(68, 23)
        Me.Label57.TabIndex = 821
        Me.Label57.Text = "باقی مانده:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label57.Visible = False
        '
        'Txt_Remaining
        '
        Me.Txt_Remaining.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Remaining.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_Remaining.Location = New System.Drawing.Point(627, 512)
        Me.Txt_Remaining.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Remaining.MaxLength = 10
        Me.Txt_Remaining.Name = "Txt_Remaining"
        Me.Txt_Remaining.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_Remaining.Size = New System.Drawing.Size(94, 31)
        Me.Txt_Remaining.TabIndex = 822
        Me.Txt_Remaining.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label58
        '
        Me.Label58.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label58.Location = New System.Drawing.Point(557, 514)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label58.Size = New System.Drawing.Size(68, 23)
        Me.Label58.TabIndex = 823
        Me.Label58.Text = "باقی مانده:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_DailyWages
        '
        Me.Txt_DailyWages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_DailyWages.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_DailyWages.Location = New System.Drawing.Point(417, 102)
        Me.Txt_DailyWages.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_DailyWages.MaxLength = 10
        Me.Txt_DailyWages.Name = "Txt_DailyWages"
        Me.Txt_DailyWages.ReadOnly = True
        Me.Txt_DailyWages.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_DailyWages.Size = New System.Drawing.Size(94, 30)
        Me.Txt_DailyWages.TabIndex = 824
        '
        'Label62
        '
        Me.Label62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label62.Location = New System.Drawing.Point(347, 105)
        Me.Label62.Name = "Label62"
        Me.Label62.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label62.Size = New System.Drawing.Size(68, 23)
        Me.Label62.TabIndex = 825
        Me.Label62.Text = "حق روزانه:"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_OfficialJobAllowance
        '
        Me.Txt_OfficialJobAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OfficialJobAllowance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_OfficialJobAllowance.Location = New System.Drawing.Point(417, 259)
        Me.Txt_OfficialJobAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_OfficialJobAllowance.MaxLength = 10
        Me.Txt_OfficialJobAllowance.Name = "Txt_OfficialJobAllowance"
        Me.Txt_OfficialJobAllowance.ReadOnly = True
        Me.Txt_OfficialJobAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_OfficialJobAllowance.Size = New System.Drawing.Size(94, 30)
        Me.Txt_OfficialJobAllowance.TabIndex = 826
        '
        'Label63
        '
        Me.Label63.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label63.Location = New System.Drawing.Point(298, 262)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label63.Size = New System.Drawing.Size(117, 23)
        Me.Label63.TabIndex = 827
        Me.Label63.Text = "فوق العاده شغل اداری"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(15, 77)
        Me.Label64.Name = "Label64"
        Me.Label64.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label64.Size = New System.Drawing.Size(92, 24)
        Me.Label64.TabIndex = 829
        Me.Label64.Text = "سر فصل هزینه:"
        '
        'CB_HeadlineCostCenter
        '
        Me.CB_HeadlineCostCenter.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_HeadlineCostCenter.FormattingEnabled = True
        Me.CB_HeadlineCostCenter.Location = New System.Drawing.Point(110, 73)
        Me.CB_HeadlineCostCenter.Name = "CB_HeadlineCostCenter"
        Me.CB_HeadlineCostCenter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_HeadlineCostCenter.Size = New System.Drawing.Size(206, 32)
        Me.CB_HeadlineCostCenter.TabIndex = 828
        '
        'Txt_LeaveBalance
        '
        Me.Txt_LeaveBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_LeaveBalance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_LeaveBalance.Location = New System.Drawing.Point(627, 410)
        Me.Txt_LeaveBalance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_LeaveBalance.MaxLength = 10
        Me.Txt_LeaveBalance.Name = "Txt_LeaveBalance"
        Me.Txt_LeaveBalance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_LeaveBalance.Size = New System.Drawing.Size(94, 31)
        Me.Txt_LeaveBalance.TabIndex = 830
        '
        'Label67
        '
        Me.Label67.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label67.Location = New System.Drawing.Point(518, 413)
        Me.Label67.Name = "Label67"
        Me.Label67.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label67.Size = New System.Drawing.Size(107, 23)
        Me.Label67.TabIndex = 831
        Me.Label67.Text = "مانده مرخصی ماه"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_Wage1
        '
        Me.Txt_Wage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Wage1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Wage1.Location = New System.Drawing.Point(417, 198)
        Me.Txt_Wage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Wage1.MaxLength = 10
        Me.Txt_Wage1.Name = "Txt_Wage1"
        Me.Txt_Wage1.ReadOnly = True
        Me.Txt_Wage1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Wage1.Size = New System.Drawing.Size(94, 30)
        Me.Txt_Wage1.TabIndex = 832
        '
        'Label70
        '
        Me.Label70.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label70.Location = New System.Drawing.Point(347, 201)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label70.Size = New System.Drawing.Size(68, 23)
        Me.Label70.TabIndex = 833
        Me.Label70.Text = "جمع کل:"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_FamilyAllowance
        '
        Me.Txt_FamilyAllowance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_FamilyAllowance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_FamilyAllowance.Location = New System.Drawing.Point(417, 352)
        Me.Txt_FamilyAllowance.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_FamilyAllowance.MaxLength = 10
        Me.Txt_FamilyAllowance.Name = "Txt_FamilyAllowance"
        Me.Txt_FamilyAllowance.ReadOnly = True
        Me.Txt_FamilyAllowance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_FamilyAllowance.Size = New System.Drawing.Size(94, 30)
        Me.Txt_FamilyAllowance.TabIndex = 834
        '
        'Label71
        '
        Me.Label71.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label71.Location = New System.Drawing.Point(334, 355)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label71.Size = New System.Drawing.Size(81, 23)
        Me.Label71.TabIndex = 835
        Me.Label71.Text = "حق عائله مند"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Txt_InsuranceEmployer
        '
        Me.Txt_InsuranceEmployer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_InsuranceEmployer.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_InsuranceEmployer.Location = New System.Drawing.Point(886, 216)
        Me.Txt_InsuranceEmployer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_InsuranceEmployer.MaxLength = 10
        Me.Txt_InsuranceEmployer.Name = "Txt_InsuranceEmployer"
        Me.Txt_InsuranceEmployer.ReadOnly = True
        Me.Txt_InsuranceEmployer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_InsuranceEmployer.Size = New System.Drawing.Size(94, 31)
        Me.Txt_InsuranceEmployer.TabIndex = 836
        '
        'Label72
        '
        Me.Label72.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label72.Location = New System.Drawing.Point(788, 218)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label72.Size = New System.Drawing.Size(96, 23)
        Me.Label72.TabIndex = 837
        Me.Label72.Text = "حق بیمه کارفرما"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddWage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1037, 698)
        Me.Controls.Add(Me.Txt_InsuranceEmployer)
        Me.Controls.Add(Me.Label72)
        Me.Controls.Add(Me.Txt_FamilyAllowance)
        Me.Controls.Add(Me.Label71)
        Me.Controls.Add(Me.Txt_Wage1)
        Me.Controls.Add(Me.Label70)
        Me.Controls.Add(Me.Txt_LeaveBalance)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.CB_HeadlineCostCenter)
        Me.Controls.Add(Me.Txt_OfficialJobAllowance)
        Me.Controls.Add(Me.Label63)
        Me.Controls.Add(Me.Txt_DailyWages)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.Txt_Remaining)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.Txt_RemainingBefore)
        Me.Controls.Add(Me.Label57)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.CB_Workhouse)
        Me.Controls.Add(Me.Txt_Deduction)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Txt_Delay)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Txt_Mission)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Txt_ResponsibilityRight)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Txt_PositionAllowance)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Txt_BasicYears)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.PrintButt_Official)
        Me.Controls.Add(Me.Txt_OverTime)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Txt_OfficialSalary)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Txt_TaxDeduction)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.CB_CostCenter)
        Me.Controls.Add(Me.Txt_Email)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.PB_Image)
        Me.Controls.Add(Me.Butt_SendEmail)
        Me.Controls.Add(Me.Butt_Leave)
        Me.Controls.Add(Me.Txt_Loan)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Txt_AllowOvertimeHours)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Txt_AdvancePaymentDeduction)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Txt_RestHours)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Txt_HolidayHours)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Txt_OtherDeduction)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Txt_MeritPay)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Txt_LeaveHoursInMonth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_NetPay)
        Me.Controls.Add(Me.Txt_MonthlySalaryBalance)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CalculateWageButt)
        Me.Controls.Add(Me.Txt_RentRebate)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Txt_GroceryRight)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Txt_MonthlySalary)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Txt_HourlyWages)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.CB_Month)
        Me.Controls.Add(Me.Txt_StaffName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PrintButt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Txt_Wage)
        Me.Controls.Add(Me.Label69)
        Me.Controls.Add(Me.Txt_SeverancePay)
        Me.Controls.Add(Me.Label68)
        Me.Controls.Add(Me.Txt_AdvancePayment)
        Me.Controls.Add(Me.Label66)
        Me.Controls.Add(Me.Txt_Reward)
        Me.Controls.Add(Me.Label65)
        Me.Controls.Add(Me.Txt_LoanDeduction)
        Me.Controls.Add(Me.Label61)
        Me.Controls.Add(Me.Txt_ComplementaryInsuranceDeduction)
        Me.Controls.Add(Me.Label60)
        Me.Controls.Add(Me.Txt_InsuranceDeduction)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.Txt_DeductionHours)
        Me.Controls.Add(Me.Label56)
        Me.Controls.Add(Me.Txt_OvertimeHours)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.Txt_RemainLeaveHours)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.Txt_DutyHours)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.NUD_VacationHours)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.NUD_DelayHours)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.NUD_WorkHours)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.NUD_MissionHours)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.NUD_LeaveHours)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Txt_OtherBenefits)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Txt_FreightAllowance)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Txt_ChildrenAllowance)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Txt_LeaveHoursInMonthBalance)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Txt_Porsant)
        Me.Controls.Add(Me.Label32)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddWage"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "صدور فیش حقوقی"
        CType(Me.NUD_VacationHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_DelayHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_WorkHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_MissionHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_LeaveHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
