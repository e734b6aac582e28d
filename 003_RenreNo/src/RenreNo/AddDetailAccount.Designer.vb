Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddDetailAccount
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
        Me.CancelButt = New System.Windows.Forms.Button()
        Me.SaveButt = New System.Windows.Forms.Button()
        Me.TopicTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DetailAccountIDTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBParent = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBActive = New System.Windows.Forms.CheckBox()
        Me.CBLedgerID = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBRelatedID = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SelectButt = New System.Windows.Forms.Button()
        Me.CBAccountTypeID = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CBSpecification2 = New System.Windows.Forms.CheckBox()
        Me.AddButt = New System.Windows.Forms.Button()
        Me.CBSpecification1 = New System.Windows.Forms.CheckBox()
        Me.EditButt = New System.Windows.Forms.Button()
        Me.CBBankID = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AccountNumberTxt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CBSpecification3 = New System.Windows.Forms.CheckBox()
        Me.CBSpecification4 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButt
        '
        Me.CancelButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelButt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CancelButt.Location = New System.Drawing.Point(77, 326)
        Me.CancelButt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CancelButt.Name = "CancelButt"
        Me.CancelButt.Size = New System.Drawing.Size(59, 33)
        Me.CancelButt.TabIndex = 27
        Me.CancelButt.Text = "انصراف"
        Me.CancelButt.UseVisualStyleBackColor = True
        '
        'SaveButt
        '
        Me.SaveButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SaveButt.Location = New System.Drawing.Point(199, 327)
        Me.SaveButt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SaveButt.Name = "SaveButt"
        Me.SaveButt.Size = New System.Drawing.Size(59, 33)
        Me.SaveButt.TabIndex = 26
        Me.SaveButt.Text = "ذخیره"
        Me.SaveButt.UseVisualStyleBackColor = True
        '
        'TopicTxt
        '
        Me.TopicTxt.Location = New System.Drawing.Point(77, 38)
        Me.TopicTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.TopicTxt.MaxLength = 70
        Me.TopicTxt.Name = "TopicTxt"
        Me.TopicTxt.Size = New System.Drawing.Size(181, 27)
        Me.TopicTxt.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "شرح"
        '
        'DetailAccountIDTxt
        '
        Me.DetailAccountIDTxt.Location = New System.Drawing.Point(77, 5)
        Me.DetailAccountIDTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.DetailAccountIDTxt.MaxLength = 6
        Me.DetailAccountIDTxt.Name = "DetailAccountIDTxt"
        Me.DetailAccountIDTxt.Size = New System.Drawing.Size(181, 27)
        Me.DetailAccountIDTxt.TabIndex = 6
        Me.DetailAccountIDTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 108)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 24)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "دفتر کل"
        '
        'CBParent
        '
        Me.CBParent.Enabled = False
        Me.CBParent.FormattingEnabled = True
        Me.CBParent.Location = New System.Drawing.Point(77, 72)
        Me.CBParent.Margin = New System.Windows.Forms.Padding(4)
        Me.CBParent.Name = "CBParent"
        Me.CBParent.Size = New System.Drawing.Size(181, 28)
        Me.CBParent.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 75)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 24)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "والد 1"
        '
        'CBActive
        '
        Me.CBActive.AutoSize = True
        Me.CBActive.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CBActive.Location = New System.Drawing.Point(138, 315)
        Me.CBActive.Name = "CBActive"
        Me.CBActive.Size = New System.Drawing.Size(52, 28)
        Me.CBActive.TabIndex = 22
        Me.CBActive.Text = "فعال"
        Me.CBActive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBActive.UseVisualStyleBackColor = True
        '
        'CBLedgerID
        '
        Me.CBLedgerID.FormattingEnabled = True
        Me.CBLedgerID.Location = New System.Drawing.Point(77, 108)
        Me.CBLedgerID.Margin = New System.Windows.Forms.Padding(4)
        Me.CBLedgerID.Name = "CBLedgerID"
        Me.CBLedgerID.Size = New System.Drawing.Size(181, 28)
        Me.CBLedgerID.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 24)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "شناسه حساب"
        '
        'CBRelatedID
        '
        Me.CBRelatedID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CBRelatedID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CBRelatedID.Enabled = False
        Me.CBRelatedID.FormattingEnabled = True
        Me.CBRelatedID.Location = New System.Drawing.Point(77, 331)
        Me.CBRelatedID.Margin = New System.Windows.Forms.Padding(4)
        Me.CBRelatedID.Name = "CBRelatedID"
        Me.CBRelatedID.Size = New System.Drawing.Size(181, 28)
        Me.CBRelatedID.TabIndex = 16
        Me.CBRelatedID.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label6.Location = New System.Drawing.Point(22, 331)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 24)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "کدآرتین"
        Me.Label6.Visible = False
        '
        'SelectButt
        '
        Me.SelectButt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.SelectButt.Location = New System.Drawing.Point(77, 141)
        Me.SelectButt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SelectButt.Name = "SelectButt"
        Me.SelectButt.Size = New System.Drawing.Size(56, 38)
        Me.SelectButt.TabIndex = 17
        Me.SelectButt.Text = "انتخاب"
        Me.SelectButt.UseVisualStyleBackColor = True
        '
        'CBAccountTypeID
        '
        Me.CBAccountTypeID.FormattingEnabled = True
        Me.CBAccountTypeID.Location = New System.Drawing.Point(77, 144)
        Me.CBAccountTypeID.Margin = New System.Windows.Forms.Padding(4)
        Me.CBAccountTypeID.Name = "CBAccountTypeID"
        Me.CBAccountTypeID.Size = New System.Drawing.Size(181, 28)
        Me.CBAccountTypeID.TabIndex = 16
        Me.CBAccountTypeID.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label7.Location = New System.Drawing.Point(45, 144)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 24)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "نوع"
        Me.Label7.Visible = False
        '
        'CBSpecification2
        '
        Me.CBSpecification2.AutoSize = True
        Me.CBSpecification2.Location = New System.Drawing.Point(138, 224)
        Me.CBSpecification2.Name = "CBSpecification2"
        Me.CBSpecification2.Size = New System.Drawing.Size(59, 25)
        Me.CBSpecification2.TabIndex = 530
        Me.CBSpecification2.Text = "فروشنده"
        Me.CBSpecification2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBSpecification2.UseVisualStyleBackColor = True
        Me.CBSpecification2.Visible = False
        '
        'AddButt
        '
        Me.AddButt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.AddButt.Location = New System.Drawing.Point(198, 141)
        Me.AddButt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.AddButt.Name = "AddButt"
        Me.AddButt.Size = New System.Drawing.Size(60, 38)
        Me.AddButt.TabIndex = 36
        Me.AddButt.Text = "جدید"
        Me.AddButt.UseVisualStyleBackColor = True
        '
        'CBSpecification1
        '
        Me.CBSpecification1.AutoSize = True
        Me.CBSpecification1.Location = New System.Drawing.Point(138, 195)
        Me.CBSpecification1.Name = "CBSpecification1"
        Me.CBSpecification1.Size = New System.Drawing.Size(112, 25)
        Me.CBSpecification1.TabIndex = 531
        Me.CBSpecification1.Text = "اساسی"
        Me.CBSpecification1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBSpecification1.UseVisualStyleBackColor = True
        Me.CBSpecification1.Visible = False
        '
        'EditButt
        '
        Me.EditButt.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.EditButt.Location = New System.Drawing.Point(138, 141)
        Me.EditButt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.EditButt.Name = "EditButt"
        Me.EditButt.Size = New System.Drawing.Size(56, 38)
        Me.EditButt.TabIndex = 533
        Me.EditButt.Text = "اصلاح"
        Me.EditButt.UseVisualStyleBackColor = True
        '
        'CBBankID
        '
        Me.CBBankID.FormattingEnabled = True
        Me.CBBankID.Location = New System.Drawing.Point(9, 3)
        Me.CBBankID.Margin = New System.Windows.Forms.Padding(4)
        Me.CBBankID.Name = "CBBankID"
        Me.CBBankID.Size = New System.Drawing.Size(181, 28)
        Me.CBBankID.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label8.Location = New System.Drawing.Point(191, 3)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 24)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "بانک (1)"
        '
        'AccountNumberTxt
        '
        Me.AccountNumberTxt.Location = New System.Drawing.Point(9, 39)
        Me.AccountNumberTxt.Margin = New System.Windows.Forms.Padding(4)
        Me.AccountNumberTxt.MaxLength = 20
        Me.AccountNumberTxt.Name = "AccountNumberTxt"
        Me.AccountNumberTxt.Size = New System.Drawing.Size(181, 27)
        Me.AccountNumberTxt.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("B Nazanin", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label9.Location = New System.Drawing.Point(191, 39)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 24)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "شماره حساب"
        '
        'CBSpecification3
        '
        Me.CBSpecification3.AutoSize = True
        Me.CBSpecification3.Location = New System.Drawing.Point(138, 253)
        Me.CBSpecification3.Name = "CBSpecification3"
        Me.CBSpecification3.Size = New System.Drawing.Size(69, 25)
        Me.CBSpecification3.TabIndex = 532
        Me.CBSpecification3.Text = "نمایندگی"
        Me.CBSpecification3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBSpecification3.UseVisualStyleBackColor = True
        Me.CBSpecification3.Visible = False
        '
        'CBSpecification4
        '
        Me.CBSpecification4.AutoSize = True
        Me.CBSpecification4.Location = New System.Drawing.Point(138, 284)
        Me.CBSpecification4.Name = "CBSpecification4"
        Me.CBSpecification4.Size = New System.Drawing.Size(94, 25)
        Me.CBSpecification4.TabIndex = 533
        Me.CBSpecification4.Text = "اضطراری"
        Me.CBSpecification4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CBSpecification4.UseVisualStyleBackColor = True
        Me.CBSpecification4.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.AccountNumberTxt)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.CBBankID)
        Me.Panel1.Location = New System.Drawing.Point(0, 179)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(267, 69)
        Me.Panel1.TabIndex = 35
        Me.Panel1.Visible = False
        '
        'AddDetailAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(271, 374)
        Me.Controls.Add(Me.CBSpecification2)
        Me.Controls.Add(Me.CBSpecification4)
        Me.Controls.Add(Me.EditButt)
        Me.Controls.Add(Me.CBSpecification3)
        Me.Controls.Add(Me.CBSpecification1)
        Me.Controls.Add(Me.AddButt)
        Me.Controls.Add(Me.SelectButt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CBActive)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CBAccountTypeID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DetailAccountIDTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SaveButt)
        Me.Controls.Add(Me.CancelButt)
        Me.Controls.Add(Me.CBRelatedID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TopicTxt)
        Me.Controls.Add(Me.CBParent)
        Me.Controls.Add(Me.CBLedgerID)
        Me.Font = New System.Drawing.Font("B Nazanin", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.Name = "AddDetailAccount"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowInTaskbar = False
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CancelButt As Button
    Friend WithEvents SaveButt As Button
    Friend WithEvents TopicTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DetailAccountIDTxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CBParent As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CBActive As CheckBox
    Friend WithEvents CBLedgerID As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CBRelatedID As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents SelectButt As Button
    Friend WithEvents CBAccountTypeID As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents AddButt As Button
    Friend WithEvents CBSpecification2 As CheckBox
    Friend WithEvents CBSpecification1 As CheckBox
    Friend WithEvents EditButt As Button
    Friend WithEvents CBBankID As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents AccountNumberTxt As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CBSpecification3 As CheckBox
    Friend WithEvents CBSpecification4 As CheckBox
    Friend WithEvents Panel1 As Panel
End Class
End Namespace
