Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectDoc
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVDocs = New System.Windows.Forms.DataGridView()
        Me.DocumentIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DucumentNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RegDateCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescriptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGVDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVDocs
        '
        Me.DGVDocs.AllowUserToAddRows = False
        Me.DGVDocs.AllowUserToDeleteRows = False
        Me.DGVDocs.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGVDocs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVDocs.BackgroundColor = System.Drawing.Color.White
        Me.DGVDocs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVDocs.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVDocs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVDocs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGVDocs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDocs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DocumentIDCol, Me.DucumentNumberCol, Me.RegDateCol, Me.DescriptionCol})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVDocs.DefaultCellStyle = DataGridViewCellStyle7
        Me.DGVDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVDocs.EnableHeadersVisualStyles = False
        Me.DGVDocs.Location = New System.Drawing.Point(0, 0)
        Me.DGVDocs.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVDocs.Name = "DGVDocs"
        Me.DGVDocs.ReadOnly = True
        Me.DGVDocs.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVDocs.RowHeadersVisible = False
        Me.DGVDocs.RowTemplate.DividerHeight = 1
        Me.DGVDocs.RowTemplate.Height = 30
        Me.DGVDocs.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVDocs.Size = New System.Drawing.Size(492, 397)
        Me.DGVDocs.TabIndex = 83
        '
        'DocumentIDCol
        '
        Me.DocumentIDCol.DataPropertyName = "DocID"
        Me.DocumentIDCol.Frozen = True
        Me.DocumentIDCol.HeaderText = "DocID"
        Me.DocumentIDCol.Name = "DocumentIDCol"
        Me.DocumentIDCol.ReadOnly = True
        Me.DocumentIDCol.Visible = False
        Me.DocumentIDCol.Width = 35
        '
        'DucumentNumberCol
        '
        Me.DucumentNumberCol.DataPropertyName = "DocNumber"
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DucumentNumberCol.DefaultCellStyle = DataGridViewCellStyle8
        Me.DucumentNumberCol.Frozen = True
        Me.DucumentNumberCol.HeaderText = "سریال مدرک"
        Me.DucumentNumberCol.Name = "DucumentNumberCol"
        Me.DucumentNumberCol.ReadOnly = True
        Me.DucumentNumberCol.Width = 140
        '
        'RegDateCol
        '
        Me.RegDateCol.DataPropertyName = "RegDate"
        DataGridViewCellStyle4.Format = "d"
        Me.RegDateCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.RegDateCol.Frozen = True
        Me.RegDateCol.HeaderText = "تاریخ صدور"
        Me.RegDateCol.Name = "RegDateCol"
        Me.RegDateCol.ReadOnly = True
        '
        'DescriptionCol
        '
        Me.DescriptionCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DescriptionCol.DataPropertyName = "Description"
        Me.DescriptionCol.Frozen = True
        Me.DescriptionCol.HeaderText = "اطلاعات سند"
        Me.DescriptionCol.MinimumWidth = 100
        Me.DescriptionCol.Name = "DescriptionCol"
        Me.DescriptionCol.ReadOnly = True
        '
        'SelectDoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 397)
        Me.Controls.Add(Me.DGVDocs)
        Me.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectDoc"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب سند مالکیت"
        CType(Me.DGVDocs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVDocs As DataGridView
    Friend WithEvents DocumentIDCol As DataGridViewTextBoxColumn
    Friend WithEvents DucumentNumberCol As DataGridViewTextBoxColumn
    Friend WithEvents RegDateCol As DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol As DataGridViewTextBoxColumn
End Class
End Namespace
