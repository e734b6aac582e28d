Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddIngredient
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddIngredient))
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.CBUnit = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BarcodeTxt = New System.Windows.Forms.TextBox()
        Me.PriceTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.CBParentID = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NUDLevel = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.NUDLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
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
        Me.Label2.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "اسم المنتج:"
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.TopicTxt.Location = New System.Drawing.Point(82, 7)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicTxt.MaxLength = 30
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(178, 31)
        Me.TopicTxt.TabIndex = 1
        '
        'CBUnit
        '
        Me.CBUnit.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.CBUnit.FormattingEnabled = True
        Me.CBUnit.Location = New System.Drawing.Point(82, 84)
        Me.CBUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBUnit.Name = "CBUnit"
        Me.CBUnit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBUnit.Size = New System.Drawing.Size(114, 32)
        Me.CBUnit.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.Label1.Location = New System.Drawing.Point(49, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 24)
        Me.Label1.TabIndex = 411
        Me.Label1.Text = "الوحدة"
        '
        'BarcodeTxt
        '
        Me.BarcodeTxt.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.BarcodeTxt.Location = New System.Drawing.Point(82, 163)
        Me.BarcodeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BarcodeTxt.MaxLength = 20
        Me.BarcodeTxt.Name = "BarcodeTxt"
        Me.BarcodeTxt.Size = New System.Drawing.Size(114, 31)
        Me.BarcodeTxt.TabIndex = 4
        '
        'PriceTxt
        '
        Me.PriceTxt.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.PriceTxt.Location = New System.Drawing.Point(82, 124)
        Me.PriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PriceTxt.MaxLength = 20
        Me.PriceTxt.Name = "PriceTxt"
        Me.PriceTxt.Size = New System.Drawing.Size(114, 31)
        Me.PriceTxt.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.Label7.Location = New System.Drawing.Point(46, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 24)
        Me.Label7.TabIndex = 414
        Me.Label7.Text = "ياركود"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.Label4.Location = New System.Drawing.Point(27, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 24)
        Me.Label4.TabIndex = 413
        Me.Label4.Text = "وبالترقيم"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(257, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 29)
        Me.Label16.TabIndex = 435
        Me.Label16.Text = "*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(202, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 29)
        Me.Label3.TabIndex = 436
        Me.Label3.Text = "*"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(202, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 29)
        Me.Label5.TabIndex = 437
        Me.Label5.Text = "*"
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(226, 242)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 439
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'CBParentID
        '
        Me.CBParentID.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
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
        Me.Label8.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.Label8.Location = New System.Drawing.Point(32, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 24)
        Me.Label8.TabIndex = 441
        Me.Label8.Text = "القسم:"
        '
        'NUDLevel
        '
        Me.NUDLevel.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NUDLevel.Location = New System.Drawing.Point(82, 201)
        Me.NUDLevel.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NUDLevel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUDLevel.Name = "NUDLevel"
        Me.NUDLevel.Size = New System.Drawing.Size(114, 31)
        Me.NUDLevel.TabIndex = 442
        Me.NUDLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NUDLevel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 12.0!)
        Me.Label6.Location = New System.Drawing.Point(42, 206)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 24)
        Me.Label6.TabIndex = 443
        Me.Label6.Text = "مستوي"
        '
        'AddIngredient
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 297)
        Me.Controls.Add(Me.NUDLevel)
        Me.Controls.Add(Me.CBParentID)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BarcodeTxt)
        Me.Controls.Add(Me.PriceTxt)
        Me.Controls.Add(Me.CBUnit)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font(Global.My.Resources.Localization.Arial, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddIngredient"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "إضافة"
        CType(Me.NUDLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents TopicTxt As TextBox
    Friend WithEvents CBUnit As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BarcodeTxt As TextBox
    Friend WithEvents PriceTxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents CBParentID As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents NUDLevel As NumericUpDown
    Friend WithEvents Label6 As Label
End Class
End Namespace
