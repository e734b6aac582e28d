Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetPayBillFacture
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DiscountTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TPriceTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PayPriceTxt = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PayCard = New System.Windows.Forms.Button()
        Me.PayCredit = New System.Windows.Forms.Button()
        Me.PayComplex = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.AddedValueTaxTxt = New System.Windows.Forms.TextBox()
        Me.PayCheque = New System.Windows.Forms.Button()
        Me.PayLendingButt = New System.Windows.Forms.Button()
        Me.OKButt = New System.Windows.Forms.Button()
        Me.MarketerShareTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CourierTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PayCash
        '
        Me.PayCash.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.PayCash.Location = New System.Drawing.Point(220, 249)
        Me.PayCash.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayCash.Name = "PayCash"
        Me.PayCash.Size = New System.Drawing.Size(51, 35)
        Me.PayCash.TabIndex = 6
        Me.PayCash.Text = "نقدی"
        Me.PayCash.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Qomra 1.1", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 24)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "درصد تخفیف :"
        '
        'DiscountTxt
        '
        Me.DiscountTxt.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.DiscountTxt.Location = New System.Drawing.Point(134, 124)
        Me.DiscountTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DiscountTxt.MaxLength = 10
        Me.DiscountTxt.Name = "DiscountTxt"
        Me.DiscountTxt.ReadOnly = True
        Me.DiscountTxt.Size = New System.Drawing.Size(137, 31)
        Me.DiscountTxt.TabIndex = 3
        Me.DiscountTxt.Text = "0"
        Me.DiscountTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Qomra 1.1", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(44, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 24)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "جمع فاکتور :"
        '
        'TPriceTxt
        '
        Me.TPriceTxt.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.TPriceTxt.Location = New System.Drawing.Point(134, 13)
        Me.TPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TPriceTxt.MaxLength = 10
        Me.TPriceTxt.Name = "TPriceTxt"
        Me.TPriceTxt.Size = New System.Drawing.Size(137, 31)
        Me.TPriceTxt.TabIndex = 1
        Me.TPriceTxt.TabStop = False
        Me.TPriceTxt.Text = "0"
        Me.TPriceTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Qomra 1.1", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(-3, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 24)
        Me.Label6.TabIndex = 357
        Me.Label6.Text = "جمع کل فاکتور :"
        '
        'PayPriceTxt
        '
        Me.PayPriceTxt.Enabled = False
        Me.PayPriceTxt.Font = New System.Drawing.Font("Qomra 1.1", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.PayPriceTxt.Location = New System.Drawing.Point(134, 163)
        Me.PayPriceTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PayPriceTxt.MaxLength = 10
        Me.PayPriceTxt.Name = "PayPriceTxt"
        Me.PayPriceTxt.Size = New System.Drawing.Size(137, 38)
        Me.PayPriceTxt.TabIndex = 5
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
        Me.PayCard.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.PayCard.Location = New System.Drawing.Point(166, 249)
        Me.PayCard.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayCard.Name = "PayCard"
        Me.PayCard.Size = New System.Drawing.Size(51, 35)
        Me.PayCard.TabIndex = 7
        Me.PayCard.Text = "کارتی"
        Me.PayCard.UseVisualStyleBackColor = True
        '
        'PayCredit
        '
        Me.PayCredit.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.PayCredit.Location = New System.Drawing.Point(112, 249)
        Me.PayCredit.Margin = New System.Windows.Forms.Padding(0)
        Me.PayCredit.Name = "PayCredit"
        Me.PayCredit.Size = New System.Drawing.Size(51, 35)
        Me.PayCredit.TabIndex = 8
        Me.PayCredit.Text = "اعتباری"
        Me.PayCredit.UseVisualStyleBackColor = True
        '
        'PayComplex
        '
        Me.PayComplex.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.PayComplex.Location = New System.Drawing.Point(210, 291)
        Me.PayComplex.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayComplex.Name = "PayComplex"
        Me.PayComplex.Size = New System.Drawing.Size(60, 35)
        Me.PayComplex.TabIndex = 11
        Me.PayComplex.Text = "ترکیبی"
        Me.PayComplex.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Qomra 1.1", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label12.Location = New System.Drawing.Point(28, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 24)
        Me.Label12.TabIndex = 373
        Me.Label12.Text = "مالیات ارزشج افزوده :"
        '
        'AddedValueTaxTxt
        '
        Me.AddedValueTaxTxt.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.AddedValueTaxTxt.Location = New System.Drawing.Point(134, 51)
        Me.AddedValueTaxTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.AddedValueTaxTxt.MaxLength = 10
        Me.AddedValueTaxTxt.Name = "AddedValueTaxTxt"
        Me.AddedValueTaxTxt.Size = New System.Drawing.Size(137, 31)
        Me.AddedValueTaxTxt.TabIndex = 2
        Me.AddedValueTaxTxt.Text = "0"
        Me.AddedValueTaxTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PayCheque
        '
        Me.PayCheque.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.PayCheque.Location = New System.Drawing.Point(59, 249)
        Me.PayCheque.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayCheque.Name = "PayCheque"
        Me.PayCheque.Size = New System.Drawing.Size(51, 35)
        Me.PayCheque.TabIndex = 9
        Me.PayCheque.Text = "چکی"
        Me.PayCheque.UseVisualStyleBackColor = True
        '
        'PayLendingButt
        '
        Me.PayLendingButt.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.PayLendingButt.Location = New System.Drawing.Point(5, 249)
        Me.PayLendingButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.PayLendingButt.Name = "PayLendingButt"
        Me.PayLendingButt.Size = New System.Drawing.Size(51, 35)
        Me.PayLendingButt.TabIndex = 10
        Me.PayLendingButt.Text = "وام"
        Me.PayLendingButt.UseVisualStyleBackColor = True
        Me.PayLendingButt.Visible = False
        '
        'OKButt
        '
        Me.OKButt.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.OKButt.Location = New System.Drawing.Point(166, 291)
        Me.OKButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.OKButt.Name = "OKButt"
        Me.OKButt.Size = New System.Drawing.Size(42, 35)
        Me.OKButt.TabIndex = 375
        Me.OKButt.Text = "تایید"
        Me.OKButt.UseVisualStyleBackColor = True
        '
        'MarketerShareTxt
        '
        Me.MarketerShareTxt.Font = New System.Drawing.Font("Qomra 1.1", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.MarketerShareTxt.Location = New System.Drawing.Point(134, 207)
        Me.MarketerShareTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MarketerShareTxt.MaxLength = 10
        Me.MarketerShareTxt.Name = "MarketerShareTxt"
        Me.MarketerShareTxt.Size = New System.Drawing.Size(137, 38)
        Me.MarketerShareTxt.TabIndex = 376
        Me.MarketerShareTxt.TabStop = False
        Me.MarketerShareTxt.Text = "0"
        Me.MarketerShareTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MarketerShareTxt.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Qomra 1.1", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 212)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 24)
        Me.Label3.TabIndex = 377
        Me.Label3.Text = "سهم بازاریاب :"
        Me.Label3.Visible = False
        '
        'CourierTxt
        '
        Me.CourierTxt.Font = New System.Drawing.Font("Qomra 1.1", 12.0!)
        Me.CourierTxt.Location = New System.Drawing.Point(134, 87)
        Me.CourierTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CourierTxt.MaxLength = 10
        Me.CourierTxt.Name = "CourierTxt"
        Me.CourierTxt.ReadOnly = True
        Me.CourierTxt.Size = New System.Drawing.Size(137, 31)
        Me.CourierTxt.TabIndex = 378
        Me.CourierTxt.Text = "0"
        Me.CourierTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Qomra 1.1", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 24)
        Me.Label4.TabIndex = 379
        Me.Label4.Text = "هزینه پیک :"
        '
        'SetPayBillFacture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(276, 329)
        Me.Controls.Add(Me.CourierTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MarketerShareTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.OKButt)
        Me.Controls.Add(Me.PayLendingButt)
        Me.Controls.Add(Me.PayCheque)
        Me.Controls.Add(Me.AddedValueTaxTxt)
        Me.Controls.Add(Me.PayComplex)
        Me.Controls.Add(Me.PayCredit)
        Me.Controls.Add(Me.PayCard)
        Me.Controls.Add(Me.PayPriceTxt)
        Me.Controls.Add(Me.TPriceTxt)
        Me.Controls.Add(Me.DiscountTxt)
        Me.Controls.Add(Me.PayCash)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Qomra 1.1", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetPayBillFacture"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب نوع پرداخت"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PayCash As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents DiscountTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TPriceTxt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents PayPriceTxt As TextBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents PayCard As Button
    Friend WithEvents PayCredit As Button
    Friend WithEvents PayComplex As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents AddedValueTaxTxt As TextBox
    Friend WithEvents PayCheque As Button
    Friend WithEvents PayLendingButt As Button
    Friend WithEvents OKButt As Button
    Friend WithEvents MarketerShareTxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CourierTxt As TextBox
    Friend WithEvents Label4 As Label
End Class
End Namespace
