Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectKiosk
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
        Me.DGVKiosk = New System.Windows.Forms.DataGridView()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.KioskIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InstanceNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VendingIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountPerCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DGVKiosk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVKiosk
        '
        Me.DGVKiosk.AllowUserToAddRows = False
        Me.DGVKiosk.AllowUserToDeleteRows = False
        Me.DGVKiosk.AllowUserToOrderColumns = True
        Me.DGVKiosk.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVKiosk.BackgroundColor = System.Drawing.Color.White
        Me.DGVKiosk.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVKiosk.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVKiosk.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font(M.FontName, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVKiosk.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVKiosk.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVKiosk.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KioskIDCol, Me.InstanceNameCol, Me.VendingIDCol, Me.PriceCol, Me.DiscountPerCol, Me.SelectCol})
        Me.DGVKiosk.EnableHeadersVisualStyles = False
        Me.DGVKiosk.Location = New System.Drawing.Point(1, 2)
        Me.DGVKiosk.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVKiosk.Name = "DGVKiosk"
        Me.DGVKiosk.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVKiosk.RowHeadersVisible = False
        Me.DGVKiosk.RowTemplate.Height = 30
        Me.DGVKiosk.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVKiosk.Size = New System.Drawing.Size(397, 431)
        Me.DGVKiosk.TabIndex = 83
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(M.FontName, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(1, 432)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(397, 47)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'KioskIDCol
        '
        Me.KioskIDCol.DataPropertyName = "Kiosk_ID"
        Me.KioskIDCol.Frozen = True
        Me.KioskIDCol.HeaderText = "Kiosk_ID"
        Me.KioskIDCol.Name = "KioskIDCol"
        Me.KioskIDCol.Visible = False
        '
        'InstanceNameCol
        '
        Me.InstanceNameCol.DataPropertyName = "kioskName"
        Me.InstanceNameCol.Frozen = True
        Me.InstanceNameCol.HeaderText = "Instance Name"
        Me.InstanceNameCol.Name = "InstanceNameCol"
        Me.InstanceNameCol.ReadOnly = True
        Me.InstanceNameCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.InstanceNameCol.Width = 180
        '
        'VendingIDCol
        '
        Me.VendingIDCol.DataPropertyName = "VendingUnitSID"
        Me.VendingIDCol.Frozen = True
        Me.VendingIDCol.HeaderText = "VendingUnitSID"
        Me.VendingIDCol.MaxInputLength = 2
        Me.VendingIDCol.Name = "VendingIDCol"
        Me.VendingIDCol.Width = 40
        '
        'PriceCol
        '
        Me.PriceCol.DataPropertyName = "Price"
        DataGridViewCellStyle2.Format = "N0"
        Me.PriceCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.PriceCol.Frozen = True
        Me.PriceCol.HeaderText = "ثمن"
        Me.PriceCol.MaxInputLength = 9
        Me.PriceCol.Name = "PriceCol"
        Me.PriceCol.Width = 60
        '
        'DiscountPerCol
        '
        Me.DiscountPerCol.DataPropertyName = "DiscountPercent"
        Me.DiscountPerCol.Frozen = True
        Me.DiscountPerCol.HeaderText = "DiscountPercent"
        Me.DiscountPerCol.MaxInputLength = 2
        Me.DiscountPerCol.Name = "DiscountPerCol"
        Me.DiscountPerCol.Width = 55
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "Selected"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectCol.Width = 45
        '
        'SelectKiosk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 481)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVKiosk)
        Me.Font = New System.Drawing.Font(M.FontName, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectKiosk"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب Kiosk"
        CType(Me.DGVKiosk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVKiosk As DataGridView
    Friend WithEvents SaveButt As Button
    Friend WithEvents KioskIDCol As DataGridViewTextBoxColumn
    Friend WithEvents InstanceNameCol As DataGridViewTextBoxColumn
    Friend WithEvents VendingIDCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
End Class
End Namespace
