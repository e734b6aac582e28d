Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddIngredientType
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddIngredientType))
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.CBParentID = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.MainScreen.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(My.Resources.Manager.Font1, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(12, 242)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(208, 43)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(My.Resources.Manager.Font1, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = My.Resources.Manager.label1
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font(My.Resources.Manager.Font1, 12.0!)
        Me.TopicTxt.Location = New System.Drawing.Point(82, 7)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicTxt.MaxLength = 30
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(178, 31)
        Me.TopicTxt.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font(My.Resources.Manager.Font2, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(257, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 29)
        Me.Label16.TabIndex = 435
        Me.Label16.Text = My.Resources.Manager.label27
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(My.Resources.Manager.Font1, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(226, 242)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 439
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'CBParentID
        '
        Me.CBParentID.Font = New System.Drawing.Font(My.Resources.Manager.Font1, 12.0!)
        Me.CBParentID.FormattingEnabled = True
        Me.CBParentID.Location = New System.Drawing.Point(82, 44)
        Me.CBParentID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBParentID.Name = "CBParentID"
        Me.CBParentID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBParentID.Size = New System.Drawing.Size(114, 32)
        Me.CBParentID.TabIndex = 440
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(My.Resources.Manager.Font1, 12.0!)
        Me.Label8.Location = New System.Drawing.Point(32, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 24)
        Me.Label8.TabIndex = 441
        Me.Label8.Text = My.Resources.Manager.label2
        '
        'AddIngredientType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 297)
        Me.Controls.Add(Me.CBParentID)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font(My.Resources.Manager.Font1, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddIngredientType"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = My.Resources.Manager.tAKETYPE
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TopicTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents VirtualKeyboardButt As System.Windows.Forms.Button
    Friend WithEvents CBParentID As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
End Namespace
