Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetPorsant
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
        Me.TPriceTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PayComplex = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DGVPayBills = New System.Windows.Forms.DataGridView()
        Me.RemainTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Butt_AutoAmount = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Col_MarketerCode = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AccountIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Col_Percent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmountCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Target = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVPayBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TPriceTxt
        '
        Me.TPriceTxt.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!)
        Me.TPriceTxt.Location = New System.Drawing.Point(85, 33)
        Me.TPriceTxt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TPriceTxt.MaxLength = 10
        Me.TPriceTxt.Name = "TPriceTxt"
        Me.TPriceTxt.ReadOnly = True
        Me.TPriceTxt.Size = New System.Drawing.Size(181, 31)
        Me.TPriceTxt.TabIndex = 19
        Me.TPriceTxt.TabStop = False
        Me.TPriceTxt.Text = "0"
        Me.TPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 36)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 24)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "مبلغ کل"
        '
        'PayComplex
        '
        Me.PayComplex.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!)
        Me.PayComplex.Location = New System.Drawing.Point(85, 356)
        Me.PayComplex.Margin = New System.Windows.Forms.Padding(8)
        Me.PayComplex.Name = "PayComplex"
        Me.PayComplex.Size = New System.Drawing.Size(181, 39)
        Me.PayComplex.TabIndex = 6
        Me.PayComplex.Text = "ثبت پرداخت "
        Me.PayComplex.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(87, 2)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(181, 28)
        Me.Label7.TabIndex = 377
        Me.Label7.Text = "مبلغ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGVPayBills
        '
        Me.DGVPayBills.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVPayBills.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVPayBills.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_MarketerCode, Me.AccountIDCol, Me.Col_Percent, Me.AmountCol, Me.Col_Description, Me.Col_Target, Me.DelCol})
        Me.DGVPayBills.Location = New System.Drawing.Point(296, 13)
        Me.DGVPayBills.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVPayBills.Name = "DGVPayBills"
        Me.DGVPayBills.RowHeadersVisible = False
        Me.DGVPayBills.Size = New System.Drawing.Size(676, 382)
        Me.DGVPayBills.TabIndex = 378
        '
        'RemainTxt
        '
        Me.RemainTxt.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!)
        Me.RemainTxt.Location = New System.Drawing.Point(85, 75)
        Me.RemainTxt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RemainTxt.MaxLength = 10
        Me.RemainTxt.Name = "RemainTxt"
        Me.RemainTxt.ReadOnly = True
        Me.RemainTxt.Size = New System.Drawing.Size(181, 31)
        Me.RemainTxt.TabIndex = 379
        Me.RemainTxt.TabStop = False
        Me.RemainTxt.Text = "0"
        Me.RemainTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 79)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 24)
        Me.Label2.TabIndex = 380
        Me.Label2.Text = "مبلغ مانده"
        '
        'Butt_AutoAmount
        '
        Me.Butt_AutoAmount.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!)
        Me.Butt_AutoAmount.Location = New System.Drawing.Point(85, 306)
        Me.Butt_AutoAmount.Margin = New System.Windows.Forms.Padding(8)
        Me.Butt_AutoAmount.Name = "Butt_AutoAmount"
        Me.Butt_AutoAmount.Size = New System.Drawing.Size(181, 39)
        Me.Butt_AutoAmount.TabIndex = 381
        Me.Butt_AutoAmount.Text = "محاسبه خودکار"
        Me.Butt_AutoAmount.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"تخفیف", "اضافات قیمت", "هزینه حمل", "افزودن کارمزد بانکی"})
        Me.ComboBox1.Location = New System.Drawing.Point(135, 133)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(133, 28)
        Me.ComboBox1.TabIndex = 382
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 137)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 24)
        Me.Label3.TabIndex = 383
        Me.Label3.Text = "نوع فاکتور شما:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(74, 171)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 24)
        Me.Label4.TabIndex = 385
        Me.Label4.Text = "بازاریاب:"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"شیرین کاویانی", "پریسا مهرآیین", "ترانه آذرپاد", "رویا شاهرخی", "منیژه یزدانی", "بهرام  آریان فر", "کوروش زرین دست"})
        Me.ComboBox2.Location = New System.Drawing.Point(135, 167)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(133, 28)
        Me.ComboBox2.TabIndex = 384
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Bahij_Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(78, 205)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 24)
        Me.Label5.TabIndex = 387
        Me.Label5.Text = "فروشنده:"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"داریوش سلطانی", "ژاله کامرانی", "فرزاد بهنام", "سیمین اسفندیاری", "کامران  رستمی", "بهرام شایان مهر", "گلناز فرهمند", "شهلا فرهمند", "هوشنگ  تابان"})
        Me.ComboBox3.Location = New System.Drawing.Point(135, 201)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(133, 28)
        Me.ComboBox3.TabIndex = 386
        '
        'Col_MarketerCode
        '
        Me.Col_MarketerCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_MarketerCode.DataPropertyName = "MarketerCode"
        Me.Col_MarketerCode.HeaderText = "بازاریاب"
        Me.Col_MarketerCode.Name = "Col_MarketerCode"
        Me.Col_MarketerCode.Width = 45
        '
        'AccountIDCol
        '
        Me.AccountIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.AccountIDCol.DataPropertyName = "AccountID"
        Me.AccountIDCol.HeaderText = "فروشنده"
        Me.AccountIDCol.Items.AddRange(New Object() {"افزودن کارمزد بانکی", "دکتر فرهمند آرش", "دکتر نوبهار لیلا", "نسرین آرمان", "سهراب جهانگیری", "کیانی مهسا", "رستمی کامران", "ساناز پرتوی", "یگانه صدری"})
        Me.AccountIDCol.Name = "AccountIDCol"
        Me.AccountIDCol.Width = 39
        '
        'Col_Percent
        '
        Me.Col_Percent.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Percent.DataPropertyName = "Percent"
        Me.Col_Percent.HeaderText = "درصد قیمت"
        Me.Col_Percent.Name = "Col_Percent"
        Me.Col_Percent.Width = 56
        '
        'AmountCol
        '
        Me.AmountCol.DataPropertyName = "Amount"
        DataGridViewCellStyle1.Format = "N0"
        Me.AmountCol.DefaultCellStyle = DataGridViewCellStyle1
        Me.AmountCol.HeaderText = "مبلغ پرداخت شده"
        Me.AmountCol.MaxInputLength = 12
        Me.AmountCol.Name = "AmountCol"
        Me.AmountCol.Width = 80
        '
        'Col_Description
        '
        Me.Col_Description.DataPropertyName = "Description"
        Me.Col_Description.HeaderText = "توضیحات"
        Me.Col_Description.MaxInputLength = 100
        Me.Col_Description.Name = "Col_Description"
        Me.Col_Description.Visible = False
        '
        'Col_Target
        '
        Me.Col_Target.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Target.DataPropertyName = "مقصد"
        Me.Col_Target.HeaderText = "نوع فاکتور"
        Me.Col_Target.Name = "Col_Target"
        Me.Col_Target.Width = 44
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "DeleteCellPayment"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DelCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DelCol.Text = "حذف"
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 40
        '
        'SetPorsant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 414)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Butt_AutoAmount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RemainTxt)
        Me.Controls.Add(Me.DGVPayBills)
        Me.Controls.Add(Me.PayComplex)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TPriceTxt)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Bahij_Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetPorsant"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ثبت اطلاعات پرداخت"
        CType(Me.DGVPayBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TPriceTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PayComplex As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents DGVPayBills As DataGridView
    Friend WithEvents RemainTxt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Butt_AutoAmount As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Col_MarketerCode As DataGridViewComboBoxColumn
    Friend WithEvents AccountIDCol As DataGridViewComboBoxColumn
    Friend WithEvents Col_Percent As DataGridViewTextBoxColumn
    Friend WithEvents AmountCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Description As DataGridViewTextBoxColumn
    Friend WithEvents Col_Target As DataGridViewCheckBoxColumn
    Friend WithEvents DelCol As DataGridViewButtonColumn
End Class
End Namespace
