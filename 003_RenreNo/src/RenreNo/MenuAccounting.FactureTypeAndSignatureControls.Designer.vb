Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents Butt_SaveFactureType As System.Windows.Forms.Button
    Friend WithEvents DGVFactureType As System.Windows.Forms.DataGridView
    Friend WithEvents CB_Official As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_Print_Treasury As Button
    Friend WithEvents Butt_ExportExcell_Treasury As Button
    Friend WithEvents CB_PSP As CheckBox
    Friend WithEvents Butt_Save_Ima As Button
    Friend WithEvents Label58 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Butt_Clear_Sign_Ima As Button
    Friend WithEvents Butt_Attach_Sign_Ima As Button
    Friend WithEvents PB_Sign_Ima As PictureBox
    Friend WithEvents Butt_Clear_Sign_Ima_Off As Button
    Friend WithEvents Butt_Attach_Sign_Ima_Off As Button
    Friend WithEvents PB_Sign_Ima_Off As PictureBox
    Friend WithEvents Butt_Clear_Facture_Ima As Button
    Friend WithEvents Butt_Attach_Facture_Ima As Button
    Friend WithEvents PB_Facture_Ima As PictureBox
    Friend WithEvents Butt_Clear_Facture_Ima_Off As Button
    Friend WithEvents Butt_Attach_Facture_Ima_Off As Button
    Friend WithEvents PB_Facture_Ima_Off As PictureBox
    Friend WithEvents CBSeller As ComboBox
    Friend WithEvents Label60 As Label
    Friend WithEvents CB_MyCustomer As ComboBox
    Friend WithEvents CB_MyOfficialCustomer As ComboBox
    Friend WithEvents Butt_UnifyDoc As Button
    Friend WithEvents Butt_UnifyDocFacture As Button
    Friend WithEvents FactureTypeIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol As DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol As DataGridViewCheckBoxColumn
    Friend WithEvents UserIDsCol As DataGridViewButtonColumn
    Friend WithEvents FullUserIDsCol As DataGridViewButtonColumn
    Friend WithEvents AmountUserIDsCol As DataGridViewButtonColumn
    Friend WithEvents Butt_ColumnSelect As Button
    Friend WithEvents CB_Reserved As CheckBox
    Friend WithEvents CB_Canceled As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Butt_Clear_Sign_Ima_CEO As Button
    Friend WithEvents Butt_Attach_Sign_Ima_CEO As Button
    Friend WithEvents PB_Sign_Ima_CEO As PictureBox
    Friend WithEvents CB_Aggregate As CheckBox
    Friend WithEvents Butt_ReportByDeatail As Button
    Friend WithEvents RB_ALL As RadioButton
End Class
End Namespace
