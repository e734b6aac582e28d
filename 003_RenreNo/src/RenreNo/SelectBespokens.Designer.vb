Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectBespokens
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVBespokens = New System.Windows.Forms.DataGridView()
        Me.OKButt = New System.Windows.Forms.Button()
        Me.BespokenIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DGVBespokens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVBespokens
        '
        Me.DGVBespokens.AllowUserToAddRows = False
        Me.DGVBespokens.AllowUserToDeleteRows = False
        Me.DGVBespokens.AllowUserToOrderColumns = True
        Me.DGVBespokens.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DGVBespokens.BackgroundColor = System.Drawing.Color.White
        Me.DGVBespokens.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVBespokens.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle4.Font = New System.Drawing.Font("B Titr", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVBespokens.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGVBespokens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVBespokens.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BespokenIDCol, Me.TopicCol, Me.PriceCol, Me.NumberCol, Me.SelectCol})
        Me.DGVBespokens.EnableHeadersVisualStyles = False
        Me.DGVBespokens.Location = New System.Drawing.Point(0, 0)
        Me.DGVBespokens.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.DGVBespokens.Name = "DGVBespokens"
        Me.DGVBespokens.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVBespokens.RowHeadersVisible = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DGVBespokens.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGVBespokens.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("B Titr", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DGVBespokens.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVBespokens.RowTemplate.Height = 40
        Me.DGVBespokens.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVBespokens.Size = New System.Drawing.Size(658, 507)
        Me.DGVBespokens.TabIndex = 84
        '
        'OKButt
        '
        Me.OKButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OKButt.Font = New System.Drawing.Font("B Titr", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.OKButt.Location = New System.Drawing.Point(277, 513)
        Me.OKButt.Name = "OKButt"
        Me.OKButt.Size = New System.Drawing.Size(96, 31)
        Me.OKButt.TabIndex = 85
        Me.OKButt.Text = "تایید"
        Me.OKButt.UseVisualStyleBackColor = True
        '
        'BespokenIDCol
        '
        Me.BespokenIDCol.DataPropertyName = "BespokenID"
        Me.BespokenIDCol.Frozen = True
        Me.BespokenIDCol.HeaderText = "BespokenID"
        Me.BespokenIDCol.Name = "BespokenIDCol"
        Me.BespokenIDCol.Visible = False
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Topic"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("B Titr", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle1
        Me.TopicCol.Frozen = True
        Me.TopicCol.HeaderText = "موضوع"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicCol.Width = 450
        '
        'PriceCol
        '
        Me.PriceCol.DataPropertyName = "Price"
        DataGridViewCellStyle2.Format = "#,###"
        Me.PriceCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.PriceCol.Frozen = True
        Me.PriceCol.HeaderText = "قیمت"
        Me.PriceCol.Name = "PriceCol"
        '
        'NumberCol
        '
        Me.NumberCol.DataPropertyName = "Count"
        Me.NumberCol.Frozen = True
        Me.NumberCol.HeaderText = "تعداد"
        Me.NumberCol.Name = "NumberCol"
        Me.NumberCol.Width = 40
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "Select"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SelectCol.Width = 50
        '
        'SelectBespokens
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(658, 549)
        Me.Controls.Add(Me.OKButt)
        Me.Controls.Add(Me.DGVBespokens)
        Me.Font = New System.Drawing.Font("B Titr", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectBespokens"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "غرفه های پیشنهادی"
        CType(Me.DGVBespokens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGVBespokens As System.Windows.Forms.DataGridView
    Friend WithEvents OKButt As System.Windows.Forms.Button
    Friend WithEvents BespokenIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
    Friend WithEvents NumberCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
End Class
End Namespace
