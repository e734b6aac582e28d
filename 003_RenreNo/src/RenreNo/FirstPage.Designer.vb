Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirstPage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FirstPage))
        Me.OrderButt = New System.Windows.Forms.Button()
        Me.StoreButt = New System.Windows.Forms.Button()
        Me.CustomersButt = New System.Windows.Forms.Button()
        Me.GoodsButt = New System.Windows.Forms.Button()
        Me.AccountingButt = New System.Windows.Forms.Button()
        Me.StoreSettingButt = New System.Windows.Forms.Button()
        Me.ReportButt = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.PayrollButt = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OrderButt
        '
        Me.OrderButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OrderButt.BackColor = System.Drawing.Color.Transparent
        Me.OrderButt.BackgroundImage = CType(resources.GetObject("OrderButt.BackgroundImage"), System.Drawing.Image)
        Me.OrderButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.OrderButt.FlatAppearance.BorderSize = 0
        Me.OrderButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.OrderButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.OrderButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OrderButt.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold)
        Me.OrderButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.OrderButt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.OrderButt.Location = New System.Drawing.Point(388, 70)
        Me.OrderButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OrderButt.Name = "OrderButt"
        Me.OrderButt.Size = New System.Drawing.Size(288, 249)
        Me.OrderButt.TabIndex = 98
        Me.OrderButt.UseVisualStyleBackColor = False
        '
        'StoreButt
        '
        Me.StoreButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.StoreButt.BackColor = System.Drawing.Color.Transparent
        Me.StoreButt.BackgroundImage = CType(resources.GetObject("StoreButt.BackgroundImage"), System.Drawing.Image)
        Me.StoreButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.StoreButt.FlatAppearance.BorderSize = 0
        Me.StoreButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StoreButt.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StoreButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.StoreButt.Location = New System.Drawing.Point(323, 352)
        Me.StoreButt.Margin = New System.Windows.Forms.Padding(0)
        Me.StoreButt.Name = "StoreButt"
        Me.StoreButt.Size = New System.Drawing.Size(127, 130)
        Me.StoreButt.TabIndex = 97
        Me.StoreButt.UseVisualStyleBackColor = False
        '
        'CustomersButt
        '
        Me.CustomersButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CustomersButt.BackColor = System.Drawing.Color.Transparent
        Me.CustomersButt.BackgroundImage = CType(resources.GetObject("CustomersButt.BackgroundImage"), System.Drawing.Image)
        Me.CustomersButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CustomersButt.FlatAppearance.BorderSize = 0
        Me.CustomersButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.CustomersButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.CustomersButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomersButt.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CustomersButt.ForeColor = System.Drawing.Color.Black
        Me.CustomersButt.Location = New System.Drawing.Point(716, 352)
        Me.CustomersButt.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomersButt.Name = "CustomersButt"
        Me.CustomersButt.Size = New System.Drawing.Size(127, 130)
        Me.CustomersButt.TabIndex = 96
        Me.CustomersButt.UseVisualStyleBackColor = False
        '
        'GoodsButt
        '
        Me.GoodsButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GoodsButt.BackColor = System.Drawing.Color.Transparent
        Me.GoodsButt.BackgroundImage = CType(resources.GetObject("GoodsButt.BackgroundImage"), System.Drawing.Image)
        Me.GoodsButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GoodsButt.FlatAppearance.BorderSize = 0
        Me.GoodsButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.GoodsButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.GoodsButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GoodsButt.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.GoodsButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.GoodsButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.GoodsButt.Location = New System.Drawing.Point(586, 352)
        Me.GoodsButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GoodsButt.Name = "GoodsButt"
        Me.GoodsButt.Size = New System.Drawing.Size(127, 130)
        Me.GoodsButt.TabIndex = 92
        Me.GoodsButt.UseVisualStyleBackColor = False
        '
        'AccountingButt
        '
        Me.AccountingButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AccountingButt.BackColor = System.Drawing.Color.Transparent
        Me.AccountingButt.BackgroundImage = CType(resources.GetObject("AccountingButt.BackgroundImage"), System.Drawing.Image)
        Me.AccountingButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.AccountingButt.FlatAppearance.BorderSize = 0
        Me.AccountingButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.AccountingButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.AccountingButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AccountingButt.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold)
        Me.AccountingButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.AccountingButt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AccountingButt.Location = New System.Drawing.Point(193, 352)
        Me.AccountingButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AccountingButt.Name = "AccountingButt"
        Me.AccountingButt.Size = New System.Drawing.Size(127, 130)
        Me.AccountingButt.TabIndex = 93
        Me.AccountingButt.UseVisualStyleBackColor = False
        '
        'StoreSettingButt
        '
        Me.StoreSettingButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.StoreSettingButt.BackColor = System.Drawing.Color.Transparent
        Me.StoreSettingButt.BackgroundImage = CType(resources.GetObject("StoreSettingButt.BackgroundImage"), System.Drawing.Image)
        Me.StoreSettingButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.StoreSettingButt.FlatAppearance.BorderSize = 0
        Me.StoreSettingButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreSettingButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.StoreSettingButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StoreSettingButt.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold)
        Me.StoreSettingButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.StoreSettingButt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.StoreSettingButt.Location = New System.Drawing.Point(843, 352)
        Me.StoreSettingButt.Margin = New System.Windows.Forms.Padding(0)
        Me.StoreSettingButt.Name = "StoreSettingButt"
        Me.StoreSettingButt.Size = New System.Drawing.Size(127, 130)
        Me.StoreSettingButt.TabIndex = 94
        Me.StoreSettingButt.UseVisualStyleBackColor = False
        '
        'ReportButt
        '
        Me.ReportButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReportButt.BackColor = System.Drawing.Color.Transparent
        Me.ReportButt.BackgroundImage = CType(resources.GetObject("ReportButt.BackgroundImage"), System.Drawing.Image)
        Me.ReportButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ReportButt.FlatAppearance.BorderSize = 0
        Me.ReportButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.ReportButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.ReportButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ReportButt.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold)
        Me.ReportButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.ReportButt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReportButt.Location = New System.Drawing.Point(453, 352)
        Me.ReportButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ReportButt.Name = "ReportButt"
        Me.ReportButt.Size = New System.Drawing.Size(127, 130)
        Me.ReportButt.TabIndex = 95
        Me.ReportButt.UseVisualStyleBackColor = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(1024, 493)
        Me.ShapeContainer1.TabIndex = 3
        Me.ShapeContainer1.TabStop = False
        '
        'PayrollButt
        '
        Me.PayrollButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PayrollButt.BackColor = System.Drawing.Color.Transparent
        Me.PayrollButt.BackgroundImage = CType(resources.GetObject("PayrollButt.BackgroundImage"), System.Drawing.Image)
        Me.PayrollButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PayrollButt.FlatAppearance.BorderSize = 0
        Me.PayrollButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.PayrollButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.PayrollButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PayrollButt.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold)
        Me.PayrollButt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.PayrollButt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PayrollButt.Location = New System.Drawing.Point(60, 352)
        Me.PayrollButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayrollButt.Name = "PayrollButt"
        Me.PayrollButt.Size = New System.Drawing.Size(127, 130)
        Me.PayrollButt.TabIndex = 99
        Me.PayrollButt.UseVisualStyleBackColor = False
        '
        'FirstPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1044, 640)
        Me.Controls.Add(Me.PayrollButt)
        Me.Controls.Add(Me.OrderButt)
        Me.Controls.Add(Me.StoreButt)
        Me.Controls.Add(Me.CustomersButt)
        Me.Controls.Add(Me.GoodsButt)
        Me.Controls.Add(Me.AccountingButt)
        Me.Controls.Add(Me.StoreSettingButt)
        Me.Controls.Add(Me.ReportButt)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FirstPage"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RightToLeftLayout = True
        Me.Text = "FirstPage"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OrderButt As Button
    Friend WithEvents StoreButt As Button
    Friend WithEvents CustomersButt As Button
    Friend WithEvents GoodsButt As Button
    Friend WithEvents AccountingButt As Button
    Friend WithEvents StoreSettingButt As Button
    Friend WithEvents ReportButt As Button
    Private WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents PayrollButt As Button
End Class
End Namespace
