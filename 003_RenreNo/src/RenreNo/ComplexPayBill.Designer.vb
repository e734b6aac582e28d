Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComplexPayBill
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
        Me.PayBonTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PayCardTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PayCashTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TPriceTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PayComplex = New System.Windows.Forms.Button()
        Me.PayCreditTxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PayInternetTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PayChequeTxt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PayBonTxt
        '
        Me.PayBonTxt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.PayBonTxt.Location = New System.Drawing.Point(65, 145)
        Me.PayBonTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayBonTxt.MaxLength = 10
        Me.PayBonTxt.Name = "PayBonTxt"
        Me.PayBonTxt.Size = New System.Drawing.Size(137, 31)
        Me.PayBonTxt.TabIndex = 3
        Me.PayBonTxt.Text = "0"
        Me.PayBonTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(35, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 24)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "بن"
        '
        'PayCardTxt
        '
        Me.PayCardTxt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.PayCardTxt.Location = New System.Drawing.Point(64, 106)
        Me.PayCardTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayCardTxt.MaxLength = 10
        Me.PayCardTxt.Name = "PayCardTxt"
        Me.PayCardTxt.Size = New System.Drawing.Size(137, 31)
        Me.PayCardTxt.TabIndex = 2
        Me.PayCardTxt.Text = "0"
        Me.PayCardTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "کارت"
        '
        'PayCashTxt
        '
        Me.PayCashTxt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.PayCashTxt.Location = New System.Drawing.Point(65, 67)
        Me.PayCashTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayCashTxt.MaxLength = 10
        Me.PayCashTxt.Name = "PayCashTxt"
        Me.PayCashTxt.ReadOnly = True
        Me.PayCashTxt.Size = New System.Drawing.Size(137, 31)
        Me.PayCashTxt.TabIndex = 1
        Me.PayCashTxt.TabStop = False
        Me.PayCashTxt.Text = "0"
        Me.PayCashTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 24)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "نقد"
        '
        'TPriceTxt
        '
        Me.TPriceTxt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.TPriceTxt.Location = New System.Drawing.Point(64, 28)
        Me.TPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TPriceTxt.MaxLength = 10
        Me.TPriceTxt.Name = "TPriceTxt"
        Me.TPriceTxt.ReadOnly = True
        Me.TPriceTxt.Size = New System.Drawing.Size(137, 31)
        Me.TPriceTxt.TabIndex = 19
        Me.TPriceTxt.TabStop = False
        Me.TPriceTxt.Text = "0"
        Me.TPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 24)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "مبلغ کل"
        '
        'PayComplex
        '
        Me.PayComplex.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.PayComplex.Location = New System.Drawing.Point(65, 262)
        Me.PayComplex.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayComplex.Name = "PayComplex"
        Me.PayComplex.Size = New System.Drawing.Size(136, 33)
        Me.PayComplex.TabIndex = 6
        Me.PayComplex.Text = "تایید"
        Me.PayComplex.UseVisualStyleBackColor = True
        '
        'PayCreditTxt
        '
        Me.PayCreditTxt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.PayCreditTxt.Location = New System.Drawing.Point(65, 184)
        Me.PayCreditTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayCreditTxt.MaxLength = 10
        Me.PayCreditTxt.Name = "PayCreditTxt"
        Me.PayCreditTxt.Size = New System.Drawing.Size(137, 31)
        Me.PayCreditTxt.TabIndex = 4
        Me.PayCreditTxt.Text = "0"
        Me.PayCreditTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 187)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 24)
        Me.Label5.TabIndex = 374
        Me.Label5.Text = "اعتبار"
        '
        'PayInternetTxt
        '
        Me.PayInternetTxt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.PayInternetTxt.Location = New System.Drawing.Point(65, 223)
        Me.PayInternetTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayInternetTxt.MaxLength = 10
        Me.PayInternetTxt.Name = "PayInternetTxt"
        Me.PayInternetTxt.Size = New System.Drawing.Size(137, 31)
        Me.PayInternetTxt.TabIndex = 5
        Me.PayInternetTxt.Text = "0"
        Me.PayInternetTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 226)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 24)
        Me.Label6.TabIndex = 376
        Me.Label6.Text = "اینترنت"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(65, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 24)
        Me.Label7.TabIndex = 377
        Me.Label7.Text = "جزئیات پرداخت"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PayChequeTxt
        '
        Me.PayChequeTxt.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.PayChequeTxt.Location = New System.Drawing.Point(64, 145)
        Me.PayChequeTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayChequeTxt.MaxLength = 10
        Me.PayChequeTxt.Name = "PayChequeTxt"
        Me.PayChequeTxt.Size = New System.Drawing.Size(137, 31)
        Me.PayChequeTxt.TabIndex = 3
        Me.PayChequeTxt.Text = "0"
        Me.PayChequeTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(23, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 24)
        Me.Label8.TabIndex = 379
        Me.Label8.Text = "چک"
        '
        'ComplexPayBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(211, 308)
        Me.Controls.Add(Me.PayComplex)
        Me.Controls.Add(Me.PayChequeTxt)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PayInternetTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PayCreditTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PayBonTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PayCardTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PayCashTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TPriceTxt)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ComplexPayBill"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "پرداخت"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PayBonTxt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PayCardTxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents PayCashTxt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TPriceTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PayComplex As Button
    Friend WithEvents PayCreditTxt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents PayInternetTxt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PayChequeTxt As TextBox
    Friend WithEvents Label8 As Label
End Class
End Namespace
