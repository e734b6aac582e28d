Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectChildren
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
        Me.DGVChildren = New System.Windows.Forms.DataGridView()
        Me.GoodIDCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.CBGood = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.AddButt = New System.Windows.Forms.Button()
        CType(Me.DGVChildren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVChildren
        '
        Me.DGVChildren.AllowUserToAddRows = False
        Me.DGVChildren.AllowUserToDeleteRows = False
        Me.DGVChildren.AllowUserToOrderColumns = True
        Me.DGVChildren.BackgroundColor = System.Drawing.Color.White
        Me.DGVChildren.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVChildren.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVChildren.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle5.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVChildren.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVChildren.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVChildren.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GoodIDCol, Me.DelCol})
        Me.DGVChildren.EnableHeadersVisualStyles = False
        Me.DGVChildren.Location = New System.Drawing.Point(0, 60)
        Me.DGVChildren.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVChildren.Name = "DGVChildren"
        Me.DGVChildren.ReadOnly = True
        Me.DGVChildren.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVChildren.RowHeadersVisible = False
        Me.DGVChildren.RowTemplate.Height = 30
        Me.DGVChildren.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVChildren.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGVChildren.Size = New System.Drawing.Size(348, 368)
        Me.DGVChildren.TabIndex = 83
        '
        'GoodIDCol
        '
        Me.GoodIDCol.DataPropertyName = "ID"
        Me.GoodIDCol.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.GoodIDCol.Frozen = True
        Me.GoodIDCol.HeaderText = "کالا"
        Me.GoodIDCol.Name = "GoodIDCol"
        Me.GoodIDCol.ReadOnly = True
        Me.GoodIDCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.GoodIDCol.Width = 280
        '
        'DelCol
        '
        Me.DelCol.Frozen = True
        Me.DelCol.HeaderText = "حذف"
        Me.DelCol.Name = "DelCol"
        Me.DelCol.ReadOnly = True
        Me.DelCol.Text = "حذف"
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 50
        '
        'CBGood
        '
        Me.CBGood.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBGood.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBGood.DropDownHeight = 400
        Me.CBGood.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.CBGood.FormattingEnabled = True
        Me.CBGood.IntegralHeight = False
        Me.CBGood.Location = New System.Drawing.Point(50, 13)
        Me.CBGood.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBGood.MaxDropDownItems = 10
        Me.CBGood.Name = "CBGood"
        Me.CBGood.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBGood.Size = New System.Drawing.Size(205, 32)
        Me.CBGood.TabIndex = 412
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(7, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 24)
        Me.Label1.TabIndex = 413
        Me.Label1.Text = "کالا"
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(0, 432)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(348, 63)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'AddButt
        '
        Me.AddButt.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.AddButt.Location = New System.Drawing.Point(261, 13)
        Me.AddButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AddButt.Name = "AddButt"
        Me.AddButt.Size = New System.Drawing.Size(75, 32)
        Me.AddButt.TabIndex = 415
        Me.AddButt.Text = "اضافه"
        Me.AddButt.UseVisualStyleBackColor = True
        '
        'SelectChildren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 497)
        Me.Controls.Add(Me.AddButt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.CBGood)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DGVChildren)
        Me.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectChildren"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب فرزندان"
        CType(Me.DGVChildren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGVChildren As System.Windows.Forms.DataGridView
    Friend WithEvents CBGood As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents AddButt As System.Windows.Forms.Button
    Friend WithEvents GoodIDCol As DataGridViewComboBoxColumn
    Friend WithEvents DelCol As DataGridViewButtonColumn
End Class
End Namespace
