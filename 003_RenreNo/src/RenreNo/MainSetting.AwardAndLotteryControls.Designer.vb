Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents RBLotteryReport As System.Windows.Forms.RadioButton
    Friend WithEvents RBLottery As System.Windows.Forms.RadioButton
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents LotteryStart As System.Windows.Forms.Button
    Friend WithEvents SearchLottery As System.Windows.Forms.Button
    Friend WithEvents TabAwardSetting As System.Windows.Forms.TabPage
    Friend WithEvents RBDiscount As System.Windows.Forms.RadioButton
    Friend WithEvents RBAward As System.Windows.Forms.RadioButton
    Friend WithEvents SaveGiftPlan As System.Windows.Forms.Button
    Friend WithEvents DGVGiftPlan As System.Windows.Forms.DataGridView
    Friend WithEvents GiftPlanIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicColGiftPlan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MaxDiscountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MinBuyCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MaxBuyCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SpaceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RankIDColGiftPlan As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GiftIDColGiftPlan As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ActiveColGiftPlan As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ShowCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGVGifts As System.Windows.Forms.DataGridView
    Friend WithEvents GiftIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicColGift As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RankIDColGift As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ActiveColGift As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MaxAwardInDayVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents FiHourVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents InHourVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DayofWeek7 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek6 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek5 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek4 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek3 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek2 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek1 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
End Class
End Namespace
