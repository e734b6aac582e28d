Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Barcodes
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVBarcodes = New System.Windows.Forms.DataGridView()
        Me.BarcodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPerCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.SaveButt = New System.Windows.Forms.Button()
        CType(Me.DGVBarcodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVBarcodes
        '
        Me.DGVBarcodes.BackgroundColor = System.Drawing.Color.White
        Me.DGVBarcodes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVBarcodes.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVBarcodes.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle6.Font = New System.Drawing.Font("B Nazanin", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVBarcodes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGVBarcodes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVBarcodes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BarcodeCol, Me.GoodIDCol, Me.DiscountPerCol, Me.PriceCol, Me.DelCol})
        Me.DGVBarcodes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGVBarcodes.EnableHeadersVisualStyles = False
        Me.DGVBarcodes.Location = New System.Drawing.Point(15, 14)
        Me.DGVBarcodes.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.DGVBarcodes.Name = "DGVBarcodes"
        Me.DGVBarcodes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("B Nazanin", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVBarcodes.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DGVBarcodes.RowHeadersVisible = False
        Me.DGVBarcodes.RowHeadersWidth = 60
        Me.DGVBarcodes.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGVBarcodes.RowTemplate.Height = 30
        Me.DGVBarcodes.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVBarcodes.Size = New System.Drawing.Size(379, 323)
        Me.DGVBarcodes.TabIndex = 429
        '
        'BarcodeCol
        '
        Me.BarcodeCol.DataPropertyName = "Barcode"
        Me.BarcodeCol.HeaderText = "بارکد"
        Me.BarcodeCol.MaxInputLength = 50
        Me.BarcodeCol.Name = "BarcodeCol"
        Me.BarcodeCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BarcodeCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.BarcodeCol.Width = 150
        '
        'GoodIDCol
        '
        Me.GoodIDCol.DataPropertyName = "GoodID"
        Me.GoodIDCol.HeaderText = "شناسه کالا"
        Me.GoodIDCol.Name = "GoodIDCol"
        Me.GoodIDCol.Visible = False
        '
        'DiscountPerCol
        '
        Me.DiscountPerCol.DataPropertyName = "DiscountPer"
        Me.DiscountPerCol.HeaderText = "درصد تخفیف"
        Me.DiscountPerCol.MaxInputLength = 2
        Me.DiscountPerCol.Name = "DiscountPerCol"
        Me.DiscountPerCol.Width = 60
        '
        'PriceCol
        '
        Me.PriceCol.DataPropertyName = "SellPrice"
        DataGridViewCellStyle8.Format = "N0"
        Me.PriceCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.PriceCol.HeaderText = "قیمت فروش"
        Me.PriceCol.MaxInputLength = 9
        Me.PriceCol.Name = "PriceCol"
        '
        'DelCol
        '
        Me.DelCol.DataPropertyName = "Del"
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.Text = "حذف"
        Me.DelCol.ToolTipText = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 50
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.FlatAppearance.BorderSize = 0
        Me.SaveButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SaveButt.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(84, 345)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(257, 45)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Barcodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 393)
        Me.Controls.Add(Me.DGVBarcodes)
        Me.Controls.Add(Me.SaveButt)
        Me.Font = New System.Drawing.Font("B Nazanin", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Barcodes"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "افزودن بارکد به کالا"
        CType(Me.DGVBarcodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SaveButt As Button
    Friend WithEvents DGVBarcodes As DataGridView
    Friend WithEvents BarcodeCol As DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
    Friend WithEvents DelCol As DataGridViewButtonColumn
End Class
End Namespace
