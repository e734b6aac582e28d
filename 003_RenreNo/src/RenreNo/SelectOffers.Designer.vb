Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectOffers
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVPageManagement = New System.Windows.Forms.DataGridView()
        Me.ColFromAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColToAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActiveCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Txt_FishMessage = New System.Windows.Forms.TextBox()
        Me.Butt_AddAmount = New System.Windows.Forms.Button()
        Me.Butt_AddCount = New System.Windows.Forms.Button()
        CType(Me.DGVPageManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVPageManagement
        '
        Me.DGVPageManagement.AllowUserToAddRows = False
        Me.DGVPageManagement.AllowUserToDeleteRows = False
        Me.DGVPageManagement.AllowUserToOrderColumns = True
        Me.DGVPageManagement.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVPageManagement.BackgroundColor = System.Drawing.Color.White
        Me.DGVPageManagement.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVPageManagement.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVPageManagement.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVPageManagement.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGVPageManagement.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVPageManagement.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColFromAmount, Me.ColToAmount, Me.ColNumber, Me.ActiveCol})
        Me.DGVPageManagement.EnableHeadersVisualStyles = False
        Me.DGVPageManagement.Location = New System.Drawing.Point(0, 4)
        Me.DGVPageManagement.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVPageManagement.Name = "DGVPageManagement"
        Me.DGVPageManagement.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVPageManagement.RowHeadersVisible = False
        Me.DGVPageManagement.RowTemplate.Height = 30
        Me.DGVPageManagement.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVPageManagement.Size = New System.Drawing.Size(360, 346)
        Me.DGVPageManagement.TabIndex = 83
        '
        'ColFromAmount
        '
        Me.ColFromAmount.DataPropertyName = "ColFromAmount"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle9.Format = "N0"
        Me.ColFromAmount.DefaultCellStyle = DataGridViewCellStyle9
        Me.ColFromAmount.Frozen = True
        Me.ColFromAmount.HeaderText = "من مبلغ"
        Me.ColFromAmount.MaxInputLength = 128
        Me.ColFromAmount.Name = "ColFromAmount"
        '
        'ColToAmount
        '
        Me.ColToAmount.DataPropertyName = "ColToAmount"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle10.Format = "N0"
        Me.ColToAmount.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColToAmount.Frozen = True
        Me.ColToAmount.HeaderText = "الي مبلغ"
        Me.ColToAmount.MaxInputLength = 512
        Me.ColToAmount.Name = "ColToAmount"
        Me.ColToAmount.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColNumber
        '
        Me.ColNumber.DataPropertyName = "ColNumber"
        Me.ColNumber.HeaderText = "عدد مرات"
        Me.ColNumber.Name = "ColNumber"
        Me.ColNumber.Width = 50
        '
        'ActiveCol
        '
        Me.ActiveCol.DataPropertyName = "ActiveCol"
        Me.ActiveCol.HeaderText = "يعمل"
        Me.ActiveCol.Name = "ActiveCol"
        Me.ActiveCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ActiveCol.Width = 40
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(11, 445)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(284, 47)
        Me.SaveButt.TabIndex = 414
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Txt_FishMessage
        '
        Me.Txt_FishMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_FishMessage.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_FishMessage.Location = New System.Drawing.Point(0, 357)
        Me.Txt_FishMessage.MaxLength = 300
        Me.Txt_FishMessage.Multiline = True
        Me.Txt_FishMessage.Name = "Txt_FishMessage"
        Me.Txt_FishMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_FishMessage.Size = New System.Drawing.Size(360, 81)
        Me.Txt_FishMessage.TabIndex = 525
        '
        'Butt_AddAmount
        '
        Me.Butt_AddAmount.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddAmount.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddAmount.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddAmount.FlatAppearance.BorderSize = 0
        Me.Butt_AddAmount.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddAmount.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddAmount.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddAmount.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddAmount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddAmount.Location = New System.Drawing.Point(301, 440)
        Me.Butt_AddAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddAmount.Name = "Butt_AddAmount"
        Me.Butt_AddAmount.Size = New System.Drawing.Size(56, 27)
        Me.Butt_AddAmount.TabIndex = 526
        Me.Butt_AddAmount.Text = "مبلغ"
        Me.Butt_AddAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddAmount.UseVisualStyleBackColor = False
        '
        'Butt_AddCount
        '
        Me.Butt_AddCount.BackColor = System.Drawing.Color.Silver
        Me.Butt_AddCount.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_AddCount.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Butt_AddCount.FlatAppearance.BorderSize = 0
        Me.Butt_AddCount.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddCount.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Butt_AddCount.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_AddCount.ForeColor = System.Drawing.Color.Black
        Me.Butt_AddCount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddCount.Location = New System.Drawing.Point(301, 465)
        Me.Butt_AddCount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Butt_AddCount.Name = "Butt_AddCount"
        Me.Butt_AddCount.Size = New System.Drawing.Size(56, 27)
        Me.Butt_AddCount.TabIndex = 527
        Me.Butt_AddCount.Text = "عدد"
        Me.Butt_AddCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Butt_AddCount.UseVisualStyleBackColor = False
        '
        'SelectOffers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 494)
        Me.Controls.Add(Me.Butt_AddCount)
        Me.Controls.Add(Me.Butt_AddAmount)
        Me.Controls.Add(Me.Txt_FishMessage)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.DGVPageManagement)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectOffers"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "اعلانات"
        CType(Me.DGVPageManagement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVPageManagement As DataGridView
    Friend WithEvents SaveButt As Button
    Friend WithEvents ColFromAmount As DataGridViewTextBoxColumn
    Friend WithEvents ColToAmount As DataGridViewTextBoxColumn
    Friend WithEvents ColNumber As DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol As DataGridViewCheckBoxColumn
    Friend WithEvents Txt_FishMessage As TextBox
    Friend WithEvents Butt_AddAmount As Button
    Friend WithEvents Butt_AddCount As Button
End Class
End Namespace
