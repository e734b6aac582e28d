Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectTeammate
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
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGV_Teammate = New System.Windows.Forms.DataGridView()
        Me.Butt_OK = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PriceTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lb_ProducibleQuantity = New System.Windows.Forms.Label()
        Me.IngredientIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IngredientTypeIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Quantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Inventory = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_InventoryTeamate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.TeammatableCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_ProducibleQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV_Teammate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_Teammate
        '
        Me.DGV_Teammate.AllowUserToAddRows = False
        Me.DGV_Teammate.AllowUserToDeleteRows = False
        Me.DGV_Teammate.AllowUserToOrderColumns = True
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGV_Teammate.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DGV_Teammate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Teammate.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Teammate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Teammate.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_Teammate.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Teammate.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DGV_Teammate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Teammate.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IngredientIDCol, Me.IngredientTypeIDCol, Me.TopicCol, Me.PriceCol, Me.Col_Quantity, Me.Col_Inventory, Me.Col_InventoryTeamate, Me.SelectCol, Me.TeammatableCol, Me.Col_ProducibleQuantity})
        Me.DGV_Teammate.EnableHeadersVisualStyles = False
        Me.DGV_Teammate.Location = New System.Drawing.Point(0, 40)
        Me.DGV_Teammate.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGV_Teammate.Name = "DGV_Teammate"
        Me.DGV_Teammate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGV_Teammate.RowHeadersVisible = False
        Me.DGV_Teammate.RowTemplate.Height = 50
        Me.DGV_Teammate.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Teammate.Size = New System.Drawing.Size(711, 515)
        Me.DGV_Teammate.TabIndex = 83
        '
        'Butt_OK
        '
        Me.Butt_OK.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Butt_OK.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Butt_OK.Location = New System.Drawing.Point(338, 4)
        Me.Butt_OK.Name = "Butt_OK"
        Me.Butt_OK.Size = New System.Drawing.Size(97, 31)
        Me.Butt_OK.TabIndex = 365
        Me.Butt_OK.Text = "‌OK‌"
        Me.Butt_OK.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(12, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label18.Size = New System.Drawing.Size(103, 28)
        Me.Label18.TabIndex = 367
        Me.Label18.Text = "‌قیمت کل: "
        '
        'PriceTxt
        '
        Me.PriceTxt.BackColor = System.Drawing.Color.White
        Me.PriceTxt.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PriceTxt.Location = New System.Drawing.Point(121, 5)
        Me.PriceTxt.MaxLength = 11
        Me.PriceTxt.Name = "PriceTxt"
        Me.PriceTxt.ReadOnly = True
        Me.PriceTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.PriceTxt.Size = New System.Drawing.Size(211, 35)
        Me.PriceTxt.TabIndex = 366
        Me.PriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(441, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(107, 28)
        Me.Label1.TabIndex = 368
        Me.Label1.Text = "‌موجودی کل: "
        '
        'Lb_ProducibleQuantity
        '
        Me.Lb_ProducibleQuantity.AutoSize = True
        Me.Lb_ProducibleQuantity.BackColor = System.Drawing.Color.Transparent
        Me.Lb_ProducibleQuantity.Font = New System.Drawing.Font("Tahoma", 14.0!)
        Me.Lb_ProducibleQuantity.ForeColor = System.Drawing.Color.Black
        Me.Lb_ProducibleQuantity.Location = New System.Drawing.Point(554, 8)
        Me.Lb_ProducibleQuantity.Name = "Lb_ProducibleQuantity"
        Me.Lb_ProducibleQuantity.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lb_ProducibleQuantity.Size = New System.Drawing.Size(21, 28)
        Me.Lb_ProducibleQuantity.TabIndex = 369
        Me.Lb_ProducibleQuantity.Text = "‌0"
        '
        'IngredientIDCol
        '
        Me.IngredientIDCol.DataPropertyName = "IngredientID"
        Me.IngredientIDCol.HeaderText = "IngredientID"
        Me.IngredientIDCol.Name = "IngredientIDCol"
        Me.IngredientIDCol.ReadOnly = True
        Me.IngredientIDCol.Visible = False
        '
        'IngredientTypeIDCol
        '
        Me.IngredientTypeIDCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.IngredientTypeIDCol.DataPropertyName = "IngredientTypeID"
        Me.IngredientTypeIDCol.HeaderText = "شماره"
        Me.IngredientTypeIDCol.MinimumWidth = 50
        Me.IngredientTypeIDCol.Name = "IngredientTypeIDCol"
        Me.IngredientTypeIDCol.ReadOnly = True
        Me.IngredientTypeIDCol.Width = 50
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Topic"
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle14
        Me.TopicCol.HeaderText = "نام"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Width = 140
        '
        'PriceCol
        '
        Me.PriceCol.DataPropertyName = "Cost"
        DataGridViewCellStyle15.Format = "N0"
        Me.PriceCol.DefaultCellStyle = DataGridViewCellStyle15
        Me.PriceCol.HeaderText = "قیمت فروشنده"
        Me.PriceCol.Name = "PriceCol"
        Me.PriceCol.ReadOnly = True
        '
        'Col_Quantity
        '
        Me.Col_Quantity.DataPropertyName = "Quantity"
        DataGridViewCellStyle16.Format = "N4"
        Me.Col_Quantity.DefaultCellStyle = DataGridViewCellStyle16
        Me.Col_Quantity.HeaderText = "مقدار"
        Me.Col_Quantity.Name = "Col_Quantity"
        Me.Col_Quantity.Width = 70
        '
        'Col_Inventory
        '
        Me.Col_Inventory.DataPropertyName = "Store"
        DataGridViewCellStyle17.Format = "N0"
        Me.Col_Inventory.DefaultCellStyle = DataGridViewCellStyle17
        Me.Col_Inventory.HeaderText = "موجودی خودم"
        Me.Col_Inventory.Name = "Col_Inventory"
        Me.Col_Inventory.Width = 70
        '
        'Col_InventoryTeamate
        '
        Me.Col_InventoryTeamate.DataPropertyName = "Inventory"
        Me.Col_InventoryTeamate.HeaderText = "موجودی هم کار"
        Me.Col_InventoryTeamate.Name = "Col_InventoryTeamate"
        Me.Col_InventoryTeamate.Width = 70
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "SelectCol"
        Me.SelectCol.HeaderText = "بستن"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Text = "بستن"
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Width = 50
        '
        'TeammatableCol
        '
        Me.TeammatableCol.DataPropertyName = "Teammatable"
        Me.TeammatableCol.HeaderText = "هم قیمت"
        Me.TeammatableCol.Name = "TeammatableCol"
        Me.TeammatableCol.ReadOnly = True
        Me.TeammatableCol.Width = 60
        '
        'Col_ProducibleQuantity
        '
        Me.Col_ProducibleQuantity.DataPropertyName = "ProducibleQuantity"
        Me.Col_ProducibleQuantity.HeaderText = "قابل تولید"
        Me.Col_ProducibleQuantity.Name = "Col_ProducibleQuantity"
        Me.Col_ProducibleQuantity.Width = 70
        '
        'SelectTeammate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(711, 555)
        Me.Controls.Add(Me.Lb_ProducibleQuantity)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.PriceTxt)
        Me.Controls.Add(Me.Butt_OK)
        Me.Controls.Add(Me.DGV_Teammate)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectTeammate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب جنس هم کار"
        CType(Me.DGV_Teammate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGV_Teammate As DataGridView
    Friend WithEvents Butt_OK As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents PriceTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Lb_ProducibleQuantity As Label
    Friend WithEvents IngredientIDCol As DataGridViewTextBoxColumn
    Friend WithEvents IngredientTypeIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Quantity As DataGridViewTextBoxColumn
    Friend WithEvents Col_Inventory As DataGridViewTextBoxColumn
    Friend WithEvents Col_InventoryTeamate As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents TeammatableCol As DataGridViewCheckBoxColumn
    Friend WithEvents Col_ProducibleQuantity As DataGridViewTextBoxColumn
End Class
End Namespace
