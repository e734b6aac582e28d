Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddScoop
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddScoop))
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.AttachM = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PicM = New System.Windows.Forms.PictureBox()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PicFruit = New System.Windows.Forms.PictureBox()
        Me.AttachL = New System.Windows.Forms.Button()
        Me.ScoopIDTxt = New System.Windows.Forms.TextBox()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFruit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(Window.MyWehiFont, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(12, 375)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(201, 43)
        Me.SaveButt.TabIndex = 38
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(Window.MyWehiFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "נושא:"
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font(Window.MyWehiFont, 12.0!)
        Me.TopicTxt.Location = New System.Drawing.Point(92, 7)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TopicTxt.MaxLength = 50
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(137, 31)
        Me.TopicTxt.TabIndex = 1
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
        Me.AttachM.Font = New System.Drawing.Font("Assistant", 13.0!)
        Me.AttachM.ForeColor = System.Drawing.Color.Black
        Me.AttachM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachM.Location = New System.Drawing.Point(198, 190)
        Me.AttachM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachM.Name = "AttachM"
        Me.AttachM.Size = New System.Drawing.Size(19, 28)
        Me.AttachM.TabIndex = 35
        Me.AttachM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachM.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font(Window.MyWehiFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(97, 81)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 24)
        Me.Label10.TabIndex = 393
        Me.Label10.Text = "תמונת גביע:"
        '
        'PicM
        '
        Me.PicM.BackColor = System.Drawing.Color.DarkGray
        Me.PicM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicM.Location = New System.Drawing.Point(92, 109)
        Me.PicM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PicM.Name = "PicM"
        Me.PicM.Size = New System.Drawing.Size(100, 109)
        Me.PicM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicM.TabIndex = 392
        Me.PicM.TabStop = False
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font(Window.MyWehiFont, 12.0!)
        Me.CBActive.Location = New System.Drawing.Point(126, 46)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 31
        Me.CBActive.Text = "פעיל"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Varela Round", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(232, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 29)
        Me.Label11.TabIndex = 429
        Me.Label11.Text = "*"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Varela Round", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(163, 79)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 29)
        Me.Label16.TabIndex = 434
        Me.Label16.Text = "*"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font(Window.MyWehiFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label17.Location = New System.Drawing.Point(95, 229)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 24)
        Me.Label17.TabIndex = 442
        Me.Label17.Text = "תמונת פרי:"
        '
        'PicFruit
        '
        Me.PicFruit.BackColor = System.Drawing.Color.DarkGray
        Me.PicFruit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicFruit.Location = New System.Drawing.Point(92, 255)
        Me.PicFruit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PicFruit.Name = "PicFruit"
        Me.PicFruit.Size = New System.Drawing.Size(100, 109)
        Me.PicFruit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFruit.TabIndex = 441
        Me.PicFruit.TabStop = False
        '
        'AttachL
        '
        Me.AttachL.BackColor = System.Drawing.Color.Transparent
        Me.AttachL.BackgroundImage = CType(resources.GetObject("AttachL.BackgroundImage"), System.Drawing.Image)
        Me.AttachL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.AttachL.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.AttachL.FlatAppearance.BorderSize = 0
        Me.AttachL.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.AttachL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.AttachL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AttachL.Font = New System.Drawing.Font("Assistant", 13.0!)
        Me.AttachL.ForeColor = System.Drawing.Color.Black
        Me.AttachL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachL.Location = New System.Drawing.Point(198, 336)
        Me.AttachL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AttachL.Name = "AttachL"
        Me.AttachL.Size = New System.Drawing.Size(19, 28)
        Me.AttachL.TabIndex = 36
        Me.AttachL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttachL.UseVisualStyleBackColor = False
        '
        'ScoopIDTxt
        '
        Me.ScoopIDTxt.Font = New System.Drawing.Font(Window.MyWehiFont, 12.0!)
        Me.ScoopIDTxt.Location = New System.Drawing.Point(3, 46)
        Me.ScoopIDTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ScoopIDTxt.MaxLength = 50
        Me.ScoopIDTxt.Name = "ScoopIDTxt"
        Me.ScoopIDTxt.Size = New System.Drawing.Size(79, 31)
        Me.ScoopIDTxt.TabIndex = 443
        Me.ScoopIDTxt.Visible = False
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(Window.MyWehiFont, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(219, 375)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 444
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Varela Round", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(160, 226)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 29)
        Me.Label1.TabIndex = 445
        Me.Label1.Text = "*"
        '
        'AddScoop
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(277, 425)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PicFruit)
        Me.Controls.Add(Me.AttachL)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PicM)
        Me.Controls.Add(Me.AttachM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.ScoopIDTxt)
        Me.Font = New System.Drawing.Font(Window.MyWehiFont, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddScoop"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "הוספת גביע"
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFruit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents TopicTxt As TextBox
    Friend WithEvents AttachM As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents PicM As PictureBox
    Friend WithEvents CBActive As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents PicFruit As PictureBox
    Friend WithEvents AttachL As Button
    Friend WithEvents ScoopIDTxt As TextBox
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents Label1 As Label
End Class
End Namespace
