' Declares the controls of a Windows Forms dialog: text boxes for tax and prices, numeric
' spinners, check boxes, two checked lists and seven day buttons. It also declares a handle to an
' external process and public fields that other code can read and set. Being a designer-generated
' partial class, it holds declarations only, and the controls are created and wired up elsewhere
' in the class.
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AddGood
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TaxTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents OldPriceTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown exposes its Value as a Decimal, so any code reading these spinners into
    ''' integer fields has to convert it.
    ''' </summary>
    Friend WithEvents NUDScoopNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents VirtualKeyboardButt As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents NUDSpecialDiscountPer As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUDDiscountPer As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Butt_Barcode As System.Windows.Forms.Button
    Friend WithEvents CBActiveNet As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The seven day buttons are declared from seven down to one, but declaration order has no
    ''' effect on layout or tab order.
    ''' </summary>
    Friend WithEvents DayofWeek7 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek6 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek5 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek4 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek3 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek2 As System.Windows.Forms.Button
    Friend WithEvents DayofWeek1 As System.Windows.Forms.Button
    Friend WithEvents Label36 As Label
    Friend WithEvents CBSerialize As CheckBox
    Friend WithEvents CBShowBespoken As CheckBox
    Friend WithEvents CLB_Stores As CheckedListBox
    Friend WithEvents CLB_Printers As CheckedListBox
    Friend WithEvents PriceKioskTxt As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents DelM As Button
    Friend WithEvents DelL As Button
    Friend WithEvents Butt_Kiosk As Button
    Friend WithEvents NUDSellingMinVal As NumericUpDown
    Friend WithEvents Lb_SellingMin As Label

    ''' <summary>
    ''' This is a reference field, so it is Nothing until a process is assigned to it.
    ''' </summary>
    Private KeyboardProcess As System.Diagnostics.Process

    ''' <summary>
    ''' ULong is unsigned 64-bit and starts at 0.
    ''' </summary>
    Public LastImageUpdate As ULong
    ''' <summary>
    ''' A single Byte holds 0 to 255 and defaults to 0.
    ''' </summary>
    Public WeekPlan As Byte
    ''' <summary>
    ''' In VB the first three names share "As Byte", so only Prices is UInt32. Each array is Nothing
    ''' until assigned, and every Byte element is limited to 0 to 255.
    ''' </summary>
    Public KioskIDs(), VendingIDs(), DiscountPers() As Byte, Prices() As UInt32, StoreIDs(), PrinterIDs() As Byte

End Class
End Namespace
