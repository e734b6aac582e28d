Namespace RenreNo
Partial Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Friend WithEvents Butt_Des As System.Windows.Forms.Button
    Friend WithEvents CBDetailAccountFacture As System.Windows.Forms.ComboBox
    Friend WithEvents But_Close As System.Windows.Forms.Button
    Friend WithEvents Butt_Excel_Export As System.Windows.Forms.Button
    Friend WithEvents Butt_Copy As System.Windows.Forms.Button
    Friend WithEvents Butt_DelRegStore As System.Windows.Forms.Button
    Friend WithEvents FactureNumberYearTxt As System.Windows.Forms.TextBox
    Friend WithEvents Butt_Excel_Import As System.Windows.Forms.Button
    Friend WithEvents CB_Logestic As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Logestic As System.Windows.Forms.Label
    Friend WithEvents CB_Official As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_ContractNumber As System.Windows.Forms.TextBox
    Friend WithEvents Lb_Contract As System.Windows.Forms.Label
    Friend WithEvents Txt_SendDatePredection As System.Windows.Forms.TextBox
    Friend WithEvents Lb_SendDatePredection As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Txt_TrackingCode As System.Windows.Forms.TextBox
    Friend WithEvents Lb_TrackingCode As System.Windows.Forms.Label
    Friend WithEvents Txt_EstablishmentDatePredection As System.Windows.Forms.TextBox
    Friend WithEvents Lb_EstablishmentDatePredection As System.Windows.Forms.Label
    Friend WithEvents Txt_EstablishmentDate As System.Windows.Forms.TextBox
    Friend WithEvents Lb_EstablishmentDate As System.Windows.Forms.Label
    Friend WithEvents Butt_History As System.Windows.Forms.Button
    Friend WithEvents Txt_InvoiceNumber As System.Windows.Forms.TextBox
    Friend WithEvents Lb_Invoice As System.Windows.Forms.Label
    Friend WithEvents Lb_OfficialNumber As System.Windows.Forms.Label
    Friend WithEvents CB_Attachment As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_FilePath As System.Windows.Forms.Button
    Friend WithEvents LB_Search As System.Windows.Forms.ListBox
    Friend WithEvents Butt_PrintOfficial As System.Windows.Forms.Button
    Friend WithEvents CB_ConsumerID As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Consumer As System.Windows.Forms.Label
    Friend WithEvents CB_RepairStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_RepairStatus As System.Windows.Forms.Label
    Friend WithEvents CB_Reserve As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_FactureDate As System.Windows.Forms.TextBox
    Friend WithEvents LbFactureDate As System.Windows.Forms.Label
    Friend WithEvents CB_Support As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Address As System.Windows.Forms.TextBox
    Friend WithEvents Butt_SelectAddress As System.Windows.Forms.Button
    Friend WithEvents Butt_ReceiptInfo As System.Windows.Forms.Button
    Friend WithEvents Butt_Transform As System.Windows.Forms.Button
    Friend WithEvents Txt_OfficialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Txt_OfficialNumberPrim As System.Windows.Forms.TextBox

End Class
End Namespace
