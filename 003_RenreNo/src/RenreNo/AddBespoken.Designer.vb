Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddBespoken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddBespoken))
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.PriceTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PicM = New System.Windows.Forms.PictureBox()
        Me.AttachM = New System.Windows.Forms.Button()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.CB_Printer = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(12, 270)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(208, 42)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "عنوان : "
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!)
        Me.TopicTxt.Location = New System.Drawing.Point(82, 7)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicTxt.MaxLength = 30
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(178, 31)
        Me.TopicTxt.TabIndex = 1
        '
        'PriceTxt
        '
        Me.PriceTxt.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!)
        Me.PriceTxt.Location = New System.Drawing.Point(82, 40)
        Me.PriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PriceTxt.MaxLength = 20
        Me.PriceTxt.Name = "PriceTxt"
        Me.PriceTxt.Size = New System.Drawing.Size(114, 31)
        Me.PriceTxt.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(8, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 24)
        Me.Label4.TabIndex = 413
        Me.Label4.Text = "قیمت (تومان) :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Modern No. 20", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(257, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 29)
        Me.Label16.TabIndex = 435
        Me.Label16.Text = "*"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Modern No. 20", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(202, 42)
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
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(226, 270)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 438
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(85, 131)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 24)
        Me.Label10.TabIndex = 441
        Me.Label10.Text = "عکس محصول"
        '
        'PicM
        '
        Me.PicM.BackColor = System.Drawing.Color.DarkGray
        Me.PicM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicM.Location = New System.Drawing.Point(80, 159)
        Me.PicM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PicM.Name = "PicM"
        Me.PicM.Size = New System.Drawing.Size(100, 109)
        Me.PicM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicM.TabIndex = 440
        Me.PicM.TabStop = False
        '
        'AttachM
        '
        Me.AttachM.BackColor = System.Drawing.Color.Transparent
        Me.AttachM.BackgroundImage = CType(resources.GetObject("AttachM.BackgroundImage"), System.Drawing.Image)
        Me.AttachM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AttachM.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.AttachM.FlatAppearance.BorderSize = 0
        Me.AttachM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.AttachM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.AttachM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AttachM.Font = New System.Drawing.Font("IRANSans Mobile(FaNum)", 13.0!)
        Me.AttachM.ForeColor = System.Drawing.Color.Black
        Me.AttachM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachM.Location = New System.Drawing.Point(186, 240)
        Me.AttachM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachM.Name = "AttachM"
        Me.AttachM.Size = New System.Drawing.Size(19, 28)
        Me.AttachM.TabIndex = 439
        Me.AttachM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachM.UseVisualStyleBackColor = False
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!)
        Me.CBActive.Location = New System.Drawing.Point(82, 103)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 442
        Me.CBActive.Text = "فعال"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'CB_Printer
        '
        Me.CB_Printer.FormattingEnabled = True
        Me.CB_Printer.Location = New System.Drawing.Point(82, 73)
        Me.CB_Printer.Name = "CB_Printer"
        Me.CB_Printer.Size = New System.Drawing.Size(138, 25)
        Me.CB_Printer.TabIndex = 443
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(43, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 24)
        Me.Label1.TabIndex = 444
        Me.Label1.Text = "پرینتر:"
        '
        'AddBespoken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 325)
        Me.Controls.Add(Me.CB_Printer)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PicM)
        Me.Controls.Add(Me.AttachM)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PriceTxt)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("IRANSansWeb(FaNum)", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddBespoken"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "محصول سفارشی"
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TopicTxt As System.Windows.Forms.TextBox
    Friend WithEvents PriceTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents VirtualKeyboardButt As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PicM As System.Windows.Forms.PictureBox
    Friend WithEvents AttachM As System.Windows.Forms.Button
    Friend WithEvents CBActive As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Printer As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As Label
End Class
End Namespace
