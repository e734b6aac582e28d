Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectItem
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVItems = New System.Windows.Forms.DataGridView()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.IDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.RepairCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DGVItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVItems
        '
        Me.DGVItems.AllowUserToAddRows = False
        Me.DGVItems.AllowUserToDeleteRows = False
        Me.DGVItems.AllowUserToOrderColumns = True
        Me.DGVItems.BackgroundColor = System.Drawing.Color.White
        Me.DGVItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVItems.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVItems.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle3.Font = New System.Drawing.Font(Tahoma14.ContentText, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGVItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDCol, Me.TopicCol, Me.SelectCol, Me.RepairCol})
        Me.DGVItems.EnableHeadersVisualStyles = False
        Me.DGVItems.Location = New System.Drawing.Point(0, 4)
        Me.DGVItems.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVItems.Name = "DGVItems"
        Me.DGVItems.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVItems.RowHeadersVisible = False
        Me.DGVItems.RowTemplate.Height = 30
        Me.DGVItems.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVItems.Size = New System.Drawing.Size(250, 482)
        Me.DGVItems.TabIndex = 83
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = CType(My.Resources.Resources.ImageSave, System.Drawing.Image)
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(Tahoma14.ContentText, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(0, 487)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(250, 47)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'IDCol
        '
        Me.IDCol.DataPropertyName = "ID"
        Me.IDCol.Frozen = True
        Me.IDCol.HeaderText = "ID"
        Me.IDCol.Name = "IDCol"
        Me.IDCol.Visible = False
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Topic"
        Me.TopicCol.Frozen = True
        Me.TopicCol.HeaderText = "Topic"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicCol.Width = 180
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "Select"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectCol.Width = 50
        '
        'RepairCol
        '
        Me.RepairCol.DataPropertyName = "Repair"
        Me.RepairCol.HeaderText = "Repair"
        Me.RepairCol.Name = "RepairCol"
        Me.RepairCol.Visible = False
        '
        'SelectItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 536)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVItems)
        Me.Font = New System.Drawing.Font(Tahoma14.ContentText, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectItem"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب مواد اولیه"
        CType(Me.DGVItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVItems As DataGridView
    Friend WithEvents SaveButt As Button
    Friend WithEvents IDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
    Friend WithEvents RepairCol As DataGridViewCheckBoxColumn
End Class
End Namespace
