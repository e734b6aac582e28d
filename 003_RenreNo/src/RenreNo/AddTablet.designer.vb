Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddTablet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddTablet))
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VirtualKeyboardButt = New System.Windows.Forms.Button()
        Me.CBFa = New System.Windows.Forms.CheckBox()
        Me.InstanceNameTxt = New System.Windows.Forms.TextBox()
        Me.CBEn = New System.Windows.Forms.CheckBox()
        Me.CBAr = New System.Windows.Forms.CheckBox()
        Me.PCNameTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IPTxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBAccountID = New System.Windows.Forms.ComboBox()
        Me.LabAccountID = New System.Windows.Forms.Label()
        Me.CBStoreID = New System.Windows.Forms.ComboBox()
        Me.LabStoreID = New System.Windows.Forms.Label()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.PlaceTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CBBespoken = New System.Windows.Forms.CheckBox()
        Me.CBDetailAccount = New System.Windows.Forms.ComboBox()
        Me.LabDetailAccount = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = My.Resources.Images.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(20, 410)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(208, 43)
        Me.SaveButt.TabIndex = 8
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Tablet Name"
        '
        'VirtualKeyboardButt
        '
        Me.VirtualKeyboardButt.AutoSize = True
        Me.VirtualKeyboardButt.BackgroundImage = CType(resources.GetObject("VirtualKeyboardButt.BackgroundImage"), System.Drawing.Image)
        Me.VirtualKeyboardButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.VirtualKeyboardButt.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.VirtualKeyboardButt.Location = New System.Drawing.Point(234, 410)
        Me.VirtualKeyboardButt.Name = "VirtualKeyboardButt"
        Me.VirtualKeyboardButt.Size = New System.Drawing.Size(46, 43)
        Me.VirtualKeyboardButt.TabIndex = 7
        Me.VirtualKeyboardButt.UseVisualStyleBackColor = True
        '
        'CBFa
        '
        Me.CBFa.AutoSize = True
        Me.CBFa.Checked = True
        Me.CBFa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBFa.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBFa.Location = New System.Drawing.Point(20, 305)
        Me.CBFa.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBFa.Name = "CBFa"
        Me.CBFa.Size = New System.Drawing.Size(60, 28)
        Me.CBFa.TabIndex = 5
        Me.CBFa.Text = "Fa"
        Me.CBFa.UseVisualStyleBackColor = True
        Me.CBFa.Visible = False
        '
        'InstanceNameTxt
        '
        Me.InstanceNameTxt.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.InstanceNameTxt.Location = New System.Drawing.Point(120, 7)
        Me.InstanceNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.InstanceNameTxt.MaxLength = 30
        Me.InstanceNameTxt.Name = "InstanceNameTxt"
        Me.InstanceNameTxt.Size = New System.Drawing.Size(160, 31)
        Me.InstanceNameTxt.TabIndex = 1
        '
        'CBEn
        '
        Me.CBEn.AutoSize = True
        Me.CBEn.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBEn.Location = New System.Drawing.Point(20, 341)
        Me.CBEn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBEn.Name = "CBEn"
        Me.CBEn.Size = New System.Drawing.Size(69, 28)
        Me.CBEn.TabIndex = 436
        Me.CBEn.Text = "مفعل"
        Me.CBEn.UseVisualStyleBackColor = True
        Me.CBEn.Visible = False
        '
        'CBAr
        '
        Me.CBAr.AutoSize = True
        Me.CBAr.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBAr.Location = New System.Drawing.Point(20, 377)
        Me.CBAr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBAr.Name = "CBAr"
        Me.CBAr.Size = New System.Drawing.Size(54, 28)
        Me.CBAr.TabIndex = 437
        Me.CBAr.Text = "قفل"
        Me.CBAr.UseVisualStyleBackColor = True
        Me.CBAr.Visible = False
        '
        'PCNameTxt
        '
        Me.PCNameTxt.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.PCNameTxt.Location = New System.Drawing.Point(120, 46)
        Me.PCNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PCNameTxt.MaxLength = 30
        Me.PCNameTxt.Name = "PCNameTxt"
        Me.PCNameTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PCNameTxt.Size = New System.Drawing.Size(160, 31)
        Me.PCNameTxt.TabIndex = 438
        Me.PCNameTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(42, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 24)
        Me.Label3.TabIndex = 439
        Me.Label3.Text = "Computer"
        '
        'IPTxt
        '
        Me.IPTxt.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.IPTxt.Location = New System.Drawing.Point(120, 85)
        Me.IPTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.IPTxt.MaxLength = 30
        Me.IPTxt.Name = "IPTxt"
        Me.IPTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IPTxt.Size = New System.Drawing.Size(160, 31)
        Me.IPTxt.TabIndex = 441
        Me.IPTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(58, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 24)
        Me.Label5.TabIndex = 442
        Me.Label5.Text = "Address"
        '
        'CBAccountID
        '
        Me.CBAccountID.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBAccountID.FormattingEnabled = True
        Me.CBAccountID.Location = New System.Drawing.Point(120, 162)
        Me.CBAccountID.Name = "CBAccountID"
        Me.CBAccountID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBAccountID.Size = New System.Drawing.Size(160, 32)
        Me.CBAccountID.TabIndex = 443
        '
        'LabAccountID
        '
        Me.LabAccountID.AutoSize = True
        Me.LabAccountID.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LabAccountID.Location = New System.Drawing.Point(21, 165)
        Me.LabAccountID.Name = "LabAccountID"
        Me.LabAccountID.Size = New System.Drawing.Size(93, 24)
        Me.LabAccountID.TabIndex = 444
        Me.LabAccountID.Text = "AccountName"
        '
        'CBStoreID
        '
        Me.CBStoreID.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBStoreID.FormattingEnabled = True
        Me.CBStoreID.Location = New System.Drawing.Point(120, 238)
        Me.CBStoreID.Name = "CBStoreID"
        Me.CBStoreID.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBStoreID.Size = New System.Drawing.Size(160, 32)
        Me.CBStoreID.TabIndex = 445
        '
        'LabStoreID
        '
        Me.LabStoreID.AutoSize = True
        Me.LabStoreID.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LabStoreID.Location = New System.Drawing.Point(54, 241)
        Me.LabStoreID.Name = "LabStoreID"
        Me.LabStoreID.Size = New System.Drawing.Size(60, 24)
        Me.LabStoreID.TabIndex = 446
        Me.LabStoreID.Text = "StoreName"
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBActive.Location = New System.Drawing.Point(20, 269)
        Me.CBActive.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 447
        Me.CBActive.Text = "Active"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'PlaceTxt
        '
        Me.PlaceTxt.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.PlaceTxt.Location = New System.Drawing.Point(120, 124)
        Me.PlaceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PlaceTxt.MaxLength = 30
        Me.PlaceTxt.Name = "PlaceTxt"
        Me.PlaceTxt.Size = New System.Drawing.Size(160, 31)
        Me.PlaceTxt.TabIndex = 448
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(48, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 24)
        Me.Label6.TabIndex = 449
        Me.Label6.Text = "Location"
        '
        'CBBespoken
        '
        Me.CBBespoken.AutoSize = True
        Me.CBBespoken.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBBespoken.Location = New System.Drawing.Point(117, 377)
        Me.CBBespoken.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBBespoken.Name = "CBBespoken"
        Me.CBBespoken.Size = New System.Drawing.Size(106, 28)
        Me.CBBespoken.TabIndex = 450
        Me.CBBespoken.Text = "Ins Invoice"
        Me.CBBespoken.UseVisualStyleBackColor = True
        '
        'CBDetailAccount
        '
        Me.CBDetailAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBDetailAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CBDetailAccount.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!)
        Me.CBDetailAccount.FormattingEnabled = True
        Me.CBDetailAccount.Location = New System.Drawing.Point(120, 200)
        Me.CBDetailAccount.Name = "CBDetailAccount"
        Me.CBDetailAccount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBDetailAccount.Size = New System.Drawing.Size(160, 32)
        Me.CBDetailAccount.TabIndex = 451
        '
        'LabDetailAccount
        '
        Me.LabDetailAccount.AutoSize = True
        Me.LabDetailAccount.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LabDetailAccount.Location = New System.Drawing.Point(40, 203)
        Me.LabDetailAccount.Name = "LabDetailAccount"
        Me.LabDetailAccount.Size = New System.Drawing.Size(74, 24)
        Me.LabDetailAccount.TabIndex = 452
        Me.LabDetailAccount.Text = "Type Sale"
        '
        'AddTablet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(289, 458)
        Me.Controls.Add(Me.CBDetailAccount)
        Me.Controls.Add(Me.LabDetailAccount)
        Me.Controls.Add(Me.CBBespoken)
        Me.Controls.Add(Me.PlaceTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.CBStoreID)
        Me.Controls.Add(Me.LabStoreID)
        Me.Controls.Add(Me.CBAccountID)
        Me.Controls.Add(Me.LabAccountID)
        Me.Controls.Add(Me.IPTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PCNameTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CBAr)
        Me.Controls.Add(Me.CBEn)
        Me.Controls.Add(Me.CBFa)
        Me.Controls.Add(Me.VirtualKeyboardButt)
        Me.Controls.Add(Me.InstanceNameTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font(My.Resources.GlobalStrings.Font, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddTablet"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "إضافة"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents Label2 As Label
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents CBFa As CheckBox
    Friend WithEvents InstanceNameTxt As TextBox
    Friend WithEvents CBEn As CheckBox
    Friend WithEvents CBAr As CheckBox
    Friend WithEvents PCNameTxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents IPTxt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CBAccountID As ComboBox
    Friend WithEvents LabAccountID As Label
    Friend WithEvents CBStoreID As ComboBox
    Friend WithEvents LabStoreID As Label
    Friend WithEvents CBActive As CheckBox
    Friend WithEvents PlaceTxt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents CBBespoken As CheckBox
    Friend WithEvents CBDetailAccount As ComboBox
    Friend WithEvents LabDetailAccount As Label
End Class
End Namespace
