Namespace RenreNo
Partial Class MenuReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents CBChangedOrder As CheckBox
    Friend WithEvents PanelChart As Panel
    Friend WithEvents ChartButtDate As Button
    Friend WithEvents CBChartType As ComboBox
    Friend WithEvents ChartButtGood As Button
    Friend WithEvents CB_GoodType As ComboBox
    Friend WithEvents ChartButt As Button
    Friend WithEvents ExportOrderReportButt As Button
    Friend WithEvents ExportDateReportButt As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents Button3 As Button
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label13 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents CheckBox13 As CheckBox
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents CheckBox16 As CheckBox
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents CheckBox17 As CheckBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents CheckBox18 As CheckBox
    Friend WithEvents Button6 As Button
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents CheckBox20 As CheckBox
    Friend WithEvents CheckBox21 As CheckBox
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents CheckBox22 As CheckBox
    Friend WithEvents CheckBox23 As CheckBox
    Friend WithEvents CheckBox24 As CheckBox
    Friend WithEvents CheckBox25 As CheckBox
    Friend WithEvents CheckBox26 As CheckBox
    Friend WithEvents TabIngredient As TabPage
    Friend WithEvents CBTimeSeveranceIngredient As CheckBox
    Friend WithEvents CBDateSeveranceIngredient As CheckBox
    Friend WithEvents CBIngredient As ComboBox
    Friend WithEvents CB_SpecificIngredient As CheckBox
    Friend WithEvents SearchIngredient As Button
    Friend WithEvents CLDeliveryType1 As CheckedListBox
    Friend WithEvents CLDeliveryType As CheckedListBox
End Class
End Namespace
