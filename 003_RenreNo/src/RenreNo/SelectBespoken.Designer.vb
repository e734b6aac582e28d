Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectBespoken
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
        Me.EnterButt = New System.Windows.Forms.Button()
        Me.SpecialBespokenTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'EnterButt
        '
        Me.EnterButt.Location = New System.Drawing.Point(-39, -16)
        Me.EnterButt.Name = "EnterButt"
        Me.EnterButt.Size = New System.Drawing.Size(75, 36)
        Me.EnterButt.TabIndex = 0
        Me.EnterButt.Text = "Enter"
        Me.EnterButt.UseVisualStyleBackColor = True
        '
        'SpecialBespokenTxt
        '
        Me.SpecialBespokenTxt.Location = New System.Drawing.Point(603, 418)
        Me.SpecialBespokenTxt.Name = "SpecialBespokenTxt"
        Me.SpecialBespokenTxt.Size = New System.Drawing.Size(131, 36)
        Me.SpecialBespokenTxt.TabIndex = 0
        Me.SpecialBespokenTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(585, 398)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 28)
        Me.Label1.TabIndex = 1
        '
        'SelectBespoken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 465)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SpecialBespokenTxt)
        Me.Controls.Add(Me.EnterButt)
        Me.Font = New System.Drawing.Font("B Nazanin", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectBespoken"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "انتخاب بسته"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EnterButt As Button
    Friend WithEvents SpecialBespokenTxt As TextBox
    Friend WithEvents Label1 As Label
End Class
End Namespace
