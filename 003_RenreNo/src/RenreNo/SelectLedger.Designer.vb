Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectLedger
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
        Me.DGVLedger = New System.Windows.Forms.DataGridView()
        Me.SearchLedgerIDButt = New System.Windows.Forms.Button()
        Me.SearchLedgerIDTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBParent = New System.Windows.Forms.ComboBox()
        Me.LedgerIDCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentTopicCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SelectCol = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.DGVLedger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVLedger
        '
        Me.DGVLedger.AllowUserToAddRows = False
        Me.DGVLedger.AllowUserToDeleteRows = False
        Me.DGVLedger.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DGVLedger.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVLedger.BackgroundColor = System.Drawing.Color.White
        Me.DGVLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVLedger.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DGVLedger.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Iransans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVLedger.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVLedger.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVLedger.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LedgerIDCol, Me.TopicCol, Me.ParentTopicCol, Me.SelectCol})
        Me.DGVLedger.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DGVLedger.EnableHeadersVisualStyles = False
        Me.DGVLedger.Location = New System.Drawing.Point(0, 88)
        Me.DGVLedger.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.DGVLedger.Name = "DGVLedger"
        Me.DGVLedger.ReadOnly = True
        Me.DGVLedger.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DGVLedger.RowHeadersVisible = False
        Me.DGVLedger.RowTemplate.Height = 30
        Me.DGVLedger.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVLedger.Size = New System.Drawing.Size(427, 483)
        Me.DGVLedger.TabIndex = 83
        '
        'SearchLedgerIDButt
        '
        Me.SearchLedgerIDButt.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.SearchLedgerIDButt.Font = New System.Drawing.Font("Iransans", 12.0!)
        Me.SearchLedgerIDButt.Location = New System.Drawing.Point(330, 50)
        Me.SearchLedgerIDButt.Name = "SearchLedgerIDButt"
        Me.SearchLedgerIDButt.Size = New System.Drawing.Size(97, 31)
        Me.SearchLedgerIDButt.TabIndex = 30
        Me.SearchLedgerIDButt.Text = "جستجو"
        Me.SearchLedgerIDButt.UseVisualStyleBackColor = False
        '
        'SearchLedgerIDTxt
        '
        Me.SearchLedgerIDTxt.Font = New System.Drawing.Font("Iransans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SearchLedgerIDTxt.Location = New System.Drawing.Point(56, 50)
        Me.SearchLedgerIDTxt.Name = "SearchLedgerIDTxt"
        Me.SearchLedgerIDTxt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SearchLedgerIDTxt.Size = New System.Drawing.Size(268, 31)
        Me.SearchLedgerIDTxt.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Iransans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 14)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 24)
        Me.Label4.TabIndex = 367
        Me.Label4.Text = "دسته:"
        '
        'CBParent
        '
        Me.CBParent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CBParent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CBParent.FormattingEnabled = True
        Me.CBParent.Location = New System.Drawing.Point(56, 11)
        Me.CBParent.Margin = New System.Windows.Forms.Padding(4)
        Me.CBParent.Name = "CBParent"
        Me.CBParent.Size = New System.Drawing.Size(371, 32)
        Me.CBParent.TabIndex = 20
        '
        'LedgerIDCol
        '
        Me.LedgerIDCol.DataPropertyName = "LedgerID"
        Me.LedgerIDCol.Frozen = True
        Me.LedgerIDCol.HeaderText = "کد"
        Me.LedgerIDCol.Name = "LedgerIDCol"
        Me.LedgerIDCol.ReadOnly = True
        Me.LedgerIDCol.Width = 60
        '
        'TopicCol
        '
        Me.TopicCol.DataPropertyName = "Topic"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Iransans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TopicCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.TopicCol.Frozen = True
        Me.TopicCol.HeaderText = "عنوان"
        Me.TopicCol.Name = "TopicCol"
        Me.TopicCol.ReadOnly = True
        Me.TopicCol.Width = 250
        '
        'ParentTopicCol
        '
        Me.ParentTopicCol.DataPropertyName = "ParentTopic"
        Me.ParentTopicCol.Frozen = True
        Me.ParentTopicCol.HeaderText = "دسته"
        Me.ParentTopicCol.Name = "ParentTopicCol"
        Me.ParentTopicCol.ReadOnly = True
        Me.ParentTopicCol.Width = 50
        '
        'SelectCol
        '
        Me.SelectCol.DataPropertyName = "_visual"
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "انتخاب"
        Me.SelectCol.Name = "select"
        Me.SelectCol.ReadOnly = True
        Me.SelectCol.Text = "انتخاب"
        Me.SelectCol.UseColumnTextForButtonValue = True
        Me.SelectCol.Width = 50
        '
        'SelectLedger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 571)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CBParent)
        Me.Controls.Add(Me.SearchLedgerIDButt)
        Me.Controls.Add(Me.SearchLedgerIDTxt)
        Me.Controls.Add(Me.DGVLedger)
        Me.Font = New System.Drawing.Font("Iransans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectLedger"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب سرفصل حسابداری"
        CType(Me.DGVLedger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVLedger As DataGridView
    Friend WithEvents SearchLedgerIDButt As Button
    Friend WithEvents SearchLedgerIDTxt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CBParent As ComboBox
    Friend WithEvents LedgerIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents ParentTopicCol As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
End Class
End Namespace
