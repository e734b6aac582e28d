Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddBoneCodes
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
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CompanyNameTxt = New System.Windows.Forms.TextBox()
        Me.HeaderNameTxt = New System.Windows.Forms.TextBox()
        Me.MaxValTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.HeaderMobileTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBCompany = New System.Windows.Forms.ComboBox()
        Me.CBNewCompany = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'SaveButt
        '
        Me.SaveButt.BackgroundImage = Global.My.Resources.Resources.ImageSave
        Me.SaveButt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveButt.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.SaveButt.Location = New System.Drawing.Point(36, 200)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(219, 41)
        Me.SaveButt.TabIndex = 7
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "שם חברה"
        '
        'CompanyNameTxt
        '
        Me.CompanyNameTxt.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.CompanyNameTxt.Location = New System.Drawing.Point(118, 43)
        Me.CompanyNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CompanyNameTxt.MaxLength = 50
        Me.CompanyNameTxt.Name = "CompanyNameTxt"
        Me.CompanyNameTxt.Size = New System.Drawing.Size(137, 31)
        Me.CompanyNameTxt.TabIndex = 3
        '
        'HeaderNameTxt
        '
        Me.HeaderNameTxt.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.HeaderNameTxt.Location = New System.Drawing.Point(118, 122)
        Me.HeaderNameTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.HeaderNameTxt.MaxLength = 50
        Me.HeaderNameTxt.Name = "HeaderNameTxt"
        Me.HeaderNameTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HeaderNameTxt.Size = New System.Drawing.Size(137, 31)
        Me.HeaderNameTxt.TabIndex = 5
        Me.HeaderNameTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaxValTxt
        '
        Me.MaxValTxt.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.MaxValTxt.Location = New System.Drawing.Point(118, 83)
        Me.MaxValTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaxValTxt.MaxLength = 11
        Me.MaxValTxt.Name = "MaxValTxt"
        Me.MaxValTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MaxValTxt.Size = New System.Drawing.Size(137, 31)
        Me.MaxValTxt.TabIndex = 4
        Me.MaxValTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.Label7.Location = New System.Drawing.Point(7, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 24)
        Me.Label7.TabIndex = 414
        Me.Label7.Text = "כותרת ראשית"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.Label4.Location = New System.Drawing.Point(12, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 24)
        Me.Label4.TabIndex = 413
        Me.Label4.Text = "מק וול מקסימלי"
        '
        'HeaderMobileTxt
        '
        Me.HeaderMobileTxt.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.HeaderMobileTxt.Location = New System.Drawing.Point(118, 161)
        Me.HeaderMobileTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.HeaderMobileTxt.MaxLength = 11
        Me.HeaderMobileTxt.Name = "HeaderMobileTxt"
        Me.HeaderMobileTxt.Size = New System.Drawing.Size(137, 31)
        Me.HeaderMobileTxt.TabIndex = 6
        Me.HeaderMobileTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.Label3.Location = New System.Drawing.Point(9, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 24)
        Me.Label3.TabIndex = 416
        Me.Label3.Text = "טלפון בכותרת"
        '
        'CBCompany
        '
        Me.CBCompany.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.CBCompany.FormattingEnabled = True
        Me.CBCompany.Location = New System.Drawing.Point(118, 6)
        Me.CBCompany.Name = "CBCompany"
        Me.CBCompany.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CBCompany.Size = New System.Drawing.Size(137, 32)
        Me.CBCompany.TabIndex = 1
        '
        'CBNewCompany
        '
        Me.CBNewCompany.AutoSize = True
        Me.CBNewCompany.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 12.0!)
        Me.CBNewCompany.Location = New System.Drawing.Point(55, 46)
        Me.CBNewCompany.Name = "CBNewCompany"
        Me.CBNewCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBNewCompany.Size = New System.Drawing.Size(57, 28)
        Me.CBNewCompany.TabIndex = 2
        Me.CBNewCompany.Text = "חדש"
        Me.CBNewCompany.UseVisualStyleBackColor = True
        '
        'AddBoneCodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 254)
        Me.Controls.Add(Me.CBNewCompany)
        Me.Controls.Add(Me.CBCompany)
        Me.Controls.Add(Me.HeaderMobileTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.HeaderNameTxt)
        Me.Controls.Add(Me.MaxValTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CompanyNameTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Font = New System.Drawing.Font(Global.My.Settings.SystemFont, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddBoneCodes"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "הוספת מק וול"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CompanyNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents HeaderNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents MaxValTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HeaderMobileTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CBCompany As System.Windows.Forms.ComboBox
    Friend WithEvents CBNewCompany As System.Windows.Forms.CheckBox
End Class
End Namespace
