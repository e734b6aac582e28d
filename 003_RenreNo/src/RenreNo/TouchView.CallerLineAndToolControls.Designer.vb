Namespace RenreNo
Partial Class TouchView
    Inherits System.Windows.Forms.Form

    Friend WithEvents CustomerCode1 As Label
    Friend WithEvents CustomerName2 As Label
    Friend WithEvents CustomerName1 As Label
    Friend WithEvents CustomOrder1 As Button
    Friend WithEvents CustomOrder2 As Button
    Friend WithEvents SearchCode As TextBox
    Friend WithEvents CustomOrder0 As Button
    Friend WithEvents CustomerName0 As Label
    Friend WithEvents CustomerCode0 As Label
    Friend WithEvents TelNumber0 As Label
    Friend WithEvents LineButt0 As Button
    Friend WithEvents BespokenTxt As TextBox
    Friend WithEvents ElseBespokenTxt As TextBox
    Friend WithEvents ElseBespokenLab As Label
    Friend WithEvents LbDiscountUnit As Label
    Friend WithEvents DiscountTxt As TextBox
    Friend WithEvents LbDiscount As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LeftandRight As Button
    Friend WithEvents SearchTel As TextBox
    Friend WithEvents PrintButt As Button
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents VirtualKeyboardButt As Button
    Friend WithEvents CalButt As Button
    Friend WithEvents BespokenButt As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents OfficialPrintButt As Button
    Friend WithEvents AboutUsButt As Button
    Friend WithEvents PanelCallerID As Panel
    Friend WithEvents SearchName As TextBox
    Friend WithEvents RadioMosh As RadioButton
    Friend WithEvents RadioPakat As RadioButton
    Friend WithEvents CustomEdit1 As Button
    Friend WithEvents CustomEdit2 As Button
    Friend WithEvents CustomEdit0 As Button
    Friend WithEvents PanelTable As Panel
    Friend WithEvents SaloonButt As Button
    Friend WithEvents ReportReciepcButt As Button
    Friend WithEvents ReportNumberButt As Button
    Friend WithEvents ReporPriceButt As Button
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents ReadyButt As Button
End Class
End Namespace
