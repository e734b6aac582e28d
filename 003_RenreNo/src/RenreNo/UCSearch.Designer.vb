Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCSearch
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Txt_Str = New System.Windows.Forms.TextBox()
        Me.Butt_Search = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Txt_Str
        '
        Me.Txt_Str.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Str.Font = New System.Drawing.Font("B Koodak", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Txt_Str.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Str.Name = "Txt_Str"
        Me.Txt_Str.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Txt_Str.Size = New System.Drawing.Size(150, 39)
        Me.Txt_Str.TabIndex = 0
        '
        'Butt_Search
        '
        Me.Butt_Search.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_Search.Font = New System.Drawing.Font("B Koodak", 12.0!)
        Me.Butt_Search.Location = New System.Drawing.Point(3, 44)
        Me.Butt_Search.Name = "Butt_Search"
        Me.Butt_Search.Size = New System.Drawing.Size(144, 31)
        Me.Butt_Search.TabIndex = 381
        Me.Butt_Search.Text = "جستجو"
        Me.Butt_Search.UseVisualStyleBackColor = True
        '
        'UCSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Butt_Search)
        Me.Controls.Add(Me.Txt_Str)
        Me.Name = "UCSearch"
        Me.Size = New System.Drawing.Size(150, 78)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_Str As TextBox
    Friend WithEvents Butt_Search As Button
End Class
End Namespace
