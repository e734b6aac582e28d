Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangePass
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangePass))
        Me.Save = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.reNewPassTxt = New System.Windows.Forms.TextBox()
        Me.OldPassTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NewPassTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBRoll = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Save
        '
        Me.Save.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Save.Location = New System.Drawing.Point(146, 152)
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(92, 30)
        Me.Save.TabIndex = 10
        Me.Save.Text = "تخزين"
        Me.Save.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(25, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 22)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "كلمة السر الجديدة"
        '
        'reNewPassTxt
        '
        Me.reNewPassTxt.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.reNewPassTxt.Location = New System.Drawing.Point(146, 120)
        Me.reNewPassTxt.MaxLength = 20
        Me.reNewPassTxt.Name = "reNewPassTxt"
        Me.reNewPassTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.reNewPassTxt.Size = New System.Drawing.Size(114, 26)
        Me.reNewPassTxt.TabIndex = 5
        Me.reNewPassTxt.UseSystemPasswordChar = True
        '
        'OldPassTxt
        '
        Me.OldPassTxt.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.OldPassTxt.Location = New System.Drawing.Point(146, 56)
        Me.OldPassTxt.MaxLength = 20
        Me.OldPassTxt.Name = "OldPassTxt"
        Me.OldPassTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.OldPassTxt.Size = New System.Drawing.Size(114, 26)
        Me.OldPassTxt.TabIndex = 3
        Me.OldPassTxt.UseSystemPasswordChar = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(56, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 22)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "كلمة السر"
        '
        'NewPassTxt
        '
        Me.NewPassTxt.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NewPassTxt.Location = New System.Drawing.Point(146, 88)
        Me.NewPassTxt.MaxLength = 20
        Me.NewPassTxt.Name = "NewPassTxt"
        Me.NewPassTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.NewPassTxt.Size = New System.Drawing.Size(114, 26)
        Me.NewPassTxt.TabIndex = 4
        Me.NewPassTxt.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(54, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 22)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "تأكيد كلمة السر"
        '
        'CBRoll
        '
        Me.CBRoll.Font = New System.Drawing.Font("Traditional Arabic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBRoll.FormattingEnabled = True
        Me.CBRoll.Location = New System.Drawing.Point(146, 18)
        Me.CBRoll.Name = "CBRoll"
        Me.CBRoll.Size = New System.Drawing.Size(114, 32)
        Me.CBRoll.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Sakkal Majalla", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(93, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 24)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "الدور"
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font("Traditional Arabic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(167, 188)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 439
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'ChangePass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(272, 233)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CBRoll)
        Me.Controls.Add(Me.NewPassTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.OldPassTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.reNewPassTxt)
        Me.Controls.Add(Me.Save)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangePass"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "تغير كملة السر"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Save As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents reNewPassTxt As System.Windows.Forms.TextBox
    Friend WithEvents OldPassTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NewPassTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CBRoll As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents VirtualKeyboardButt As Button
End Class
End Namespace
