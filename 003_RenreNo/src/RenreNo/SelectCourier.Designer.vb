Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectCourier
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
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.DGVCurier = New System.Windows.Forms.DataGridView()
        Me.CourierIDCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FullNameCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PhoneCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MobileCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumberPlateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AddressCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ActiveCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGVCurier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVCurier
        '
        Me.DGVCurier.AllowUserToAddRows = False
        Me.DGVCurier.AllowUserToDeleteRows = False
        Me.DGVCurier.AllowUserToOrderColumns = True
        Me.DGVCurier.BackgroundColor = System.Drawing.Color.White
        Me.DGVCurier.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVCurier.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVCurier.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Iransans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVCurier.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVCurier.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVCurier.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CourierIDCol1, Me.FullNameCol1, Me.PhoneCol1, Me.MobileCol1, Me.NumberPlateCol, Me.AddressCol1, Me.SelectCol, Me.ActiveCol, Me.CustomerIDCol})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Iransans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVCurier.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVCurier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVCurier.EnableHeadersVisualStyles = False
        Me.DGVCurier.Location = New System.Drawing.Point(0, 0)
        Me.DGVCurier.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVCurier.Name = "DGVCurier"
        Me.DGVCurier.ReadOnly = True
        Me.DGVCurier.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVCurier.RowHeadersVisible = False
        Me.DGVCurier.RowTemplate.Height = 50
        Me.DGVCurier.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVCurier.Size = New System.Drawing.Size(343, 397)
        Me.DGVCurier.TabIndex = 83
        '
        'CourierIDCol1
        '
        Me.CourierIDCol1.DataPropertyName = "CourierID"
        Me.CourierIDCol1.Frozen = True
        Me.CourierIDCol1.HeaderText = "شماره"
        Me.CourierIDCol1.Name = "CourierIDCol1"
        Me.CourierIDCol1.ReadOnly = True
        Me.CourierIDCol1.Width = 35
        '
        'FullNameCol1
        '
        Me.FullNameCol1.DataPropertyName = "FullName"
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FullNameCol1.DefaultCellStyle = DataGridViewCellStyle3
        Me.FullNameCol1.Frozen = True
        Me.FullNameCol1.HeaderText = "نام و نام خانوادگی"
        Me.FullNameCol1.Name = "FullNameCol1"
        Me.FullNameCol1.ReadOnly = True
        Me.FullNameCol1.Width = 140
        '
        'PhoneCol1
        '
        Me.PhoneCol1.DataPropertyName = "Phone"
        Me.PhoneCol1.Frozen = True
        Me.PhoneCol1.HeaderText = "تلفن ثابت"
        Me.PhoneCol1.Name = "PhoneCol1"
        Me.PhoneCol1.ReadOnly = True
        Me.PhoneCol1.Visible = False
        '
        'MobileCol1
        '
        Me.MobileCol1.DataPropertyName = "Mobile"
        Me.MobileCol1.Frozen = True
        Me.MobileCol1.HeaderText = "تلفن همراه"
        Me.MobileCol1.Name = "MobileCol1"
        Me.MobileCol1.ReadOnly = True
        '
        'NumberPlateCol
        '
        Me.NumberPlateCol.DataPropertyName = "NumberPlate"
        Me.NumberPlateCol.Frozen = True
        Me.NumberPlateCol.HeaderText = "شماره پلاک"
        Me.NumberPlateCol.Name = "NumberPlateCol"
        Me.NumberPlateCol.ReadOnly = True
        Me.NumberPlateCol.Visible = False
        '
        'AddressCol1
        '
        Me.AddressCol1.DataPropertyName = "Address"
        Me.AddressCol1.Frozen = True
        Me.AddressCol1.HeaderText = "آدرس"
        Me.AddressCol1.Name = "AddressCol1"
        Me.AddressCol1.ReadOnly = True
        Me.AddressCol1.Visible = False
        Me.AddressCol1.Width = 200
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
        'ActiveCol
        '
        Me.ActiveCol.DataPropertyName = "Active"
        Me.ActiveCol.HeaderText = "فعال"
        Me.ActiveCol.Name = "ActiveCol"
        Me.ActiveCol.ReadOnly = True
        Me.ActiveCol.Visible = False
        '
        'CustomerIDCol
        '
        Me.CustomerIDCol.DataPropertyName = "CustomerID"
        Me.CustomerIDCol.HeaderText = "CustomerID"
        Me.CustomerIDCol.Name = "CustomerIDCol"
        Me.CustomerIDCol.ReadOnly = True
        Me.CustomerIDCol.Visible = False
        '
        'SelectCourier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(343, 397)
        Me.Controls.Add(Me.DGVCurier)
        Me.Font = New System.Drawing.Font("Iransans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectCourier"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب پیک"
        CType(Me.DGVCurier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVCurier As DataGridView
    Friend WithEvents CourierIDCol1 As DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol1 As DataGridViewTextBoxColumn
    Friend WithEvents PhoneCol1 As DataGridViewTextBoxColumn
    Friend WithEvents MobileCol1 As DataGridViewTextBoxColumn
    Friend WithEvents NumberPlateCol As DataGridViewTextBoxColumn
    Friend WithEvents AddressCol1 As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents ActiveCol As DataGridViewTextBoxColumn
    Friend WithEvents CustomerIDCol As DataGridViewTextBoxColumn
End Class
End Namespace
