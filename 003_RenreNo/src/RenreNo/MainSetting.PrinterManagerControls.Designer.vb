Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents SaveSMS As Button
    Friend WithEvents TabPrinterManager As TabPage
    Friend WithEvents DGVPrinter As DataGridView
    Friend WithEvents PrinterID As DataGridViewTextBoxColumn
    Friend WithEvents PrinterNameCol As DataGridViewComboBoxColumn
    Friend WithEvents PrinterTypeIDCol As DataGridViewComboBoxColumn
    Friend WithEvents GoodTypeIDCol As DataGridViewComboBoxColumn
    Friend WithEvents DeliveryTypeIDCol As DataGridViewComboBoxColumn
    Friend WithEvents InstanceNameCol As DataGridViewTextBoxColumn
    Friend WithEvents IsChildCol As DataGridViewCheckBoxColumn
    Friend WithEvents ActiveCol1 As DataGridViewCheckBoxColumn
    Friend WithEvents MarginCol As DataGridViewTextBoxColumn
    Friend WithEvents DelPrinterCol As DataGridViewButtonColumn
    Friend WithEvents PrinterIPCol As DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CBDiffDelivery As CheckBox
    Friend WithEvents CBBarcode As CheckBox
    Friend WithEvents CBNotShowReadyforDeliveryOrderNo As CheckBox
    Friend WithEvents CBBespoken As CheckBox
    Friend WithEvents CBReadyforDelivery As CheckBox
    Friend WithEvents CBElseGoodTypeShow As CheckBox
    Friend WithEvents CBBarcodeforReadyPlace As CheckBox
    Friend WithEvents CBLandscape As CheckBox
    Friend WithEvents CBGuestNo As CheckBox
    Friend WithEvents CBTableHeader As CheckBox
    Friend WithEvents CBWaitingOnes As CheckBox
    Friend WithEvents CBWaitingTime As CheckBox
    Friend WithEvents CBMergePrint As CheckBox
    Friend WithEvents CBCashierNameShow As CheckBox
    Friend WithEvents CBFillRect_BorderRect As CheckBox
    Friend WithEvents CBPayBillShow As CheckBox
    Friend WithEvents CBItemsNumber As CheckBox
    Friend WithEvents CBShowPrinterName As CheckBox
    Friend WithEvents CBPlaceShow As CheckBox
    Friend WithEvents CBKioskOrderShow As CheckBox
    Friend WithEvents CBChildSubtitleShow As CheckBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents SavePrintSetting As Button
    Friend WithEvents SavePrinter As Button
    Friend WithEvents TabStoreManagement As TabPage
    Friend WithEvents Butt_ReceiveOrders As Button
    Friend WithEvents ResetButt As Button
End Class
End Namespace
