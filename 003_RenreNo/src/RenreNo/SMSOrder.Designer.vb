Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSOrder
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
        Me.SendSMSButt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OrderNumberTxt = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'SendSMSButt
        '
        Me.SendSMSButt.Font = New System.Drawing.Font("Cairo", 12.0!)
        Me.SendSMSButt.Location = New System.Drawing.Point(110, 55)
        Me.SendSMSButt.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.SendSMSButt.Name = "SendSMSButt"
        Me.SendSMSButt.Size = New System.Drawing.Size(81, 35)
        Me.SendSMSButt.TabIndex = 2
        Me.SendSMSButt.Text = "إرسال"
        Me.SendSMSButt.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Cairo", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 24)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "رقم الطلب"
        '
        'OrderNumberTxt
        '
        Me.OrderNumberTxt.Font = New System.Drawing.Font("Cairo", 12.0!)
        Me.OrderNumberTxt.Location = New System.Drawing.Point(95, 13)
        Me.OrderNumberTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OrderNumberTxt.MaxLength = 10
        Me.OrderNumberTxt.Name = "OrderNumberTxt"
        Me.OrderNumberTxt.Size = New System.Drawing.Size(137, 31)
        Me.OrderNumberTxt.TabIndex = 1
        Me.OrderNumberTxt.Text = "777777"
        Me.OrderNumberTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'SMSOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 103)
        Me.Controls.Add(Me.OrderNumberTxt)
        Me.Controls.Add(Me.SendSMSButt)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Cairo", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMSOrder"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "عميل الرسائل النصية"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SendSMSButt As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents OrderNumberTxt As TextBox
    Friend WithEvents Timer1 As Timer
End Class
End Namespace
