Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectSN_Child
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGV_SN = New System.Windows.Forms.DataGridView()
        Me.SNCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Txt_Search = New System.Windows.Forms.TextBox()
        CType(Me.DGV_SN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_SN
        '
        Me.DGV_SN.AllowUserToAddRows = False
        Me.DGV_SN.AllowUserToDeleteRows = False
        Me.DGV_SN.AllowUserToOrderColumns = True
        Me.DGV_SN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DGV_SN.BackgroundColor = System.Drawing.Color.White
        Me.DGV_SN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_SN.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGV_SN.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle2.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_SN.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_SN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_SN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SNCol, Me.SelectCol})
        Me.DGV_SN.EnableHeadersVisualStyles = False
        Me.DGV_SN.Location = New System.Drawing.Point(0, 40)
        Me.DGV_SN.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGV_SN.Name = "DGV_SN"
        Me.DGV_SN.ReadOnly = True
        Me.DGV_SN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGV_SN.RowHeadersVisible = False
        Me.DGV_SN.RowTemplate.Height = 30
        Me.DGV_SN.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_SN.Size = New System.Drawing.Size(272, 441)
        Me.DGV_SN.TabIndex = 83
        '
        'SNCol
        '
        Me.SNCol.DataPropertyName = "SN"
        Me.SNCol.Frozen = True
        Me.SNCol.HeaderText = "بارکد"
        Me.SNCol.Name = "SNCol"
        Me.SNCol.ReadOnly = True
        Me.SNCol.Width = 200
        '
        'SelectCol
        '
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.ReadOnly = True
        Me.SelectCol.Text = "انتخاب"
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Width = 50
        '
        'Txt_Search
        '
        Me.Txt_Search.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Search.Location = New System.Drawing.Point(0, 2)
        Me.Txt_Search.Name = "Txt_Search"
        Me.Txt_Search.Size = New System.Drawing.Size(270, 31)
        Me.Txt_Search.TabIndex = 84
        '
        'SelectSN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(271, 481)
        Me.Controls.Add(Me.Txt_Search)
        Me.Controls.Add(Me.DGV_SN)
        Me.Font = New System.Drawing.Font("B Zar", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectSN"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "انتخاب کالا"
        CType(Me.DGV_SN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGV_SN As DataGridView
    Friend WithEvents SNCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents Txt_Search As TextBox
End Class
End Namespace
