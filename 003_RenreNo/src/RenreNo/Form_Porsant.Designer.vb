Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Porsant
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.CB_Staff = New System.Windows.Forms.ComboBox()
        Me.CB_Month = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.DGV_Wages = New System.Windows.Forms.DataGridView()
        Me.RadifCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_EffectiveDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaffCodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FullNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EditCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Col_Target = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OfficialJobAllowance_Col = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Over = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Porsant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Bonus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HourlyWagesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DailyWagesCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.RegDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV_Wages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CB_Staff
        '
        Me.CB_Staff.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Staff.FormattingEnabled = True
        Me.CB_Staff.Items.AddRange(New Object() {"دار سازی", "ویترینی", "آرایشی و بهداشتی", "منزل", "گرمخانه", "ماهی", "بسته بندی", "سبزیجات", "صبحانه", "شیرینجات", "ترشیجات", "حراج"})
        Me.CB_Staff.Location = New System.Drawing.Point(91, 59)
        Me.CB_Staff.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.CB_Staff.Name = "CB_Staff"
        Me.CB_Staff.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Staff.Size = New System.Drawing.Size(246, 32)
        Me.CB_Staff.TabIndex = 619
        '
        'CB_Month
        '
        Me.CB_Month.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Month.FormattingEnabled = True
        Me.CB_Month.Items.AddRange(New Object() {"دار سازی", "ویترینی", "آرایشی و بهداشتی", "منزل", "گرمخانه", "ماهی", "بسته بندی", "سبزیجات", "صبحانه", "شیرینجات", "ترشیجات", "حراج", "کل دپارتمان ها"})
        Me.CB_Month.Location = New System.Drawing.Point(91, 15)
        Me.CB_Month.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.CB_Month.Name = "CB_Month"
        Me.CB_Month.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CB_Month.Size = New System.Drawing.Size(149, 32)
        Me.CB_Month.TabIndex = 617
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(36, 63)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(49, 24)
        Me.Label1.TabIndex = 620
        Me.Label1.Text = "قسمت :"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label29.Location = New System.Drawing.Point(58, 18)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label29.Size = New System.Drawing.Size(27, 24)
        Me.Label29.TabIndex = 618
        Me.Label29.Text = "ماه:"
        '
        'DGV_Wages
        '
        Me.DGV_Wages.AllowUserToAddRows = False
        Me.DGV_Wages.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Wages.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_Wages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Wages.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DGV_Wages.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Wages.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Wages.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_Wages.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGV_Wages.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle2.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Wages.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_Wages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Wages.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RadifCol, Me.Col_ID, Me.Col_EffectiveDate, Me.StaffCodeCol, Me.FullNameCol, Me.EditCol, Me.Col_Target, Me.OfficialJobAllowance_Col, Me.Col_Over, Me.DescriptionCol, Me.Col_Porsant, Me.Col_Bonus, Me.HourlyWagesCol, Me.DailyWagesCol, Me.RegDateCol})
        Me.DGV_Wages.EnableHeadersVisualStyles = False
        Me.DGV_Wages.Location = New System.Drawing.Point(14, 115)
        Me.DGV_Wages.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGV_Wages.Name = "DGV_Wages"
        Me.DGV_Wages.ReadOnly = True
        Me.DGV_Wages.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGV_Wages.RowHeadersVisible = False
        Me.DGV_Wages.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("B Nazanin", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DGV_Wages.RowTemplate.Height = 30
        Me.DGV_Wages.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Wages.Size = New System.Drawing.Size(1211, 418)
        Me.DGV_Wages.TabIndex = 621
        '
        'RadifCol
        '
        Me.RadifCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.RadifCol.DataPropertyName = "LineNumber"
        Me.RadifCol.Frozen = True
        Me.RadifCol.HeaderText = "ر"
        Me.RadifCol.MinimumWidth = 2
        Me.RadifCol.Name = "RadifCol"
        Me.RadifCol.ReadOnly = True
        Me.RadifCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RadifCol.Width = 2
        '
        'Col_ID
        '
        Me.Col_ID.DataPropertyName = "ID"
        Me.Col_ID.Frozen = True
        Me.Col_ID.HeaderText = "ساماندهی"
        Me.Col_ID.MinimumWidth = 2
        Me.Col_ID.Name = "Col_ID"
        Me.Col_ID.ReadOnly = True
        Me.Col_ID.Visible = False
        '
        'Col_EffectiveDate
        '
        Me.Col_EffectiveDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_EffectiveDate.DataPropertyName = "EffectiveDate"
        DataGridViewCellStyle3.Format = "yyyy/MM/dd"
        Me.Col_EffectiveDate.DefaultCellStyle = DataGridViewCellStyle3
        Me.Col_EffectiveDate.Frozen = True
        Me.Col_EffectiveDate.HeaderText = "تاریخ مؤثر"
        Me.Col_EffectiveDate.MinimumWidth = 2
        Me.Col_EffectiveDate.Name = "Col_EffectiveDate"
        Me.Col_EffectiveDate.ReadOnly = True
        Me.Col_EffectiveDate.Width = 47
        '
        'StaffCodeCol
        '
        Me.StaffCodeCol.DataPropertyName = "StaffCode"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StaffCodeCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.StaffCodeCol.Frozen = True
        Me.StaffCodeCol.HeaderText = "کد شخصی"
        Me.StaffCodeCol.MinimumWidth = 2
        Me.StaffCodeCol.Name = "StaffCodeCol"
        Me.StaffCodeCol.ReadOnly = True
        Me.StaffCodeCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.StaffCodeCol.Visible = False
        '
        'FullNameCol
        '
        Me.FullNameCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FullNameCol.DataPropertyName = "FullName"
        Me.FullNameCol.Frozen = True
        Me.FullNameCol.HeaderText = "نام"
        Me.FullNameCol.MinimumWidth = 2
        Me.FullNameCol.Name = "FullNameCol"
        Me.FullNameCol.ReadOnly = True
        Me.FullNameCol.Width = 83
        '
        'EditCol
        '
        Me.EditCol.DataPropertyName = "FakeCol"
        Me.EditCol.HeaderText = "مدیریت"
        Me.EditCol.Name = "EditCol"
        Me.EditCol.ReadOnly = True
        Me.EditCol.Text = "مدیریت"
        Me.EditCol.ToolTipText = "مدیریت"
        Me.EditCol.UseColumnTextForButtonValue = True
        Me.EditCol.Width = 50
        '
        'Col_Target
        '
        Me.Col_Target.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Target.DataPropertyName = "Target"
        DataGridViewCellStyle5.Font = New System.Drawing.Font("B Nazanin", 8.25!)
        DataGridViewCellStyle5.Format = "N0"
        Me.Col_Target.DefaultCellStyle = DataGridViewCellStyle5
        Me.Col_Target.HeaderText = "هدف"
        Me.Col_Target.MaxInputLength = 11
        Me.Col_Target.MinimumWidth = 2
        Me.Col_Target.Name = "Col_Target"
        Me.Col_Target.ReadOnly = True
        Me.Col_Target.Width = 58
        '
        'OfficialJobAllowance_Col
        '
        Me.OfficialJobAllowance_Col.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.OfficialJobAllowance_Col.DataPropertyName = "OfficialJobAllowance"
        Me.OfficialJobAllowance_Col.HeaderText = "حق مأموریت رسمی"
        Me.OfficialJobAllowance_Col.MaxInputLength = 11
        Me.OfficialJobAllowance_Col.MinimumWidth = 2
        Me.OfficialJobAllowance_Col.Name = "OfficialJobAllowance_Col"
        Me.OfficialJobAllowance_Col.ReadOnly = True
        Me.OfficialJobAllowance_Col.Width = 98
        '
        'Col_Over
        '
        Me.Col_Over.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Over.DataPropertyName = "Over"
        DataGridViewCellStyle6.Format = "N0"
        Me.Col_Over.DefaultCellStyle = DataGridViewCellStyle6
        Me.Col_Over.HeaderText = "Over"
        Me.Col_Over.MinimumWidth = 2
        Me.Col_Over.Name = "Col_Over"
        Me.Col_Over.ReadOnly = True
        Me.Col_Over.Width = 69
        '
        'DescriptionCol
        '
        Me.DescriptionCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DescriptionCol.DataPropertyName = "Description"
        Me.DescriptionCol.HeaderText = "توضیحات"
        Me.DescriptionCol.MinimumWidth = 2
        Me.DescriptionCol.Name = "DescriptionCol"
        Me.DescriptionCol.ReadOnly = True
        Me.DescriptionCol.Width = 85
        '
        'Col_Porsant
        '
        Me.Col_Porsant.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Porsant.DataPropertyName = "Commission"
        Me.Col_Porsant.HeaderText = "پورسانت"
        Me.Col_Porsant.MinimumWidth = 2
        Me.Col_Porsant.Name = "Col_Porsant"
        Me.Col_Porsant.ReadOnly = True
        Me.Col_Porsant.Width = 75
        '
        'Col_Bonus
        '
        Me.Col_Bonus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Bonus.DataPropertyName = "Bonus"
        DataGridViewCellStyle7.Font = New System.Drawing.Font("B Nazanin", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Col_Bonus.DefaultCellStyle = DataGridViewCellStyle7
        Me.Col_Bonus.HeaderText = "پاداش"
        Me.Col_Bonus.MinimumWidth = 2
        Me.Col_Bonus.Name = "Col_Bonus"
        Me.Col_Bonus.ReadOnly = True
        Me.Col_Bonus.Width = 63
        '
        'HourlyWagesCol
        '
        Me.HourlyWagesCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.HourlyWagesCol.DataPropertyName = "HourlyWages"
        Me.HourlyWagesCol.HeaderText = "دستمزد روز"
        Me.HourlyWagesCol.MinimumWidth = 2
        Me.HourlyWagesCol.Name = "HourlyWagesCol"
        Me.HourlyWagesCol.ReadOnly = True
        Me.HourlyWagesCol.Width = 65
        '
        'DailyWagesCol
        '
        Me.DailyWagesCol.DataPropertyName = "DailyWages"
        Me.DailyWagesCol.HeaderText = "دستمزد روزانه"
        Me.DailyWagesCol.Name = "DailyWagesCol"
        Me.DailyWagesCol.ReadOnly = True
        Me.DailyWagesCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DailyWagesCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DailyWagesCol.Width = 50
        '
        'RegDateCol
        '
        Me.RegDateCol.DataPropertyName = "RegDate"
        DataGridViewCellStyle8.Font = New System.Drawing.Font("B Nazanin", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle8.Format = "yyyy/MM/dd"
        Me.RegDateCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.RegDateCol.HeaderText = "تاریخ ثبت"
        Me.RegDateCol.MinimumWidth = 2
        Me.RegDateCol.Name = "RegDateCol"
        Me.RegDateCol.ReadOnly = True
        Me.RegDateCol.Width = 80
        '
        'Form_Porsant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1239, 546)
        Me.ControlBox = False
        Me.Controls.Add(Me.DGV_Wages)
        Me.Controls.Add(Me.CB_Staff)
        Me.Controls.Add(Me.CB_Month)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label29)
        Me.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Name = "Form_Porsant"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "پورسانت"
        CType(Me.DGV_Wages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CB_Staff As ComboBox
    Friend WithEvents CB_Month As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents DGV_Wages As DataGridView
    Friend WithEvents RadifCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_ID As DataGridViewTextBoxColumn
    Friend WithEvents Col_EffectiveDate As DataGridViewTextBoxColumn
    Friend WithEvents StaffCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol As DataGridViewTextBoxColumn
    Friend WithEvents EditCol As DataGridViewButtonColumn
    Friend WithEvents Col_Target As DataGridViewTextBoxColumn
    Friend WithEvents OfficialJobAllowance_Col As DataGridViewTextBoxColumn
    Friend WithEvents Col_Over As DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Porsant As DataGridViewTextBoxColumn
    Friend WithEvents Col_Bonus As DataGridViewTextBoxColumn
    Friend WithEvents HourlyWagesCol As DataGridViewTextBoxColumn
    Friend WithEvents DailyWagesCol As DataGridViewCheckBoxColumn
    Friend WithEvents RegDateCol As DataGridViewTextBoxColumn
End Class
End Namespace
