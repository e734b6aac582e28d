Partial Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button85 As System.Windows.Forms.Button
    Friend WithEvents CheckBox60 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox59 As System.Windows.Forms.CheckBox
    Friend WithEvents Button82 As System.Windows.Forms.Button
    Friend WithEvents Button81 As System.Windows.Forms.Button
    Friend WithEvents CheckBox57 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox56 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox101 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox97 As System.Windows.Forms.ComboBox
    Friend WithEvents Button75 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button74 As System.Windows.Forms.Button
    Friend WithEvents CheckBox52 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox51 As System.Windows.Forms.CheckBox
    Friend WithEvents Button73 As System.Windows.Forms.Button
    Friend WithEvents CheckBox50 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox49 As System.Windows.Forms.CheckBox
    Friend WithEvents Button72 As System.Windows.Forms.Button
    Friend WithEvents CheckBox47 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox45 As System.Windows.Forms.CheckBox
    Friend WithEvents Button71 As System.Windows.Forms.Button
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents CheckBox42 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox41 As System.Windows.Forms.CheckBox
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents CheckBox36 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox35 As System.Windows.Forms.CheckBox
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents ComboBox92 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox91 As System.Windows.Forms.ComboBox
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents ComboBox88 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox87 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox86 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox85 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents ComboBox84 As System.Windows.Forms.ComboBox
End Class
