Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectUsers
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
        Me.DGVUsers = New System.Windows.Forms.DataGridView()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.PersonalIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FullNameCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DGVUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVUsers
        '
        Me.DGVUsers.AllowUserToAddRows = False
        Me.DGVUsers.AllowUserToDeleteRows = False
        Me.DGVUsers.AllowUserToOrderColumns = True
        Me.DGVUsers.BackgroundColor = System.Drawing.Color.White
        Me.DGVUsers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVUsers.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVUsers.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVUsers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVUsers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PersonalIDCol, Me.FullNameCol, Me.SelectCol})
        Me.DGVUsers.EnableHeadersVisualStyles = False
        Me.DGVUsers.Location = New System.Drawing.Point(0, 4)
        Me.DGVUsers.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVUsers.Name = "DGVUsers"
        Me.DGVUsers.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVUsers.RowHeadersVisible = False
        Me.DGVUsers.RowTemplate.Height = 30
        Me.DGVUsers.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVUsers.Size = New System.Drawing.Size(250, 424)
        Me.DGVUsers.TabIndex = 83
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(11, 432)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(227, 47)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'PersonalIDCol
        '
        Me.PersonalIDCol.DataPropertyName = "کاربر شماره"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.PersonalIDCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.PersonalIDCol.Frozen = True
        Me.PersonalIDCol.HeaderText = "کاربر شماره"
        Me.PersonalIDCol.Name = "PersonalIDCol"
        Me.PersonalIDCol.Visible = False
        '
        'FullNameCol
        '
        Me.FullNameCol.DataPropertyName = "کاربر"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle3.Font = New System.Drawing.Font("B Yekan", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FullNameCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.FullNameCol.Frozen = True
        Me.FullNameCol.HeaderText = "کاربر"
        Me.FullNameCol.Name = "FullNameCol"
        Me.FullNameCol.ReadOnly = True
        Me.FullNameCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FullNameCol.Width = 180
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "انتخاب"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectCol.Width = 50
        '
        'SelectUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 481)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVUsers)
        Me.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectUsers"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "کاربران"
        CType(Me.DGVUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGVUsers As DataGridView
    Friend WithEvents SaveButt As Button
    Friend WithEvents PersonalIDCol As DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
End Class
End Namespace
