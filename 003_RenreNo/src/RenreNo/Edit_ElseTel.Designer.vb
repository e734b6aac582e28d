Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Edit_ElseTel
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.DGVTels = New System.Windows.Forms.DataGridView()
        Me.TelNumberCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DelCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVTels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(Loc(1529), 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(15, 343)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SaveButt.Name = Loc(2710)
        Me.SaveButt.Size = New System.Drawing.Size(234, 48)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'DGVTels
        '
        Me.DGVTels.BackgroundColor = System.Drawing.Color.White
        Me.DGVTels.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVTels.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVTels.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle8.Font = New System.Drawing.Font(Loc(1529), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVTels.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGVTels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVTels.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TelNumberCol, Me.DelCol})
        Me.DGVTels.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGVTels.EnableHeadersVisualStyles = False
        Me.DGVTels.Location = New System.Drawing.Point(15, 14)
        Me.DGVTels.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.DGVTels.Name = Loc(18220)
        Me.DGVTels.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVTels.RowHeadersVisible = False
        Me.DGVTels.RowHeadersWidth = 60
        Me.DGVTels.RowTemplate.Height = 30
        Me.DGVTels.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVTels.Size = New System.Drawing.Size(234, 323)
        Me.DGVTels.TabIndex = 429
        '
        'TelNumberCol
        '
        Me.TelNumberCol.DataPropertyName = Loc(18235)
        Me.TelNumberCol.HeaderText = Loc(98676)
        Me.TelNumberCol.MaxInputLength = 11
        Me.TelNumberCol.Name = Loc(18283)
        Me.TelNumberCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TelNumberCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TelNumberCol.Width = 150
        '
        'DelCol
        '
        Me.DelCol.HeaderText = Loc(8239)
        Me.DelCol.Name = Loc(8246)
        Me.DelCol.Text = Loc(8239)
        Me.DelCol.ToolTipText = Loc(8239)
        Me.DelCol.UseColumnTextForButtonValue = True
        Me.DelCol.Width = 50
        '
        'Edit_ElseTel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 393)
        Me.Controls.Add(Me.DGVTels)
        Me.Controls.Add(Me.SaveButt)
        Me.Font = New System.Drawing.Font(Loc(1529), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = Loc(147264)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = Loc(147289)
        CType(Me.DGVTels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButt As Button
    Friend WithEvents DGVTels As DataGridView
    Friend WithEvents TelNumberCol As DataGridViewTextBoxColumn
    Friend WithEvents DelCol As DataGridViewButtonColumn
End Class
End Namespace
