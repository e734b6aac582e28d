Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents StartOrderNumberVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RBTotalMode As System.Windows.Forms.RadioButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents CBTax_P As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents CBLedgerTax As System.Windows.Forms.ComboBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Atach1 As System.Windows.Forms.Button
    Friend WithEvents LogoPic As System.Windows.Forms.PictureBox
    Friend WithEvents GetDataAryaButt As System.Windows.Forms.Button
    Friend WithEvents SaveStore As System.Windows.Forms.Button
    Friend WithEvents RestoreBut As System.Windows.Forms.Button
    Friend WithEvents BackupBut As System.Windows.Forms.Button
    Friend WithEvents TabUserMeneger As System.Windows.Forms.TabPage
    Friend WithEvents TabControl_Main As System.Windows.Forms.TabControl
    Friend WithEvents CB_SelectedBusiness As System.Windows.Forms.ComboBox
    Friend WithEvents CBShowNotification As System.Windows.Forms.CheckBox
    Friend WithEvents CBNotifyNetOrder As System.Windows.Forms.CheckBox
    Friend WithEvents CBNotifyKioskOrder As System.Windows.Forms.CheckBox
    Friend WithEvents CBNotifyTabletOrder As System.Windows.Forms.CheckBox
    Friend WithEvents StoreNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents CBPrintAfterConfirmDastiOrder As System.Windows.Forms.CheckBox
    Friend WithEvents CB_OrderInfo As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Key_Butt As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Cal_Butt As System.Windows.Forms.CheckBox
    Friend WithEvents CB_AboutValtetec As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_AddGoodTypeTopic As System.Windows.Forms.Button
    Friend WithEvents Tab_Msg As System.Windows.Forms.TabPage
    Friend WithEvents Txt_CourierFishMessage As System.Windows.Forms.TextBox
    Friend WithEvents Butt_AddAll_En As System.Windows.Forms.Button
    Friend WithEvents Butt_AddQuote_En As System.Windows.Forms.Button
    Friend WithEvents Butt_AddPoem_En As System.Windows.Forms.Button
    Friend WithEvents Butt_AddHadith_En As System.Windows.Forms.Button
    Friend WithEvents Butt_AddAll As System.Windows.Forms.Button
    Friend WithEvents Butt_AddQuote As System.Windows.Forms.Button
    Friend WithEvents Butt_AddPoem As System.Windows.Forms.Button
    Friend WithEvents Butt_AddHadith As System.Windows.Forms.Button
    Friend WithEvents Txt_KioskFishMessage_En As System.Windows.Forms.TextBox
End Class
End Namespace
