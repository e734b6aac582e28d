Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComplexPayBillFacture
    Inherits System.Windows.Forms.Form

    'Form does not need to override Dispose to clean up component list.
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
        Me.TPriceTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PayComplex = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DGVPayBills = New System.Windows.Forms.DataGridView()
        Me.RemainTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Butt_Insurance16 = New System.Windows.Forms.Button()
        Me.Butt_Insurance7 = New System.Windows.Forms.Button()
        Me.Butt_Tax = New System.Windows.Forms.Button()
        Me.PayBillTypeIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Col_PayTypeID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AmountCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DueDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.RRNCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVPayBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TPriceTxt
        '
        Me.TPriceTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TPriceTxt.Location = New System.Drawing.Point(64, 28)
        Me.TPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TPriceTxt.MaxLength = 10
        Me.TPriceTxt.Name = "TPriceTxt"
        Me.TPriceTxt.ReadOnly = True
        Me.TPriceTxt.Size = New System.Drawing.Size(137, 31)
        Me.TPriceTxt.TabIndex = 19
        Me.TPriceTxt.TabStop = False
        Me.TPriceTxt.Text = "0"
        Me.TPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 24)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Total :"
        '
        'PayComplex
        '
        Me.PayComplex.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.PayComplex.Location = New System.Drawing.Point(212, 303)
        Me.PayComplex.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayComplex.Name = "PayComplex"
        Me.PayComplex.Size = New System.Drawing.Size(137, 33)
        Me.PayComplex.TabIndex = 6
        Me.PayComplex.Text = "Save"
        Me.PayComplex.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(65, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 24)
        Me.Label7.TabIndex = 377
        Me.Label7.Text = "مبلغ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGVPayBills
        '
        Me.DGVPayBills.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVPayBills.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVPayBills.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PayBillTypeIDCol, Me.Col_PayTypeID, Me.AmountCol, Me.DueDateCol, Me.AccountIDCol, Me.RRNCol, Me.Col_Description, Me.DelCol})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVPayBills.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGVPayBills.Location = New System.Drawing.Point(4, 102)
        Me.DGVPayBills.Name = "DGVPayBills"
        Me.DGVPayBills.RowHeadersVisible = False
        Me.DGVPayBills.Size = New System.Drawing.Size(534, 191)
        Me.DGVPayBills.TabIndex = 378
        '
        'RemainTxt
        '
        Me.RemainTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.RemainTxt.Location = New System.Drawing.Point(64, 64)
        Me.RemainTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RemainTxt.MaxLength = 10
        Me.RemainTxt.Name = "RemainTxt"
        Me.RemainTxt.ReadOnly = True
        Me.RemainTxt.Size = New System.Drawing.Size(137, 31)
        Me.RemainTxt.TabIndex = 379
        Me.RemainTxt.TabStop = False
        Me.RemainTxt.Text = "0"
        Me.RemainTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 24)
        Me.Label2.TabIndex = 380
        Me.Label2.Text = "مانده"
        '
        'Butt_Insurance16
        '
        Me.Butt_Insurance16.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Butt_Insurance16.Location = New System.Drawing.Point(212, 65)
        Me.Butt_Insurance16.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.Butt_Insurance16.Name = "Butt_Insurance16"
        Me.Butt_Insurance16.Size = New System.Drawing.Size(137, 31)
        Me.Butt_Insurance16.TabIndex = 392
        Me.Butt_Insurance16.Text = "بیمه 3% به روغن"
        Me.Butt_Insurance16.UseVisualStyleBackColor = True
        '
        'Butt_Insurance7
        '
        Me.Butt_Insurance7.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Butt_Insurance7.Location = New System.Drawing.Point(212, 35)
        Me.Butt_Insurance7.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.Butt_Insurance7.Name = "Butt_Insurance7"
        Me.Butt_Insurance7.Size = New System.Drawing.Size(137, 31)
        Me.Butt_Insurance7.TabIndex = 391
        Me.Butt_Insurance7.Text = "بیمه 1.5% به روغن"
        Me.Butt_Insurance7.UseVisualStyleBackColor = True
        '
        'Butt_Tax
        '
        Me.Butt_Tax.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Butt_Tax.Location = New System.Drawing.Point(212, 5)
        Me.Butt_Tax.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.Butt_Tax.Name = "Butt_Tax"
        Me.Butt_Tax.Size = New System.Drawing.Size(137, 31)
        Me.Butt_Tax.TabIndex = 390
        Me.Butt_Tax.Text = "مالیات به روغن"
        Me.Butt_Tax.UseVisualStyleBackColor = True
        '
        'PayBillTypeIDCol
        '
        Me.PayBillTypeIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PayBillTypeIDCol.DataPropertyName = "PayBillTypeID"
        Me.PayBillTypeIDCol.HeaderText = "نوع فاکتور"
        Me.PayBillTypeIDCol.Name = "PayBillTypeIDCol"
        Me.PayBillTypeIDCol.Width = 54
        '
        'Col_PayTypeID
        '
        Me.Col_PayTypeID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Col_PayTypeID.DataPropertyName = "PayTypeID"
        Me.Col_PayTypeID.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Col_PayTypeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Col_PayTypeID.HeaderText = "نوع پرداخت"
        Me.Col_PayTypeID.Name = "Col_PayTypeID"
        Me.Col_PayTypeID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_PayTypeID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Col_PayTypeID.Width = 68
        '
        'AmountCol
        '
        Me.AmountCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.AmountCol.DataPropertyName = "Amount"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.Format = "#,#"
        Me.AmountCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.AmountCol.HeaderText = "مبلغ"
        Me.AmountCol.MaxInputLength = 12
        Me.AmountCol.Name = "AmountCol"
        Me.AmountCol.Width = 69
        '
        'DueDateCol
        '
        Me.DueDateCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DueDateCol.DataPropertyName = "DueDate"
        DataGridViewCellStyle3.Format = "0000/00/00"
        Me.DueDateCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.DueDateCol.HeaderText = "موعد"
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
        Me.AccountIDCol.HeaderText = "حساب کد"
        Me.AccountIDCol.Name = "AccountIDCol"
        Me.AccountIDCol.ReadOnly = True
        Me.AccountIDCol.Width = 39
        '
        'RRNCol
        '
        Me.RRNCol.DataPropertyName = "RRN"
        Me.RRNCol.HeaderText = "توضیحات"
        Me.RRNCol.MaxInputLength = 50
        Me.RRNCol.Name = "RRNCol"
        Me.RRNCol.ReadOnly = True
        '
        'Col_Description
        '
        Me.Col_Description.DataPropertyName = "Description"
        Me.Col_Description.HeaderText = "توضیحات"
        Me.Col_Description.MaxInputLength = 200
        Me.Col_Description.Name = "Col_Description"
        Me.Col_Description.Visible = False
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "Del"
        Me.DelCol.HeaderText = "Del"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DelCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DelCol.Text = "Del"
        Me.DelCol.ToolTipText = "Del"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 40
        '
        'ComplexPayBillFacture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 352)
        Me.Controls.Add(Me.Butt_Insurance16)
        Me.Controls.Add(Me.Butt_Insurance7)
        Me.Controls.Add(Me.Butt_Tax)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RemainTxt)
        Me.Controls.Add(Me.DGVPayBills)
        Me.Controls.Add(Me.PayComplex)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TPriceTxt)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ComplexPayBillFacture"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "فاکتور تفصیلی"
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
    Friend WithEvents Butt_Insurance16 As Button
    Friend WithEvents Butt_Insurance7 As Button
    Friend WithEvents Butt_Tax As Button
    Friend WithEvents PayBillTypeIDCol As DataGridViewComboBoxColumn
    Friend WithEvents Col_PayTypeID As DataGridViewComboBoxColumn
    Friend WithEvents AmountCol As DataGridViewTextBoxColumn
    Friend WithEvents DueDateCol As DataGridViewTextBoxColumn
    Friend WithEvents AccountIDCol As DataGridViewComboBoxColumn
    Friend WithEvents RRNCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Description As DataGridViewTextBoxColumn
    Friend WithEvents DelCol As DataGridViewButtonColumn
End Class
End Namespace
