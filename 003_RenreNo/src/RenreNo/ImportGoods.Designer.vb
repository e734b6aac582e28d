Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportGoods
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
        Me.components = New System.ComponentModel.Container()
        Me.CB_Software = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGV_Good = New System.Windows.Forms.DataGridView()
        Me.Butt_Save = New System.Windows.Forms.Button()
        Me.Butt_Import = New System.Windows.Forms.Button()
        Me.DGV_GoodType = New System.Windows.Forms.DataGridView()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GoodTypeTopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Good_TypeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodTypeIDCol_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentGoodTypeIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentGoodTypeCol_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodTopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BarcodeCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GoodTypeIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV_Good, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_GoodType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CB_Software
        '
        Me.CB_Software.FormattingEnabled = True
        Me.CB_Software.Items.AddRange(New Object() {Global.ResourceManager.GetString("i0135", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)})
        Me.CB_Software.Location = New System.Drawing.Point(107, 15)
        Me.CB_Software.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.CB_Software.Name = Global.ResourceManager.GetString("i0180", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.CB_Software.Size = New System.Drawing.Size(143, 32)
        Me.CB_Software.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = Global.ResourceManager.GetString("m0003", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.Label1.Size = New System.Drawing.Size(51, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = Global.ResourceManager.GetString("i0136", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'DGV_Good
        '
        Me.DGV_Good.AllowUserToAddRows = False
        Me.DGV_Good.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Good.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Good.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GoodTopicCol, Me.GoodIDCol, Me.BarcodeCol, Me.GoodTypeIDCol})
        Me.DGV_Good.Location = New System.Drawing.Point(12, 395)
        Me.DGV_Good.Name = Global.ResourceManager.GetString("i0137", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.DGV_Good.Size = New System.Drawing.Size(710, 273)
        Me.DGV_Good.TabIndex = 2
        '
        'Butt_Save
        '
        Me.Butt_Save.Location = New System.Drawing.Point(367, 15)
        Me.Butt_Save.Name = Global.ResourceManager.GetString("m0005", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.Butt_Save.Size = New System.Drawing.Size(75, 32)
        Me.Butt_Save.TabIndex = 3
        Me.Butt_Save.Text = Global.ResourceManager.GetString("i0012", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.Butt_Save.UseVisualStyleBackColor = True
        '
        'Butt_Import
        '
        Me.Butt_Import.Location = New System.Drawing.Point(273, 14)
        Me.Butt_Import.Name = Global.ResourceManager.GetString("i0138", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.Butt_Import.Size = New System.Drawing.Size(75, 32)
        Me.Butt_Import.TabIndex = 4
        Me.Butt_Import.Text = Global.ResourceManager.GetString("i0139", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.Butt_Import.UseVisualStyleBackColor = True
        '
        'DGV_GoodType
        '
        Me.DGV_GoodType.AllowUserToAddRows = False
        Me.DGV_GoodType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_GoodType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GoodType.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GoodTypeTopicCol, Me.Good_TypeCol, Me.GoodTypeIDCol_1, Me.ParentGoodTypeIDCol, Me.ParentGoodTypeCol_1})
        Me.DGV_GoodType.Location = New System.Drawing.Point(12, 56)
        Me.DGV_GoodType.Name = Global.ResourceManager.GetString("i0140", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.DGV_GoodType.Size = New System.Drawing.Size(710, 333)
        Me.DGV_GoodType.TabIndex = 453
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(448, 12)
        Me.ProgressBar1.Name = Global.ResourceManager.GetString("i0141", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.ProgressBar1.Size = New System.Drawing.Size(273, 18)
        Me.ProgressBar1.TabIndex = 454
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(448, 36)
        Me.ProgressBar2.Name = Global.ResourceManager.GetString("i0142", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.ProgressBar2.Size = New System.Drawing.Size(273, 18)
        Me.ProgressBar2.TabIndex = 455
        '
        'Timer1
        '
        '
        'GoodTypeTopicCol
        '
        Me.GoodTypeTopicCol.DataPropertyName = "GoodTopic"
        Me.GoodTypeTopicCol.HeaderText = Global.ResourceManager.GetString("i0018", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.GoodTypeTopicCol.Name = Global.ResourceManager.GetString("i0143", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.GoodTypeTopicCol.Width = 200
        '
        'Good_TypeCol
        '
        Me.Good_TypeCol.DataPropertyName = "GoodTypeID"
        Me.Good_TypeCol.HeaderText = Global.ResourceManager.GetString("i0144", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.Good_TypeCol.Name = Global.ResourceManager.GetString("i0145", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'GoodTypeIDCol_1
        '
        Me.GoodTypeIDCol_1.DataPropertyName = "good_typeID"
        Me.GoodTypeIDCol_1.HeaderText = Global.ResourceManager.GetString("i0147", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.GoodTypeIDCol_1.Name = Global.ResourceManager.GetString("i0148", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'ParentGoodTypeIDCol
        '
        Me.ParentGoodTypeIDCol.DataPropertyName = "goodParentID"
        Me.ParentGoodTypeIDCol.HeaderText = Global.ResourceManager.GetString("i0150", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.ParentGoodTypeIDCol.Name = Global.ResourceManager.GetString("i0151", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'ParentGoodTypeCol_1
        '
        Me.ParentGoodTypeCol_1.DataPropertyName = "goodParentTopic"
        Me.ParentGoodTypeCol_1.HeaderText = Global.ResourceManager.GetString("i0153", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.ParentGoodTypeCol_1.Name = Global.ResourceManager.GetString("i0154", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'GoodTopicCol
        '
        Me.GoodTopicCol.DataPropertyName = "GoodTopic"
        Me.GoodTopicCol.HeaderText = Global.ResourceManager.GetString("i0018", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.GoodTopicCol.Name = Global.ResourceManager.GetString("i0155", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.GoodTopicCol.Width = 200
        '
        'GoodIDCol
        '
        Me.GoodIDCol.DataPropertyName = "GoodID"
        Me.GoodIDCol.HeaderText = Global.ResourceManager.GetString("i0156", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.GoodIDCol.Name = Global.ResourceManager.GetString("i0115", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'BarcodeCol
        '
        Me.BarcodeCol.DataPropertyName = "Barcode"
        Me.BarcodeCol.HeaderText = Global.ResourceManager.GetString("i0118", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.BarcodeCol.Name = Global.ResourceManager.GetString("i0119", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'GoodTypeIDCol
        '
        Me.GoodTypeIDCol.DataPropertyName = "GoodTypeID"
        Me.GoodTypeIDCol.HeaderText = Global.ResourceManager.GetString("i0157", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.GoodTypeIDCol.Name = Global.ResourceManager.GetString("i0120", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        '
        'ImportGoods
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 681)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.DGV_GoodType)
        Me.Controls.Add(Me.Butt_Import)
        Me.Controls.Add(Me.Butt_Save)
        Me.Controls.Add(Me.DGV_Good)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_Software)
        Me.Font = New System.Drawing.Font(Global.ResourceManager.GetString("i0158", Global.System.Threading.Thread.CurrentThread.CurrentUICulture), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Name = Global.ResourceManager.GetString("i0181", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = Global.ResourceManager.GetString("i0181", Global.System.Threading.Thread.CurrentThread.CurrentUICulture)
        CType(Me.DGV_Good, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_GoodType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CB_Software As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DGV_Good As System.Windows.Forms.DataGridView
    Friend WithEvents Butt_Save As System.Windows.Forms.Button
    Friend WithEvents Butt_Import As System.Windows.Forms.Button
    Friend WithEvents DGV_GoodType As System.Windows.Forms.DataGridView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GoodTopicCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BarcodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeTopicCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Good_TypeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeIDCol_1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParentGoodTypeIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParentGoodTypeCol_1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
