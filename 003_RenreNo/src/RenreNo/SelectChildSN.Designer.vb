Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectChildSN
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.DGVSNs = New System.Windows.Forms.DataGridView()
        Me.LbStuffName = New System.Windows.Forms.Label()
        Me.CBParentSN = New System.Windows.Forms.ComboBox()
        Me.StuffIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecieveIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StuffNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SNCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVSNs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(8, 498)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(466, 50)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'DGVSNs
        '
        Me.DGVSNs.AllowUserToAddRows = False
        Me.DGVSNs.AllowUserToDeleteRows = False
        Me.DGVSNs.AllowUserToOrderColumns = True
        Me.DGVSNs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVSNs.BackgroundColor = System.Drawing.Color.White
        Me.DGVSNs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVSNs.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVSNs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle5.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVSNs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVSNs.ColumnHeadersHeight = 40
        Me.DGVSNs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.StuffIDCol, Me.RecieveIDCol, Me.StuffNameCol, Me.SNCol, Me.PrintCol})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSNs.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGVSNs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGVSNs.EnableHeadersVisualStyles = False
        Me.DGVSNs.Location = New System.Drawing.Point(8, 80)
        Me.DGVSNs.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.DGVSNs.Name = "DGVSNs"
        Me.DGVSNs.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVSNs.RowHeadersVisible = False
        Me.DGVSNs.RowHeadersWidth = 60
        Me.DGVSNs.RowTemplate.Height = 30
        Me.DGVSNs.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSNs.Size = New System.Drawing.Size(466, 416)
        Me.DGVSNs.TabIndex = 429
        '
        'LbStuffName
        '
        Me.LbStuffName.AutoSize = True
        Me.LbStuffName.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbStuffName.Location = New System.Drawing.Point(12, 13)
        Me.LbStuffName.Name = "LbStuffName"
        Me.LbStuffName.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LbStuffName.Size = New System.Drawing.Size(42, 24)
        Me.LbStuffName.TabIndex = 463
        Me.LbStuffName.Text = "اسم"
        Me.LbStuffName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CBParentSN
        '
        Me.CBParentSN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBParentSN.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBParentSN.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBParentSN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBParentSN.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBParentSN.FormattingEnabled = True
        Me.CBParentSN.Location = New System.Drawing.Point(8, 40)
        Me.CBParentSN.MaxDropDownItems = 12
        Me.CBParentSN.MaxLength = 50
        Me.CBParentSN.Name = "CBParentSN"
        Me.CBParentSN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBParentSN.Size = New System.Drawing.Size(466, 32)
        Me.CBParentSN.TabIndex = 460
        '
        'StuffIDCol
        '
        Me.StuffIDCol.DataPropertyName = "StuffID"
        Me.StuffIDCol.HeaderText = "StuffID"
        Me.StuffIDCol.Name = "StuffIDCol"
        Me.StuffIDCol.ReadOnly = True
        Me.StuffIDCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.StuffIDCol.Visible = False
        '
        'RecieveIDCol
        '
        Me.RecieveIDCol.DataPropertyName = "RecieveID"
        Me.RecieveIDCol.HeaderText = "RecieveID"
        Me.RecieveIDCol.Name = "RecieveIDCol"
        Me.RecieveIDCol.Visible = False
        '
        'StuffNameCol
        '
        Me.StuffNameCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.StuffNameCol.DataPropertyName = "StuffName"
        DataGridViewCellStyle7.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StuffNameCol.DefaultCellStyle = DataGridViewCellStyle7
        Me.StuffNameCol.HeaderText = "اسم المواد"
        Me.StuffNameCol.Name = "StuffNameCol"
        Me.StuffNameCol.ReadOnly = True
        Me.StuffNameCol.Width = 55
        '
        'SNCol
        '
        Me.SNCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SNCol.DataPropertyName = "SN"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SNCol.DefaultCellStyle = DataGridViewCellStyle1
        Me.SNCol.HeaderText = "SN"
        Me.SNCol.Name = "SNCol"
        Me.SNCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SNCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SNCol.Width = 50
        '
        'PrintCol
        '
        Me.PrintCol.DataPropertyName = "PrintCol"
        Me.PrintCol.HeaderText = "طباعة"
        Me.PrintCol.Name = "PrintCol"
        Me.PrintCol.Text = "P"
        Me.PrintCol.UseColumnTextForButtonValue = True
        Me.PrintCol.Width = 50
        '
        'SelectChildSN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 552)
        Me.Controls.Add(Me.CBParentSN)
        Me.Controls.Add(Me.LbStuffName)
        Me.Controls.Add(Me.DGVSNs)
        Me.Controls.Add(Me.SaveButt)
        Me.Font = New System.Drawing.Font(Global.My.Resources.Resources.Lell, 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectChildSN"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "اختار الاسم الفرعى"
        CType(Me.DGVSNs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As Button
    Friend WithEvents DGVSNs As DataGridView
    Friend WithEvents LbStuffName As Label
    Friend WithEvents CBParentSN As ComboBox
    Friend WithEvents StuffIDCol As DataGridViewTextBoxColumn
    Friend WithEvents RecieveIDCol As DataGridViewTextBoxColumn
    Friend WithEvents StuffNameCol As DataGridViewTextBoxColumn
    Friend WithEvents SNCol As DataGridViewTextBoxColumn
    Friend WithEvents PrintCol As DataGridViewButtonColumn
End Class
End Namespace
