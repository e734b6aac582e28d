Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectedFactureCost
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
        Me.DGVCost = New System.Windows.Forms.DataGridView()
        Me.IDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IngredientIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SNCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QuantityCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TPriceCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_RecieveDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CB_BaseIntegration = New System.Windows.Forms.CheckBox()
        Me.Butt_ExcelExport = New System.Windows.Forms.Button()
        Me.CB_BaseBaseIntegration = New System.Windows.Forms.CheckBox()
        Me.CB_Group = New System.Windows.Forms.CheckBox()
        Me.Lb_Total = New System.Windows.Forms.Label()
        Me.But_Print = New System.Windows.Forms.Button()
        CType(Me.DGVCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVCost
        '
        Me.DGVCost.AllowUserToAddRows = False
        Me.DGVCost.AllowUserToDeleteRows = False
        Me.DGVCost.AllowUserToOrderColumns = True
        Me.DGVCost.BackgroundColor = System.Drawing.Color.White
        Me.DGVCost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVCost.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVCost.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVCost.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVCost.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCost.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDCol, Me.IngredientIDCol, Me.TopicCol, Me.SNCol, Me.PriceCol, Me.QuantityCol, Me.TPriceCol, Me.Col_RecieveDate})
        Me.DGVCost.EnableHeadersVisualStyles = False
        Me.DGVCost.Location = New System.Drawing.Point(3, 46)
        Me.DGVCost.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.DGVCost.Name = "DGVCost"
        Me.DGVCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVCost.RowHeadersVisible = False
        Me.DGVCost.RowTemplate.Height = 30
        Me.DGVCost.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVCost.Size = New System.Drawing.Size(651, 550)
        Me.DGVCost.TabIndex = 416
        '
        'IDCol
        '
        Me.IDCol.DataPropertyName = "ID"
        Me.IDCol.Frozen = True
        Me.IDCol.HeaderText = "ID"
        Me.IDCol.Name = "IDCol"
        Me.IDCol.Visible = False
        '
        'IngredientIDCol
        '
        Me.IngredientIDCol.DataPropertyName = "IngredientID"
        Me.IngredientIDCol.Frozen = True
        Me.IngredientIDCol.HeaderText = "IngredientID"
        Me.IngredientIDCol.Name = "IngredientIDCol"
        Me.IngredientIDCol.Visible = False
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Topic"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.TopicCol.Frozen = True
        Me.TopicCol.HeaderText = "نام قلم"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicCol.Width = 250
        '
        'SNCol
        '
        Me.SNCol.DataPropertyName = "SN"
        Me.SNCol.Frozen = True
        Me.SNCol.HeaderText = "شماره"
        Me.SNCol.Name = "SNCol"
        '
        'PriceCol
        '
        Me.PriceCol.DataPropertyName = "Price"
        DataGridViewCellStyle3.Format = "N0"
        Me.PriceCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.PriceCol.Frozen = True
        Me.PriceCol.HeaderText = "قیمت واحد"
        Me.PriceCol.Name = "PriceCol"
        '
        'QuantityCol
        '
        Me.QuantityCol.DataPropertyName = "Quantity"
        DataGridViewCellStyle4.Format = "N2"
        Me.QuantityCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.QuantityCol.Frozen = True
        Me.QuantityCol.HeaderText = "مقدار"
        Me.QuantityCol.Name = "QuantityCol"
        Me.QuantityCol.Width = 40
        '
        'TPriceCol
        '
        Me.TPriceCol.DataPropertyName = "TPrice"
        DataGridViewCellStyle5.Format = "N0"
        Me.TPriceCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.TPriceCol.HeaderText = "قیمت"
        Me.TPriceCol.Name = "TPriceCol"
        '
        'Col_RecieveDate
        '
        Me.Col_RecieveDate.DataPropertyName = "RecieveDate_Farsi"
        Me.Col_RecieveDate.HeaderText = "RecieveDate_Farsi"
        Me.Col_RecieveDate.Name = "Col_RecieveDate"
        Me.Col_RecieveDate.Visible = False
        '
        'CB_BaseIntegration
        '
        Me.CB_BaseIntegration.AutoSize = True
        Me.CB_BaseIntegration.Location = New System.Drawing.Point(12, 12)
        Me.CB_BaseIntegration.Name = "CB_BaseIntegration"
        Me.CB_BaseIntegration.Size = New System.Drawing.Size(86, 28)
        Me.CB_BaseIntegration.TabIndex = 417
        Me.CB_BaseIntegration.Text = "یکپارچه"
        Me.CB_BaseIntegration.UseVisualStyleBackColor = True
        '
        'Butt_ExcelExport
        '
        Me.Butt_ExcelExport.Location = New System.Drawing.Point(544, 10)
        Me.Butt_ExcelExport.Name = "Butt_ExcelExport"
        Me.Butt_ExcelExport.Size = New System.Drawing.Size(109, 30)
        Me.Butt_ExcelExport.TabIndex = 418
        Me.Butt_ExcelExport.Text = "اکسل"
        Me.Butt_ExcelExport.UseVisualStyleBackColor = True
        '
        'CB_BaseBaseIntegration
        '
        Me.CB_BaseBaseIntegration.AutoSize = True
        Me.CB_BaseBaseIntegration.Location = New System.Drawing.Point(104, 12)
        Me.CB_BaseBaseIntegration.Name = "CB_BaseBaseIntegration"
        Me.CB_BaseBaseIntegration.Size = New System.Drawing.Size(115, 28)
        Me.CB_BaseBaseIntegration.TabIndex = 419
        Me.CB_BaseBaseIntegration.Text = "یکپارچه2"
        Me.CB_BaseBaseIntegration.UseVisualStyleBackColor = True
        '
        'CB_Group
        '
        Me.CB_Group.AutoSize = True
        Me.CB_Group.Location = New System.Drawing.Point(225, 12)
        Me.CB_Group.Name = "CB_Group"
        Me.CB_Group.Size = New System.Drawing.Size(111, 28)
        Me.CB_Group.TabIndex = 420
        Me.CB_Group.Text = "تجمیع اقلام"
        Me.CB_Group.UseVisualStyleBackColor = True
        '
        'Lb_Total
        '
        Me.Lb_Total.AutoSize = True
        Me.Lb_Total.Location = New System.Drawing.Point(342, 14)
        Me.Lb_Total.Name = "Lb_Total"
        Me.Lb_Total.Size = New System.Drawing.Size(33, 24)
        Me.Lb_Total.TabIndex = 421
        Me.Lb_Total.Text = "..."
        '
        'But_Print
        '
        Me.But_Print.Location = New System.Drawing.Point(487, 10)
        Me.But_Print.Name = "But_Print"
        Me.But_Print.Size = New System.Drawing.Size(55, 30)
        Me.But_Print.TabIndex = 422
        Me.But_Print.Text = "چاپ"
        Me.But_Print.UseVisualStyleBackColor = True
        '
        'SelectedFactureCost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 599)
        Me.Controls.Add(Me.But_Print)
        Me.Controls.Add(Me.Lb_Total)
        Me.Controls.Add(Me.CB_Group)
        Me.Controls.Add(Me.CB_BaseBaseIntegration)
        Me.Controls.Add(Me.Butt_ExcelExport)
        Me.Controls.Add(Me.CB_BaseIntegration)
        Me.Controls.Add(Me.DGVCost)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectedFactureCost"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ریز هزینه ها"
        CType(Me.DGVCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVCost As System.Windows.Forms.DataGridView
    Friend WithEvents CB_BaseIntegration As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_ExcelExport As System.Windows.Forms.Button
    Friend WithEvents CB_BaseBaseIntegration As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Group As System.Windows.Forms.CheckBox
    Friend WithEvents Lb_Total As System.Windows.Forms.Label
    Friend WithEvents But_Print As System.Windows.Forms.Button
    Friend WithEvents IDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IngredientIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SNCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuantityCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_RecieveDate As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
