Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SelectPermission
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ايجاد/سند تنزيل")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ايجاد/سند تنزيل مواد")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ايجاد/سند تحويل")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ايجاد/سند المصروفات")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ايجاد/سند التفسيخ")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ايجاد/طلب مواد")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("تحويلات")
        Me.TriStateTreeView1 = New TriStateTreeView()
        Me.SaveRollAccess = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TriStateTreeView1
        '
        Me.TriStateTreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TriStateTreeView1.Location = New System.Drawing.Point(12, 12)
        Me.TriStateTreeView1.Name = "TriStateTreeView1"
        TreeNode1.Name = ""
        TreeNode1.StateImageIndex = 0
        TreeNode1.Tag = "FooExpensesDoc0SearchTab"
        TreeNode1.Text = "ايجاد/سند تنزيل"
        TreeNode2.Name = ""
        TreeNode2.StateImageIndex = 0
        TreeNode2.Tag = "TransactionMaterials"
        TreeNode2.Text = "ايجاد/سند تنزيل مواد"
        TreeNode3.Name = ""
        TreeNode3.StateImageIndex = 0
        TreeNode3.Tag = "Transfer"
        TreeNode3.Text = "ايجاد/سند تحويل"
        TreeNode4.Name = ""
        TreeNode4.StateImageIndex = 0
        TreeNode4.Tag = "Exp__Expenses"
        TreeNode4.Text = "ايجاد/سند المصروفات"
        TreeNode5.Name = ""
        TreeNode5.StateImageIndex = 0
        TreeNode5.Tag = "VoucherSpoilagePagerevised"
        TreeNode5.Text = "ايجاد/سند التفسيخ"
        TreeNode6.Name = ""
        TreeNode6.StateImageIndex = 0
        TreeNode6.Tag = "OrderMaterials"
        TreeNode6.Text = "ايجاد/طلب مواد"
        TreeNode7.Name = ""
        TreeNode7.StateImageIndex = 0
        TreeNode7.Tag = "StorageTransfers"
        TreeNode7.Text = "تحويلات"
        Me.TriStateTreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7})
        Me.TriStateTreeView1.RightToLeftLayout = True
        Me.TriStateTreeView1.Size = New System.Drawing.Size(355, 682)
        Me.TriStateTreeView1.TabIndex = 489
        Me.TriStateTreeView1.TriStateStyleProperty = TriStateTreeView.TriStateStyles.Standard
        '
        'SaveRollAccess
        '
        Me.SaveRollAccess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveRollAccess.BackColor = System.Drawing.Color.Transparent
        Me.SaveRollAccess.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveRollAccess.FlatAppearance.BorderSize = 0
        Me.SaveRollAccess.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.SaveRollAccess.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.SaveRollAccess.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SaveRollAccess.Font = New System.Drawing.Font("Arabic Typesetting", 24.75!)
        Me.SaveRollAccess.ForeColor = System.Drawing.Color.White
        Me.SaveRollAccess.Image = My.Resources.save_empty
        Me.SaveRollAccess.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveRollAccess.Location = New System.Drawing.Point(5, 701)
        Me.SaveRollAccess.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveRollAccess.Name = "SaveRollAccess"
        Me.SaveRollAccess.Size = New System.Drawing.Size(360, 65)
        Me.SaveRollAccess.TabIndex = 488
        Me.SaveRollAccess.Text = "#"
        Me.SaveRollAccess.UseVisualStyleBackColor = False
        '
        'SelectPermission
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 770)
        Me.Controls.Add(Me.TriStateTreeView1)
        Me.Controls.Add(Me.SaveRollAccess)
        Me.Font = New System.Drawing.Font("Arabic Typesetting", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectPermission"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "صلاحيات  ..."
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TriStateTreeView1 As TriStateTreeView
    Friend WithEvents SaveRollAccess As Button
End Class
End Namespace
