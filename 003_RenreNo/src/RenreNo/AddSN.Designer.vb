Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddSN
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
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.DGVSNs = New System.Windows.Forms.DataGridView()
        Me.CBType = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CBParentType = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.SearchStuffTxt = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CBStuff = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SNCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StuffIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.PrintCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVSNs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(15, 502)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(234, 48)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'DGVSNs
        '
        Me.DGVSNs.AllowUserToDeleteRows = False
        Me.DGVSNs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGVSNs.BackgroundColor = System.Drawing.Color.White
        Me.DGVSNs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVSNs.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVSNs.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVSNs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVSNs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVSNs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SNCol, Me.StuffIDCol, Me.SelectCol, Me.PrintCol})
        Me.DGVSNs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGVSNs.EnableHeadersVisualStyles = False
        Me.DGVSNs.Location = New System.Drawing.Point(8, 165)
        Me.DGVSNs.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.DGVSNs.Name = "DGVSNs"
        Me.DGVSNs.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVSNs.RowHeadersVisible = False
        Me.DGVSNs.RowHeadersWidth = 60
        Me.DGVSNs.RowTemplate.Height = 30
        Me.DGVSNs.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSNs.Size = New System.Drawing.Size(367, 331)
        Me.DGVSNs.TabIndex = 429
        '
        'CBType
        '
        Me.CBType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBType.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBType.FormattingEnabled = True
        Me.CBType.Location = New System.Drawing.Point(3, 78)
        Me.CBType.Name = "CBType"
        Me.CBType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBType.Size = New System.Drawing.Size(207, 32)
        Me.CBType.TabIndex = 461
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label19.Location = New System.Drawing.Point(216, 81)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label19.Size = New System.Drawing.Size(39, 24)
        Me.Label19.TabIndex = 464
        Me.Label19.Text = "النوع"
        '
        'CBParentType
        '
        Me.CBParentType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBParentType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBParentType.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBParentType.FormattingEnabled = True
        Me.CBParentType.Location = New System.Drawing.Point(3, 40)
        Me.CBParentType.MaxDropDownItems = 12
        Me.CBParentType.Name = "CBParentType"
        Me.CBParentType.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBParentType.Size = New System.Drawing.Size(207, 32)
        Me.CBParentType.TabIndex = 460
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label20.Location = New System.Drawing.Point(216, 43)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label20.Size = New System.Drawing.Size(53, 24)
        Me.Label20.TabIndex = 463
        Me.Label20.Text = "المعدن"
        '
        'SearchStuffTxt
        '
        Me.SearchStuffTxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.SearchStuffTxt.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SearchStuffTxt.Location = New System.Drawing.Point(3, 3)
        Me.SearchStuffTxt.Name = "SearchStuffTxt"
        Me.SearchStuffTxt.Size = New System.Drawing.Size(207, 31)
        Me.SearchStuffTxt.TabIndex = 459
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.Location = New System.Drawing.Point(216, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label16.Size = New System.Drawing.Size(82, 24)
        Me.Label16.TabIndex = 462
        Me.Label16.Text = "مادة / صنف"
        '
        'CBStuff
        '
        Me.CBStuff.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBStuff.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBStuff.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBStuff.FormattingEnabled = True
        Me.CBStuff.Location = New System.Drawing.Point(3, 116)
        Me.CBStuff.Name = "CBStuff"
        Me.CBStuff.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBStuff.Size = New System.Drawing.Size(207, 32)
        Me.CBStuff.TabIndex = 465
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(216, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(31, 24)
        Me.Label1.TabIndex = 466
        Me.Label1.Text = "عيار"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CBStuff)
        Me.Panel1.Controls.Add(Me.SearchStuffTxt)
        Me.Panel1.Controls.Add(Me.CBType)
        Me.Panel1.Controls.Add(Me.CBParentType)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Location = New System.Drawing.Point(8, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(318, 151)
        Me.Panel1.TabIndex = 467
        '
        'SNCol
        '
        Me.SNCol.DataPropertyName = "SN"
        Me.SNCol.HeaderText = "المسلسل"
        Me.SNCol.MaxInputLength = 50
        Me.SNCol.Name = "SNCol"
        Me.SNCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SNCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SNCol.Width = 150
        '
        'StuffIDCol
        '
        Me.StuffIDCol.DataPropertyName = "StuffId"
        Me.StuffIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.StuffIDCol.HeaderText = "الصنف / المادة"
        Me.StuffIDCol.Name = "StuffIDCol"
        Me.StuffIDCol.ReadOnly = True
        Me.StuffIDCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.StuffIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "لزر"
        Me.SelectCol.HeaderText = "إختر"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Text = "إختر"
        Me.SelectCol.ToolTipText = "إختر"
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Width = 50
        '
        'PrintCol
        '
        Me.PrintCol.HeaderText = "طباعة"
        Me.PrintCol.Name = "PrintCol"
        Me.PrintCol.Text = "طباعة"
        Me.PrintCol.UseColumnTextForButtonValue = True
        Me.PrintCol.Width = 50
        '
        'AddSN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 552)
        Me.Controls.Add(Me.DGVSNs)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddSN"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "إضافة سيريال"
        CType(Me.DGVSNs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButt As Button
    Friend WithEvents DGVSNs As DataGridView
    Friend WithEvents CBType As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CBParentType As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents SearchStuffTxt As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents CBStuff As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents SNCol As DataGridViewTextBoxColumn
    Friend WithEvents StuffIDCol As DataGridViewComboBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents PrintCol As DataGridViewButtonColumn
End Class
End Namespace
