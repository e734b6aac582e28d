Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddPackage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddPackage))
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
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(My.Settings.MainFont, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(12, 270)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(208, 43)
        Me.SaveButt.TabIndex = 8
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(My.Settings.MainFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "שם מסלול"
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font(My.Settings.MainFont, 12.0!)
        Me.TopicTxt.Location = New System.Drawing.Point(82, 7)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicTxt.MaxLength = 30
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(178, 31)
        Me.TopicTxt.TabIndex = 1
        '
        'PriceTxt
        '
        Me.PriceTxt.Font = New System.Drawing.Font(My.Settings.MainFont, 12.0!)
        Me.PriceTxt.Location = New System.Drawing.Point(82, 51)
        Me.PriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PriceTxt.MaxLength = 20
        Me.PriceTxt.Name = "PriceTxt"
        Me.PriceTxt.Size = New System.Drawing.Size(114, 31)
        Me.PriceTxt.TabIndex = 3
        Me.PriceTxt.Text = "0"
        Me.PriceTxt.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(My.Settings.MainFont, 12.0!)
        Me.Label4.Location = New System.Drawing.Point(8, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 24)
        Me.Label4.TabIndex = 413
        Me.Label4.Text = "מחיר אחוז"
        Me.Label4.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font(My.Settings.SecondaryFont, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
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
        Me.Label5.Font = New System.Drawing.Font(My.Settings.SecondaryFont, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(202, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 29)
        Me.Label5.TabIndex = 437
        Me.Label5.Text = "*"
        Me.Label5.Visible = False
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(My.Settings.MainFont, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(226, 270)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 7
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font(My.Settings.MainFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(85, 118)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 24)
        Me.Label10.TabIndex = 441
        Me.Label10.Text = "תמונה/לוגו"
        '
        'PicM
        '
        Me.PicM.BackColor = System.Drawing.Color.DarkGray
        Me.PicM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicM.Location = New System.Drawing.Point(80, 146)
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
        Me.AttachM.Font = New System.Drawing.Font("Segoe UI Symbol", 13.0!)
        Me.AttachM.ForeColor = System.Drawing.Color.Black
        Me.AttachM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachM.Location = New System.Drawing.Point(186, 227)
        Me.AttachM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachM.Name = "AttachM"
        Me.AttachM.Size = New System.Drawing.Size(19, 28)
        Me.AttachM.TabIndex = 6
        Me.AttachM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachM.UseVisualStyleBackColor = False
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font(My.Settings.MainFont, 12.0!)
        Me.CBActive.Location = New System.Drawing.Point(82, 90)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 5
        Me.CBActive.Text = "פעיל"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'AddPackage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 325)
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
        Me.Font = New System.Drawing.Font(My.Settings.MainFont, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddPackage"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "הוספת מסלול"
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents TopicTxt As TextBox
    Friend WithEvents PriceTxt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents PicM As PictureBox
    Friend WithEvents AttachM As Button
    Friend WithEvents CBActive As CheckBox
End Class
End Namespace
