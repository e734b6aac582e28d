Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectColumns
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVColumns = New System.Windows.Forms.DataGridView()
        Me.Col_ColumnIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_DisplayIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col_Freez = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SaveButt = New System.Windows.Forms.Button()
        CType(Me.DGVColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVColumns
        '
        Me.DGVColumns.AllowUserToAddRows = False
        Me.DGVColumns.AllowUserToDeleteRows = False
        Me.DGVColumns.AllowUserToOrderColumns = True
        Me.DGVColumns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVColumns.BackgroundColor = System.Drawing.Color.White
        Me.DGVColumns.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVColumns.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVColumns.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVColumns.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVColumns.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVColumns.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_ColumnIndex, Me.ColumnNameCol, Me.Col_DisplayIndex, Me.SelectCol, Me.Col_Freez})
        Me.DGVColumns.EnableHeadersVisualStyles = False
        Me.DGVColumns.Location = New System.Drawing.Point(0, 4)
        Me.DGVColumns.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVColumns.Name = "DGVColumns"
        Me.DGVColumns.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVColumns.RowHeadersVisible = False
        Me.DGVColumns.RowTemplate.Height = 30
        Me.DGVColumns.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVColumns.Size = New System.Drawing.Size(336, 597)
        Me.DGVColumns.TabIndex = 83
        '
        'Col_ColumnIndex
        '
        Me.Col_ColumnIndex.DataPropertyName = "ColumnIndex"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.Col_ColumnIndex.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col_ColumnIndex.Frozen = True
        Me.Col_ColumnIndex.HeaderText = "ColumnIndex"
        Me.Col_ColumnIndex.Name = "Col_ColumnIndex"
        Me.Col_ColumnIndex.Visible = False
        '
        'ColumnNameCol
        '
        Me.ColumnNameCol.DataPropertyName = "ColumnName"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ColumnNameCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColumnNameCol.Frozen = True
        Me.ColumnNameCol.HeaderText = "نام ستون"
        Me.ColumnNameCol.Name = "ColumnNameCol"
        Me.ColumnNameCol.ReadOnly = True
        Me.ColumnNameCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnNameCol.Width = 180
        '
        'Col_DisplayIndex
        '
        Me.Col_DisplayIndex.DataPropertyName = "DisplayIndex"
        DataGridViewCellStyle4.Font = New System.Drawing.Font("B Koodak", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Col_DisplayIndex.DefaultCellStyle = DataGridViewCellStyle4
        Me.Col_DisplayIndex.Frozen = True
        Me.Col_DisplayIndex.HeaderText = "ترتیب"
        Me.Col_DisplayIndex.Name = "Col_DisplayIndex"
        Me.Col_DisplayIndex.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_DisplayIndex.Width = 40
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "Values"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SelectCol.Width = 50
        '
        'Col_Freez
        '
        Me.Col_Freez.DataPropertyName = "Frozen"
        Me.Col_Freez.HeaderText = "ثابت"
        Me.Col_Freez.Name = "Col_Freez"
        Me.Col_Freez.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Col_Freez.Width = 40
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(0, 605)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(336, 47)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'SelectColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(339, 654)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVColumns)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectColumns"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب فیلد های قابل نمایش"
        CType(Me.DGVColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVColumns As DataGridView
    Friend WithEvents SaveButt As Button
    Friend WithEvents Col_ColumnIndex As DataGridViewTextBoxColumn
    Friend WithEvents ColumnNameCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_DisplayIndex As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Freez As DataGridViewCheckBoxColumn
End Class
End Namespace
