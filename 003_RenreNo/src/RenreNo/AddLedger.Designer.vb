Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddLedger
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
        Me.CancelButt = New System.Windows.Forms.Button()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.Topic_EnTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LedgerIDTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBParent = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBTypeID = New System.Windows.Forms.ComboBox()
        Me.CBDetailable = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'CancelButt
        '
        Me.CancelButt.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CancelButt.Location = New System.Drawing.Point(77, 217)
        Me.CancelButt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CancelButt.Name = "CancelButt"
        Me.CancelButt.Size = New System.Drawing.Size(59, 33)
        Me.CancelButt.TabIndex = 6
        Me.CancelButt.Text = "انصراف"
        Me.CancelButt.UseVisualStyleBackColor = True
        '
        'SaveButt
        '
        Me.SaveButt.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SaveButt.Location = New System.Drawing.Point(150, 217)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(59, 33)
        Me.SaveButt.TabIndex = 5
        Me.SaveButt.Text = "ثبت"
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'TopicTxt
        '
        Me.TopicTxt.Location = New System.Drawing.Point(77, 76)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(132, 27)
        Me.TopicTxt.TabIndex = 2
        '
        'Topic_EnTxt
        '
        Me.Topic_EnTxt.Location = New System.Drawing.Point(77, 111)
        Me.Topic_EnTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.Topic_EnTxt.Name = "Topic_EnTxt"
        Me.Topic_EnTxt.Size = New System.Drawing.Size(132, 27)
        Me.Topic_EnTxt.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 79)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "عنوان"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("B Yekan", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label2.Location = New System.Drawing.Point(208, 114)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 21)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "لاتین:"
        '
        'LedgerIDTxt
        '
        Me.LedgerIDTxt.Location = New System.Drawing.Point(77, 5)
        Me.LedgerIDTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.LedgerIDTxt.MaxLength = 8
        Me.LedgerIDTxt.Name = "LedgerIDTxt"
        Me.LedgerIDTxt.Size = New System.Drawing.Size(132, 27)
        Me.LedgerIDTxt.TabIndex = 6
        Me.LedgerIDTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 24)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "کد حساب"
        '
        'CBParent
        '
        Me.CBParent.Enabled = False
        Me.CBParent.FormattingEnabled = True
        Me.CBParent.Location = New System.Drawing.Point(77, 40)
        Me.CBParent.Margin = New System.Windows.Forms.Padding(4)
        Me.CBParent.Name = "CBParent"
        Me.CBParent.Size = New System.Drawing.Size(132, 28)
        Me.CBParent.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 43)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 24)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "والدین"
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBActive.Location = New System.Drawing.Point(77, 181)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 4
        Me.CBActive.Text = "فعال"
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(40, 149)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 24)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "نوع"
        '
        'CBTypeID
        '
        Me.CBTypeID.FormattingEnabled = True
        Me.CBTypeID.Location = New System.Drawing.Point(77, 146)
        Me.CBTypeID.Margin = New System.Windows.Forms.Padding(4)
        Me.CBTypeID.Name = "CBTypeID"
        Me.CBTypeID.Size = New System.Drawing.Size(132, 28)
        Me.CBTypeID.TabIndex = 10
        '
        'CBDetailable
        '
        Me.CBDetailable.AutoSize = True
        Me.CBDetailable.Font = New System.Drawing.Font("B Yekan", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBDetailable.Location = New System.Drawing.Point(130, 181)
        Me.CBDetailable.Name = "CBDetailable"
        Me.CBDetailable.Size = New System.Drawing.Size(84, 28)
        Me.CBDetailable.TabIndex = 12
        Me.CBDetailable.Text = "تفصیلی"
        Me.CBDetailable.UseVisualStyleBackColor = True
        '
        'AddLedger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(271, 265)
        Me.Controls.Add(Me.CBDetailable)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CBTypeID)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CBParent)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LedgerIDTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Topic_EnTxt)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.CancelButt)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("B Yekan", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.Name = "AddLedger"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CancelButt As System.Windows.Forms.Button
    Friend WithEvents SaveButt As System.Windows.Forms.Button
    Friend WithEvents TopicTxt As System.Windows.Forms.TextBox
    Friend WithEvents Topic_EnTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LedgerIDTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CBParent As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CBActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CBTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents CBDetailable As System.Windows.Forms.CheckBox
End Class
End Namespace
