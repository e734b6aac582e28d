Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangePayment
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
        Me.DGVPayBills = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RemainTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TPriceTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PayComplex = New System.Windows.Forms.Button()
        Me.Butt_Tax = New System.Windows.Forms.Button()
        Me.Butt_Insurance7 = New System.Windows.Forms.Button()
        Me.Butt_Insurance16 = New System.Windows.Forms.Button()
        Me.Col_FactureID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_PayBillID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DetailAccountID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayBillTypeIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Col_PayTypeID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AmountCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DueDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.RRNCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Received = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVPayBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVPayBills
        '
        Me.DGVPayBills.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVPayBills.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVPayBills.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_FactureID, Me.Col_PayBillID, Me.Col_DetailAccountID, Me.PayBillTypeIDCol, Me.Col_PayTypeID, Me.AmountCol, Me.DueDateCol, Me.AccountIDCol, Me.RRNCol, Me.Col_Description, Me.Col_Received, Me.DelCol})
        Me.DGVPayBills.Location = New System.Drawing.Point(12, 16)
        Me.DGVPayBills.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DGVPayBills.Name = "DGVPayBills"
        Me.DGVPayBills.RowHeadersVisible = False
        Me.DGVPayBills.Size = New System.Drawing.Size(575, 250)
        Me.DGVPayBills.TabIndex = 379
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(610, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 24)
        Me.Label2.TabIndex = 385
        Me.Label2.Text = "مانده"
        '
        'RemainTxt
        '
        Me.RemainTxt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.RemainTxt.Location = New System.Drawing.Point(651, 71)
        Me.RemainTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RemainTxt.MaxLength = 10
        Me.RemainTxt.Name = "RemainTxt"
        Me.RemainTxt.ReadOnly = True
        Me.RemainTxt.Size = New System.Drawing.Size(137, 31)
        Me.RemainTxt.TabIndex = 384
        Me.RemainTxt.TabStop = False
        Me.RemainTxt.Text = "0"
        Me.RemainTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(652, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 24)
        Me.Label7.TabIndex = 383
        Me.Label7.Text = "مقدار بدهكار"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TPriceTxt
        '
        Me.TPriceTxt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.TPriceTxt.Location = New System.Drawing.Point(651, 35)
        Me.TPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TPriceTxt.MaxLength = 10
        Me.TPriceTxt.Name = "TPriceTxt"
        Me.TPriceTxt.ReadOnly = True
        Me.TPriceTxt.Size = New System.Drawing.Size(137, 31)
        Me.TPriceTxt.TabIndex = 381
        Me.TPriceTxt.TabStop = False
        Me.TPriceTxt.Text = "0"
        Me.TPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(593, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 24)
        Me.Label1.TabIndex = 382
        Me.Label1.Text = "مبلغ کل"
        '
        'PayComplex
        '
        Me.PayComplex.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PayComplex.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.PayComplex.Location = New System.Drawing.Point(651, 221)
        Me.PayComplex.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayComplex.Name = "PayComplex"
        Me.PayComplex.Size = New System.Drawing.Size(137, 33)
        Me.PayComplex.TabIndex = 386
        Me.PayComplex.Text = "ثبت تغییرات"
        Me.PayComplex.UseVisualStyleBackColor = True
        '
        'Butt_Tax
        '
        Me.Butt_Tax.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.Butt_Tax.Location = New System.Drawing.Point(651, 110)
        Me.Butt_Tax.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.Butt_Tax.Name = "Butt_Tax"
        Me.Butt_Tax.Size = New System.Drawing.Size(137, 33)
        Me.Butt_Tax.TabIndex = 387
        Me.Butt_Tax.Text = "محاسبه مالیات"
        Me.Butt_Tax.UseVisualStyleBackColor = True
        '
        'Butt_Insurance7
        '
        Me.Butt_Insurance7.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.Butt_Insurance7.Location = New System.Drawing.Point(651, 146)
        Me.Butt_Insurance7.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.Butt_Insurance7.Name = "Butt_Insurance7"
        Me.Butt_Insurance7.Size = New System.Drawing.Size(137, 33)
        Me.Butt_Insurance7.TabIndex = 388
        Me.Butt_Insurance7.Text = "سهم کارفرما 7/30"
        Me.Butt_Insurance7.UseVisualStyleBackColor = True
        '
        'Butt_Insurance16
        '
        Me.Butt_Insurance16.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.Butt_Insurance16.Location = New System.Drawing.Point(651, 182)
        Me.Butt_Insurance16.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.Butt_Insurance16.Name = "Butt_Insurance16"
        Me.Butt_Insurance16.Size = New System.Drawing.Size(137, 33)
        Me.Butt_Insurance16.TabIndex = 389
        Me.Butt_Insurance16.Text = "سهم کارگزین 16/67"
        Me.Butt_Insurance16.UseVisualStyleBackColor = True
        '
        'Col_FactureID
        '
        Me.Col_FactureID.DataPropertyName = "FactureID"
        Me.Col_FactureID.HeaderText = "FactureID"
        Me.Col_FactureID.Name = "Col_FactureID"
        Me.Col_FactureID.Visible = False
        '
        'Col_PayBillID
        '
        Me.Col_PayBillID.DataPropertyName = "PayBillID"
        Me.Col_PayBillID.HeaderText = "PayBillID"
        Me.Col_PayBillID.Name = "Col_PayBillID"
        Me.Col_PayBillID.Visible = False
        '
        'Col_DetailAccountID
        '
        Me.Col_DetailAccountID.DataPropertyName = "DetailAccountID"
        Me.Col_DetailAccountID.HeaderText = "DetailAccountID"
        Me.Col_DetailAccountID.Name = "Col_DetailAccountID"
        Me.Col_DetailAccountID.Visible = False
        '
        'PayBillTypeIDCol
        '
        Me.PayBillTypeIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PayBillTypeIDCol.DataPropertyName = "PayBillTypeID"
        Me.PayBillTypeIDCol.HeaderText = "نوع سند"
        Me.PayBillTypeIDCol.Name = "PayBillTypeIDCol"
        Me.PayBillTypeIDCol.Width = 54
        '
        'Col_PayTypeID
        '
        Me.Col_PayTypeID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Col_PayTypeID.DataPropertyName = "PayTypeID"
        Me.Col_PayTypeID.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Col_PayTypeID.HeaderText = "روش پرداخت"
        Me.Col_PayTypeID.MinimumWidth = 60
        Me.Col_PayTypeID.Name = "Col_PayTypeID"
        Me.Col_PayTypeID.Width = 60
        '
        'AmountCol
        '
        Me.AmountCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.AmountCol.DataPropertyName = "Amount"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("B Yekan", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.Format = "#,#"
        Me.AmountCol.DefaultCellStyle = DataGridViewCellStyle1
        Me.AmountCol.HeaderText = "مبلغ"
        Me.AmountCol.MaxInputLength = 12
        Me.AmountCol.Name = "AmountCol"
        Me.AmountCol.Width = 69
        '
        'DueDateCol
        '
        Me.DueDateCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DueDateCol.DataPropertyName = "DueDate"
        DataGridViewCellStyle2.Format = "####/##/##"
        Me.DueDateCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.DueDateCol.HeaderText = "سررسید"
        Me.DueDateCol.MaxInputLength = 12
        Me.DueDateCol.Name = "DueDateCol"
        Me.DueDateCol.ReadOnly = True
        Me.DueDateCol.Width = 60
        '
        'AccountIDCol
        '
        Me.AccountIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.AccountIDCol.DataPropertyName = "AccountID"
        Me.AccountIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.AccountIDCol.HeaderText = "حساب"
        Me.AccountIDCol.Name = "AccountIDCol"
        Me.AccountIDCol.ReadOnly = True
        Me.AccountIDCol.Width = 39
        '
        'RRNCol
        '
        Me.RRNCol.DataPropertyName = "RRN"
        Me.RRNCol.HeaderText = "شماره مرجع"
        Me.RRNCol.MaxInputLength = 50
        Me.RRNCol.Name = "RRNCol"
        Me.RRNCol.ReadOnly = True
        '
        'Col_Description
        '
        Me.Col_Description.DataPropertyName = "Description"
        Me.Col_Description.HeaderText = "شماره مرجع"
        Me.Col_Description.MaxInputLength = 100
        Me.Col_Description.Name = "Col_Description"
        Me.Col_Description.Visible = False
        '
        'Col_Received
        '
        Me.Col_Received.DataPropertyName = "PaymentDONE"
        Me.Col_Received.HeaderText = "تصفیه شده"
        Me.Col_Received.Name = "Col_Received"
        Me.Col_Received.ReadOnly = True
        Me.Col_Received.Width = 50
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "Del"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DelCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DelCol.Text = "حذف"
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 40
        '
        'ChangePayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 270)
        Me.Controls.Add(Me.Butt_Insurance16)
        Me.Controls.Add(Me.Butt_Insurance7)
        Me.Controls.Add(Me.Butt_Tax)
        Me.Controls.Add(Me.PayComplex)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RemainTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TPriceTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DGVPayBills)
        Me.Font = New System.Drawing.Font("B Yekan", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangePayment"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ویرایش سند"
        CType(Me.DGVPayBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVPayBills As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RemainTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TPriceTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PayComplex As System.Windows.Forms.Button
    Friend WithEvents Butt_Tax As System.Windows.Forms.Button
    Friend WithEvents Butt_Insurance7 As System.Windows.Forms.Button
    Friend WithEvents Butt_Insurance16 As System.Windows.Forms.Button
    Friend WithEvents Col_FactureID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_PayBillID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_DetailAccountID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayBillTypeIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Col_PayTypeID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents AmountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DueDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AccountIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents RRNCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Received As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DelCol As System.Windows.Forms.DataGridViewButtonColumn
End Class
End Namespace
