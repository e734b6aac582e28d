Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectAddress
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
        Me.DGVAddress = New System.Windows.Forms.DataGridView()
        Me.AddressCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Txt_Search = New System.Windows.Forms.TextBox()
        CType(Me.DGVAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVAddress
        '
        Me.DGVAddress.AllowUserToAddRows = False
        Me.DGVAddress.AllowUserToDeleteRows = False
        Me.DGVAddress.AllowUserToOrderColumns = True
        Me.DGVAddress.BackgroundColor = System.Drawing.Color.White
        Me.DGVAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVAddress.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVAddress.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVAddress.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVAddress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVAddress.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AddressCol1, Me.SelectCol})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVAddress.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVAddress.EnableHeadersVisualStyles = False
        Me.DGVAddress.Location = New System.Drawing.Point(0, 0)
        Me.DGVAddress.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.DGVAddress.Name = "DGVAddress"
        Me.DGVAddress.ReadOnly = True
        Me.DGVAddress.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVAddress.RowHeadersVisible = False
        Me.DGVAddress.RowTemplate.Height = 100
        Me.DGVAddress.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVAddress.Size = New System.Drawing.Size(1072, 573)
        Me.DGVAddress.TabIndex = 84
        '
        'AddressCol1
        '
        Me.AddressCol1.DataPropertyName = "Address"
        Me.AddressCol1.Frozen = True
        Me.AddressCol1.HeaderText = "آدرس صورت حساب"
        Me.AddressCol1.Name = "AddressCol1"
        Me.AddressCol1.ReadOnly = True
        Me.AddressCol1.Width = 1000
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
        Me.Txt_Search.Location = New System.Drawing.Point(60, 0)
        Me.Txt_Search.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_Search.Name = "Txt_Search"
        Me.Txt_Search.Size = New System.Drawing.Size(235, 27)
        Me.Txt_Search.TabIndex = 85
        '
        'SelectAddress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1072, 573)
        Me.Controls.Add(Me.Txt_Search)
        Me.Controls.Add(Me.DGVAddress)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectAddress"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "انتخاب آدرس"
        CType(Me.DGVAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVAddress As DataGridView
    Friend WithEvents AddressCol1 As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents Txt_Search As TextBox
End Class
End Namespace
