Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.LoginButt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PassWordTxt = New System.Windows.Forms.TextBox()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.CBRoll = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        '
        'LoginButt
        '
        Me.LoginButt.BackColor = System.Drawing.Color.DarkGray
        Me.LoginButt.BackgroundImage = CType(resources.GetObject("LoginButt.BackgroundImage"), System.Drawing.Image)
        Me.LoginButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.LoginButt.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.LoginButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.LoginButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.LoginButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LoginButt.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LoginButt.ForeColor = System.Drawing.Color.Black
        Me.LoginButt.Location = New System.Drawing.Point(69, 319)
        Me.LoginButt.Name = "LoginButt"
        Me.LoginButt.Size = New System.Drawing.Size(101, 36)
        Me.LoginButt.TabIndex = 3
        Me.LoginButt.Text = "כניסה"
        Me.LoginButt.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(42, 282)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 27)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "סיסמה:"
        '
        'PassWordTxt
        '
        Me.PassWordTxt.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PassWordTxt.Location = New System.Drawing.Point(110, 282)
        Me.PassWordTxt.MaxLength = 20
        Me.PassWordTxt.Name = "PassWordTxt"
        Me.PassWordTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PassWordTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PassWordTxt.Size = New System.Drawing.Size(134, 29)
        Me.PassWordTxt.TabIndex = 2
        Me.PassWordTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PassWordTxt.UseSystemPasswordChar = True
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.BackColor = System.Drawing.Color.Transparent
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.VirtualKeyboardButt.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.VirtualKeyboardButt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.VirtualKeyboardButt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.VirtualKeyboardButt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.ForeColor = System.Drawing.Color.Transparent
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(189, 319)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(42, 36)
        Me.VirtualKeyboardButt.TabIndex = 7
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = False
        '
        'CBRoll
        '
        Me.CBRoll.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBRoll.FormattingEnabled = True
        Me.CBRoll.Location = New System.Drawing.Point(110, 244)
        Me.CBRoll.Name = "CBRoll"
        Me.CBRoll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBRoll.Size = New System.Drawing.Size(134, 32)
        Me.CBRoll.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(64, 245)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 27)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "תפקיד:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(109, 183)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 20)
        Me.Label3.TabIndex = 10
        Me.Label3.Tag = "גרסה:"
        Me.Label3.Text = "גרסה:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(80, 206)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 27)
        Me.Label4.TabIndex = 11
        Me.Label4.Tag = "גרסה:"
        Me.Label4.Text = "סיסמה לא נכונה"
        Me.Label4.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel1.Size = New System.Drawing.Size(286, 373)
        Me.Panel1.TabIndex = 12
        '
        'Login
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(286, 373)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBRoll)
        Me.Controls.Add(Me.PassWordTxt)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.LoginButt)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Login"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "כניסה"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LoginButt As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PassWordTxt As System.Windows.Forms.TextBox
    Friend WithEvents VirtualKeyboardButt As System.Windows.Forms.Button
    Friend WithEvents CBRoll As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
