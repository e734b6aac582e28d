Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents Exit_But As System.Windows.Forms.Button
    Friend WithEvents VirtualKeyboardButt As System.Windows.Forms.Button
    Friend WithEvents TabKiosk As System.Windows.Forms.TabPage
    Friend WithEvents RBTablet As System.Windows.Forms.RadioButton
    Friend WithEvents RBKiosk As System.Windows.Forms.RadioButton
    Friend WithEvents AddKioskButt As System.Windows.Forms.Button
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents SaveMode As System.Windows.Forms.Button
    Friend WithEvents CLNormalMode As System.Windows.Forms.CheckedListBox
    Friend WithEvents CLHolidayMode As System.Windows.Forms.CheckedListBox
    Friend WithEvents SaveKiosk As System.Windows.Forms.Button
    Friend WithEvents DGVKiosk As System.Windows.Forms.DataGridView
    Friend WithEvents TabQuoted As System.Windows.Forms.TabPage
    Friend WithEvents DGVQuote As System.Windows.Forms.DataGridView
    Friend WithEvents CommentIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HadisActiveCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents HadisTopicCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents LanguageCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents QuoteCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FromCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents SaveQuote As System.Windows.Forms.Button
    Friend WithEvents TabLottery As System.Windows.Forms.TabPage
    Friend WithEvents GrantTxt As System.Windows.Forms.TextBox
    Friend WithEvents AmountTxt As System.Windows.Forms.TextBox
    Friend WithEvents PrintButt As System.Windows.Forms.Button
    Friend WithEvents DGVLotteryReport As System.Windows.Forms.DataGridView
    Friend WithEvents IDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerCodeCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GiftIDColLottery As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents AmountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GiftTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GiftDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NUDPersonNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents CBGift As ComboBox
    Friend WithEvents Label41 As Label
    Friend WithEvents CBRank As ComboBox
    Friend WithEvents Label40 As Label
    Friend WithEvents CBDYear As ComboBox
    Friend WithEvents CBIYear As ComboBox
    Friend WithEvents CBDDay As ComboBox
    Friend WithEvents CBIDay As ComboBox
    Friend WithEvents CBDMonth As ComboBox
    Friend WithEvents Label34 As Label
    Friend WithEvents CBIMonth As ComboBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
End Class
End Namespace
