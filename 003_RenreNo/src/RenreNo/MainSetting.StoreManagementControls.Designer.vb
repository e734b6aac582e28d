Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    Friend WithEvents ResetOrderButt As System.Windows.Forms.Button
    Friend WithEvents KioskActiveButt As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CBStore As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents CBCash As System.Windows.Forms.ComboBox
    Friend WithEvents CBAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CB_PrintForEditedOrder As System.Windows.Forms.CheckBox
    Friend WithEvents CBSendBuySMSAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents CBBarcodeforReadyDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents CBShowGuestNumber As System.Windows.Forms.CheckBox
    Friend WithEvents CBInstancePrintForKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents CBPrintForCourier As System.Windows.Forms.CheckBox
    Friend WithEvents CBShowDeliveryVal As System.Windows.Forms.CheckBox
    Friend WithEvents CBShowPrintVal As System.Windows.Forms.CheckBox
    Friend WithEvents CBUpdateDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents CBInstancePrintForTablet As System.Windows.Forms.CheckBox
    Friend WithEvents CBAccountingFacture As System.Windows.Forms.CheckBox
    Friend WithEvents CBAccountingOrder As System.Windows.Forms.CheckBox
    Friend WithEvents CBFontFit As System.Windows.Forms.CheckBox
    Friend WithEvents CBPreparationPrintForCourier As System.Windows.Forms.CheckBox
    Friend WithEvents CBSendCourierSMSAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents CBNetActive As System.Windows.Forms.CheckBox
    Friend WithEvents CBRefreshOrders As System.Windows.Forms.CheckBox
    Friend WithEvents CBCourier As System.Windows.Forms.CheckBox
    Friend WithEvents CBDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents CBPager As System.Windows.Forms.CheckBox
    Friend WithEvents CBBespokenActive As System.Windows.Forms.CheckBox
    Friend WithEvents CBCashPrint As System.Windows.Forms.CheckBox
    Friend WithEvents CBColorGoodType As System.Windows.Forms.CheckBox
    Friend WithEvents CBGoodIDShow As System.Windows.Forms.CheckBox
    Friend WithEvents CBSeperationKioskPrint As System.Windows.Forms.CheckBox
    Friend WithEvents CBOficialPrint As System.Windows.Forms.CheckBox
    Friend WithEvents CBAddedValue As System.Windows.Forms.CheckBox
    Friend WithEvents CBRePrint As System.Windows.Forms.CheckBox
    Friend WithEvents CBZero As System.Windows.Forms.CheckBox
    Friend WithEvents CBInstancePrintForCourier As System.Windows.Forms.CheckBox
    Friend WithEvents CBRest As System.Windows.Forms.CheckBox
    Friend WithEvents CBShowReady As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents DisPerKiosk As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents DisPerTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents TaxtoAllGoodsButt As System.Windows.Forms.Button
    Friend WithEvents RBDetachMode As System.Windows.Forms.RadioButton
    Friend WithEvents NUDTax As System.Windows.Forms.NumericUpDown
    Friend WithEvents StoreName_EnTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents DelLogo As System.Windows.Forms.Button
    Friend WithEvents AddedTimeVal As System.Windows.Forms.NumericUpDown
End Class
End Namespace
