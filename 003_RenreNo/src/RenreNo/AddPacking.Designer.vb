Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddPacking
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddPacking))
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.AttachM = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PicM = New System.Windows.Forms.PictureBox()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PackingIDTxt = New System.Windows.Forms.TextBox()
        Me.NUDWeight = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NUDMin = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NUDMax = New System.Windows.Forms.NumericUpDown()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(12, 337)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(192, 43)
        Me.SaveButt.TabIndex = 38
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(35, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Thema:"
        '
        'TopicTxt
        '
        Me.TopicTxt.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!)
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
        Me.AttachM.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 13.0!)
        Me.AttachM.ForeColor = System.Drawing.Color.Black
        Me.AttachM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttachM.Location = New System.Drawing.Point(189, 298)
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
        Me.Label10.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(88, 189)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 24)
        Me.Label10.TabIndex = 393
        Me.Label10.Text = "Abbildung:"
        '
        'PicM
        '
        Me.PicM.BackColor = System.Drawing.Color.DarkGray
        Me.PicM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicM.Location = New System.Drawing.Point(83, 217)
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
        Me.CBActive.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!)
        Me.CBActive.Location = New System.Drawing.Point(126, 46)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 31
        Me.CBActive.Text = "Ein"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(232, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 29)
        Me.Label11.TabIndex = 429
        Me.Label11.Text = "*"
        '
        'PackingIDTxt
        '
        Me.PackingIDTxt.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!)
        Me.PackingIDTxt.Location = New System.Drawing.Point(3, 46)
        Me.PackingIDTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PackingIDTxt.MaxLength = 50
        Me.PackingIDTxt.Name = "PackingIDTxt"
        Me.PackingIDTxt.Size = New System.Drawing.Size(79, 31)
        Me.PackingIDTxt.TabIndex = 443
        Me.PackingIDTxt.Visible = False
        '
        'NUDWeight
        '
        Me.NUDWeight.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.NUDWeight.Location = New System.Drawing.Point(92, 81)
        Me.NUDWeight.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NUDWeight.Name = "NUDWeight"
        Me.NUDWeight.Size = New System.Drawing.Size(78, 24)
        Me.NUDWeight.TabIndex = 444
        Me.NUDWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(-1, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 24)
        Me.Label1.TabIndex = 445
        Me.Label1.Text = "Gewichteter:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(176, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 24)
        Me.Label3.TabIndex = 446
        Me.Label3.Text = "Kg."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(176, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 24)
        Me.Label4.TabIndex = 449
        Me.Label4.Text = "Kg."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(44, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 24)
        Me.Label5.TabIndex = 448
        Me.Label5.Text = "Mind:"
        '
        'NUDMin
        '
        Me.NUDMin.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.NUDMin.Location = New System.Drawing.Point(92, 111)
        Me.NUDMin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NUDMin.Name = "NUDMin"
        Me.NUDMin.Size = New System.Drawing.Size(78, 24)
        Me.NUDMin.TabIndex = 447
        Me.NUDMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(176, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 24)
        Me.Label6.TabIndex = 452
        Me.Label6.Text = "Kg."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(40, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 24)
        Me.Label7.TabIndex = 451
        Me.Label7.Text = "Maxim:"
        '
        'NUDMax
        '
        Me.NUDMax.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.NUDMax.Location = New System.Drawing.Point(92, 142)
        Me.NUDMax.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NUDMax.Name = "NUDMax"
        Me.NUDMax.Size = New System.Drawing.Size(78, 24)
        Me.NUDMax.TabIndex = 450
        Me.NUDMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(219, 337)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 453
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(182, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 29)
        Me.Label8.TabIndex = 454
        Me.Label8.Text = "*"
        '
        'AddPacking
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(277, 389)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.NUDMax)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NUDMin)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NUDWeight)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PicM)
        Me.Controls.Add(Me.AttachM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.PackingIDTxt)
        Me.Font = New System.Drawing.Font(My.Resources.Localise.LocaleFont, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddPacking"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Verpackungseinheit hinzufügen"
        CType(Me.PicM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDMax, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents PackingIDTxt As TextBox
    Friend WithEvents NUDWeight As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents NUDMin As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents NUDMax As NumericUpDown
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents Label8 As Label
End Class
End Namespace
