Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RestPayBill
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
        Me.components = New System.ComponentModel.Container()
        Me.PayCash = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PayPriceTxt = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PayCard = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MelliCodeTxt = New System.Windows.Forms.TextBox()
        Me.PayCredit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PayCash
        '
        Me.PayCash.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.PayCash.Location = New System.Drawing.Point(73, 92)
        Me.PayCash.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayCash.Name = "PayCash"
        Me.PayCash.Size = New System.Drawing.Size(65, 35)
        Me.PayCash.TabIndex = 1
        Me.PayCash.Text = "نقدی"
        Me.PayCash.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 24)
        Me.Label6.TabIndex = 357
        Me.Label6.Text = "مبلغ قابل پرداخت"
        '
        'PayPriceTxt
        '
        Me.PayPriceTxt.Enabled = False
        Me.PayPriceTxt.Font = New System.Drawing.Font("B Nazanin", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PayPriceTxt.Location = New System.Drawing.Point(143, 13)
        Me.PayPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayPriceTxt.MaxLength = 10
        Me.PayPriceTxt.Name = "PayPriceTxt"
        Me.PayPriceTxt.Size = New System.Drawing.Size(137, 36)
        Me.PayPriceTxt.TabIndex = 356
        Me.PayPriceTxt.TabStop = False
        Me.PayPriceTxt.Text = "0"
        Me.PayPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'PayCard
        '
        Me.PayCard.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.PayCard.Location = New System.Drawing.Point(215, 92)
        Me.PayCard.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayCard.Name = "PayCard"
        Me.PayCard.Size = New System.Drawing.Size(65, 35)
        Me.PayCard.TabIndex = 359
        Me.PayCard.Text = "پوز"
        Me.PayCard.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(91, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 24)
        Me.Label8.TabIndex = 361
        Me.Label8.Text = "کد ملی"
        Me.Label8.Visible = False
        '
        'MelliCodeTxt
        '
        Me.MelliCodeTxt.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.MelliCodeTxt.Location = New System.Drawing.Point(143, 57)
        Me.MelliCodeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MelliCodeTxt.MaxLength = 10
        Me.MelliCodeTxt.Name = "MelliCodeTxt"
        Me.MelliCodeTxt.Size = New System.Drawing.Size(137, 31)
        Me.MelliCodeTxt.TabIndex = 11
        Me.MelliCodeTxt.TabStop = False
        Me.MelliCodeTxt.Text = "0"
        Me.MelliCodeTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MelliCodeTxt.Visible = False
        '
        'PayCredit
        '
        Me.PayCredit.Font = New System.Drawing.Font("B Nazanin", 12.0!)
        Me.PayCredit.Location = New System.Drawing.Point(144, 92)
        Me.PayCredit.Margin = New System.Windows.Forms.Padding(0)
        Me.PayCredit.Name = "PayCredit"
        Me.PayCredit.Size = New System.Drawing.Size(65, 35)
        Me.PayCredit.TabIndex = 363
        Me.PayCredit.Text = "اعتباری"
        Me.PayCredit.UseVisualStyleBackColor = True
        Me.PayCredit.Visible = False
        '
        'RestPayBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 137)
        Me.Controls.Add(Me.PayCredit)
        Me.Controls.Add(Me.PayCard)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PayPriceTxt)
        Me.Controls.Add(Me.PayCash)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.MelliCodeTxt)
        Me.Font = New System.Drawing.Font("B Nazanin", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RestPayBill"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "از خود مشتری"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PayCash As Windows.Forms.Button
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents PayPriceTxt As Windows.Forms.TextBox
    Friend WithEvents Timer1 As Windows.Forms.Timer
    Friend WithEvents PayCard As Windows.Forms.Button
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents MelliCodeTxt As Windows.Forms.TextBox
    Friend WithEvents PayCredit As Windows.Forms.Button
End Class
End Namespace
