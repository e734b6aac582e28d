Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintText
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
        Me.OKButt = New System.Windows.Forms.Button()
        Me.TitleCenterTxt_ = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TitleRightTxt_ = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TitleLeftTxt_ = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FooterLeftTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FooterRightTxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FooterCenterTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FooterTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TitleCenterTxt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TitleLeftTxt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TitleRightTxt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TitleTxt = New System.Windows.Forms.TextBox()
        Me.CBNotShow = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'OKButt
        '
        Me.OKButt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OKButt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.OKButt.Location = New System.Drawing.Point(340, 616)
        Me.OKButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OKButt.Name = "OKButt"
        Me.OKButt.Size = New System.Drawing.Size(75, 37)
        Me.OKButt.TabIndex = 5
        Me.OKButt.Text = "Ok"
        Me.OKButt.UseVisualStyleBackColor = True
        '
        'TitleCenterTxt_
        '
        Me.TitleCenterTxt_.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TitleCenterTxt_.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TitleCenterTxt_.Location = New System.Drawing.Point(235, 206)
        Me.TitleCenterTxt_.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TitleCenterTxt_.MaxLength = 250
        Me.TitleCenterTxt_.Multiline = True
        Me.TitleCenterTxt_.Name = "TitleCenterTxt_"
        Me.TitleCenterTxt_.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleCenterTxt_.Size = New System.Drawing.Size(281, 133)
        Me.TitleCenterTxt_.TabIndex = 1
        Me.TitleCenterTxt_.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label37
        '
        Me.Label37.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label37.Location = New System.Drawing.Point(331, 182)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label37.Size = New System.Drawing.Size(84, 24)
        Me.Label37.TabIndex = 405
        Me.Label37.Text = "מרכז הדף:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(78, 182)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(84, 24)
        Me.Label1.TabIndex = 407
        Me.Label1.Text = "מרכז הדף:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleRightTxt_
        '
        Me.TitleRightTxt_.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TitleRightTxt_.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TitleRightTxt_.Location = New System.Drawing.Point(12, 206)
        Me.TitleRightTxt_.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TitleRightTxt_.MaxLength = 250
        Me.TitleRightTxt_.Multiline = True
        Me.TitleRightTxt_.Name = "TitleRightTxt_"
        Me.TitleRightTxt_.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleRightTxt_.Size = New System.Drawing.Size(217, 133)
        Me.TitleRightTxt_.TabIndex = 406
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(589, 182)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(84, 24)
        Me.Label2.TabIndex = 409
        Me.Label2.Text = "מרכז הדף:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleLeftTxt_
        '
        Me.TitleLeftTxt_.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TitleLeftTxt_.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TitleLeftTxt_.Location = New System.Drawing.Point(522, 206)
        Me.TitleLeftTxt_.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TitleLeftTxt_.MaxLength = 250
        Me.TitleLeftTxt_.Multiline = True
        Me.TitleLeftTxt_.Name = "TitleLeftTxt_"
        Me.TitleLeftTxt_.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleLeftTxt_.Size = New System.Drawing.Size(219, 133)
        Me.TitleLeftTxt_.TabIndex = 408
        Me.TitleLeftTxt_.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(605, 341)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(53, 24)
        Me.Label3.TabIndex = 415
        Me.Label3.Text = "שמאל:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FooterLeftTxt
        '
        Me.FooterLeftTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.FooterLeftTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.FooterLeftTxt.Location = New System.Drawing.Point(522, 365)
        Me.FooterLeftTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FooterLeftTxt.MaxLength = 250
        Me.FooterLeftTxt.Multiline = True
        Me.FooterLeftTxt.Name = "FooterLeftTxt"
        Me.FooterLeftTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FooterLeftTxt.Size = New System.Drawing.Size(219, 139)
        Me.FooterLeftTxt.TabIndex = 414
        Me.FooterLeftTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(94, 341)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(53, 24)
        Me.Label4.TabIndex = 413
        Me.Label4.Text = "שמאל:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FooterRightTxt
        '
        Me.FooterRightTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.FooterRightTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.FooterRightTxt.Location = New System.Drawing.Point(12, 365)
        Me.FooterRightTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FooterRightTxt.MaxLength = 250
        Me.FooterRightTxt.Multiline = True
        Me.FooterRightTxt.Name = "FooterRightTxt"
        Me.FooterRightTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FooterRightTxt.Size = New System.Drawing.Size(217, 139)
        Me.FooterRightTxt.TabIndex = 412
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(347, 341)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(53, 24)
        Me.Label5.TabIndex = 411
        Me.Label5.Text = "שמאל:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FooterCenterTxt
        '
        Me.FooterCenterTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.FooterCenterTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.FooterCenterTxt.Location = New System.Drawing.Point(235, 365)
        Me.FooterCenterTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FooterCenterTxt.MaxLength = 250
        Me.FooterCenterTxt.Multiline = True
        Me.FooterCenterTxt.Name = "FooterCenterTxt"
        Me.FooterCenterTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FooterCenterTxt.Size = New System.Drawing.Size(281, 139)
        Me.FooterCenterTxt.TabIndex = 410
        Me.FooterCenterTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(344, 504)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(53, 24)
        Me.Label6.TabIndex = 419
        Me.Label6.Text = "שמאל:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FooterTxt
        '
        Me.FooterTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.FooterTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.FooterTxt.Location = New System.Drawing.Point(12, 532)
        Me.FooterTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.FooterTxt.MaxLength = 250
        Me.FooterTxt.Multiline = True
        Me.FooterTxt.Name = "FooterTxt"
        Me.FooterTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FooterTxt.Size = New System.Drawing.Size(729, 79)
        Me.FooterTxt.TabIndex = 418
        Me.FooterTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(341, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(64, 24)
        Me.Label7.TabIndex = 417
        Me.Label7.Text = "אופקי:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleCenterTxt
        '
        Me.TitleCenterTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TitleCenterTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TitleCenterTxt.Location = New System.Drawing.Point(235, 97)
        Me.TitleCenterTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TitleCenterTxt.MaxLength = 250
        Me.TitleCenterTxt.Multiline = True
        Me.TitleCenterTxt.Name = "TitleCenterTxt"
        Me.TitleCenterTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleCenterTxt.Size = New System.Drawing.Size(281, 81)
        Me.TitleCenterTxt.TabIndex = 416
        Me.TitleCenterTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(599, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(64, 24)
        Me.Label8.TabIndex = 421
        Me.Label8.Text = "אופקי:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleLeftTxt
        '
        Me.TitleLeftTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TitleLeftTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TitleLeftTxt.Location = New System.Drawing.Point(522, 97)
        Me.TitleLeftTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TitleLeftTxt.MaxLength = 250
        Me.TitleLeftTxt.Multiline = True
        Me.TitleLeftTxt.Name = "TitleLeftTxt"
        Me.TitleLeftTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleLeftTxt.Size = New System.Drawing.Size(219, 81)
        Me.TitleLeftTxt.TabIndex = 420
        Me.TitleLeftTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.Location = New System.Drawing.Point(88, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(64, 24)
        Me.Label9.TabIndex = 423
        Me.Label9.Text = "אופקי:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleRightTxt
        '
        Me.TitleRightTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TitleRightTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TitleRightTxt.Location = New System.Drawing.Point(12, 97)
        Me.TitleRightTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TitleRightTxt.MaxLength = 250
        Me.TitleRightTxt.Multiline = True
        Me.TitleRightTxt.Name = "TitleRightTxt"
        Me.TitleRightTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleRightTxt.Size = New System.Drawing.Size(217, 81)
        Me.TitleRightTxt.TabIndex = 422
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label10.Location = New System.Drawing.Point(351, -5)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label10.Size = New System.Drawing.Size(38, 24)
        Me.Label10.TabIndex = 425
        Me.Label10.Text = "כותרת"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleTxt
        '
        Me.TitleTxt.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TitleTxt.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.TitleTxt.Location = New System.Drawing.Point(12, 23)
        Me.TitleTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TitleTxt.MaxLength = 250
        Me.TitleTxt.Multiline = True
        Me.TitleTxt.Name = "TitleTxt"
        Me.TitleTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleTxt.Size = New System.Drawing.Size(729, 49)
        Me.TitleTxt.TabIndex = 424
        Me.TitleTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CBNotShow
        '
        Me.CBNotShow.AutoSize = True
        Me.CBNotShow.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBNotShow.Location = New System.Drawing.Point(12, 621)
        Me.CBNotShow.Name = "CBNotShow"
        Me.CBNotShow.Size = New System.Drawing.Size(86, 28)
        Me.CBNotShow.TabIndex = 426
        Me.CBNotShow.Text = "זכרו אותי"
        Me.CBNotShow.UseVisualStyleBackColor = True
        '
        'PrintText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 654)
        Me.Controls.Add(Me.CBNotShow)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TitleTxt)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TitleRightTxt)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TitleLeftTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.FooterTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TitleCenterTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.FooterLeftTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FooterRightTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.FooterCenterTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TitleLeftTxt_)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TitleRightTxt_)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.TitleCenterTxt_)
        Me.Controls.Add(Me.OKButt)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintText"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "כתוביות בגיליון"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKButt As System.Windows.Forms.Button
    Friend WithEvents TitleCenterTxt_ As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TitleRightTxt_ As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TitleLeftTxt_ As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FooterLeftTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FooterRightTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FooterCenterTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FooterTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TitleCenterTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TitleLeftTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TitleRightTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TitleTxt As System.Windows.Forms.TextBox
    Friend WithEvents CBNotShow As System.Windows.Forms.CheckBox
End Class
End Namespace
