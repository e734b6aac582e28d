Namespace RenreNo
Partial Class AddTreasury
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Butt_Save = New System.Windows.Forms.Button()
        Me.Txt_Description = New System.Windows.Forms.TextBox()
        Me.CB_Initial_Year = New System.Windows.Forms.ComboBox()
        Me.CB_Initial_Day = New System.Windows.Forms.ComboBox()
        Me.CB_Initial_Month = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LbBankID = New System.Windows.Forms.Label()
        Me.CBBankID = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Amount = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CB_Ledger = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_SN = New System.Windows.Forms.TextBox()
        Me.Lb_SN = New System.Windows.Forms.Label()
        Me.CBDetailAccountFacture = New System.Windows.Forms.ComboBox()
        Me.CB_Disciplinary = New System.Windows.Forms.CheckBox()
        Me.CB_TreasuryStatus = New System.Windows.Forms.ComboBox()
        Me.Lb_Status = New System.Windows.Forms.Label()
        Me.Lb_Account = New System.Windows.Forms.Label()
        Me.CB_Hired = New System.Windows.Forms.CheckBox()
        Me.CB_Applicant = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CB_DetalAccount = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LB_Search = New System.Windows.Forms.ListBox()
        Me.CB_Withdrawal = New System.Windows.Forms.CheckBox()
        Me.CBBankID_ = New System.Windows.Forms.ComboBox()
        Me.CB_Ledger_ = New System.Windows.Forms.ComboBox()
        Me.CB_Prereceived = New System.Windows.Forms.CheckBox()
        Me.CB_Fund = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Butt_Save
        '
        Me.Butt_Save.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.Butt_Save.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Butt_Save.Location = New System.Drawing.Point(108, 364)
        Me.Butt_Save.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_Save.Name = "Butt_Save"
        Me.Butt_Save.Size = New System.Drawing.Size(171, 34)
        Me.Butt_Save.TabIndex = 60
        Me.Butt_Save.Text = "אישור"
        Me.Butt_Save.UseVisualStyleBackColor = True
        '
        'Txt_Description
        '
        Me.Txt_Description.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Description.Location = New System.Drawing.Point(108, 235)
        Me.Txt_Description.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Description.MaxLength = 250
        Me.Txt_Description.Name = "Txt_Description"
        Me.Txt_Description.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Description.Size = New System.Drawing.Size(345, 27)
        Me.Txt_Description.TabIndex = 20
        '
        'CB_Initial_Year
        '
        Me.CB_Initial_Year.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Year.FormattingEnabled = True
        Me.CB_Initial_Year.Items.AddRange(New Object() {"2003", "2004", "2005", "2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014", "2015", "2016"})
        Me.CB_Initial_Year.Location = New System.Drawing.Point(219, 203)
        Me.CB_Initial_Year.MaxLength = 4
        Me.CB_Initial_Year.Name = "CB_Initial_Year"
        Me.CB_Initial_Year.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CB_Initial_Year.Size = New System.Drawing.Size(60, 28)
        Me.CB_Initial_Year.TabIndex = 10
        '
        'CB_Initial_Day
        '
        Me.CB_Initial_Day.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Day.FormattingEnabled = True
        Me.CB_Initial_Day.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.CB_Initial_Day.Location = New System.Drawing.Point(108, 203)
        Me.CB_Initial_Day.MaxLength = 2
        Me.CB_Initial_Day.Name = "CB_Initial_Day"
        Me.CB_Initial_Day.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CB_Initial_Day.Size = New System.Drawing.Size(42, 28)
        Me.CB_Initial_Day.TabIndex = 12
        '
        'CB_Initial_Month
        '
        Me.CB_Initial_Month.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Month.FormattingEnabled = True
        Me.CB_Initial_Month.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.CB_Initial_Month.Location = New System.Drawing.Point(164, 203)
        Me.CB_Initial_Month.MaxLength = 2
        Me.CB_Initial_Month.Name = "CB_Initial_Month"
        Me.CB_Initial_Month.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CB_Initial_Month.Size = New System.Drawing.Size(39, 28)
        Me.CB_Initial_Month.TabIndex = 11
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(148, 205)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(14, 23)
        Me.Label23.TabIndex = 435
        Me.Label23.Text = "/"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(203, 205)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(14, 23)
        Me.Label24.TabIndex = 438
        Me.Label24.Text = "/"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbBankID
        '
        Me.LbBankID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbBankID.Location = New System.Drawing.Point(13, 265)
        Me.LbBankID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LbBankID.Name = "LbBankID"
        Me.LbBankID.Size = New System.Drawing.Size(89, 24)
        Me.LbBankID.TabIndex = 440
        Me.LbBankID.Text = "שם מוסד"
        Me.LbBankID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LbBankID.Visible = False
        '
        'CBBankID
        '
        Me.CBBankID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBBankID.FormattingEnabled = True
        Me.CBBankID.Location = New System.Drawing.Point(108, 265)
        Me.CBBankID.Margin = New System.Windows.Forms.Padding(4)
        Me.CBBankID.MaxLength = 50
        Me.CBBankID.Name = "CBBankID"
        Me.CBBankID.Size = New System.Drawing.Size(171, 28)
        Me.CBBankID.TabIndex = 21
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label44.Location = New System.Drawing.Point(28, 14)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label44.Size = New System.Drawing.Size(74, 24)
        Me.Label44.TabIndex = 472
        Me.Label44.Text = "שם משפחה:"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(67, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(35, 24)
        Me.Label1.TabIndex = 475
        Me.Label1.Text = "סכום:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Txt_Amount
        '
        Me.Txt_Amount.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_Amount.Location = New System.Drawing.Point(108, 134)
        Me.Txt_Amount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_Amount.MaxLength = 12
        Me.Txt_Amount.Name = "Txt_Amount"
        Me.Txt_Amount.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Amount.Size = New System.Drawing.Size(119, 31)
        Me.Txt_Amount.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 205)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(82, 24)
        Me.Label2.TabIndex = 477
        Me.Label2.Text = "תאריך קבלה"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(42, 237)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(60, 24)
        Me.Label3.TabIndex = 478
        Me.Label3.Text = "הערות:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_Ledger
        '
        Me.CB_Ledger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CB_Ledger.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Ledger.FormattingEnabled = True
        Me.CB_Ledger.Location = New System.Drawing.Point(108, 70)
        Me.CB_Ledger.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_Ledger.MaxLength = 50
        Me.CB_Ledger.Name = "CB_Ledger"
        Me.CB_Ledger.Size = New System.Drawing.Size(171, 28)
        Me.CB_Ledger.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(63, 70)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(39, 24)
        Me.Label5.TabIndex = 482
        Me.Label5.Text = "ספר:"
        '
        'Txt_SN
        '
        Me.Txt_SN.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Txt_SN.Location = New System.Drawing.Point(108, 168)
        Me.Txt_SN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txt_SN.MaxLength = 250
        Me.Txt_SN.Name = "Txt_SN"
        Me.Txt_SN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_SN.Size = New System.Drawing.Size(119, 31)
        Me.Txt_SN.TabIndex = 5
        '
        'Lb_SN
        '
        Me.Lb_SN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_SN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_SN.Location = New System.Drawing.Point(12, 171)
        Me.Lb_SN.Name = "Lb_SN"
        Me.Lb_SN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_SN.Size = New System.Drawing.Size(90, 24)
        Me.Lb_SN.TabIndex = 483
        Me.Lb_SN.Text = "מספר קבלה:"
        Me.Lb_SN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CBDetailAccountFacture
        '
        Me.CBDetailAccountFacture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBDetailAccountFacture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBDetailAccountFacture.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailAccountFacture.FormattingEnabled = True
        Me.CBDetailAccountFacture.Items.AddRange(New Object() {"פנימי", "חיצוני", "מקבלות"})
        Me.CBDetailAccountFacture.Location = New System.Drawing.Point(108, 12)
        Me.CBDetailAccountFacture.Name = "CBDetailAccountFacture"
        Me.CBDetailAccountFacture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccountFacture.Size = New System.Drawing.Size(171, 28)
        Me.CBDetailAccountFacture.TabIndex = 2
        '
        'CB_Disciplinary
        '
        Me.CB_Disciplinary.AutoSize = True
        Me.CB_Disciplinary.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Disciplinary.Location = New System.Drawing.Point(108, 334)
        Me.CB_Disciplinary.Name = "CB_Disciplinary"
        Me.CB_Disciplinary.Size = New System.Drawing.Size(66, 28)
        Me.CB_Disciplinary.TabIndex = 24
        Me.CB_Disciplinary.Text = "ממשמעת"
        Me.CB_Disciplinary.UseVisualStyleBackColor = True
        Me.CB_Disciplinary.Visible = False
        '
        'CB_TreasuryStatus
        '
        Me.CB_TreasuryStatus.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_TreasuryStatus.FormattingEnabled = True
        Me.CB_TreasuryStatus.Location = New System.Drawing.Point(108, 301)
        Me.CB_TreasuryStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_TreasuryStatus.MaxLength = 50
        Me.CB_TreasuryStatus.Name = "CB_TreasuryStatus"
        Me.CB_TreasuryStatus.Size = New System.Drawing.Size(171, 28)
        Me.CB_TreasuryStatus.TabIndex = 22
        '
        'Lb_Status
        '
        Me.Lb_Status.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Status.Location = New System.Drawing.Point(13, 301)
        Me.Lb_Status.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_Status.Name = "Lb_Status"
        Me.Lb_Status.Size = New System.Drawing.Size(89, 24)
        Me.Lb_Status.TabIndex = 488
        Me.Lb_Status.Text = "סטטוס כספת"
        Me.Lb_Status.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lb_Status.Visible = False
        '
        'Lb_Account
        '
        Me.Lb_Account.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Lb_Account.Location = New System.Drawing.Point(287, 301)
        Me.Lb_Account.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_Account.Name = "Lb_Account"
        Me.Lb_Account.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lb_Account.Size = New System.Drawing.Size(165, 24)
        Me.Lb_Account.TabIndex = 489
        Me.Lb_Account.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lb_Account.Visible = False
        '
        'CB_Hired
        '
        Me.CB_Hired.AutoSize = True
        Me.CB_Hired.Location = New System.Drawing.Point(287, 16)
        Me.CB_Hired.Name = "CB_Hired"
        Me.CB_Hired.Size = New System.Drawing.Size(59, 21)
        Me.CB_Hired.TabIndex = 2
        Me.CB_Hired.Text = "אישי"
        Me.CB_Hired.UseVisualStyleBackColor = True
        '
        'CB_Applicant
        '
        Me.CB_Applicant.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Applicant.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CB_Applicant.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CB_Applicant.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Applicant.FormattingEnabled = True
        Me.CB_Applicant.Items.AddRange(New Object() {"פנימי", "חיצוני", "מקבלות"})
        Me.CB_Applicant.Location = New System.Drawing.Point(108, 41)
        Me.CB_Applicant.Name = "CB_Applicant"
        Me.CB_Applicant.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Applicant.Size = New System.Drawing.Size(171, 28)
        Me.CB_Applicant.TabIndex = 490
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(94, 24)
        Me.Label4.TabIndex = 491
        Me.Label4.Text = "שם זיכיון:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_DetalAccount
        '
        Me.CB_DetalAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CB_DetalAccount.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_DetalAccount.FormattingEnabled = True
        Me.CB_DetalAccount.Location = New System.Drawing.Point(108, 99)
        Me.CB_DetalAccount.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_DetalAccount.MaxLength = 50
        Me.CB_DetalAccount.Name = "CB_DetalAccount"
        Me.CB_DetalAccount.Size = New System.Drawing.Size(171, 28)
        Me.CB_DetalAccount.TabIndex = 492
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(35, 99)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(67, 24)
        Me.Label6.TabIndex = 493
        Me.Label6.Text = "שם כרטסת:"
        '
        'LB_Search
        '
        Me.LB_Search.DisplayMember = "BankID"
        Me.LB_Search.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LB_Search.FormattingEnabled = True
        Me.LB_Search.ItemHeight = 20
        Me.LB_Search.Location = New System.Drawing.Point(287, 99)
        Me.LB_Search.Name = "LB_Search"
        Me.LB_Search.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LB_Search.Size = New System.Drawing.Size(168, 84)
        Me.LB_Search.TabIndex = 494
        Me.LB_Search.ValueMember = "NewTreasuryID"
        Me.LB_Search.Visible = False
        '
        'CB_Withdrawal
        '
        Me.CB_Withdrawal.AutoSize = True
        Me.CB_Withdrawal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Withdrawal.Location = New System.Drawing.Point(287, 207)
        Me.CB_Withdrawal.Name = "CB_Withdrawal"
        Me.CB_Withdrawal.Size = New System.Drawing.Size(77, 22)
        Me.CB_Withdrawal.TabIndex = 495
        Me.CB_Withdrawal.Text = "רישום סכום"
        Me.CB_Withdrawal.UseVisualStyleBackColor = True
        Me.CB_Withdrawal.Visible = False
        '
        'CBBankID_
        '
        Me.CBBankID_.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBBankID_.FormattingEnabled = True
        Me.CBBankID_.Location = New System.Drawing.Point(282, 265)
        Me.CBBankID_.Margin = New System.Windows.Forms.Padding(4)
        Me.CBBankID_.MaxLength = 50
        Me.CBBankID_.Name = "CBBankID_"
        Me.CBBankID_.Size = New System.Drawing.Size(171, 28)
        Me.CBBankID_.TabIndex = 496
        Me.CBBankID_.Visible = False
        '
        'CB_Ledger_
        '
        Me.CB_Ledger_.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CB_Ledger_.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Ledger_.FormattingEnabled = True
        Me.CB_Ledger_.Location = New System.Drawing.Point(281, 70)
        Me.CB_Ledger_.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_Ledger_.MaxLength = 50
        Me.CB_Ledger_.Name = "CB_Ledger_"
        Me.CB_Ledger_.Size = New System.Drawing.Size(171, 28)
        Me.CB_Ledger_.TabIndex = 497
        '
        'CB_Prereceived
        '
        Me.CB_Prereceived.AutoSize = True
        Me.CB_Prereceived.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Prereceived.Location = New System.Drawing.Point(287, 207)
        Me.CB_Prereceived.Name = "CB_Prereceived"
        Me.CB_Prereceived.Size = New System.Drawing.Size(102, 22)
        Me.CB_Prereceived.TabIndex = 498
        Me.CB_Prereceived.Text = "מלל מתקבלת"
        Me.CB_Prereceived.UseVisualStyleBackColor = True
        Me.CB_Prereceived.Visible = False
        '
        'CB_Fund
        '
        Me.CB_Fund.AutoSize = True
        Me.CB_Fund.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Fund.Location = New System.Drawing.Point(395, 206)
        Me.CB_Fund.Name = "CB_Fund"
        Me.CB_Fund.Size = New System.Drawing.Size(55, 22)
        Me.CB_Fund.TabIndex = 499
        Me.CB_Fund.Text = "מוכבד"
        Me.CB_Fund.UseVisualStyleBackColor = True
        Me.CB_Fund.Visible = False
        '
        'AddTreasury
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 411)
        Me.Controls.Add(Me.CB_Fund)
        Me.Controls.Add(Me.CB_Ledger_)
        Me.Controls.Add(Me.LB_Search)
        Me.Controls.Add(Me.CBBankID_)
        Me.Controls.Add(Me.CB_Withdrawal)
        Me.Controls.Add(Me.CB_DetalAccount)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CB_Applicant)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CB_Hired)
        Me.Controls.Add(Me.Lb_Account)
        Me.Controls.Add(Me.CB_TreasuryStatus)
        Me.Controls.Add(Me.Lb_Status)
        Me.Controls.Add(Me.CB_Disciplinary)
        Me.Controls.Add(Me.CBDetailAccountFacture)
        Me.Controls.Add(Me.Txt_SN)
        Me.Controls.Add(Me.Lb_SN)
        Me.Controls.Add(Me.CB_Ledger)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CB_Initial_Day)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CB_Initial_Year)
        Me.Controls.Add(Me.CB_Initial_Month)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Txt_Amount)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.CBBankID)
        Me.Controls.Add(Me.Txt_Description)
        Me.Controls.Add(Me.Butt_Save)
        Me.Controls.Add(Me.LbBankID)
        Me.Controls.Add(Me.CB_Prereceived)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddTreasury"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "הוספת כרטסת"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
