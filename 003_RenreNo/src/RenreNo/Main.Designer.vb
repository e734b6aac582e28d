Namespace RenreNo
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main
    Inherits System.Windows.Forms.Form

    Private _lastValue As Decimal
    Public RefTim As Integer
    Private _isDragging As Boolean
    Private _isResizing As Boolean
    Private _dragOffset As Point
    Private _edgeSize As Integer = 80
    Public toolTip1 As ToolTip = New ToolTip()
    Private _oldWidth As Short
    Private _oldHeight As Short
    Private _currentForm As Form
    Private _helpPath As String = ""

    Public Declare Function Wow64DisableWow64FsRedirection Lib "kernel32" (ByRef oldvalue As Long) As Boolean
    Public Declare Function Wow64EnableWow64FsRedirection Lib "kernel32" (ByRef oldvalue As Long) As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.DateLab = New System.Windows.Forms.Label()
        Me.TimeLab = New System.Windows.Forms.Label()
        Me.Tim = New System.Windows.Forms.Timer(Me.components)
        Me.LabFullName = New System.Windows.Forms.Label()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LbStoreName = New System.Windows.Forms.Label()
        Me.Butt_Maximize = New System.Windows.Forms.Button()
        Me.Butt_Help = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Minimize = New System.Windows.Forms.Button()
        Me.Exit_But = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Butt_User = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DateLab
        '
        Me.DateLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateLab.AutoSize = True
        Me.DateLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.DateLab.Location = New System.Drawing.Point(490, 16)
        Me.DateLab.Name = "DateLab"
        Me.DateLab.Size = New System.Drawing.Size(220, 46)
        Me.DateLab.TabIndex = 0
        Me.DateLab.Text = "2013/07/04"
        '
        'TimeLab
        '
        Me.TimeLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeLab.AutoSize = True
        Me.TimeLab.BackColor = System.Drawing.SystemColors.Control
        Me.TimeLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TimeLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TimeLab.Location = New System.Drawing.Point(718, 4)
        Me.TimeLab.Name = "TimeLab"
        Me.TimeLab.Size = New System.Drawing.Size(131, 76)
        Me.TimeLab.TabIndex = 3
        Me.TimeLab.Text = "10:50"
        '
        'Tim
        '
        Me.Tim.Interval = 2000
        '
        'LabFullName
        '
        Me.LabFullName.AutoSize = True
        Me.LabFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LabFullName.Location = New System.Drawing.Point(223, 31)
        Me.LabFullName.Name = "LabFullName"
        Me.LabFullName.Size = New System.Drawing.Size(24, 40)
        Me.LabFullName.TabIndex = 45
        Me.LabFullName.Text = "."
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.RectangleShape1.FillGradientColor = System.Drawing.Color.Black
        Me.RectangleShape1.Location = New System.Drawing.Point(5, 4)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(75, 109)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1024, 493)
        Me.ShapeContainer1.TabIndex = 3
        Me.ShapeContainer1.TabStop = False
        '
        'LbStoreName
        '
        Me.LbStoreName.AutoSize = True
        Me.LbStoreName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.LbStoreName.Location = New System.Drawing.Point(225, 2)
        Me.LbStoreName.Name = "LbStoreName"
        Me.LbStoreName.Size = New System.Drawing.Size(17, 28)
        Me.LbStoreName.TabIndex = 49
        Me.LbStoreName.Text = "."
        '
        'Butt_Maximize
        '
        Me.Butt_Maximize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_Maximize.BackColor = System.Drawing.Color.Black
        Me.Butt_Maximize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_Maximize.FlatAppearance.BorderSize = 0
        Me.Butt_Maximize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_Maximize.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Maximize.ForeColor = System.Drawing.Color.White
        Me.Butt_Maximize.Image = My.Resources.Resources.max
        Me.Butt_Maximize.Location = New System.Drawing.Point(950, 23)
        Me.Butt_Maximize.Name = "Butt_Maximize"
        Me.Butt_Maximize.Size = New System.Drawing.Size(32, 28)
        Me.Butt_Maximize.TabIndex = 53
        Me.Butt_Maximize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Butt_Maximize.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Butt_Maximize.UseMnemonic = False
        Me.Butt_Maximize.UseVisualStyleBackColor = False
        '
        'Butt_Help
        '
        Me.Butt_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_Help.BackColor = System.Drawing.Color.Black
        Me.Butt_Help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_Help.FlatAppearance.BorderSize = 0
        Me.Butt_Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_Help.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_Help.ForeColor = System.Drawing.Color.White
        Me.Butt_Help.Image = CType(resources.GetObject("Butt_Help.Image"), System.Drawing.Image)
        Me.Butt_Help.Location = New System.Drawing.Point(851, 23)
        Me.Butt_Help.Name = "Butt_Help"
        Me.Butt_Help.Size = New System.Drawing.Size(32, 28)
        Me.Butt_Help.TabIndex = 51
        Me.Butt_Help.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Butt_Help.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Butt_Help.UseMnemonic = False
        Me.Butt_Help.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(106, 67)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 47
        Me.PictureBox1.TabStop = False
        '
        'Minimize
        '
        Me.Minimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Minimize.BackColor = System.Drawing.Color.Black
        Me.Minimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Minimize.FlatAppearance.BorderSize = 0
        Me.Minimize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Minimize.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Minimize.ForeColor = System.Drawing.Color.White
        Me.Minimize.Image = CType(resources.GetObject("Minimize.Image"), System.Drawing.Image)
        Me.Minimize.Location = New System.Drawing.Point(917, 23)
        Me.Minimize.Name = "Minimize"
        Me.Minimize.Size = New System.Drawing.Size(32, 28)
        Me.Minimize.TabIndex = 43
        Me.Minimize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Minimize.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Minimize.UseMnemonic = False
        Me.Minimize.UseVisualStyleBackColor = False
        '
        'Exit_But
        '
        Me.Exit_But.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Exit_But.BackColor = System.Drawing.Color.Black
        Me.Exit_But.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Exit_But.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Exit_But.FlatAppearance.BorderSize = 0
        Me.Exit_But.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Exit_But.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Exit_But.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Exit_But.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Exit_But.ForeColor = System.Drawing.Color.White
        Me.Exit_But.Image = CType(resources.GetObject("Exit_But.Image"), System.Drawing.Image)
        Me.Exit_But.Location = New System.Drawing.Point(983, 23)
        Me.Exit_But.Name = "Exit_But"
        Me.Exit_But.Size = New System.Drawing.Size(28, 28)
        Me.Exit_But.TabIndex = 42
        Me.Exit_But.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Exit_But.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Exit_But.UseMnemonic = False
        Me.Exit_But.UseVisualStyleBackColor = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        '
        'Butt_User
        '
        Me.Butt_User.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_User.BackColor = System.Drawing.Color.Black
        Me.Butt_User.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Butt_User.FlatAppearance.BorderSize = 0
        Me.Butt_User.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_User.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Butt_User.ForeColor = System.Drawing.Color.White
        Me.Butt_User.Image = CType(resources.GetObject("Butt_User.Image"), System.Drawing.Image)
        Me.Butt_User.Location = New System.Drawing.Point(884, 23)
        Me.Butt_User.Name = "Butt_User"
        Me.Butt_User.Size = New System.Drawing.Size(32, 28)
        Me.Butt_User.TabIndex = 55
        Me.Butt_User.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Butt_User.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Butt_User.UseMnemonic = False
        Me.Butt_User.UseVisualStyleBackColor = False
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 493)
        Me.Controls.Add(Me.Butt_User)
        Me.Controls.Add(Me.Butt_Maximize)
        Me.Controls.Add(Me.Butt_Help)
        Me.Controls.Add(Me.LbStoreName)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabFullName)
        Me.Controls.Add(Me.Minimize)
        Me.Controls.Add(Me.Exit_But)
        Me.Controls.Add(Me.DateLab)
        Me.Controls.Add(Me.TimeLab)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "Main"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "RenreNo"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateLab As Label
    Friend WithEvents TimeLab As Label
    Friend WithEvents Minimize As Button
    Friend WithEvents Exit_But As Button
    Friend WithEvents Tim As Timer
    Friend WithEvents LabFullName As Label
    Friend WithEvents PictureBox1 As PictureBox
    Private WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LbStoreName As Label
    Friend WithEvents Butt_Help As Button
    Friend WithEvents Butt_Maximize As Button
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents Butt_User As Button
End Class
End Namespace
