Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class theInputBox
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
        Me.OKButt = New System.Windows.Forms.Button()
        Me.InputTxt = New System.Windows.Forms.TextBox()
        Me.InputLb = New System.Windows.Forms.TextBox()
        Me.CB_Initial_Year = New System.Windows.Forms.ComboBox()
        Me.CB_Initial_Day = New System.Windows.Forms.ComboBox()
        Me.CB_Initial_Month = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel_Date = New System.Windows.Forms.Panel()
        Me.LbBankID = New System.Windows.Forms.Label()
        Me.CBBankID = New System.Windows.Forms.ComboBox()
        Me.Butt_FullNameAdd = New System.Windows.Forms.Button()
        Me.Panel_Date.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKButt
        '
        Me.OKButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OKButt.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.OKButt.Location = New System.Drawing.Point(189, 75)
        Me.OKButt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OKButt.Name = "OKButt"
        Me.OKButt.Size = New System.Drawing.Size(83, 37)
        Me.OKButt.TabIndex = 60
        Me.OKButt.Text = "אישור"
        Me.OKButt.UseVisualStyleBackColor = True
        '
        'InputTxt
        '
        Me.InputTxt.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.InputTxt.Location = New System.Drawing.Point(12, 39)
        Me.InputTxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.InputTxt.MaxLength = 250
        Me.InputTxt.Name = "InputTxt"
        Me.InputTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.InputTxt.Size = New System.Drawing.Size(441, 31)
        Me.InputTxt.TabIndex = 40
        '
        'InputLb
        '
        Me.InputLb.BackColor = System.Drawing.SystemColors.Control
        Me.InputLb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.InputLb.Font = New System.Drawing.Font("Calibri", 12.0!)
        Me.InputLb.Location = New System.Drawing.Point(12, 6)
        Me.InputLb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.InputLb.MaxLength = 250
        Me.InputLb.Name = "InputLb"
        Me.InputLb.ReadOnly = True
        Me.InputLb.Size = New System.Drawing.Size(441, 24)
        Me.InputLb.TabIndex = 6
        Me.InputLb.TabStop = False
        Me.InputLb.Text = "הכנס שם"
        '
        'CB_Initial_Year
        '
        Me.CB_Initial_Year.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Year.FormattingEnabled = True
        Me.CB_Initial_Year.Items.AddRange(New Object() {"2000", "2001", "2002", "2003", "2004", "2005", "2006", "2007", "2008", "2009", "2010", "2011", "2012", "2013", "2014"})
        Me.CB_Initial_Year.Location = New System.Drawing.Point(25, 3)
        Me.CB_Initial_Year.MaxLength = 4
        Me.CB_Initial_Year.Name = "CB_Initial_Year"
        Me.CB_Initial_Year.Size = New System.Drawing.Size(60, 28)
        Me.CB_Initial_Year.TabIndex = 10
        '
        'CB_Initial_Day
        '
        Me.CB_Initial_Day.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Day.FormattingEnabled = True
        Me.CB_Initial_Day.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.CB_Initial_Day.Location = New System.Drawing.Point(143, 3)
        Me.CB_Initial_Day.MaxLength = 2
        Me.CB_Initial_Day.Name = "CB_Initial_Day"
        Me.CB_Initial_Day.Size = New System.Drawing.Size(41, 28)
        Me.CB_Initial_Day.TabIndex = 30
        '
        'CB_Initial_Month
        '
        Me.CB_Initial_Month.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.CB_Initial_Month.FormattingEnabled = True
        Me.CB_Initial_Month.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.CB_Initial_Month.Location = New System.Drawing.Point(93, 3)
        Me.CB_Initial_Month.MaxLength = 2
        Me.CB_Initial_Month.Name = "CB_Initial_Month"
        Me.CB_Initial_Month.Size = New System.Drawing.Size(40, 28)
        Me.CB_Initial_Month.TabIndex = 20
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Ariel", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(131, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(14, 23)
        Me.Label23.TabIndex = 435
        Me.Label23.Text = "-"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Ariel", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(82, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(14, 23)
        Me.Label24.TabIndex = 438
        Me.Label24.Text = "-"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Date
        '
        Me.Panel_Date.Controls.Add(Me.CB_Initial_Day)
        Me.Panel_Date.Controls.Add(Me.CB_Initial_Year)
        Me.Panel_Date.Controls.Add(Me.CB_Initial_Month)
        Me.Panel_Date.Controls.Add(Me.Label24)
        Me.Panel_Date.Controls.Add(Me.Label23)
        Me.Panel_Date.Location = New System.Drawing.Point(253, 6)
        Me.Panel_Date.Name = "Panel_Date"
        Me.Panel_Date.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel_Date.Size = New System.Drawing.Size(200, 33)
        Me.Panel_Date.TabIndex = 10
        Me.Panel_Date.Visible = False
        '
        'LbBankID
        '
        Me.LbBankID.AutoSize = True
        Me.LbBankID.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbBankID.Location = New System.Drawing.Point(268, 75)
        Me.LbBankID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LbBankID.Name = "LbBankID"
        Me.LbBankID.Size = New System.Drawing.Size(54, 24)
        Me.LbBankID.TabIndex = 440
        Me.LbBankID.Text = "לקוחות"
        Me.LbBankID.Visible = False
        '
        'CBBankID
        '
        Me.CBBankID.FormattingEnabled = True
        Me.CBBankID.Location = New System.Drawing.Point(320, 74)
        Me.CBBankID.Margin = New System.Windows.Forms.Padding(4)
        Me.CBBankID.MaxLength = 50
        Me.CBBankID.Name = "CBBankID"
        Me.CBBankID.Size = New System.Drawing.Size(132, 25)
        Me.CBBankID.TabIndex = 50
        Me.CBBankID.Visible = False
        '
        'Butt_FullNameAdd
        '
        Me.Butt_FullNameAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Butt_FullNameAdd.Location = New System.Drawing.Point(12, 78)
        Me.Butt_FullNameAdd.Name = "Butt_FullNameAdd"
        Me.Butt_FullNameAdd.Size = New System.Drawing.Size(142, 32)
        Me.Butt_FullNameAdd.TabIndex = 468
        Me.Butt_FullNameAdd.Text = "שם מלא"
        Me.Butt_FullNameAdd.UseVisualStyleBackColor = True
        Me.Butt_FullNameAdd.Visible = False
        '
        'theInputBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 122)
        Me.Controls.Add(Me.Butt_FullNameAdd)
        Me.Controls.Add(Me.CBBankID)
        Me.Controls.Add(Me.Panel_Date)
        Me.Controls.Add(Me.InputLb)
        Me.Controls.Add(Me.InputTxt)
        Me.Controls.Add(Me.OKButt)
        Me.Controls.Add(Me.LbBankID)
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "theInputBox"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form1"
        Me.Panel_Date.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKButt As System.Windows.Forms.Button

    Friend WithEvents InputTxt As System.Windows.Forms.TextBox
    Friend WithEvents InputLb As System.Windows.Forms.TextBox
    Friend WithEvents CB_Initial_Year As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Initial_Day As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Initial_Month As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel_Date As System.Windows.Forms.Panel
    Friend WithEvents LbBankID As System.Windows.Forms.Label
    Friend WithEvents CBBankID As System.Windows.Forms.ComboBox
    Friend WithEvents Butt_FullNameAdd As System.Windows.Forms.Button
End Class
End Namespace
