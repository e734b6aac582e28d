Namespace RenreNo
Partial Class AddDocs
    Inherits System.Windows.Forms.Form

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
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CBYear = New System.Windows.Forms.ComboBox()
        Me.CBDay = New System.Windows.Forms.ComboBox()
        Me.CBMonth = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DocumentNumberTxt = New System.Windows.Forms.TextBox()
        Me.DGVDoc = New System.Windows.Forms.DataGridView()
        Me.RowNoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LedgerIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DocumentIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DebitCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreditCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DetailAccountIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DetailAccountID1Col = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PayBillIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LockCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.RegDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecordDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FactureIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BalanceCreditTxt = New System.Windows.Forms.TextBox()
        Me.BalanceDebitTxt = New System.Windows.Forms.TextBox()
        Me.TotalDebitTxt = New System.Windows.Forms.TextBox()
        Me.TotalCreditTxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DesTxt = New System.Windows.Forms.TextBox()
        Me.NexDocButt = New System.Windows.Forms.Button()
        Me.PreDocButt = New System.Windows.Forms.Button()
        Me.RecordDateTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.VerifyDateTxt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.VerifierTxt = New System.Windows.Forms.TextBox()
        Me.RecorderTxt = New System.Windows.Forms.TextBox()
        Me.VerifyButt = New System.Windows.Forms.Button()
        Me.DelButt = New System.Windows.Forms.Button()
        Me.PrintButt = New System.Windows.Forms.Button()
        Me.Butt_Copy = New System.Windows.Forms.Button()
        Me.Butt_Paste = New System.Windows.Forms.Button()
        Me.Butt_ExportExcel = New System.Windows.Forms.Button()
        Me.Timer_Exit = New System.Windows.Forms.Timer(Me.components)
        Me.DGV_DocArchives = New System.Windows.Forms.DataGridView()
        Me.DocumentIDColArchive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecordDateTimeColArchive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecorderIDColArchive = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Butt_FinalEddition = New System.Windows.Forms.Button()
        Me.CBSort = New System.Windows.Forms.CheckBox()
        Me.Butt_DelRows = New System.Windows.Forms.Button()
        Me.Butt_Restore = New System.Windows.Forms.Button()
        Me.Butt_Close = New System.Windows.Forms.Button()
        CType(Me.DGVDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DGV_DocArchives, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout
        '
        'SaveButt
        '
        Me.SaveButt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.SaveButt.Location = New System.Drawing.Point(669, 6)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(75, 31)
        Me.SaveButt.TabIndex = 22
        Me.SaveButt.Text = "ثبت"
        Me.SaveButt.UseVisualStyleBackColor = true
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(392, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(17, 23)
        Me.Label8.TabIndex = 453
        Me.Label8.Text = ":"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CBYear
        '
        Me.CBYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBYear.Enabled = false
        Me.CBYear.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.CBYear.FormattingEnabled = true
        Me.CBYear.Items.AddRange(New Object() {"1370", "1371", "1372", "1373", "1374", "1375", "1376", "1377", "1378", "1379", "1380", "1381", "1382", "1383"})
        Me.CBYear.Location = New System.Drawing.Point(405, 7)
        Me.CBYear.Name = "CBYear"
        Me.CBYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBYear.Size = New System.Drawing.Size(42, 28)
        Me.CBYear.TabIndex = 1
        Me.CBYear.TabStop = false
        '
        'CBDay
        '
        Me.CBDay.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.CBDay.FormattingEnabled = true
        Me.CBDay.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.CBDay.Location = New System.Drawing.Point(304, 7)
        Me.CBDay.Name = "CBDay"
        Me.CBDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBDay.Size = New System.Drawing.Size(42, 28)
        Me.CBDay.TabIndex = 3
        Me.CBDay.TabStop = false
        '
        'CBMonth
        '
        Me.CBMonth.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.CBMonth.FormattingEnabled = true
        Me.CBMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.CBMonth.Location = New System.Drawing.Point(355, 7)
        Me.CBMonth.Name = "CBMonth"
        Me.CBMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBMonth.Size = New System.Drawing.Size(40, 28)
        Me.CBMonth.TabIndex = 2
        Me.CBMonth.TabStop = false
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(342, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label11.Size = New System.Drawing.Size(17, 23)
        Me.Label11.TabIndex = 456
        Me.Label11.Text = ":"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label9.Location = New System.Drawing.Point(239, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 24)
        Me.Label9.TabIndex = 457
        Me.Label9.Text = "تاریخ سند:"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label7.Location = New System.Drawing.Point(21, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 24)
        Me.Label7.TabIndex = 463
        Me.Label7.Text = "شماره سند:"
        '
        'DocumentNumberTxt
        '
        Me.DocumentNumberTxt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.DocumentNumberTxt.Location = New System.Drawing.Point(94, 6)
        Me.DocumentNumberTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DocumentNumberTxt.MaxLength = 12
        Me.DocumentNumberTxt.Name = "DocumentNumberTxt"
        Me.DocumentNumberTxt.ReadOnly = true
        Me.DocumentNumberTxt.Size = New System.Drawing.Size(121, 31)
        Me.DocumentNumberTxt.TabIndex = 5
        Me.DocumentNumberTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DGVDoc
        '
        Me.DGVDoc.AllowUserToOrderColumns = true
        Me.DGVDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
        Me.DGVDoc.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGVDoc.BackgroundColor = System.Drawing.Color.White
        Me.DGVDoc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVDoc.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVDoc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGVDoc.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVDoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVDoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RowNoCol, Me.SelectCol, Me.IDCol, Me.LedgerIDCol, Me.DocumentIDCol, Me.DescriptionCol, Me.DebitCol, Me.CreditCol, Me.DetailAccountIDCol, Me.DetailAccountID1Col, Me.PayBillIDCol, Me.LockCol, Me.DelCol, Me.RegDateCol, Me.DocumentNumberCol, Me.RecordDateCol, Me.FactureIDCol})
        Me.DGVDoc.EnableHeadersVisualStyles = false
        Me.DGVDoc.Location = New System.Drawing.Point(12, 176)
        Me.DGVDoc.Name = "DGVDoc"
        Me.DGVDoc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVDoc.RowHeadersVisible = false
        Me.DGVDoc.RowHeadersWidth = 25
        Me.DGVDoc.RowTemplate.Height = 30
        Me.DGVDoc.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVDoc.Size = New System.Drawing.Size(1201, 410)
        Me.DGVDoc.TabIndex = 0
        '
        'RowNoCol
        '
        Me.RowNoCol.DataPropertyName = "RowNo"
        Me.RowNoCol.Frozen = true
        Me.RowNoCol.HeaderText = "ردیف"
        Me.RowNoCol.Name = "RowNoCol"
        Me.RowNoCol.Width = 40
        '
        'SelectCol
        '
        Me.SelectCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SelectCol.DataPropertyName = "AllSelect"
        Me.SelectCol.Frozen = true
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SelectCol.Width = 67
        '
        'IDCol
        '
        Me.IDCol.DataPropertyName = "ID"
        Me.IDCol.HeaderText = "IDold"
        Me.IDCol.Name = "IDCol"
        Me.IDCol.Visible = false
        Me.IDCol.Width = 80
        '
        'LedgerIDCol
        '
        Me.LedgerIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.LedgerIDCol.DataPropertyName = "LedgerID"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.LedgerIDCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.LedgerIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.LedgerIDCol.HeaderText = "کدحساب کل"
        Me.LedgerIDCol.MinimumWidth = 200
        Me.LedgerIDCol.Name = "LedgerIDCol"
        Me.LedgerIDCol.ReadOnly = true
        Me.LedgerIDCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LedgerIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.LedgerIDCol.Width = 200
        '
        'DocumentIDCol
        '
        Me.DocumentIDCol.DataPropertyName = "DocumentID"
        Me.DocumentIDCol.HeaderText = "کدسند"
        Me.DocumentIDCol.MaxInputLength = 10
        Me.DocumentIDCol.Name = "DocumentIDCol"
        Me.DocumentIDCol.ReadOnly = true
        Me.DocumentIDCol.Visible = false
        Me.DocumentIDCol.Width = 70
        '
        'DescriptionCol
        '
        Me.DescriptionCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescriptionCol.DataPropertyName = "Description"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.DescriptionCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.DescriptionCol.HeaderText = "شرح ردیف سند"
        Me.DescriptionCol.MaxInputLength = 250
        Me.DescriptionCol.Name = "DescriptionCol"
        Me.DescriptionCol.Width = 55
        '
        'DebitCol
        '
        Me.DebitCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DebitCol.DataPropertyName = "Debit"
        DataGridViewCellStyle4.Format = "N0"
        Me.DebitCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.DebitCol.HeaderText = "بدهکار حساب کل"
        Me.DebitCol.MaxInputLength = 14
        Me.DebitCol.MinimumWidth = 50
        Me.DebitCol.Name = "DebitCol"
        Me.DebitCol.Width = 50
        '
        'CreditCol
        '
        Me.CreditCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.CreditCol.DataPropertyName = "Credit"
        DataGridViewCellStyle5.Format = "N0"
        Me.CreditCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.CreditCol.HeaderText = "بستانکار حساب کل"
        Me.CreditCol.MaxInputLength = 14
        Me.CreditCol.MinimumWidth = 50
        Me.CreditCol.Name = "CreditCol"
        Me.CreditCol.Width = 50
        '
        'DetailAccountIDCol
        '
        Me.DetailAccountIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DetailAccountIDCol.DataPropertyName = "DetailAccountID"
        Me.DetailAccountIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DetailAccountIDCol.FillWeight = 70!
        Me.DetailAccountIDCol.HeaderText = "تفصیل1"
        Me.DetailAccountIDCol.Name = "DetailAccountIDCol"
        Me.DetailAccountIDCol.ReadOnly = true
        Me.DetailAccountIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DetailAccountIDCol.Width = 74
        '
        'DetailAccountID1Col
        '
        Me.DetailAccountID1Col.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DetailAccountID1Col.DataPropertyName = "DetailAccountID1"
        Me.DetailAccountID1Col.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DetailAccountID1Col.FillWeight = 70!
        Me.DetailAccountID1Col.HeaderText = "تفصیل2"
        Me.DetailAccountID1Col.Name = "DetailAccountID1Col"
        Me.DetailAccountID1Col.ReadOnly = true
        Me.DetailAccountID1Col.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DetailAccountID1Col.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DetailAccountID1Col.Width = 74
        '
        'PayBillIDCol
        '
        Me.PayBillIDCol.DataPropertyName = "PayBillID"
        Me.PayBillIDCol.HeaderText = "PayBillID"
        Me.PayBillIDCol.Name = "PayBillIDCol"
        Me.PayBillIDCol.Visible = false
        '
        'LockCol
        '
        Me.LockCol.DataPropertyName = "Lock"
        Me.LockCol.HeaderText = "Lock"
        Me.LockCol.Name = "LockCol"
        Me.LockCol.Visible = false
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "حذف"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Text = "حذف"
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = true
        Me.DelCol.Width = 40
        '
        'RegDateCol
        '
        Me.RegDateCol.DataPropertyName = "RegDate"
        Me.RegDateCol.HeaderText = "RegDate"
        Me.RegDateCol.Name = "RegDateCol"
        Me.RegDateCol.Visible = false
        '
        'DocumentNumberCol
        '
        Me.DocumentNumberCol.DataPropertyName = "DocumentNumber"
        Me.DocumentNumberCol.HeaderText = "DocumentNumber"
        Me.DocumentNumberCol.Name = "DocumentNumberCol"
        Me.DocumentNumberCol.Visible = false
        '
        'RecordDateCol
        '
        Me.RecordDateCol.DataPropertyName = "RecordDate"
        Me.RecordDateCol.HeaderText = "RecordDate"
        Me.RecordDateCol.Name = "RecordDateCol"
        Me.RecordDateCol.Visible = false
        '
        'FactureIDCol
        '
        Me.FactureIDCol.DataPropertyName = "FactureID"
        Me.FactureIDCol.HeaderText = "FactureID"
        Me.FactureIDCol.Name = "FactureIDCol"
        Me.FactureIDCol.Visible = false
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BalanceCreditTxt)
        Me.Panel1.Controls.Add(Me.BalanceDebitTxt)
        Me.Panel1.Controls.Add(Me.TotalDebitTxt)
        Me.Panel1.Controls.Add(Me.TotalCreditTxt)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(12, 137)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1201, 39)
        Me.Panel1.TabIndex = 465
        '
        'BalanceCreditTxt
        '
        Me.BalanceCreditTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.BalanceCreditTxt.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.BalanceCreditTxt.Location = New System.Drawing.Point(429, 4)
        Me.BalanceCreditTxt.Name = "BalanceCreditTxt"
        Me.BalanceCreditTxt.ReadOnly = true
        Me.BalanceCreditTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BalanceCreditTxt.Size = New System.Drawing.Size(116, 31)
        Me.BalanceCreditTxt.TabIndex = 376
        Me.BalanceCreditTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BalanceDebitTxt
        '
        Me.BalanceDebitTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.BalanceDebitTxt.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.BalanceDebitTxt.Location = New System.Drawing.Point(619, 4)
        Me.BalanceDebitTxt.Name = "BalanceDebitTxt"
        Me.BalanceDebitTxt.ReadOnly = true
        Me.BalanceDebitTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BalanceDebitTxt.Size = New System.Drawing.Size(116, 31)
        Me.BalanceDebitTxt.TabIndex = 374
        Me.BalanceDebitTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TotalDebitTxt
        '
        Me.TotalDebitTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TotalDebitTxt.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.TotalDebitTxt.Location = New System.Drawing.Point(991, 4)
        Me.TotalDebitTxt.Name = "TotalDebitTxt"
        Me.TotalDebitTxt.ReadOnly = true
        Me.TotalDebitTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalDebitTxt.Size = New System.Drawing.Size(116, 31)
        Me.TotalDebitTxt.TabIndex = 369
        Me.TotalDebitTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TotalCreditTxt
        '
        Me.TotalCreditTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TotalCreditTxt.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.TotalCreditTxt.Location = New System.Drawing.Point(816, 4)
        Me.TotalCreditTxt.Name = "TotalCreditTxt"
        Me.TotalCreditTxt.ReadOnly = true
        Me.TotalCreditTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TotalCreditTxt.Size = New System.Drawing.Size(116, 31)
        Me.TotalCreditTxt.TabIndex = 372
        Me.TotalCreditTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = true
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(546, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(66, 26)
        Me.Label5.TabIndex = 377
        Me.Label5.Text = "موجودی بس:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = true
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(736, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(59, 26)
        Me.Label4.TabIndex = 375
        Me.Label4.Text = "سمت بس:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = true
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1113, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(53, 26)
        Me.Label1.TabIndex = 370
        Me.Label1.Text = "جمع بدهکار:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = true
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(933, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(62, 26)
        Me.Label2.TabIndex = 373
        Me.Label2.Text = "جمع بستانکار:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label3.Location = New System.Drawing.Point(28, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 24)
        Me.Label3.TabIndex = 467
        Me.Label3.Text = "توضیحات:"
        '
        'DesTxt
        '
        Me.DesTxt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.DesTxt.Location = New System.Drawing.Point(94, 103)
        Me.DesTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DesTxt.MaxLength = 150
        Me.DesTxt.Name = "DesTxt"
        Me.DesTxt.Size = New System.Drawing.Size(573, 31)
        Me.DesTxt.TabIndex = 466
        Me.DesTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NexDocButt
        '
        Me.NexDocButt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.NexDocButt.Location = New System.Drawing.Point(707, 37)
        Me.NexDocButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NexDocButt.Name = "NexDocButt"
        Me.NexDocButt.Size = New System.Drawing.Size(37, 31)
        Me.NexDocButt.TabIndex = 468
        Me.NexDocButt.Text = "≫"
        Me.NexDocButt.UseVisualStyleBackColor = true
        '
        'PreDocButt
        '
        Me.PreDocButt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.PreDocButt.Location = New System.Drawing.Point(669, 37)
        Me.PreDocButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PreDocButt.Name = "PreDocButt"
        Me.PreDocButt.Size = New System.Drawing.Size(36, 31)
        Me.PreDocButt.TabIndex = 469
        Me.PreDocButt.Text = "≪"
        Me.PreDocButt.UseVisualStyleBackColor = true
        '
        'RecordDateTxt
        '
        Me.RecordDateTxt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.RecordDateTxt.Location = New System.Drawing.Point(303, 37)
        Me.RecordDateTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RecordDateTxt.MaxLength = 12
        Me.RecordDateTxt.Name = "RecordDateTxt"
        Me.RecordDateTxt.ReadOnly = true
        Me.RecordDateTxt.Size = New System.Drawing.Size(121, 31)
        Me.RecordDateTxt.TabIndex = 470
        Me.RecordDateTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label6.Location = New System.Drawing.Point(240, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 24)
        Me.Label6.TabIndex = 471
        Me.Label6.Text = "تاریخ ثبت:"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label10.Location = New System.Drawing.Point(236, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 24)
        Me.Label10.TabIndex = 473
        Me.Label10.Text = "تاریخ تایید:"
        '
        'VerifyDateTxt
        '
        Me.VerifyDateTxt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.VerifyDateTxt.Location = New System.Drawing.Point(303, 70)
        Me.VerifyDateTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.VerifyDateTxt.MaxLength = 12
        Me.VerifyDateTxt.Name = "VerifyDateTxt"
        Me.VerifyDateTxt.ReadOnly = true
        Me.VerifyDateTxt.Size = New System.Drawing.Size(121, 31)
        Me.VerifyDateTxt.TabIndex = 472
        Me.VerifyDateTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label12.Location = New System.Drawing.Point(18, 74)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 24)
        Me.Label12.TabIndex = 475
        Me.Label12.Text = "تأیید کننده:"
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label13.Location = New System.Drawing.Point(22, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 24)
        Me.Label13.TabIndex = 474
        Me.Label13.Text = "تهیه کننده:"
        '
        'VerifierTxt
        '
        Me.VerifierTxt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.VerifierTxt.Location = New System.Drawing.Point(94, 71)
        Me.VerifierTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.VerifierTxt.MaxLength = 12
        Me.VerifierTxt.Name = "VerifierTxt"
        Me.VerifierTxt.ReadOnly = true
        Me.VerifierTxt.Size = New System.Drawing.Size(121, 31)
        Me.VerifierTxt.TabIndex = 477
        Me.VerifierTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RecorderTxt
        '
        Me.RecorderTxt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.RecorderTxt.Location = New System.Drawing.Point(94, 38)
        Me.RecorderTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RecorderTxt.MaxLength = 12
        Me.RecorderTxt.Name = "RecorderTxt"
        Me.RecorderTxt.ReadOnly = true
        Me.RecorderTxt.Size = New System.Drawing.Size(121, 31)
        Me.RecorderTxt.TabIndex = 476
        Me.RecorderTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VerifyButt
        '
        Me.VerifyButt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.VerifyButt.Location = New System.Drawing.Point(593, 71)
        Me.VerifyButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.VerifyButt.Name = "VerifyButt"
        Me.VerifyButt.Size = New System.Drawing.Size(75, 31)
        Me.VerifyButt.TabIndex = 478
        Me.VerifyButt.Text = "تأیید"
        Me.VerifyButt.UseVisualStyleBackColor = true
        Me.VerifyButt.Visible = false
        '
        'DelButt
        '
        Me.DelButt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.DelButt.Location = New System.Drawing.Point(431, 38)
        Me.DelButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DelButt.Name = "DelButt"
        Me.DelButt.Size = New System.Drawing.Size(75, 31)
        Me.DelButt.TabIndex = 479
        Me.DelButt.Text = "حذف"
        Me.DelButt.UseVisualStyleBackColor = true
        Me.DelButt.Visible = false
        '
        'PrintButt
        '
        Me.PrintButt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.PrintButt.Location = New System.Drawing.Point(431, 71)
        Me.PrintButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PrintButt.Name = "PrintButt"
        Me.PrintButt.Size = New System.Drawing.Size(75, 31)
        Me.PrintButt.TabIndex = 480
        Me.PrintButt.Text = "چاپ سند"
        Me.PrintButt.UseVisualStyleBackColor = true
        '
        'Butt_Copy
        '
        Me.Butt_Copy.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Butt_Copy.Location = New System.Drawing.Point(512, 38)
        Me.Butt_Copy.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_Copy.Name = "Butt_Copy"
        Me.Butt_Copy.Size = New System.Drawing.Size(75, 31)
        Me.Butt_Copy.TabIndex = 481
        Me.Butt_Copy.Text = "کپی"
        Me.Butt_Copy.UseVisualStyleBackColor = true
        '
        'Butt_Paste
        '
        Me.Butt_Paste.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Butt_Paste.Location = New System.Drawing.Point(512, 70)
        Me.Butt_Paste.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_Paste.Name = "Butt_Paste"
        Me.Butt_Paste.Size = New System.Drawing.Size(75, 31)
        Me.Butt_Paste.TabIndex = 482
        Me.Butt_Paste.Text = "پیست"
        Me.Butt_Paste.UseVisualStyleBackColor = true
        '
        'Butt_ExportExcel
        '
        Me.Butt_ExportExcel.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Butt_ExportExcel.Location = New System.Drawing.Point(593, 38)
        Me.Butt_ExportExcel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_ExportExcel.Name = "Butt_ExportExcel"
        Me.Butt_ExportExcel.Size = New System.Drawing.Size(75, 31)
        Me.Butt_ExportExcel.TabIndex = 483
        Me.Butt_ExportExcel.Text = "Excel"
        Me.Butt_ExportExcel.UseVisualStyleBackColor = true
        '
        'DGV_DocArchives
        '
        Me.DGV_DocArchives.AllowUserToAddRows = false
        Me.DGV_DocArchives.AllowUserToDeleteRows = false
        Me.DGV_DocArchives.AllowUserToOrderColumns = true
        Me.DGV_DocArchives.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGV_DocArchives.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGV_DocArchives.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_DocArchives.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_DocArchives.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGV_DocArchives.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_DocArchives.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGV_DocArchives.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_DocArchives.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DocumentIDColArchive, Me.RecordDateTimeColArchive, Me.RecorderIDColArchive, Me.DesCol})
        Me.DGV_DocArchives.EnableHeadersVisualStyles = false
        Me.DGV_DocArchives.Location = New System.Drawing.Point(750, 7)
        Me.DGV_DocArchives.Name = "DGV_DocArchives"
        Me.DGV_DocArchives.ReadOnly = true
        Me.DGV_DocArchives.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGV_DocArchives.RowHeadersVisible = false
        Me.DGV_DocArchives.RowTemplate.Height = 30
        Me.DGV_DocArchives.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_DocArchives.Size = New System.Drawing.Size(216, 124)
        Me.DGV_DocArchives.TabIndex = 791
        '
        'DocumentIDColArchive
        '
        Me.DocumentIDColArchive.DataPropertyName = "DocumentID"
        Me.DocumentIDColArchive.HeaderText = "DocumentID"
        Me.DocumentIDColArchive.Name = "DocumentIDColArchive"
        Me.DocumentIDColArchive.ReadOnly = true
        Me.DocumentIDColArchive.Visible = false
        '
        'RecordDateTimeColArchive
        '
        Me.RecordDateTimeColArchive.DataPropertyName = "RecordDateTime"
        DataGridViewCellStyle7.Format = "G"
        Me.RecordDateTimeColArchive.DefaultCellStyle = DataGridViewCellStyle7
        Me.RecordDateTimeColArchive.HeaderText = "زمان ثبت"
        Me.RecordDateTimeColArchive.Name = "RecordDateTimeColArchive"
        Me.RecordDateTimeColArchive.ReadOnly = true
        Me.RecordDateTimeColArchive.Width = 110
        '
        'RecorderIDColArchive
        '
        Me.RecorderIDColArchive.DataPropertyName = "User_RecorderID"
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.RecorderIDColArchive.DefaultCellStyle = DataGridViewCellStyle8
        Me.RecorderIDColArchive.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.RecorderIDColArchive.HeaderText = "ثبت کننده"
        Me.RecorderIDColArchive.Name = "RecorderIDColArchive"
        Me.RecorderIDColArchive.ReadOnly = true
        Me.RecorderIDColArchive.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RecorderIDColArchive.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.RecorderIDColArchive.Width = 80
        '
        'DesCol
        '
        Me.DesCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DesCol.DataPropertyName = "Description"
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.DesCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.DesCol.HeaderText = "شرح سند"
        Me.DesCol.MinimumWidth = 70
        Me.DesCol.Name = "DesCol"
        Me.DesCol.ReadOnly = true
        Me.DesCol.Visible = false
        '
        'Butt_FinalEddition
        '
        Me.Butt_FinalEddition.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Butt_FinalEddition.Location = New System.Drawing.Point(669, 70)
        Me.Butt_FinalEddition.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_FinalEddition.Name = "Butt_FinalEddition"
        Me.Butt_FinalEddition.Size = New System.Drawing.Size(75, 31)
        Me.Butt_FinalEddition.TabIndex = 792
        Me.Butt_FinalEddition.Text = "ویرایش نهایی"
        Me.Butt_FinalEddition.UseVisualStyleBackColor = true
        Me.Butt_FinalEddition.Visible = false
        '
        'CBSort
        '
        Me.CBSort.AutoSize = true
        Me.CBSort.Location = New System.Drawing.Point(453, 8)
        Me.CBSort.Name = "CBSort"
        Me.CBSort.Size = New System.Drawing.Size(93, 28)
        Me.CBSort.TabIndex = 793
        Me.CBSort.Text = "Descending"
        Me.CBSort.UseVisualStyleBackColor = true
        '
        'Butt_DelRows
        '
        Me.Butt_DelRows.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Butt_DelRows.Location = New System.Drawing.Point(668, 103)
        Me.Butt_DelRows.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_DelRows.Name = "Butt_DelRows"
        Me.Butt_DelRows.Size = New System.Drawing.Size(76, 31)
        Me.Butt_DelRows.TabIndex = 794
        Me.Butt_DelRows.Text = "حذف ردیف"
        Me.Butt_DelRows.UseVisualStyleBackColor = true
        '
        'Butt_Restore
        '
        Me.Butt_Restore.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Butt_Restore.Location = New System.Drawing.Point(593, 5)
        Me.Butt_Restore.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_Restore.Name = "Butt_Restore"
        Me.Butt_Restore.Size = New System.Drawing.Size(75, 31)
        Me.Butt_Restore.TabIndex = 795
        Me.Butt_Restore.Text = "برگشت"
        Me.Butt_Restore.UseVisualStyleBackColor = true
        Me.Butt_Restore.Visible = false
        '
        'Butt_Close
        '
        Me.Butt_Close.BackgroundImage = Global.My.Resources.Resources.basket_del
        Me.Butt_Close.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Butt_Close.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Butt_Close.Location = New System.Drawing.Point(972, 6)
        Me.Butt_Close.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_Close.Name = "Butt_Close"
        Me.Butt_Close.Size = New System.Drawing.Size(137, 124)
        Me.Butt_Close.TabIndex = 484
        Me.Butt_Close.UseVisualStyleBackColor = true
        '
        'AddDocs
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = true
        Me.ClientSize = New System.Drawing.Size(1225, 598)
        Me.Controls.Add(Me.Butt_Restore)
        Me.Controls.Add(Me.Butt_DelRows)
        Me.Controls.Add(Me.CBSort)
        Me.Controls.Add(Me.Butt_FinalEddition)
        Me.Controls.Add(Me.Butt_Close)
        Me.Controls.Add(Me.Butt_ExportExcel)
        Me.Controls.Add(Me.Butt_Paste)
        Me.Controls.Add(Me.Butt_Copy)
        Me.Controls.Add(Me.PrintButt)
        Me.Controls.Add(Me.DelButt)
        Me.Controls.Add(Me.VerifyButt)
        Me.Controls.Add(Me.VerifierTxt)
        Me.Controls.Add(Me.RecorderTxt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.VerifyDateTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.RecordDateTxt)
        Me.Controls.Add(Me.PreDocButt)
        Me.Controls.Add(Me.NexDocButt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DesTxt)
        Me.Controls.Add(Me.CBYear)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DGVDoc)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.DocumentNumberTxt)
        Me.Controls.Add(Me.CBMonth)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CBDay)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.DGV_DocArchives)
        Me.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178,Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "AddDocs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = true
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ثبت اطلاعات سند"
        CType(Me.DGVDoc, System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.DGV_DocArchives, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

    End Sub

End Class
End Namespace
