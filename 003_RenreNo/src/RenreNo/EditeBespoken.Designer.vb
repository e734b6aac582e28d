Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditeBespoken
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
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.DGVBespoken = New System.Windows.Forms.DataGridView()
        Me.CBParent = New System.Windows.Forms.CheckBox()
        Me.BespokenIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DGVBespoken, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(3, 409)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(222, 47)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'DGVBespoken
        '
        Me.DGVBespoken.AllowUserToAddRows = False
        Me.DGVBespoken.BackgroundColor = System.Drawing.Color.White
        Me.DGVBespoken.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVBespoken.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVBespoken.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVBespoken.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVBespoken.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVBespoken.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BespokenIDCol, Me.TopicCol, Me.SelectCol})
        Me.DGVBespoken.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGVBespoken.EnableHeadersVisualStyles = False
        Me.DGVBespoken.Location = New System.Drawing.Point(3, 37)
        Me.DGVBespoken.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.DGVBespoken.Name = "DGVBespoken"
        Me.DGVBespoken.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVBespoken.RowHeadersVisible = False
        Me.DGVBespoken.RowHeadersWidth = 60
        Me.DGVBespoken.RowTemplate.Height = 30
        Me.DGVBespoken.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVBespoken.Size = New System.Drawing.Size(287, 370)
        Me.DGVBespoken.TabIndex = 429
        '
        'CBParent
        '
        Me.CBParent.AutoSize = True
        Me.CBParent.Location = New System.Drawing.Point(82, 3)
        Me.CBParent.Name = "CBParent"
        Me.CBParent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBParent.Size = New System.Drawing.Size(80, 32)
        Me.CBParent.TabIndex = 430
        Me.CBParent.Text = "همه"
        Me.CBParent.UseVisualStyleBackColor = True
        Me.CBParent.Visible = False
        '
        'BespokenIDCol
        '
        Me.BespokenIDCol.DataPropertyName = "BespokenID"
        Me.BespokenIDCol.HeaderText = "شناسه"
        Me.BespokenIDCol.Name = "BespokenIDCol"
        Me.BespokenIDCol.Visible = False
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Topic"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.TopicCol.HeaderText = "عنوان"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Width = 220
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "Selectedx"
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Width = 50
        '
        'EditeBespoken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 459)
        Me.Controls.Add(Me.CBParent)
        Me.Controls.Add(Me.DGVBespoken)
        Me.Controls.Add(Me.SaveButt)
        Me.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditeBespoken"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب مکاتبه"
        CType(Me.DGVBespoken, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As Button
    Friend WithEvents DGVBespoken As DataGridView
    Friend WithEvents CBParent As CheckBox
    Friend WithEvents BespokenIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
End Class
End Namespace
