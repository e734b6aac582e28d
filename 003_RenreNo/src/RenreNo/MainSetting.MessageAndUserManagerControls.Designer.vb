Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Txt_FishMessage_En As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Txt_KioskFishMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Txt_FishMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Lb_CourierMsg As System.Windows.Forms.Label
    Friend WithEvents Butt_SaveMsg As System.Windows.Forms.Button
    Friend WithEvents Butt_AddGoodTypeTopicMsg As System.Windows.Forms.Button
    Friend WithEvents Txt_KioskDisplayMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Butt_AddAmount As System.Windows.Forms.Button
    Friend WithEvents Butt_AddAmountMsg As System.Windows.Forms.Button
    Friend WithEvents Butt_AddFullNameMsg As System.Windows.Forms.Button
    Friend WithEvents Butt_AddOrderNumberMsg As System.Windows.Forms.Button
    Friend WithEvents CBCashPrintNetOrder As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_AddCenterNameMsg As System.Windows.Forms.Button
    Friend WithEvents Butt_AddCenterName As System.Windows.Forms.Button
    Friend WithEvents CBNotPrintDateTime As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_AddTableNumber As System.Windows.Forms.Button
    Friend WithEvents SMSSellWebsiteTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CBInstancePrintForKioskCash As System.Windows.Forms.CheckBox
    Friend WithEvents TriStateTreeView1 As RenreNo.TriStateTreeView
    Friend WithEvents But_SendComment As System.Windows.Forms.Button
    Friend WithEvents RestoreBut_1 As System.Windows.Forms.Button
    Friend WithEvents BackupBut_1 As System.Windows.Forms.Button
    Friend WithEvents AddButtCustomer As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents SaveRollAccess As System.Windows.Forms.Button
    Friend WithEvents DGVAccess As System.Windows.Forms.DataGridView
    Friend WithEvents PageIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CBRoll As System.Windows.Forms.ComboBox
    Friend WithEvents DateLab As System.Windows.Forms.Label
    Friend WithEvents SaveUserManager As System.Windows.Forms.Button
    Friend WithEvents DGVUserManager As System.Windows.Forms.DataGridView
End Class
End Namespace
