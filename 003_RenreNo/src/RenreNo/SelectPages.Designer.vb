Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectPages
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
        Me.DGVPageManagement = New System.Windows.Forms.DataGridView()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.ColName = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_ShowUnit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Mandatory = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Del = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVPageManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVPageManagement
        '
        Me.DGVPageManagement.AllowUserToAddRows = False
        Me.DGVPageManagement.AllowUserToDeleteRows = False
        Me.DGVPageManagement.AllowUserToOrderColumns = True
        Me.DGVPageManagement.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVPageManagement.BackgroundColor = System.Drawing.Color.White
        Me.DGVPageManagement.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVPageManagement.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVPageManagement.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("B Koodak", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVPageManagement.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVPageManagement.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVPageManagement.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColName, Me.ColTitle, Me.ColActive, Me.Col_ShowUnit, Me.Col_Mandatory, Me.Col_Del})
        Me.DGVPageManagement.EnableHeadersVisualStyles = False
        Me.DGVPageManagement.Location = New System.Drawing.Point(0, 4)
        Me.DGVPageManagement.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVPageManagement.Name = "DGVPageManagement"
        Me.DGVPageManagement.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVPageManagement.RowHeadersVisible = False
        Me.DGVPageManagement.RowTemplate.Height = 30
        Me.DGVPageManagement.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVPageManagement.Size = New System.Drawing.Size(507, 437)
        Me.DGVPageManagement.TabIndex = 83
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("B Koodak", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(11, 445)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(484, 47)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'ColName
        '
        Me.ColName.DataPropertyName = "Name"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("B Koodak", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.Format = "N2"
        Me.ColName.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColName.Frozen = True
        Me.ColName.HeaderText = "نام صفحه"
        Me.ColName.Name = "ColName"
        Me.ColName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColName.Width = 120
        '
        'ColTitle
        '
        Me.ColTitle.DataPropertyName = "Title"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("B Koodak", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle3.Format = "N2"
        Me.ColTitle.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColTitle.Frozen = True
        Me.ColTitle.HeaderText = "عنوان"
        Me.ColTitle.MaxInputLength = 512
        Me.ColTitle.Name = "ColTitle"
        Me.ColTitle.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColTitle.Width = 200
        '
        'ColActive
        '
        Me.ColActive.DataPropertyName = "Active"
        Me.ColActive.HeaderText = "فعال"
        Me.ColActive.Name = "ColActive"
        Me.ColActive.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColActive.Width = 40
        '
        'Col_ShowUnit
        '
        Me.Col_ShowUnit.DataPropertyName = "ShowUnit"
        Me.Col_ShowUnit.HeaderText = "نمایش واحد"
        Me.Col_ShowUnit.Name = "Col_ShowUnit"
        Me.Col_ShowUnit.Width = 45
        '
        'Col_Mandatory
        '
        Me.Col_Mandatory.DataPropertyName = "Mandatory"
        Me.Col_Mandatory.HeaderText = "نمایش الزامی"
        Me.Col_Mandatory.Name = "Col_Mandatory"
        Me.Col_Mandatory.Width = 45
        '
        'Col_Del
        '
        Me.Col_Del.DataPropertyName = "Column1"
        Me.Col_Del.HeaderText = "Column1"
        Me.Col_Del.Name = "Col_Del"
        Me.Col_Del.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_Del.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Col_Del.Text = "Column1"
        Me.Col_Del.UseColumnTextForButtonValue = True
        Me.Col_Del.Width = 40
        '
        'SelectPages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 494)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVPageManagement)
        Me.Font = New System.Drawing.Font("B Koodak", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectPages"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب صفحات"
        CType(Me.DGVPageManagement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVPageManagement As DataGridView
    Friend WithEvents SaveButt As Button
    Friend WithEvents ColName As DataGridViewComboBoxColumn
    Friend WithEvents ColTitle As DataGridViewTextBoxColumn
    Friend WithEvents ColActive As DataGridViewCheckBoxColumn
    Friend WithEvents Col_ShowUnit As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Mandatory As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Del As DataGridViewButtonColumn
End Class
End Namespace
