Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddCurier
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
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FullNameTxt = New System.Windows.Forms.TextBox()
        Me.PhoneTxt = New System.Windows.Forms.TextBox()
        Me.MobileTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumberPlateTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AddressTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(22, 278)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(194, 38)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "نام کامل"
        '
        'FullNameTxt
        '
        Me.FullNameTxt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.FullNameTxt.Location = New System.Drawing.Point(79, 7)
        Me.FullNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FullNameTxt.MaxLength = 20
        Me.FullNameTxt.Name = "FullNameTxt"
        Me.FullNameTxt.Size = New System.Drawing.Size(137, 31)
        Me.FullNameTxt.TabIndex = 1
        '
        'PhoneTxt
        '
        Me.PhoneTxt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.PhoneTxt.Location = New System.Drawing.Point(79, 85)
        Me.PhoneTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PhoneTxt.MaxLength = 11
        Me.PhoneTxt.Name = "PhoneTxt"
        Me.PhoneTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PhoneTxt.Size = New System.Drawing.Size(137, 31)
        Me.PhoneTxt.TabIndex = 4
        '
        'MobileTxt
        '
        Me.MobileTxt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.MobileTxt.Location = New System.Drawing.Point(79, 46)
        Me.MobileTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MobileTxt.MaxLength = 11
        Me.MobileTxt.Name = "MobileTxt"
        Me.MobileTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MobileTxt.Size = New System.Drawing.Size(137, 31)
        Me.MobileTxt.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.Label7.Location = New System.Drawing.Point(38, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 24)
        Me.Label7.TabIndex = 414
        Me.Label7.Text = "تلفن"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(34, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 24)
        Me.Label4.TabIndex = 413
        Me.Label4.Text = "موبایل"
        '
        'NumberPlateTxt
        '
        Me.NumberPlateTxt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.NumberPlateTxt.Location = New System.Drawing.Point(79, 124)
        Me.NumberPlateTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumberPlateTxt.MaxLength = 50
        Me.NumberPlateTxt.Name = "NumberPlateTxt"
        Me.NumberPlateTxt.Size = New System.Drawing.Size(137, 31)
        Me.NumberPlateTxt.TabIndex = 415
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(1, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 24)
        Me.Label3.TabIndex = 416
        Me.Label3.Text = "شماره پلاک"
        '
        'AddressTxt
        '
        Me.AddressTxt.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.AddressTxt.Location = New System.Drawing.Point(79, 163)
        Me.AddressTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AddressTxt.MaxLength = 250
        Me.AddressTxt.Multiline = True
        Me.AddressTxt.Name = "AddressTxt"
        Me.AddressTxt.Size = New System.Drawing.Size(137, 107)
        Me.AddressTxt.TabIndex = 417
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("B Yekan", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(31, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 24)
        Me.Label1.TabIndex = 418
        Me.Label1.Text = "آدرس"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(212, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 29)
        Me.Label5.TabIndex = 419
        Me.Label5.Text = "*"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(212, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 29)
        Me.Label6.TabIndex = 420
        Me.Label6.Text = "*"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(212, 127)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 29)
        Me.Label9.TabIndex = 422
        Me.Label9.Text = "*"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(212, 207)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 29)
        Me.Label10.TabIndex = 423
        Me.Label10.Text = "*"
        '
        'AddCurier
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(243, 329)
        Me.Controls.Add(Me.AddressTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumberPlateTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PhoneTxt)
        Me.Controls.Add(Me.MobileTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FullNameTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("B Yekan", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddCurier"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "تعریف پیک موتوری"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SaveButt As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents FullNameTxt As TextBox
    Friend WithEvents PhoneTxt As TextBox
    Friend WithEvents MobileTxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents NumberPlateTxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents AddressTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
End Class
End Namespace
