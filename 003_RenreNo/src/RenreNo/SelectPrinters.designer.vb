Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectPrinters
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVStore = New System.Windows.Forms.DataGridView()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.StoreIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DGVStore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVStore
        '
        Me.DGVStore.AllowUserToAddRows = False
        Me.DGVStore.AllowUserToDeleteRows = False
        Me.DGVStore.AllowUserToOrderColumns = True
        Me.DGVStore.BackgroundColor = System.Drawing.Color.White
        Me.DGVStore.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVStore.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVStore.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVStore.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGVStore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVStore.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.StoreIDCol, Me.TopicCol, Me.SelectCol})
        Me.DGVStore.EnableHeadersVisualStyles = False
        Me.DGVStore.Location = New System.Drawing.Point(0, 4)
        Me.DGVStore.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVStore.Name = "DGVStore"
        Me.DGVStore.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVStore.RowHeadersVisible = False
        Me.DGVStore.RowTemplate.Height = 30
        Me.DGVStore.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVStore.Size = New System.Drawing.Size(250, 424)
        Me.DGVStore.TabIndex = 83
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("Yekan", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(11, 432)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(227, 47)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'StoreIDCol
        '
        Me.StoreIDCol.DataPropertyName = "ID"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.StoreIDCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.StoreIDCol.Frozen = True
        Me.StoreIDCol.HeaderText = "کد"
        Me.StoreIDCol.Name = "StoreIDCol"
        Me.StoreIDCol.Visible = False
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Topic"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Yekan", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle2
        Me.TopicCol.Frozen = True
        Me.TopicCol.HeaderText = "نام انبار"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicCol.Width = 180
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "Selected"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = ""
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectCol.Width = 50
        '
        'SelectPrinters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 481)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVStore)
        Me.Font = New System.Drawing.Font("Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectPrinters"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب انبار"
        CType(Me.DGVStore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGVStore As DataGridView
    Friend WithEvents SaveButt As Button
    Friend WithEvents StoreIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
End Class
End Namespace
