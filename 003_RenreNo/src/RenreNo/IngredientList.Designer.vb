Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IngredientList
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.DGVStore = New System.Windows.Forms.DataGridView()
        Me.Butt_ExcelExport = New System.Windows.Forms.Button()
        Me.Col_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Topic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantityCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGVStore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(Global.My.Resources.Resources.FontBahijBadr, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(7, 632)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(401, 56)
        Me.SaveButt.TabIndex = 416
        Me.SaveButt.UseVisualStyleBackColor = True
        Me.SaveButt.Visible = False
        '
        'DGVStore
        '
        Me.DGVStore.AllowUserToAddRows = False
        Me.DGVStore.AllowUserToDeleteRows = False
        Me.DGVStore.AllowUserToOrderColumns = True
        Me.DGVStore.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVStore.BackgroundColor = System.Drawing.Color.White
        Me.DGVStore.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVStore.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVStore.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle5.Font = New System.Drawing.Font(Global.My.Resources.Resources.FontBahijBadr, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVStore.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVStore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVStore.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_ID, Me.Col_Topic, Me.QuantityCol, Me.PriceCol})
        Me.DGVStore.EnableHeadersVisualStyles = False
        Me.DGVStore.Location = New System.Drawing.Point(7, 5)
        Me.DGVStore.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.DGVStore.Name = "DGVStore"
        Me.DGVStore.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVStore.RowHeadersVisible = False
        Me.DGVStore.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(Global.My.Resources.Resources.FontBahijBadr, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DGVStore.RowTemplate.Height = 30
        Me.DGVStore.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVStore.Size = New System.Drawing.Size(577, 624)
        Me.DGVStore.TabIndex = 415
        '
        'Butt_ExcelExport
        '
        Me.Butt_ExcelExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ExcelExport.Location = New System.Drawing.Point(416, 651)
        Me.Butt_ExcelExport.Name = "Butt_ExcelExport"
        Me.Butt_ExcelExport.Size = New System.Drawing.Size(168, 37)
        Me.Butt_ExcelExport.TabIndex = 419
        Me.Butt_ExcelExport.Text = "تصدیر سکه"
        Me.Butt_ExcelExport.UseVisualStyleBackColor = True
        '
        'Col_ID
        '
        Me.Col_ID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_ID.DataPropertyName = "ID"
        Me.Col_ID.Frozen = True
        Me.Col_ID.HeaderText = "شناسه"
        Me.Col_ID.Name = "Col_ID"
        Me.Col_ID.Width = 47
        '
        'Col_Topic
        '
        Me.Col_Topic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Topic.DataPropertyName = "Topic"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle6.Font = New System.Drawing.Font(Global.My.Resources.Resources.FontBahijBadr, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Col_Topic.DefaultCellStyle = DataGridViewCellStyle6
        Me.Col_Topic.Frozen = True
        Me.Col_Topic.HeaderText = "کالا"
        Me.Col_Topic.Name = "Col_Topic"
        Me.Col_Topic.Width = 5
        '
        'QuantityCol
        '
        Me.QuantityCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.QuantityCol.DataPropertyName = "Quantity"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle9.Format = "#,##0"
        Me.QuantityCol.DefaultCellStyle = DataGridViewCellStyle9
        Me.QuantityCol.Frozen = True
        Me.QuantityCol.HeaderText = "تعداد"
        Me.QuantityCol.Name = "QuantityCol"
        Me.QuantityCol.ReadOnly = True
        Me.QuantityCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.QuantityCol.Width = 58
        '
        'PriceCol
        '
        Me.PriceCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.PriceCol.DataPropertyName = "Price"
        DataGridViewCellStyle3.Format = "C"
        Me.PriceCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.PriceCol.Frozen = True
        Me.PriceCol.HeaderText = "قیمت"
        Me.PriceCol.Name = "PriceCol"
        Me.PriceCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PriceCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PriceCol.Width = 5
        '
        'IngredientList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 692)
        Me.Controls.Add(Me.Butt_ExcelExport)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVStore)
        Me.Font = New System.Drawing.Font(Global.My.Resources.Resources.FontBahijBadr, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IngredientList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.Text = "ثبت نواقص"
        CType(Me.DGVStore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SaveButt As Button
    Friend WithEvents DGVStore As DataGridView
    Friend WithEvents Butt_ExcelExport As Button
    Friend WithEvents Col_ID As DataGridViewTextBoxColumn
    Friend WithEvents Col_Topic As DataGridViewTextBoxColumn
    Friend WithEvents QuantityCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
End Class
End Namespace
