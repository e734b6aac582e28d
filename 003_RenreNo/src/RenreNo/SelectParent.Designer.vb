Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectParent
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVGoodType = New System.Windows.Forms.DataGridView()
        Me.GoodTypeIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CostCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StoreCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ClearButt = New System.Windows.Forms.Button()
        CType(Me.DGVGoodType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVGoodType
        '
        Me.DGVGoodType.AllowUserToAddRows = False
        Me.DGVGoodType.AllowUserToDeleteRows = False
        Me.DGVGoodType.AllowUserToOrderColumns = True
        Me.DGVGoodType.BackgroundColor = System.Drawing.Color.White
        Me.DGVGoodType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVGoodType.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVGoodType.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle4.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVGoodType.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGVGoodType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVGoodType.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GoodTypeIDCol, Me.TopicCol, Me.CostCol, Me.StoreCol, Me.SelectCol})
        Me.DGVGoodType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVGoodType.EnableHeadersVisualStyles = False
        Me.DGVGoodType.Location = New System.Drawing.Point(0, 0)
        Me.DGVGoodType.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVGoodType.Name = "DGVGoodType"
        Me.DGVGoodType.ReadOnly = True
        Me.DGVGoodType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVGoodType.RowHeadersVisible = False
        Me.DGVGoodType.RowTemplate.Height = 30
        Me.DGVGoodType.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVGoodType.Size = New System.Drawing.Size(490, 481)
        Me.DGVGoodType.TabIndex = 83
        '
        'GoodTypeIDCol
        '
        Me.GoodTypeIDCol.DataPropertyName = "ID"
        Me.GoodTypeIDCol.Frozen = True
        Me.GoodTypeIDCol.HeaderText = "ID"
        Me.GoodTypeIDCol.Name = "GoodTypeIDCol"
        Me.GoodTypeIDCol.ReadOnly = True
        Me.GoodTypeIDCol.Width = 35
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Name"
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.TopicCol.Frozen = True
        Me.TopicCol.HeaderText = "عنوان"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Width = 300
        '
        'CostCol
        '
        Me.CostCol.DataPropertyName = "Cost"
        DataGridViewCellStyle6.Format = "N0"
        Me.CostCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.CostCol.Frozen = True
        Me.CostCol.HeaderText = "قیمت"
        Me.CostCol.Name = "CostCol"
        Me.CostCol.ReadOnly = True
        Me.CostCol.Visible = False
        Me.CostCol.Width = 110
        '
        'StoreCol
        '
        Me.StoreCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.StoreCol.DataPropertyName = "Store"
        DataGridViewCellStyle7.Format = "N0"
        Me.StoreCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.StoreCol.Frozen = True
        Me.StoreCol.HeaderText = "موجودی"
        Me.StoreCol.Name = "StoreCol"
        Me.StoreCol.ReadOnly = True
        Me.StoreCol.Visible = False
        '
        'SelectCol
        '
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.ReadOnly = True
        Me.SelectCol.Text = "انتخاب"
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Width = 50
        '
        'ClearButt
        '
        Me.ClearButt.Location = New System.Drawing.Point(84, -5)
        Me.ClearButt.Name = "ClearButt"
        Me.ClearButt.Size = New System.Drawing.Size(75, 32)
        Me.ClearButt.TabIndex = 84
        Me.ClearButt.Text = "انصراف"
        Me.ClearButt.UseVisualStyleBackColor = True
        '
        'SelectParent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(490, 481)
        Me.Controls.Add(Me.ClearButt)
        Me.Controls.Add(Me.DGVGoodType)
        Me.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectParent"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب تم"
        CType(Me.DGVGoodType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVGoodType As DataGridView
    Friend WithEvents ClearButt As Button
    Friend WithEvents GoodTypeIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents CostCol As DataGridViewTextBoxColumn
    Friend WithEvents StoreCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
End Class
End Namespace
