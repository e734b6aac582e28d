Namespace RenreNo
Partial Class BalanceSheet
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.Butt_ClearDetail1 = New System.Windows.Forms.Button()
        Me.Butt_ClearDetail2 = New System.Windows.Forms.Button()
        Me.Butt_ClearLedger = New System.Windows.Forms.Button()
        Me.Butt_ClearParentCode = New System.Windows.Forms.Button()
        Me.CB_IAccount = New System.Windows.Forms.CheckBox()
        Me.CBParentParentCode = New SergeUtils.EasyCompletionComboBox()
        Me.Txt_DocDes = New System.Windows.Forms.TextBox()
        Me.CBDetailAccounts2 = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CBParentDetail = New System.Windows.Forms.ComboBox()
        Me.ExportExcellButt = New System.Windows.Forms.Button()
        Me.RefreshButt = New System.Windows.Forms.Button()
        Me.CB_Final_Year = New System.Windows.Forms.ComboBox()
        Me.CB_Final_Day = New System.Windows.Forms.ComboBox()
        Me.CB_Final_Month = New System.Windows.Forms.ComboBox()
        Me.CB_Initial_Day = New System.Windows.Forms.ComboBox()
        Me.CBParentCode = New System.Windows.Forms.ComboBox()
        Me.CBDetailAccounts1 = New System.Windows.Forms.ComboBox()
        Me.CBLedger = New System.Windows.Forms.ComboBox()
        Me.SearchDocButt = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DocumentNumberTxt = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RBArticle = New System.Windows.Forms.RadioButton()
        Me.RBTotalTotally = New System.Windows.Forms.RadioButton()
        Me.RBDetail = New System.Windows.Forms.RadioButton()
        Me.RBTotalBalance = New System.Windows.Forms.RadioButton()
        Me.RBLedger = New System.Windows.Forms.RadioButton()
        Me.CB_Initial_Year = New System.Windows.Forms.ComboBox()
        Me.CB_Initial_Month = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LbDocNum = New System.Windows.Forms.Label()
        Me.RB_ProfitandLoss = New System.Windows.Forms.RadioButton()
        Me.RB_Balance = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Txt_DocNo_F = New System.Windows.Forms.TextBox()
        Me.Txt_DocNo_I = New System.Windows.Forms.TextBox()
        Me.CB_SixCol = New System.Windows.Forms.CheckBox()
        Me.CB_TempAccount = New System.Windows.Forms.CheckBox()
        Me.CB_FAccount = New System.Windows.Forms.CheckBox()
        Me.GB_Detail = New System.Windows.Forms.GroupBox()
        Me.RBDetail2 = New System.Windows.Forms.RadioButton()
        Me.RBDetail1 = New System.Windows.Forms.RadioButton()
        Me.DGVDoc = New System.Windows.Forms.DataGridView()
        Me.Radif_ColDoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecorderIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.IDCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LedgerIDCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentNumberCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReffNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RegDateCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecordDateCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DebitCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreditCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalanceOnlineCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Opening_Debit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Opening_Credit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalanceDebitCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalanceCreditCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DetailAccountIDCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DetailAccountID1Col2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EditCol_Doc = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.PrintButt = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Txt_OpeningCredit = New System.Windows.Forms.TextBox()
        Me.Txt_OpeningDebit = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BalanceCreditTxt = New System.Windows.Forms.TextBox()
        Me.BalanceDebitTxt = New System.Windows.Forms.TextBox()
        Me.TotalDebitTxt = New System.Windows.Forms.TextBox()
        Me.TotalCreditTxt = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Sum = New System.Windows.Forms.TextBox()
        Me.LB_Search = New System.Windows.Forms.ListBox()
        Me.BackDocButt = New System.Windows.Forms.Button()
        Me.Butt_Close = New System.Windows.Forms.Button()
        Me.CB_Manual = New System.Windows.Forms.CheckBox()
        Me.Panel3.SuspendLayout()
        Me.GB_Detail.SuspendLayout()
        CType(Me.DGVDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Butt_ClearDetail1
        '
        Me.Butt_ClearDetail1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ClearDetail1.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.Butt_ClearDetail1.Location = New System.Drawing.Point(786, 39)
        Me.Butt_ClearDetail1.Name = "Butt_ClearDetail1"
        Me.Butt_ClearDetail1.Size = New System.Drawing.Size(14, 25)
        Me.Butt_ClearDetail1.TabIndex = 478
        Me.Butt_ClearDetail1.UseVisualStyleBackColor = True
        '
        'Butt_ClearDetail2
        '
        Me.Butt_ClearDetail2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ClearDetail2.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.Butt_ClearDetail2.Location = New System.Drawing.Point(786, 69)
        Me.Butt_ClearDetail2.Name = "Butt_ClearDetail2"
        Me.Butt_ClearDetail2.Size = New System.Drawing.Size(14, 25)
        Me.Butt_ClearDetail2.TabIndex = 477
        Me.Butt_ClearDetail2.UseVisualStyleBackColor = True
        '
        'Butt_ClearLedger
        '
        Me.Butt_ClearLedger.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ClearLedger.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.Butt_ClearLedger.Location = New System.Drawing.Point(987, 71)
        Me.Butt_ClearLedger.Name = "Butt_ClearLedger"
        Me.Butt_ClearLedger.Size = New System.Drawing.Size(14, 25)
        Me.Butt_ClearLedger.TabIndex = 476
        Me.Butt_ClearLedger.UseVisualStyleBackColor = True
        '
        'Butt_ClearParentCode
        '
        Me.Butt_ClearParentCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ClearParentCode.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.Butt_ClearParentCode.Location = New System.Drawing.Point(987, 39)
        Me.Butt_ClearParentCode.Name = "Butt_ClearParentCode"
        Me.Butt_ClearParentCode.Size = New System.Drawing.Size(14, 30)
        Me.Butt_ClearParentCode.TabIndex = 475
        Me.Butt_ClearParentCode.UseVisualStyleBackColor = True
        '
        'CB_IAccount
        '
        Me.CB_IAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_IAccount.AutoSize = True
        Me.CB_IAccount.Checked = True
        Me.CB_IAccount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_IAccount.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_IAccount.Location = New System.Drawing.Point(303, 10)
        Me.CB_IAccount.Name = "CB_IAccount"
        Me.CB_IAccount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_IAccount.Size = New System.Drawing.Size(60, 24)
        Me.CB_IAccount.TabIndex = 474
        Me.CB_IAccount.Text = "سرفصلی"
        Me.CB_IAccount.UseVisualStyleBackColor = True
        '
        'CBParentParentCode
        '
        Me.CBParentParentCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBParentParentCode.DropDownHeight = 200
        Me.CBParentParentCode.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBParentParentCode.IntegralHeight = False
        Me.CBParentParentCode.Location = New System.Drawing.Point(1001, 7)
        Me.CBParentParentCode.Name = "CBParentParentCode"
        Me.CBParentParentCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBParentParentCode.Size = New System.Drawing.Size(142, 28)
        Me.CBParentParentCode.TabIndex = 440
        '
        'Txt_DocDes
        '
        Me.Txt_DocDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_DocDes.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_DocDes.Location = New System.Drawing.Point(385, 70)
        Me.Txt_DocDes.MaxLength = 10
        Me.Txt_DocDes.Name = "Txt_DocDes"
        Me.Txt_DocDes.Size = New System.Drawing.Size(217, 27)
        Me.Txt_DocDes.TabIndex = 471
        Me.Txt_DocDes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CBDetailAccounts2
        '
        Me.CBDetailAccounts2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBDetailAccounts2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBDetailAccounts2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBDetailAccounts2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBDetailAccounts2.Font = New System.Drawing.Font("A Goodtime", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailAccounts2.FormattingEnabled = True
        Me.CBDetailAccounts2.Location = New System.Drawing.Point(800, 69)
        Me.CBDetailAccounts2.Name = "CBDetailAccounts2"
        Me.CBDetailAccounts2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccounts2.Size = New System.Drawing.Size(136, 26)
        Me.CBDetailAccounts2.TabIndex = 445
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label39.Location = New System.Drawing.Point(936, 72)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label39.Size = New System.Drawing.Size(54, 24)
        Me.Label39.TabIndex = 470
        Me.Label39.Text = "سرفصل2"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CBParentDetail
        '
        Me.CBParentDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBParentDetail.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBParentDetail.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBParentDetail.DropDownHeight = 1
        Me.CBParentDetail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBParentDetail.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBParentDetail.FormattingEnabled = True
        Me.CBParentDetail.IntegralHeight = False
        Me.CBParentDetail.ItemHeight = 20
        Me.CBParentDetail.Location = New System.Drawing.Point(794, 7)
        Me.CBParentDetail.MaxDropDownItems = 1
        Me.CBParentDetail.Name = "CBParentDetail"
        Me.CBParentDetail.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBParentDetail.Size = New System.Drawing.Size(142, 28)
        Me.CBParentDetail.TabIndex = 468
        '
        'ExportExcellButt
        '
        Me.ExportExcellButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExportExcellButt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.ExportExcellButt.Location = New System.Drawing.Point(369, 7)
        Me.ExportExcellButt.Name = "ExportExcellButt"
        Me.ExportExcellButt.Size = New System.Drawing.Size(87, 31)
        Me.ExportExcellButt.TabIndex = 467
        Me.ExportExcellButt.Text = "اکسل"
        Me.ExportExcellButt.UseVisualStyleBackColor = True
        '
        'RefreshButt
        '
        Me.RefreshButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RefreshButt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.RefreshButt.Location = New System.Drawing.Point(519, 7)
        Me.RefreshButt.Name = "RefreshButt"
        Me.RefreshButt.Size = New System.Drawing.Size(38, 31)
        Me.RefreshButt.TabIndex = 465
        Me.RefreshButt.Text = "٭"
        Me.RefreshButt.UseVisualStyleBackColor = True
        '
        'CB_Final_Year
        '
        Me.CB_Final_Year.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Final_Year.Enabled = False
        Me.CB_Final_Year.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Final_Year.FormattingEnabled = True
        Me.CB_Final_Year.Items.AddRange(New Object() {"1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410", "1411", "1412", "1413", "1414"})
        Me.CB_Final_Year.Location = New System.Drawing.Point(604, 36)
        Me.CB_Final_Year.Name = "CB_Final_Year"
        Me.CB_Final_Year.Size = New System.Drawing.Size(60, 28)
        Me.CB_Final_Year.TabIndex = 449
        '
        'CB_Final_Day
        '
        Me.CB_Final_Day.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Final_Day.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Final_Day.FormattingEnabled = True
        Me.CB_Final_Day.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.CB_Final_Day.Location = New System.Drawing.Point(729, 36)
        Me.CB_Final_Day.Name = "CB_Final_Day"
        Me.CB_Final_Day.Size = New System.Drawing.Size(43, 28)
        Me.CB_Final_Day.TabIndex = 451
        '
        'CB_Final_Month
        '
        Me.CB_Final_Month.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Final_Month.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Final_Month.FormattingEnabled = True
        Me.CB_Final_Month.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.CB_Final_Month.Location = New System.Drawing.Point(674, 36)
        Me.CB_Final_Month.Name = "CB_Final_Month"
        Me.CB_Final_Month.Size = New System.Drawing.Size(47, 28)
        Me.CB_Final_Month.TabIndex = 450
        '
        'CB_Initial_Day
        '
        Me.CB_Initial_Day.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Initial_Day.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Day.FormattingEnabled = True
        Me.CB_Initial_Day.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.CB_Initial_Day.Location = New System.Drawing.Point(729, 7)
        Me.CB_Initial_Day.Name = "CB_Initial_Day"
        Me.CB_Initial_Day.Size = New System.Drawing.Size(43, 28)
        Me.CB_Initial_Day.TabIndex = 448
        '
        'CBParentCode
        '
        Me.CBParentCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBParentCode.DropDownHeight = 1
        Me.CBParentCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBParentCode.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBParentCode.IntegralHeight = False
        Me.CBParentCode.Location = New System.Drawing.Point(1001, 39)
        Me.CBParentCode.Name = "CBParentCode"
        Me.CBParentCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBParentCode.Size = New System.Drawing.Size(142, 28)
        Me.CBParentCode.TabIndex = 441
        '
        'CBDetailAccounts1
        '
        Me.CBDetailAccounts1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBDetailAccounts1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBDetailAccounts1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBDetailAccounts1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBDetailAccounts1.Font = New System.Drawing.Font("A Goodtime", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailAccounts1.FormattingEnabled = True
        Me.CBDetailAccounts1.ItemHeight = 18
        Me.CBDetailAccounts1.Location = New System.Drawing.Point(800, 38)
        Me.CBDetailAccounts1.Name = "CBDetailAccounts1"
        Me.CBDetailAccounts1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccounts1.Size = New System.Drawing.Size(136, 26)
        Me.CBDetailAccounts1.TabIndex = 443
        '
        'CBLedger
        '
        Me.CBLedger.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBLedger.DropDownHeight = 1
        Me.CBLedger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBLedger.Font = New System.Drawing.Font("A Goodtime", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBLedger.FormattingEnabled = True
        Me.CBLedger.IntegralHeight = False
        Me.CBLedger.Location = New System.Drawing.Point(1001, 71)
        Me.CBLedger.Name = "CBLedger"
        Me.CBLedger.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBLedger.Size = New System.Drawing.Size(142, 26)
        Me.CBLedger.TabIndex = 442
        '
        'SearchDocButt
        '
        Me.SearchDocButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchDocButt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.SearchDocButt.Location = New System.Drawing.Point(461, 7)
        Me.SearchDocButt.Name = "SearchDocButt"
        Me.SearchDocButt.Size = New System.Drawing.Size(55, 31)
        Me.SearchDocButt.TabIndex = 444
        Me.SearchDocButt.Text = "جستجو"
        Me.SearchDocButt.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(769, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(19, 24)
        Me.Label5.TabIndex = 453
        Me.Label5.Text = "("
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(769, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(19, 24)
        Me.Label3.TabIndex = 452
        Me.Label3.Text = "("
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DocumentNumberTxt
        '
        Me.DocumentNumberTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DocumentNumberTxt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.DocumentNumberTxt.Location = New System.Drawing.Point(606, 65)
        Me.DocumentNumberTxt.MaxLength = 10
        Me.DocumentNumberTxt.Name = "DocumentNumberTxt"
        Me.DocumentNumberTxt.Size = New System.Drawing.Size(112, 31)
        Me.DocumentNumberTxt.TabIndex = 439
        Me.DocumentNumberTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label36.Location = New System.Drawing.Point(936, 41)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label36.Size = New System.Drawing.Size(54, 24)
        Me.Label36.TabIndex = 464
        Me.Label36.Text = "سرفصل1"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label35.Location = New System.Drawing.Point(1144, 42)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label35.Size = New System.Drawing.Size(29, 24)
        Me.Label35.TabIndex = 462
        Me.Label35.Text = "کل"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(1143, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label10.Size = New System.Drawing.Size(35, 24)
        Me.Label10.TabIndex = 461
        Me.Label10.Text = "کدکل"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label37.Location = New System.Drawing.Point(1144, 73)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label37.Size = New System.Drawing.Size(76, 24)
        Me.Label37.TabIndex = 463
        Me.Label37.Text = "سرفصل کل"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.RBArticle)
        Me.Panel3.Controls.Add(Me.RBTotalTotally)
        Me.Panel3.Controls.Add(Me.RBDetail)
        Me.Panel3.Controls.Add(Me.RBTotalBalance)
        Me.Panel3.Controls.Add(Me.RBLedger)
        Me.Panel3.Font = New System.Drawing.Font("A Goodtime", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Panel3.Location = New System.Drawing.Point(240, 38)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(319, 32)
        Me.Panel3.TabIndex = 466
        '
        'RBArticle
        '
        Me.RBArticle.AutoSize = True
        Me.RBArticle.Location = New System.Drawing.Point(1, 2)
        Me.RBArticle.Name = "RBArticle"
        Me.RBArticle.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBArticle.Size = New System.Drawing.Size(94, 27)
        Me.RBArticle.TabIndex = 415
        Me.RBArticle.TabStop = True
        Me.RBArticle.Text = "تک ماده‌ای"
        Me.RBArticle.UseVisualStyleBackColor = True
        '
        'RBTotalTotally
        '
        Me.RBTotalTotally.AutoSize = True
        Me.RBTotalTotally.Location = New System.Drawing.Point(257, 2)
        Me.RBTotalTotally.Name = "RBTotalTotally"
        Me.RBTotalTotally.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBTotalTotally.Size = New System.Drawing.Size(50, 27)
        Me.RBTotalTotally.TabIndex = 411
        Me.RBTotalTotally.TabStop = True
        Me.RBTotalTotally.Text = "کل"
        Me.RBTotalTotally.UseVisualStyleBackColor = True
        '
        'RBDetail
        '
        Me.RBDetail.AutoSize = True
        Me.RBDetail.Location = New System.Drawing.Point(95, 2)
        Me.RBDetail.Name = "RBDetail"
        Me.RBDetail.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBDetail.Size = New System.Drawing.Size(59, 27)
        Me.RBDetail.TabIndex = 414
        Me.RBDetail.TabStop = True
        Me.RBDetail.Text = "معین"
        Me.RBDetail.UseVisualStyleBackColor = True
        '
        'RBTotalBalance
        '
        Me.RBTotalBalance.AutoSize = True
        Me.RBTotalBalance.Location = New System.Drawing.Point(210, 2)
        Me.RBTotalBalance.Name = "RBTotalBalance"
        Me.RBTotalBalance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBTotalBalance.Size = New System.Drawing.Size(43, 27)
        Me.RBTotalBalance.TabIndex = 412
        Me.RBTotalBalance.TabStop = True
        Me.RBTotalBalance.Text = "کدک"
        Me.RBTotalBalance.UseVisualStyleBackColor = True
        '
        'RBLedger
        '
        Me.RBLedger.AutoSize = True
        Me.RBLedger.Location = New System.Drawing.Point(155, 2)
        Me.RBLedger.Name = "RBLedger"
        Me.RBLedger.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBLedger.Size = New System.Drawing.Size(52, 27)
        Me.RBLedger.TabIndex = 413
        Me.RBLedger.TabStop = True
        Me.RBLedger.Text = "کدل"
        Me.RBLedger.UseVisualStyleBackColor = True
        '
        'CB_Initial_Year
        '
        Me.CB_Initial_Year.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Initial_Year.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Year.FormattingEnabled = True
        Me.CB_Initial_Year.Items.AddRange(New Object() {"1401", "1402", "1403", "1404", "1405", "1406", "1407", "1408", "1409", "1410", "1411", "1412", "1413", "1414"})
        Me.CB_Initial_Year.Location = New System.Drawing.Point(604, 7)
        Me.CB_Initial_Year.Name = "CB_Initial_Year"
        Me.CB_Initial_Year.Size = New System.Drawing.Size(60, 28)
        Me.CB_Initial_Year.TabIndex = 446
        '
        'CB_Initial_Month
        '
        Me.CB_Initial_Month.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Initial_Month.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Month.FormattingEnabled = True
        Me.CB_Initial_Month.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.CB_Initial_Month.Location = New System.Drawing.Point(674, 7)
        Me.CB_Initial_Month.Name = "CB_Initial_Month"
        Me.CB_Initial_Month.Size = New System.Drawing.Size(47, 28)
        Me.CB_Initial_Month.TabIndex = 447
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(663, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label11.Size = New System.Drawing.Size(14, 23)
        Me.Label11.TabIndex = 456
        Me.Label11.Text = "/"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(719, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(14, 23)
        Me.Label6.TabIndex = 454
        Me.Label6.Text = "/"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(719, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(14, 23)
        Me.Label7.TabIndex = 455
        Me.Label7.Text = "/"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(663, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label12.Size = New System.Drawing.Size(14, 23)
        Me.Label12.TabIndex = 457
        Me.Label12.Text = "/"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbDocNum
        '
        Me.LbDocNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbDocNum.AutoSize = True
        Me.LbDocNum.BackColor = System.Drawing.Color.Transparent
        Me.LbDocNum.Font = New System.Drawing.Font("A Goodtime", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbDocNum.ForeColor = System.Drawing.Color.Black
        Me.LbDocNum.Location = New System.Drawing.Point(719, 67)
        Me.LbDocNum.Name = "LbDocNum"
        Me.LbDocNum.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbDocNum.Size = New System.Drawing.Size(65, 23)
        Me.LbDocNum.TabIndex = 458
        Me.LbDocNum.Text = "سند شماره"
        Me.LbDocNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RB_ProfitandLoss
        '
        Me.RB_ProfitandLoss.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RB_ProfitandLoss.AutoSize = True
        Me.RB_ProfitandLoss.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RB_ProfitandLoss.Location = New System.Drawing.Point(1151, 6)
        Me.RB_ProfitandLoss.Name = "RB_ProfitandLoss"
        Me.RB_ProfitandLoss.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RB_ProfitandLoss.Size = New System.Drawing.Size(65, 24)
        Me.RB_ProfitandLoss.TabIndex = 460
        Me.RB_ProfitandLoss.TabStop = True
        Me.RB_ProfitandLoss.Text = "Profit&Loss"
        Me.RB_ProfitandLoss.UseVisualStyleBackColor = True
        Me.RB_ProfitandLoss.Visible = False
        '
        'RB_Balance
        '
        Me.RB_Balance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RB_Balance.AutoSize = True
        Me.RB_Balance.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RB_Balance.Location = New System.Drawing.Point(1161, 31)
        Me.RB_Balance.Name = "RB_Balance"
        Me.RB_Balance.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RB_Balance.Size = New System.Drawing.Size(55, 24)
        Me.RB_Balance.TabIndex = 459
        Me.RB_Balance.TabStop = True
        Me.RB_Balance.Text = "Balance"
        Me.RB_Balance.UseVisualStyleBackColor = True
        Me.RB_Balance.Visible = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label19.Location = New System.Drawing.Point(937, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label19.Size = New System.Drawing.Size(60, 24)
        Me.Label19.TabIndex = 469
        Me.Label19.Text = "کدل/معین"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Txt_DocNo_F
        '
        Me.Txt_DocNo_F.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_DocNo_F.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_DocNo_F.Location = New System.Drawing.Point(562, 36)
        Me.Txt_DocNo_F.MaxLength = 10
        Me.Txt_DocNo_F.Name = "Txt_DocNo_F"
        Me.Txt_DocNo_F.Size = New System.Drawing.Size(41, 27)
        Me.Txt_DocNo_F.TabIndex = 473
        Me.Txt_DocNo_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_DocNo_I
        '
        Me.Txt_DocNo_I.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_DocNo_I.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_DocNo_I.Location = New System.Drawing.Point(562, 7)
        Me.Txt_DocNo_I.MaxLength = 10
        Me.Txt_DocNo_I.Name = "Txt_DocNo_I"
        Me.Txt_DocNo_I.Size = New System.Drawing.Size(41, 27)
        Me.Txt_DocNo_I.TabIndex = 472
        Me.Txt_DocNo_I.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CB_SixCol
        '
        Me.CB_SixCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_SixCol.AutoSize = True
        Me.CB_SixCol.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_SixCol.Location = New System.Drawing.Point(179, 39)
        Me.CB_SixCol.Name = "CB_SixCol"
        Me.CB_SixCol.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_SixCol.Size = New System.Drawing.Size(57, 24)
        Me.CB_SixCol.TabIndex = 483
        Me.CB_SixCol.Text = "6ستونی"
        Me.CB_SixCol.UseVisualStyleBackColor = True
        '
        'CB_TempAccount
        '
        Me.CB_TempAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_TempAccount.AutoSize = True
        Me.CB_TempAccount.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_TempAccount.Location = New System.Drawing.Point(247, 9)
        Me.CB_TempAccount.Name = "CB_TempAccount"
        Me.CB_TempAccount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_TempAccount.Size = New System.Drawing.Size(50, 24)
        Me.CB_TempAccount.TabIndex = 482
        Me.CB_TempAccount.Text = "موقت"
        Me.CB_TempAccount.UseVisualStyleBackColor = True
        '
        'CB_FAccount
        '
        Me.CB_FAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_FAccount.AutoSize = True
        Me.CB_FAccount.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_FAccount.Location = New System.Drawing.Point(175, 9)
        Me.CB_FAccount.Name = "CB_FAccount"
        Me.CB_FAccount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_FAccount.Size = New System.Drawing.Size(61, 24)
        Me.CB_FAccount.TabIndex = 481
        Me.CB_FAccount.Text = "افتتاحی"
        Me.CB_FAccount.UseVisualStyleBackColor = True
        '
        'GB_Detail
        '
        Me.GB_Detail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB_Detail.Controls.Add(Me.RBDetail2)
        Me.GB_Detail.Controls.Add(Me.RBDetail1)
        Me.GB_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GB_Detail.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.GB_Detail.Location = New System.Drawing.Point(237, 52)
        Me.GB_Detail.Name = "GB_Detail"
        Me.GB_Detail.Size = New System.Drawing.Size(155, 44)
        Me.GB_Detail.TabIndex = 480
        Me.GB_Detail.TabStop = False
        '
        'RBDetail2
        '
        Me.RBDetail2.AutoSize = True
        Me.RBDetail2.Location = New System.Drawing.Point(4, 17)
        Me.RBDetail2.Name = "RBDetail2"
        Me.RBDetail2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBDetail2.Size = New System.Drawing.Size(69, 28)
        Me.RBDetail2.TabIndex = 427
        Me.RBDetail2.Text = "معین2"
        Me.RBDetail2.UseVisualStyleBackColor = True
        '
        'RBDetail1
        '
        Me.RBDetail1.AutoSize = True
        Me.RBDetail1.Checked = True
        Me.RBDetail1.Location = New System.Drawing.Point(74, 17)
        Me.RBDetail1.Name = "RBDetail1"
        Me.RBDetail1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBDetail1.Size = New System.Drawing.Size(69, 28)
        Me.RBDetail1.TabIndex = 416
        Me.RBDetail1.TabStop = True
        Me.RBDetail1.Text = "معین1"
        Me.RBDetail1.UseVisualStyleBackColor = True
        '
        'DGVDoc
        '
        Me.DGVDoc.AllowUserToAddRows = False
        Me.DGVDoc.AllowUserToDeleteRows = False
        Me.DGVDoc.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGVDoc.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVDoc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVDoc.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGVDoc.BackgroundColor = System.Drawing.Color.White
        Me.DGVDoc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVDoc.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVDoc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGVDoc.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle2.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVDoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVDoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Radif_ColDoc, Me.RecorderIDCol, Me.IDCol2, Me.LedgerIDCol2, Me.TopicCol2, Me.DocumentNumberCol2, Me.ReffNumberCol, Me.RegDateCol2, Me.RecordDateCol2, Me.DescriptionCol2, Me.DebitCol2, Me.CreditCol2, Me.BalanceOnlineCol, Me.Col_Opening_Debit, Me.Col_Opening_Credit, Me.BalanceDebitCol, Me.BalanceCreditCol, Me.DetailAccountIDCol2, Me.DetailAccountID1Col2, Me.EditCol_Doc})
        Me.DGVDoc.EnableHeadersVisualStyles = False
        Me.DGVDoc.Location = New System.Drawing.Point(12, 102)
        Me.DGVDoc.Name = "DGVDoc"
        Me.DGVDoc.ReadOnly = True
        Me.DGVDoc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVDoc.RowHeadersVisible = False
        Me.DGVDoc.RowTemplate.Height = 30
        Me.DGVDoc.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVDoc.Size = New System.Drawing.Size(1204, 482)
        Me.DGVDoc.TabIndex = 484
        '
        'Radif_ColDoc
        '
        Me.Radif_ColDoc.DataPropertyName = "RadifCol"
        Me.Radif_ColDoc.HeaderText = "ردیف"
        Me.Radif_ColDoc.Name = "Radif_ColDoc"
        Me.Radif_ColDoc.ReadOnly = True
        Me.Radif_ColDoc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Radif_ColDoc.Width = 40
        '
        'RecorderIDCol
        '
        Me.RecorderIDCol.DataPropertyName = "RecorderNameCol"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("A Goodtime", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RecorderIDCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.RecorderIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.RecorderIDCol.HeaderText = "کاربر"
        Me.RecorderIDCol.Name = "RecorderIDCol"
        Me.RecorderIDCol.ReadOnly = True
        Me.RecorderIDCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RecorderIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.RecorderIDCol.Width = 80
        '
        'IDCol2
        '
        Me.IDCol2.DataPropertyName = "ID"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.IDCol2.DefaultCellStyle = DataGridViewCellStyle4
        Me.IDCol2.HeaderText = "کدرهگیری"
        Me.IDCol2.Name = "IDCol2"
        Me.IDCol2.ReadOnly = True
        Me.IDCol2.Visible = False
        Me.IDCol2.Width = 40
        '
        'LedgerIDCol2
        '
        Me.LedgerIDCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.LedgerIDCol2.DataPropertyName = "LedgerID"
        Me.LedgerIDCol2.HeaderText = "کدرهگیری"
        Me.LedgerIDCol2.MinimumWidth = 2
        Me.LedgerIDCol2.Name = "LedgerIDCol2"
        Me.LedgerIDCol2.ReadOnly = True
        Me.LedgerIDCol2.Width = 2
        '
        'TopicCol2
        '
        Me.TopicCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TopicCol2.DataPropertyName = "TopicCol"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("A Goodtime", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TopicCol2.DefaultCellStyle = DataGridViewCellStyle5
        Me.TopicCol2.HeaderText = "شرح سند"
        Me.TopicCol2.MinimumWidth = 100
        Me.TopicCol2.Name = "TopicCol2"
        Me.TopicCol2.ReadOnly = True
        Me.TopicCol2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DocumentNumberCol2
        '
        Me.DocumentNumberCol2.DataPropertyName = "DocumentNumber"
        Me.DocumentNumberCol2.HeaderText = "شماره سند"
        Me.DocumentNumberCol2.Name = "DocumentNumberCol2"
        Me.DocumentNumberCol2.ReadOnly = True
        Me.DocumentNumberCol2.Width = 50
        '
        'ReffNumberCol
        '
        Me.ReffNumberCol.DataPropertyName = "ReffNumber"
        Me.ReffNumberCol.HeaderText = "شماره مرجع"
        Me.ReffNumberCol.Name = "ReffNumberCol"
        Me.ReffNumberCol.ReadOnly = True
        Me.ReffNumberCol.Width = 50
        '
        'RegDateCol2
        '
        Me.RegDateCol2.DataPropertyName = "MyDate"
        DataGridViewCellStyle6.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle6.Format = "yyyy/MM/dd"
        Me.RegDateCol2.DefaultCellStyle = DataGridViewCellStyle6
        Me.RegDateCol2.HeaderText = "تاریخ سند"
        Me.RegDateCol2.Name = "RegDateCol2"
        Me.RegDateCol2.ReadOnly = True
        Me.RegDateCol2.Width = 80
        '
        'RecordDateCol2
        '
        Me.RecordDateCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.RecordDateCol2.DataPropertyName = "SysDate"
        DataGridViewCellStyle7.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.RecordDateCol2.DefaultCellStyle = DataGridViewCellStyle7
        Me.RecordDateCol2.HeaderText = "ساعت ثبت"
        Me.RecordDateCol2.Name = "RecordDateCol2"
        Me.RecordDateCol2.ReadOnly = True
        Me.RecordDateCol2.Visible = False
        '
        'DescriptionCol2
        '
        Me.DescriptionCol2.DataPropertyName = "DescriptionCol"
        DataGridViewCellStyle8.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DescriptionCol2.DefaultCellStyle = DataGridViewCellStyle8
        Me.DescriptionCol2.HeaderText = "توضیحات"
        Me.DescriptionCol2.MaxInputLength = 250
        Me.DescriptionCol2.Name = "DescriptionCol2"
        Me.DescriptionCol2.ReadOnly = True
        Me.DescriptionCol2.Width = 190
        '
        'DebitCol2
        '
        Me.DebitCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DebitCol2.DataPropertyName = "Debit"
        DataGridViewCellStyle9.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle9.Format = "N0"
        Me.DebitCol2.DefaultCellStyle = DataGridViewCellStyle9
        Me.DebitCol2.HeaderText = "بدهکار"
        Me.DebitCol2.Name = "DebitCol2"
        Me.DebitCol2.ReadOnly = True
        Me.DebitCol2.Width = 66
        '
        'CreditCol2
        '
        Me.CreditCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CreditCol2.DataPropertyName = "Credit"
        DataGridViewCellStyle10.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        DataGridViewCellStyle10.Format = "N0"
        Me.CreditCol2.DefaultCellStyle = DataGridViewCellStyle10
        Me.CreditCol2.HeaderText = "بستانکار"
        Me.CreditCol2.Name = "CreditCol2"
        Me.CreditCol2.ReadOnly = True
        Me.CreditCol2.Width = 73
        '
        'BalanceOnlineCol
        '
        Me.BalanceOnlineCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BalanceOnlineCol.DataPropertyName = "Balance"
        DataGridViewCellStyle11.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        DataGridViewCellStyle11.Format = "N0"
        Me.BalanceOnlineCol.DefaultCellStyle = DataGridViewCellStyle11
        Me.BalanceOnlineCol.HeaderText = "مانده تفضیلی"
        Me.BalanceOnlineCol.Name = "BalanceOnlineCol"
        Me.BalanceOnlineCol.ReadOnly = True
        Me.BalanceOnlineCol.Width = 90
        '
        'Col_Opening_Debit
        '
        Me.Col_Opening_Debit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Opening_Debit.DataPropertyName = "Col_Opening_Debit"
        DataGridViewCellStyle12.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        DataGridViewCellStyle12.Format = "N0"
        Me.Col_Opening_Debit.DefaultCellStyle = DataGridViewCellStyle12
        Me.Col_Opening_Debit.HeaderText = "بدهکار افتتاحی"
        Me.Col_Opening_Debit.MinimumWidth = 2
        Me.Col_Opening_Debit.Name = "Col_Opening_Debit"
        Me.Col_Opening_Debit.ReadOnly = True
        Me.Col_Opening_Debit.Visible = False
        '
        'Col_Opening_Credit
        '
        Me.Col_Opening_Credit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Opening_Credit.DataPropertyName = "Col_Opening_Credit"
        DataGridViewCellStyle13.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        DataGridViewCellStyle13.Format = "N0"
        Me.Col_Opening_Credit.DefaultCellStyle = DataGridViewCellStyle13
        Me.Col_Opening_Credit.HeaderText = "بستانکار افتتاحی"
        Me.Col_Opening_Credit.MinimumWidth = 2
        Me.Col_Opening_Credit.Name = "Col_Opening_Credit"
        Me.Col_Opening_Credit.ReadOnly = True
        Me.Col_Opening_Credit.Visible = False
        '
        'BalanceDebitCol
        '
        Me.BalanceDebitCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BalanceDebitCol.DataPropertyName = "BalanceDebit"
        DataGridViewCellStyle14.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        DataGridViewCellStyle14.Format = "N0"
        Me.BalanceDebitCol.DefaultCellStyle = DataGridViewCellStyle14
        Me.BalanceDebitCol.HeaderText = "مانده"
        Me.BalanceDebitCol.Name = "BalanceDebitCol"
        Me.BalanceDebitCol.ReadOnly = True
        Me.BalanceDebitCol.Width = 73
        '
        'BalanceCreditCol
        '
        Me.BalanceCreditCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BalanceCreditCol.DataPropertyName = "BalanceCredit"
        DataGridViewCellStyle15.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        DataGridViewCellStyle15.Format = "N0"
        Me.BalanceCreditCol.DefaultCellStyle = DataGridViewCellStyle15
        Me.BalanceCreditCol.HeaderText = "مانده"
        Me.BalanceCreditCol.Name = "BalanceCreditCol"
        Me.BalanceCreditCol.ReadOnly = True
        Me.BalanceCreditCol.Width = 80
        '
        'DetailAccountIDCol2
        '
        Me.DetailAccountIDCol2.DataPropertyName = "ParentCol"
        DataGridViewCellStyle16.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DetailAccountIDCol2.DefaultCellStyle = DataGridViewCellStyle16
        Me.DetailAccountIDCol2.HeaderText = "معین1"
        Me.DetailAccountIDCol2.Name = "DetailAccountIDCol2"
        Me.DetailAccountIDCol2.ReadOnly = True
        Me.DetailAccountIDCol2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DetailAccountIDCol2.Width = 80
        '
        'DetailAccountID1Col2
        '
        Me.DetailAccountID1Col2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DetailAccountID1Col2.DataPropertyName = "Parent1Col"
        DataGridViewCellStyle17.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DetailAccountID1Col2.DefaultCellStyle = DataGridViewCellStyle17
        Me.DetailAccountID1Col2.HeaderText = "معین2"
        Me.DetailAccountID1Col2.MinimumWidth = 2
        Me.DetailAccountID1Col2.Name = "DetailAccountID1Col2"
        Me.DetailAccountID1Col2.ReadOnly = True
        Me.DetailAccountID1Col2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DetailAccountID1Col2.Width = 2
        '
        'EditCol_Doc
        '
        Me.EditCol_Doc.DataPropertyName = "ToolTip"
        Me.EditCol_Doc.HeaderText = "نمایش"
        Me.EditCol_Doc.Name = "EditCol_Doc"
        Me.EditCol_Doc.ReadOnly = True
        Me.EditCol_Doc.Text = "نمایش"
        Me.EditCol_Doc.ToolTipText = "نمایش"
        Me.EditCol_Doc.UseColumnTextForButtonValue = True
        Me.EditCol_Doc.Width = 50
        '
        'PrintButt
        '
        Me.PrintButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintButt.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PrintButt.Location = New System.Drawing.Point(335, 36)
        Me.PrintButt.Name = "PrintButt"
        Me.PrintButt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PrintButt.Size = New System.Drawing.Size(116, 30)
        Me.PrintButt.TabIndex = 486
        Me.PrintButt.Text = "نمایش/چاپ"
        Me.PrintButt.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Txt_OpeningCredit)
        Me.Panel1.Controls.Add(Me.Txt_OpeningDebit)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.BalanceCreditTxt)
        Me.Panel1.Controls.Add(Me.BalanceDebitTxt)
        Me.Panel1.Controls.Add(Me.PrintButt)
        Me.Panel1.Controls.Add(Me.TotalDebitTxt)
        Me.Panel1.Controls.Add(Me.TotalCreditTxt)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Txt_Sum)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 590)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel1.Size = New System.Drawing.Size(1228, 71)
        Me.Panel1.TabIndex = 485
        '
        'Txt_OpeningCredit
        '
        Me.Txt_OpeningCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OpeningCredit.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.Txt_OpeningCredit.Location = New System.Drawing.Point(461, 35)
        Me.Txt_OpeningCredit.Name = "Txt_OpeningCredit"
        Me.Txt_OpeningCredit.ReadOnly = True
        Me.Txt_OpeningCredit.Size = New System.Drawing.Size(136, 31)
        Me.Txt_OpeningCredit.TabIndex = 489
        Me.Txt_OpeningCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_OpeningDebit
        '
        Me.Txt_OpeningDebit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_OpeningDebit.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.Txt_OpeningDebit.Location = New System.Drawing.Point(461, 3)
        Me.Txt_OpeningDebit.Name = "Txt_OpeningDebit"
        Me.Txt_OpeningDebit.ReadOnly = True
        Me.Txt_OpeningDebit.Size = New System.Drawing.Size(136, 31)
        Me.Txt_OpeningDebit.TabIndex = 487
        Me.Txt_OpeningDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(597, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(87, 24)
        Me.Label8.TabIndex = 490
        Me.Label8.Text = "جمع بستانکار"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(597, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(80, 24)
        Me.Label9.TabIndex = 488
        Me.Label9.Text = "جمع بدهکار"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BalanceCreditTxt
        '
        Me.BalanceCreditTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BalanceCreditTxt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.BalanceCreditTxt.Location = New System.Drawing.Point(700, 35)
        Me.BalanceCreditTxt.Name = "BalanceCreditTxt"
        Me.BalanceCreditTxt.ReadOnly = True
        Me.BalanceCreditTxt.Size = New System.Drawing.Size(136, 31)
        Me.BalanceCreditTxt.TabIndex = 376
        Me.BalanceCreditTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BalanceDebitTxt
        '
        Me.BalanceDebitTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BalanceDebitTxt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.BalanceDebitTxt.Location = New System.Drawing.Point(700, 3)
        Me.BalanceDebitTxt.Name = "BalanceDebitTxt"
        Me.BalanceDebitTxt.ReadOnly = True
        Me.BalanceDebitTxt.Size = New System.Drawing.Size(136, 31)
        Me.BalanceDebitTxt.TabIndex = 374
        Me.BalanceDebitTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TotalDebitTxt
        '
        Me.TotalDebitTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalDebitTxt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.TotalDebitTxt.Location = New System.Drawing.Point(916, 3)
        Me.TotalDebitTxt.Name = "TotalDebitTxt"
        Me.TotalDebitTxt.ReadOnly = True
        Me.TotalDebitTxt.Size = New System.Drawing.Size(136, 31)
        Me.TotalDebitTxt.TabIndex = 369
        Me.TotalDebitTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TotalCreditTxt
        '
        Me.TotalCreditTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalCreditTxt.Font = New System.Drawing.Font("A Goodtime", 12.0!)
        Me.TotalCreditTxt.Location = New System.Drawing.Point(916, 37)
        Me.TotalCreditTxt.Name = "TotalCreditTxt"
        Me.TotalCreditTxt.ReadOnly = True
        Me.TotalCreditTxt.Size = New System.Drawing.Size(136, 31)
        Me.TotalCreditTxt.TabIndex = 372
        Me.TotalCreditTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(836, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label14.Size = New System.Drawing.Size(69, 24)
        Me.Label14.TabIndex = 377
        Me.Label14.Text = "مانده بس"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(836, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(62, 24)
        Me.Label4.TabIndex = 375
        Me.Label4.Text = "مانده بد"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1053, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(53, 24)
        Me.Label1.TabIndex = 370
        Me.Label1.Text = "مانده :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("A Goodtime", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(1052, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(62, 24)
        Me.Label2.TabIndex = 373
        Me.Label2.Text = "مانده :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Txt_Sum
        '
        Me.Txt_Sum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Sum.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Sum.Location = New System.Drawing.Point(335, 6)
        Me.Txt_Sum.Name = "Txt_Sum"
        Me.Txt_Sum.ReadOnly = True
        Me.Txt_Sum.Size = New System.Drawing.Size(116, 27)
        Me.Txt_Sum.TabIndex = 429
        Me.Txt_Sum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Txt_Sum.Visible = False
        '
        'LB_Search
        '
        Me.LB_Search.DisplayMember = "TopicCol"
        Me.LB_Search.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LB_Search.FormattingEnabled = True
        Me.LB_Search.ItemHeight = 20
        Me.LB_Search.Location = New System.Drawing.Point(530, 268)
        Me.LB_Search.Name = "LB_Search"
        Me.LB_Search.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LB_Search.Size = New System.Drawing.Size(168, 124)
        Me.LB_Search.TabIndex = 487
        Me.LB_Search.ValueMember = "ID"
        Me.LB_Search.Visible = False
        '
        'BackDocButt
        '
        Me.BackDocButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackDocButt.BackColor = System.Drawing.Color.Transparent
        Me.BackDocButt.BackgroundImage = Global.My.Resources.Resources.back_off
        Me.BackDocButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BackDocButt.FlatAppearance.BorderSize = 0
        Me.BackDocButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BackDocButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BackDocButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackDocButt.Font = New System.Drawing.Font("A Goodtime", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.BackDocButt.ForeColor = System.Drawing.Color.Black
        Me.BackDocButt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BackDocButt.Location = New System.Drawing.Point(109, 10)
        Me.BackDocButt.Name = "BackDocButt"
        Me.BackDocButt.Size = New System.Drawing.Size(65, 56)
        Me.BackDocButt.TabIndex = 479
        Me.BackDocButt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BackDocButt.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.BackDocButt.UseMnemonic = False
        Me.BackDocButt.UseVisualStyleBackColor = False
        '
        'Butt_Close
        '
        Me.Butt_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_Close.BackColor = System.Drawing.Color.Transparent
        Me.Butt_Close.BackgroundImage = Global.My.Resources.Resources.basket_del
        Me.Butt_Close.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Butt_Close.FlatAppearance.BorderSize = 0
        Me.Butt_Close.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Butt_Close.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Butt_Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_Close.Font = New System.Drawing.Font("A Goodtime", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Close.ForeColor = System.Drawing.Color.Black
        Me.Butt_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_Close.Location = New System.Drawing.Point(27, 9)
        Me.Butt_Close.Name = "Butt_Close"
        Me.Butt_Close.Size = New System.Drawing.Size(65, 56)
        Me.Butt_Close.TabIndex = 488
        Me.Butt_Close.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Butt_Close.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Butt_Close.UseMnemonic = False
        Me.Butt_Close.UseVisualStyleBackColor = False
        '
        'CB_Manual
        '
        Me.CB_Manual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_Manual.AutoSize = True
        Me.CB_Manual.Font = New System.Drawing.Font("A Goodtime", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Manual.Location = New System.Drawing.Point(184, 70)
        Me.CB_Manual.Name = "CB_Manual"
        Me.CB_Manual.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Manual.Size = New System.Drawing.Size(52, 24)
        Me.CB_Manual.TabIndex = 489
        Me.CB_Manual.Text = "اصلاحی"
        Me.CB_Manual.UseVisualStyleBackColor = True
        '
        'BalanceSheet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.ClientSize = New System.Drawing.Size(1228, 661)
        Me.ControlBox = False
        Me.Controls.Add(Me.LB_Search)
        Me.Controls.Add(Me.CB_Manual)
        Me.Controls.Add(Me.Butt_Close)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DGVDoc)
        Me.Controls.Add(Me.CB_SixCol)
        Me.Controls.Add(Me.CB_TempAccount)
        Me.Controls.Add(Me.CB_FAccount)
        Me.Controls.Add(Me.BackDocButt)
        Me.Controls.Add(Me.Butt_ClearDetail1)
        Me.Controls.Add(Me.Butt_ClearDetail2)
        Me.Controls.Add(Me.Butt_ClearLedger)
        Me.Controls.Add(Me.Butt_ClearParentCode)
        Me.Controls.Add(Me.CB_IAccount)
        Me.Controls.Add(Me.CBParentParentCode)
        Me.Controls.Add(Me.Txt_DocDes)
        Me.Controls.Add(Me.CBDetailAccounts2)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.CBParentDetail)
        Me.Controls.Add(Me.ExportExcellButt)
        Me.Controls.Add(Me.RefreshButt)
        Me.Controls.Add(Me.CB_Final_Year)
        Me.Controls.Add(Me.CB_Final_Day)
        Me.Controls.Add(Me.CB_Final_Month)
        Me.Controls.Add(Me.CB_Initial_Day)
        Me.Controls.Add(Me.CBParentCode)
        Me.Controls.Add(Me.CBDetailAccounts1)
        Me.Controls.Add(Me.CBLedger)
        Me.Controls.Add(Me.SearchDocButt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DocumentNumberTxt)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.CB_Initial_Year)
        Me.Controls.Add(Me.CB_Initial_Month)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.LbDocNum)
        Me.Controls.Add(Me.RB_ProfitandLoss)
        Me.Controls.Add(Me.RB_Balance)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Txt_DocNo_F)
        Me.Controls.Add(Me.Txt_DocNo_I)
        Me.Controls.Add(Me.GB_Detail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BalanceSheet"
        Me.Text = "BalanceSheet"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GB_Detail.ResumeLayout(False)
        Me.GB_Detail.PerformLayout()
        CType(Me.DGVDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
