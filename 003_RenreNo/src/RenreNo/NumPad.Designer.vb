Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumPad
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
        Me.NumBack = New System.Windows.Forms.Button()
        Me.NumButt000 = New System.Windows.Forms.Button()
        Me.NumButt1 = New System.Windows.Forms.Button()
        Me.NumButt00 = New System.Windows.Forms.Button()
        Me.NumButt2 = New System.Windows.Forms.Button()
        Me.NumButt0 = New System.Windows.Forms.Button()
        Me.NumButt3 = New System.Windows.Forms.Button()
        Me.NumButt9 = New System.Windows.Forms.Button()
        Me.NumButt4 = New System.Windows.Forms.Button()
        Me.NumButt8 = New System.Windows.Forms.Button()
        Me.NumButt5 = New System.Windows.Forms.Button()
        Me.NumButt7 = New System.Windows.Forms.Button()
        Me.NumButt6 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'NumBack
        '
        Me.NumBack.BackColor = System.Drawing.Color.Gainsboro
        Me.NumBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumBack.FlatAppearance.BorderSize = 0
        Me.NumBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumBack.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumBack.ForeColor = System.Drawing.Color.White
        Me.NumBack.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumBack.Location = New System.Drawing.Point(249, 6)
        Me.NumBack.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumBack.Name = "NumBack"
        Me.NumBack.Size = New System.Drawing.Size(65, 67)
        Me.NumBack.TabIndex = 376
        Me.NumBack.UseVisualStyleBackColor = False
        '
        'NumButt000
        '
        Me.NumButt000.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt000.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt000.FlatAppearance.BorderSize = 0
        Me.NumButt000.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt000.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt000.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt000.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt000.ForeColor = System.Drawing.Color.White
        Me.NumButt000.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt000.Location = New System.Drawing.Point(164, 220)
        Me.NumButt000.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt000.Name = "NumButt000"
        Me.NumButt000.Size = New System.Drawing.Size(81, 67)
        Me.NumButt000.TabIndex = 375
        Me.NumButt000.Text = "√"
        Me.NumButt000.UseVisualStyleBackColor = False
        '
        'NumButt1
        '
        Me.NumButt1.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt1.FlatAppearance.BorderSize = 0
        Me.NumButt1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt1.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt1.ForeColor = System.Drawing.Color.White
        Me.NumButt1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt1.Location = New System.Drawing.Point(3, 6)
        Me.NumButt1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt1.Name = "NumButt1"
        Me.NumButt1.Size = New System.Drawing.Size(79, 67)
        Me.NumButt1.TabIndex = 364
        Me.NumButt1.Text = "1"
        Me.NumButt1.UseVisualStyleBackColor = False
        '
        'NumButt00
        '
        Me.NumButt00.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt00.FlatAppearance.BorderSize = 0
        Me.NumButt00.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt00.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt00.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt00.ForeColor = System.Drawing.Color.White
        Me.NumButt00.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt00.Location = New System.Drawing.Point(86, 220)
        Me.NumButt00.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt00.Name = "NumButt00"
        Me.NumButt00.Size = New System.Drawing.Size(74, 67)
        Me.NumButt00.TabIndex = 374
        Me.NumButt00.Text = "."
        Me.NumButt00.UseVisualStyleBackColor = False
        '
        'NumButt2
        '
        Me.NumButt2.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt2.FlatAppearance.BorderSize = 0
        Me.NumButt2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt2.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt2.ForeColor = System.Drawing.Color.White
        Me.NumButt2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt2.Location = New System.Drawing.Point(86, 6)
        Me.NumButt2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt2.Name = "NumButt2"
        Me.NumButt2.Size = New System.Drawing.Size(74, 67)
        Me.NumButt2.TabIndex = 365
        Me.NumButt2.Text = "2"
        Me.NumButt2.UseVisualStyleBackColor = False
        '
        'NumButt0
        '
        Me.NumButt0.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt0.FlatAppearance.BorderSize = 0
        Me.NumButt0.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt0.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt0.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt0.ForeColor = System.Drawing.Color.White
        Me.NumButt0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt0.Location = New System.Drawing.Point(3, 220)
        Me.NumButt0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt0.Name = "NumButt0"
        Me.NumButt0.Size = New System.Drawing.Size(79, 67)
        Me.NumButt0.TabIndex = 373
        Me.NumButt0.Text = "0"
        Me.NumButt0.UseVisualStyleBackColor = False
        '
        'NumButt3
        '
        Me.NumButt3.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt3.FlatAppearance.BorderSize = 0
        Me.NumButt3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt3.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt3.ForeColor = System.Drawing.Color.White
        Me.NumButt3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt3.Location = New System.Drawing.Point(164, 6)
        Me.NumButt3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt3.Name = "NumButt3"
        Me.NumButt3.Size = New System.Drawing.Size(81, 67)
        Me.NumButt3.TabIndex = 366
        Me.NumButt3.Text = "3"
        Me.NumButt3.UseVisualStyleBackColor = False
        '
        'NumButt9
        '
        Me.NumButt9.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt9.FlatAppearance.BorderSize = 0
        Me.NumButt9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt9.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt9.ForeColor = System.Drawing.Color.White
        Me.NumButt9.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt9.Location = New System.Drawing.Point(164, 148)
        Me.NumButt9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt9.Name = "NumButt9"
        Me.NumButt9.Size = New System.Drawing.Size(81, 67)
        Me.NumButt9.TabIndex = 372
        Me.NumButt9.Text = "9"
        Me.NumButt9.UseVisualStyleBackColor = False
        '
        'NumButt4
        '
        Me.NumButt4.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt4.FlatAppearance.BorderSize = 0
        Me.NumButt4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt4.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt4.ForeColor = System.Drawing.Color.White
        Me.NumButt4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt4.Location = New System.Drawing.Point(3, 77)
        Me.NumButt4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt4.Name = "NumButt4"
        Me.NumButt4.Size = New System.Drawing.Size(79, 67)
        Me.NumButt4.TabIndex = 367
        Me.NumButt4.Text = "4"
        Me.NumButt4.UseVisualStyleBackColor = False
        '
        'NumButt8
        '
        Me.NumButt8.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt8.FlatAppearance.BorderSize = 0
        Me.NumButt8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt8.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt8.ForeColor = System.Drawing.Color.White
        Me.NumButt8.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt8.Location = New System.Drawing.Point(86, 148)
        Me.NumButt8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt8.Name = "NumButt8"
        Me.NumButt8.Size = New System.Drawing.Size(74, 67)
        Me.NumButt8.TabIndex = 371
        Me.NumButt8.Text = "8"
        Me.NumButt8.UseVisualStyleBackColor = False
        '
        'NumButt5
        '
        Me.NumButt5.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt5.FlatAppearance.BorderSize = 0
        Me.NumButt5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt5.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt5.ForeColor = System.Drawing.Color.White
        Me.NumButt5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt5.Location = New System.Drawing.Point(86, 77)
        Me.NumButt5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt5.Name = "NumButt5"
        Me.NumButt5.Size = New System.Drawing.Size(74, 67)
        Me.NumButt5.TabIndex = 368
        Me.NumButt5.Text = "5"
        Me.NumButt5.UseVisualStyleBackColor = False
        '
        'NumButt7
        '
        Me.NumButt7.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt7.FlatAppearance.BorderSize = 0
        Me.NumButt7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt7.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt7.ForeColor = System.Drawing.Color.White
        Me.NumButt7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt7.Location = New System.Drawing.Point(3, 148)
        Me.NumButt7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt7.Name = "NumButt7"
        Me.NumButt7.Size = New System.Drawing.Size(79, 67)
        Me.NumButt7.TabIndex = 370
        Me.NumButt7.Text = "7"
        Me.NumButt7.UseVisualStyleBackColor = False
        '
        'NumButt6
        '
        Me.NumButt6.BackColor = System.Drawing.Color.Gainsboro
        Me.NumButt6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NumButt6.FlatAppearance.BorderSize = 0
        Me.NumButt6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NumButt6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NumButt6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NumButt6.Font = New System.Drawing.Font(Global.My.Resources.Resources.Check_Font, 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.NumButt6.ForeColor = System.Drawing.Color.White
        Me.NumButt6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NumButt6.Location = New System.Drawing.Point(164, 77)
        Me.NumButt6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NumButt6.Name = "NumButt6"
        Me.NumButt6.Size = New System.Drawing.Size(81, 67)
        Me.NumButt6.TabIndex = 369
        Me.NumButt6.Text = "6"
        Me.NumButt6.UseVisualStyleBackColor = False
        '
        'NumPad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.NumBack)
        Me.Controls.Add(Me.NumButt000)
        Me.Controls.Add(Me.NumButt1)
        Me.Controls.Add(Me.NumButt00)
        Me.Controls.Add(Me.NumButt2)
        Me.Controls.Add(Me.NumButt0)
        Me.Controls.Add(Me.NumButt3)
        Me.Controls.Add(Me.NumButt9)
        Me.Controls.Add(Me.NumButt4)
        Me.Controls.Add(Me.NumButt8)
        Me.Controls.Add(Me.NumButt5)
        Me.Controls.Add(Me.NumButt7)
        Me.Controls.Add(Me.NumButt6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NumPad"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "NumPad"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.SystemColors.Control
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NumBack As Button
    Friend WithEvents NumButt000 As Button
    Friend WithEvents NumButt1 As Button
    Friend WithEvents NumButt00 As Button
    Friend WithEvents NumButt2 As Button
    Friend WithEvents NumButt0 As Button
    Friend WithEvents NumButt3 As Button
    Friend WithEvents NumButt9 As Button
    Friend WithEvents NumButt4 As Button
    Friend WithEvents NumButt8 As Button
    Friend WithEvents NumButt5 As Button
    Friend WithEvents NumButt7 As Button
    Friend WithEvents NumButt6 As Button
End Class
End Namespace
