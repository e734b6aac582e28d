Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabCodings As TabPage
    Friend WithEvents Exit_But As Button
    Friend WithEvents Tab_Facture As TabPage
    Friend WithEvents CBtotal As ComboBox
    Friend WithEvents CBGroups As ComboBox
    Friend WithEvents SearchCodingsButt As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents CBDetailAccountFacture As ComboBox
    Friend WithEvents TreeView_Coding As TreeView
    Friend WithEvents FactureNumberTxt As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents SearchFactureButt As Button
    Friend WithEvents CBToday As CheckBox
    Friend WithEvents NowMonthRButt As RadioButton
    Friend WithEvents NowDayRButt As RadioButton
    Friend WithEvents YEARCOMBOF As ComboBox
    Friend WithEvents YEARCOMBOS As ComboBox
    Friend WithEvents DAYCOMBOF As ComboBox
    Friend WithEvents DAYCOMBOS As ComboBox
    Friend WithEvents Lab5 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents MONTHCOMBOF As ComboBox
    Friend WithEvents Lab4 As Label
    Friend WithEvents MONTHCOMBOS As ComboBox
    Friend WithEvents Lab2 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents MinI As NumericUpDown
    Friend WithEvents HourI As NumericUpDown
    Friend WithEvents MinF As NumericUpDown
    Friend WithEvents HourF As NumericUpDown
    Friend WithEvents Label18 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Lab1 As Label
    Friend WithEvents Lab3 As Label
    Friend WithEvents AddFactureButt As Button
End Class
End Namespace
