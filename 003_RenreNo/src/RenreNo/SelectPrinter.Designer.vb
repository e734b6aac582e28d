Imports System.Drawing.Printing
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectPrinter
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
        Me.CBPrinter = New System.Windows.Forms.ComboBox()
        Me.SelectButt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBNotShow = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'CBPrinter
        '
        Me.CBPrinter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBPrinter.FormattingEnabled = True
        Me.CBPrinter.Location = New System.Drawing.Point(12, 8)
        Me.CBPrinter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CBPrinter.Name = "CBPrinter"
        Me.CBPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPrinter.Size = New System.Drawing.Size(211, 21)
        Me.CBPrinter.TabIndex = 0
        '
        'SelectButt
        '
        Me.SelectButt.Location = New System.Drawing.Point(12, 41)
        Me.SelectButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SelectButt.Name = "SelectButt"
        Me.SelectButt.Size = New System.Drawing.Size(211, 30)
        Me.SelectButt.TabIndex = 1
        Me.SelectButt.Text = "اختيار"
        Me.SelectButt.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(229, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "اختر الطابعة :-"
        '
        'CBNotShow
        '
        Me.CBNotShow.AutoSize = True
        Me.CBNotShow.Location = New System.Drawing.Point(249, 47)
        Me.CBNotShow.Name = "CBNotShow"
        Me.CBNotShow.Size = New System.Drawing.Size(70, 21)
        Me.CBNotShow.TabIndex = 3
        Me.CBNotShow.Text = "عدم العرض"
        Me.CBNotShow.UseVisualStyleBackColor = True
        '
        'SelectPrinter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(331, 80)
        Me.Controls.Add(Me.CBNotShow)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SelectButt)
        Me.Controls.Add(Me.CBPrinter)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectPrinter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Text = "Select Printer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CBPrinter As ComboBox
    Friend WithEvents SelectButt As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents CBNotShow As CheckBox
End Class
End Namespace
