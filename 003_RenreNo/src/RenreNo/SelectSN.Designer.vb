Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectSN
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVSNStore = New System.Windows.Forms.DataGridView()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.StuffNameTxt = New System.Windows.Forms.TextBox()
        Me.Butt_ExcelImport = New System.Windows.Forms.Button()
        Me.IDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Radif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDRecieveCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_StuffID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SNCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildSNsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildNosCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.PrintCol = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Col_RepairItems = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Col_Clear = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVSNStore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVSNStore
        '
        Me.DGVSNStore.AllowUserToAddRows = False
        Me.DGVSNStore.AllowUserToDeleteRows = False
        Me.DGVSNStore.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGVSNStore.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVSNStore.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVSNStore.BackgroundColor = System.Drawing.Color.White
        Me.DGVSNStore.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVSNStore.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVSNStore.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle2.Font = New System.Drawing.Font(My.MyDictionary.Trans(1529), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVSNStore.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVSNStore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVSNStore.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDCol, Me.Col_Radif, Me.IDRecieveCol, Me.Col_StuffID, Me.SNCol, Me.ChildSNsCol, Me.ChildNosCol, Me.SelectCol, Me.PrintCol, Me.Col_RepairItems, Me.Col_Clear})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font(My.MyDictionary.Trans(1529), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSNStore.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGVSNStore.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DGVSNStore.EnableHeadersVisualStyles = False
        Me.DGVSNStore.Location = New System.Drawing.Point(15, 29)
        Me.DGVSNStore.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.DGVSNStore.Name = My.MyDictionary.Trans(250571)
        Me.DGVSNStore.RowHeadersVisible = False
        Me.DGVSNStore.RowHeadersWidth = 60
        Me.DGVSNStore.RowTemplate.Height = 35
        Me.DGVSNStore.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSNStore.Size = New System.Drawing.Size(420, 491)
        Me.DGVSNStore.TabIndex = 429
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(My.MyDictionary.Trans(1529), 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(15, 526)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SaveButt.Name = My.MyDictionary.Trans(2710)
        Me.SaveButt.Size = New System.Drawing.Size(420, 48)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'StuffNameTxt
        '
        Me.StuffNameTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StuffNameTxt.Font = New System.Drawing.Font(My.MyDictionary.Trans(1529), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.StuffNameTxt.Location = New System.Drawing.Point(15, 1)
        Me.StuffNameTxt.Name = My.MyDictionary.Trans(250592)
        Me.StuffNameTxt.ReadOnly = True
        Me.StuffNameTxt.Size = New System.Drawing.Size(379, 27)
        Me.StuffNameTxt.TabIndex = 430
        Me.StuffNameTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Butt_ExcelImport
        '
        Me.Butt_ExcelImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ExcelImport.Font = New System.Drawing.Font(My.MyDictionary.Trans(1529), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_ExcelImport.Location = New System.Drawing.Point(400, 3)
        Me.Butt_ExcelImport.Name = My.MyDictionary.Trans(250617)
        Me.Butt_ExcelImport.Size = New System.Drawing.Size(35, 23)
        Me.Butt_ExcelImport.TabIndex = 431
        Me.Butt_ExcelImport.Text = My.MyDictionary.Trans(250650)
        Me.Butt_ExcelImport.UseVisualStyleBackColor = True
        '
        'IDCol
        '
        Me.IDCol.DataPropertyName = My.MyDictionary.Trans(237)
        Me.IDCol.HeaderText = My.MyDictionary.Trans(237)
        Me.IDCol.Name = My.MyDictionary.Trans(7988)
        Me.IDCol.Visible = False
        '
        'Col_Radif
        '
        Me.Col_Radif.DataPropertyName = My.MyDictionary.Trans(142152)
        Me.Col_Radif.HeaderText = My.MyDictionary.Trans(72723)
        Me.Col_Radif.Name = My.MyDictionary.Trans(232914)
        Me.Col_Radif.Width = 40
        '
        'IDRecieveCol
        '
        Me.IDRecieveCol.DataPropertyName = My.MyDictionary.Trans(250657)
        Me.IDRecieveCol.HeaderText = My.MyDictionary.Trans(250657)
        Me.IDRecieveCol.Name = My.MyDictionary.Trans(250676)
        Me.IDRecieveCol.Visible = False
        '
        'Col_StuffID
        '
        Me.Col_StuffID.DataPropertyName = My.MyDictionary.Trans(98698)
        Me.Col_StuffID.HeaderText = My.MyDictionary.Trans(98698)
        Me.Col_StuffID.Name = My.MyDictionary.Trans(250701)
        Me.Col_StuffID.Visible = False
        '
        'SNCol
        '
        Me.SNCol.DataPropertyName = My.MyDictionary.Trans(98671)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font(My.MyDictionary.Trans(171639), 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SNCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.SNCol.HeaderText = My.MyDictionary.Trans(98676)
        Me.SNCol.MaxInputLength = 50
        Me.SNCol.Name = My.MyDictionary.Trans(98687)
        Me.SNCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SNCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SNCol.Width = 150
        '
        'ChildSNsCol
        '
        Me.ChildSNsCol.DataPropertyName = My.MyDictionary.Trans(176119)
        Me.ChildSNsCol.HeaderText = My.MyDictionary.Trans(250724)
        Me.ChildSNsCol.Name = My.MyDictionary.Trans(250745)
        Me.ChildSNsCol.Visible = False
        '
        'ChildNosCol
        '
        Me.ChildNosCol.DataPropertyName = My.MyDictionary.Trans(250768)
        Me.ChildNosCol.HeaderText = My.MyDictionary.Trans(250785)
        Me.ChildNosCol.Name = My.MyDictionary.Trans(250808)
        Me.ChildNosCol.Visible = False
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = My.MyDictionary.Trans(98743)
        Me.SelectCol.HeaderText = My.MyDictionary.Trans(23879)
        Me.SelectCol.Name = My.MyDictionary.Trans(28771)
        Me.SelectCol.Text = My.MyDictionary.Trans(23879)
        Me.SelectCol.ToolTipText = My.MyDictionary.Trans(23879)
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Width = 50
        '
        'PrintCol
        '
        Me.PrintCol.HeaderText = My.MyDictionary.Trans(30020)
        Me.PrintCol.Name = My.MyDictionary.Trans(98756)
        Me.PrintCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrintCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PrintCol.Text = My.MyDictionary.Trans(30020)
        Me.PrintCol.UseColumnTextForButtonValue = True
        Me.PrintCol.Width = 40
        '
        'Col_RepairItems
        '
        Me.Col_RepairItems.DataPropertyName = My.MyDictionary.Trans(188938)
        Me.Col_RepairItems.HeaderText = My.MyDictionary.Trans(188961)
        Me.Col_RepairItems.Name = My.MyDictionary.Trans(188970)
        Me.Col_RepairItems.Text = My.MyDictionary.Trans(188961)
        Me.Col_RepairItems.UseColumnTextForButtonValue = True
        Me.Col_RepairItems.Width = 50
        '
        'Col_Clear
        '
        Me.Col_Clear.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Clear.DataPropertyName = My.MyDictionary.Trans(250831)
        Me.Col_Clear.HeaderText = My.MyDictionary.Trans(250842)
        Me.Col_Clear.Name = My.MyDictionary.Trans(250849)
        Me.Col_Clear.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Col_Clear.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Col_Clear.Text = My.MyDictionary.Trans(250842)
        Me.Col_Clear.UseColumnTextForButtonValue = True
        Me.Col_Clear.Width = 58
        '
        'SelectSN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 576)
        Me.Controls.Add(Me.Butt_ExcelImport)
        Me.Controls.Add(Me.StuffNameTxt)
        Me.Controls.Add(Me.DGVSNStore)
        Me.Controls.Add(Me.SaveButt)
        Me.Font = New System.Drawing.Font(My.MyDictionary.Trans(1529), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = My.MyDictionary.Trans(250868)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = My.MyDictionary.Trans(250885)
        CType(Me.DGVSNStore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents DGVSNStore As System.Windows.Forms.DataGridView
    Friend WithEvents StuffNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents Butt_ExcelImport As System.Windows.Forms.Button
    Friend WithEvents IDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Radif As DataGridViewTextBoxColumn
    Friend WithEvents IDRecieveCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_StuffID As DataGridViewTextBoxColumn
    Friend WithEvents SNCol As DataGridViewTextBoxColumn
    Friend WithEvents ChildSNsCol As DataGridViewTextBoxColumn
    Friend WithEvents ChildNosCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents PrintCol As DataGridViewButtonColumn
    Friend WithEvents Col_RepairItems As DataGridViewButtonColumn
    Friend WithEvents Col_Clear As DataGridViewButtonColumn
End Class
End Namespace
