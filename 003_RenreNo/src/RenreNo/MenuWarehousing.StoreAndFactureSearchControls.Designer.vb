Namespace RenreNo
Partial Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Friend WithEvents CBStoreReport As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PriceTxt As System.Windows.Forms.TextBox
    Friend WithEvents SaveStoreButt As System.Windows.Forms.Button
    Friend WithEvents TabStores As System.Windows.Forms.TabPage
    Friend WithEvents SaveStoreGood As System.Windows.Forms.Button
    Friend WithEvents DGVStoreGood As System.Windows.Forms.DataGridView
    Friend WithEvents SaveStoreIngredient As System.Windows.Forms.Button
    Friend WithEvents DGVStoreIngredient As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NowMonthRButt As System.Windows.Forms.RadioButton
    Friend WithEvents NowDayRButt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RB_Transfer As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CBStoreTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TimerCBStore As System.Windows.Forms.Timer
    Friend WithEvents CBSerialize As System.Windows.Forms.CheckBox
    Friend WithEvents SerialTxt As System.Windows.Forms.TextBox
    Friend WithEvents RBFacture As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents CBToday As System.Windows.Forms.CheckBox
    Friend WithEvents YEARCOMBOS_ As System.Windows.Forms.ComboBox
    Friend WithEvents YEARCOMBOF_ As System.Windows.Forms.ComboBox
    Friend WithEvents DAYCOMBOS_ As System.Windows.Forms.ComboBox
    Friend WithEvents MONTHCOMBOF_ As System.Windows.Forms.ComboBox
    Friend WithEvents MONTHCOMBOS_ As System.Windows.Forms.ComboBox
    Friend WithEvents Lab1 As System.Windows.Forms.Label
    Friend WithEvents NowMonthRButt_ As System.Windows.Forms.RadioButton
    Friend WithEvents NowDayRButt_ As System.Windows.Forms.RadioButton
    Friend WithEvents DAYCOMBOF_ As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Lab2 As System.Windows.Forms.Label
    Friend WithEvents Lab4 As System.Windows.Forms.Label
    Friend WithEvents Lab5 As System.Windows.Forms.Label
    Friend WithEvents Lab3 As System.Windows.Forms.Label
    Friend WithEvents SearchFactureButt As System.Windows.Forms.Button
    Friend WithEvents FactureNumberTxt As System.Windows.Forms.TextBox
End Class
End Namespace
