Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Col_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Topic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Time = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Duration = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_ID, Me.Col_Topic, Me.Col_Date, Me.Col_Time, Me.Col_Duration, Me.Col_Type})
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.Location = New System.Drawing.Point(0, 0)
        Me.DGV.Margin = New System.Windows.Forms.Padding(5)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.Size = New System.Drawing.Size(176, 483)
        Me.DGV.TabIndex = 0
        '
        'Col_ID
        '
        Me.Col_ID.DataPropertyName = "Number"
        Me.Col_ID.HeaderText = "Number"
        Me.Col_ID.Name = "Col_ID"
        Me.Col_ID.ReadOnly = True
        Me.Col_ID.Visible = False
        '
        'Col_Topic
        '
        Me.Col_Topic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Topic.DataPropertyName = "Topic"
        Me.Col_Topic.HeaderText = "العنوان"
        Me.Col_Topic.Name = "Col_Topic"
        Me.Col_Topic.ReadOnly = True
        Me.Col_Topic.Width = 47
        '
        'Col_Date
        '
        Me.Col_Date.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Date.DataPropertyName = "Date"
        DataGridViewCellStyle1.Format = "d"
        Me.Col_Date.DefaultCellStyle = DataGridViewCellStyle1
        Me.Col_Date.HeaderText = "التاريخ"
        Me.Col_Date.Name = "Col_Date"
        Me.Col_Date.ReadOnly = True
        Me.Col_Date.Width = 58
        '
        'Col_Time
        '
        Me.Col_Time.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Time.DataPropertyName = "Time"
        DataGridViewCellStyle2.Format = "t"
        Me.Col_Time.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col_Time.HeaderText = "الوقت"
        Me.Col_Time.MinimumWidth = 2
        Me.Col_Time.Name = "Col_Time"
        Me.Col_Time.ReadOnly = True
        Me.Col_Time.Visible = False
        Me.Col_Time.Width = 2
        '
        'Col_Duration
        '
        Me.Col_Duration.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Col_Duration.DataPropertyName = "Duration"
        Me.Col_Duration.HeaderText = "المدة (سنوات)"
        Me.Col_Duration.MinimumWidth = 2
        Me.Col_Duration.Name = "Col_Duration"
        Me.Col_Duration.ReadOnly = True
        Me.Col_Duration.Visible = False
        Me.Col_Duration.Width = 2
        '
        'Col_Type
        '
        Me.Col_Type.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Type.DataPropertyName = "Type"
        Me.Col_Type.HeaderText = "Type"
        Me.Col_Type.Name = "Col_Type"
        Me.Col_Type.ReadOnly = True
        Me.Col_Type.Visible = False
        Me.Col_Type.Width = 50
        '
        'UCList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DGV)
        Me.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "UCList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Size = New System.Drawing.Size(176, 483)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DGV As DataGridView
    Friend WithEvents Col_ID As DataGridViewTextBoxColumn
    Friend WithEvents Col_Topic As DataGridViewTextBoxColumn
    Friend WithEvents Col_Date As DataGridViewTextBoxColumn
    Friend WithEvents Col_Time As DataGridViewTextBoxColumn
    Friend WithEvents Col_Duration As DataGridViewTextBoxColumn
    Friend WithEvents Col_Type As DataGridViewTextBoxColumn
End Class
End Namespace
