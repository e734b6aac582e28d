' Declares the control fields and private state of a Windows Forms settings form, plus a
' constructor that builds the controls and then runs two more setup steps. Many settings use three
' controls named alike: a Last-prefixed control, an unprefixed control of the same type, and a
' Butt-suffixed button. Every control field is Friend WithEvents, so any Handles clause that names
' one binds or rebinds its handler when a control is assigned to that field. The control fields
' have no initializers and stay Nothing until InitializeComponent fills them, which is why the
' constructor calls it first.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds no container until something assigns one. No line here creates it, so it is Nothing
    ''' after the field initializers run.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are Friend, so other code in the same assembly can reach the controls directly.
    ''' Because they are WithEvents, assigning a new control to a field moves any Handles-bound
    ''' handler from the old instance to the new one.
    ''' </summary>
    Friend WithEvents PassButt As System.Windows.Forms.Button
    Friend WithEvents SQLServerComputerName As System.Windows.Forms.Button
    Friend WithEvents SQLServerInstanceName As System.Windows.Forms.Button
    Friend WithEvents SmillingPortButt As System.Windows.Forms.Button
    Friend WithEvents BoardPortButt As System.Windows.Forms.Button
    Friend WithEvents BrowsButt As System.Windows.Forms.Button
    ''' <summary>
    ''' TextBox1 and the buttons around it have no Last-prefixed partner, unlike most of the value
    ''' controls below.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SQLServerUsernameText As System.Windows.Forms.TextBox
    Friend WithEvents SQLServerPasswordText As System.Windows.Forms.TextBox
    Friend WithEvents SQLServerComputerNameText As System.Windows.Forms.TextBox
    Friend WithEvents SQLServerInstanceNameText As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Ports and intervals use NumericUpDown, so the entered values are limited to whatever Minimum
    ''' and Maximum the controls are given. The spelling differs between SmilingPortVal and
    ''' SmillingPortButt, so searches for one name will not find the other.
    ''' </summary>
    Friend WithEvents SmilingPortVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents BoardPortVal As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The two Changeto buttons stand alone and have no matching value controls.
    ''' </summary>
    Friend WithEvents ChangetomdbButt As System.Windows.Forms.Button
    Friend WithEvents ChangetoASIButt As System.Windows.Forms.Button
    ''' <summary>
    ''' Each Last-prefixed control here has the same control type as its unprefixed partner:
    ''' NumericUpDown with NumericUpDown, TextBox with TextBox. Code that copies a value from one to
    ''' the other can therefore use the same property on both sides.
    ''' </summary>
    Friend WithEvents LastBoardPortVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents LastSmilingPortVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents LastSQLServerInstanceNameText As System.Windows.Forms.TextBox
    Friend WithEvents LastSQLServerComputerNameText As System.Windows.Forms.TextBox
    Friend WithEvents LastSQLServerPasswordText As System.Windows.Forms.TextBox
    Friend WithEvents LastSQLServerUsernameText As System.Windows.Forms.TextBox
    Friend WithEvents LastDataBaseNameText As System.Windows.Forms.TextBox
    Friend WithEvents DataBaseNameText As System.Windows.Forms.TextBox
    Friend WithEvents DataBaseName As System.Windows.Forms.Button
    Friend WithEvents CashEnabledButt As System.Windows.Forms.Button
    Friend WithEvents LastStandByTimeIntervalVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents StandByTimeIntervalVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents StandByTimeIntervalButt As System.Windows.Forms.Button
    Friend WithEvents PrinterIPButt As System.Windows.Forms.Button
    Friend WithEvents LastPrinterIPVal As System.Windows.Forms.TextBox
    Friend WithEvents PrinterIPVal As System.Windows.Forms.TextBox
    Friend WithEvents LastSecurityLevelVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents SecurityLevelVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents SecurityLevel As System.Windows.Forms.Button
    Friend WithEvents LastPrinterNameVal As System.Windows.Forms.TextBox
    Friend WithEvents PrinterNameVal As System.Windows.Forms.TextBox
    Friend WithEvents PrinterNameButt As System.Windows.Forms.Button
    Friend WithEvents ElsePrintButt As System.Windows.Forms.Button
    ''' <summary>
    ''' Panel1 is the only container control declared, and FastPrint is a button that sits beside
    ''' the separate FastPrintVal checkbox.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FastPrint As System.Windows.Forms.Button
    Friend WithEvents UserButt As System.Windows.Forms.Button
    Friend WithEvents LastLastUpdateVal As System.Windows.Forms.TextBox
    Friend WithEvents LastUpdateVal As System.Windows.Forms.TextBox
    Friend WithEvents LastUpdateButt As System.Windows.Forms.Button
    Friend WithEvents Touch As System.Windows.Forms.Button
    Friend WithEvents LastPOSIPVal As System.Windows.Forms.TextBox
    Friend WithEvents POSIPVal As System.Windows.Forms.TextBox
    Friend WithEvents POSIPButt As System.Windows.Forms.Button
    ''' <summary>
    ''' On/off settings use a CheckBox pair, so Checked gives the Boolean on both the Last-prefixed
    ''' side and the current side.
    ''' </summary>
    Friend WithEvents WebCamVal As System.Windows.Forms.CheckBox
    Friend WithEvents WebCamButt As System.Windows.Forms.Button
    Friend WithEvents LastWebCamVal As System.Windows.Forms.CheckBox
    Friend WithEvents LastSMSVal As System.Windows.Forms.CheckBox
    Friend WithEvents SMSButt As System.Windows.Forms.Button
    Friend WithEvents SMSVal As System.Windows.Forms.CheckBox
    Friend WithEvents LastTouchVal As System.Windows.Forms.CheckBox
    Friend WithEvents TouchVal As System.Windows.Forms.CheckBox
    Friend WithEvents LastFastPrintVal As System.Windows.Forms.CheckBox
    Friend WithEvents FastPrintVal As System.Windows.Forms.CheckBox
    Friend WithEvents POSEnabledButt As System.Windows.Forms.Button
    Friend WithEvents DisplayTypeButt As System.Windows.Forms.Button
    ''' <summary>
    ''' Settings with a fixed set of choices use a ComboBox pair. Both boxes of a pair are separate
    ''' instances, so each needs its own item list filled before a value can be selected in it.
    ''' </summary>
    Friend WithEvents DisplayTypeVal As System.Windows.Forms.ComboBox
    Friend WithEvents LastDisplayTypeVal As System.Windows.Forms.ComboBox
    Friend WithEvents LastElsePrintVal As System.Windows.Forms.CheckBox
    Friend WithEvents ElsePrintVal As System.Windows.Forms.CheckBox
    Friend WithEvents LastPriceUnitVal As System.Windows.Forms.ComboBox
    Friend WithEvents PriceUnitVal As System.Windows.Forms.ComboBox
    Friend WithEvents PriceUnitButt As System.Windows.Forms.Button
    Friend WithEvents LastImageNecessaryVal As System.Windows.Forms.CheckBox
    Friend WithEvents ImageNecessaryButt As System.Windows.Forms.Button
    Friend WithEvents ImageNecessaryVal As System.Windows.Forms.CheckBox
    Friend WithEvents LastPrintTypeVal As System.Windows.Forms.ComboBox
    Friend WithEvents PrintTypeVal As System.Windows.Forms.ComboBox
    Friend WithEvents PrintTypeButt As System.Windows.Forms.Button
    Friend WithEvents LastPhoneVal As System.Windows.Forms.CheckBox
    Friend WithEvents PhoneVal As System.Windows.Forms.CheckBox
    Friend WithEvents PhoneButt As System.Windows.Forms.Button
    Friend WithEvents LastTestStatusVal As System.Windows.Forms.CheckBox
    Friend WithEvents TestStatusVal As System.Windows.Forms.CheckBox
    Friend WithEvents TestStatusButt As System.Windows.Forms.Button
    Friend WithEvents LastKioskPrintVal As System.Windows.Forms.CheckBox
    Friend WithEvents KioskPrintVal As System.Windows.Forms.CheckBox
    Friend WithEvents KioskPrintButt As System.Windows.Forms.Button
    Friend WithEvents LanguageButt As System.Windows.Forms.Button
    Friend WithEvents LastLanguageVal As System.Windows.Forms.CheckBox
    Friend WithEvents LanguageVal As System.Windows.Forms.CheckBox
    Friend WithEvents LastBarcodeOrGoodIDVal As System.Windows.Forms.ComboBox
    Friend WithEvents BarcodeOrGoodIDVal As System.Windows.Forms.ComboBox
    Friend WithEvents BarcodeOrGoodIDButt As System.Windows.Forms.Button
    Friend WithEvents LastStoreIDVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents StoreIDVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents StoreIDButt As System.Windows.Forms.Button
    Friend WithEvents LastMelliCodeVal As System.Windows.Forms.CheckBox
    Friend WithEvents MelliCodeVal As System.Windows.Forms.CheckBox
    Friend WithEvents MelliCodeButt As System.Windows.Forms.Button
    Friend WithEvents LastBonEnabledVal As System.Windows.Forms.CheckBox
    Friend WithEvents BonEnabledVal As System.Windows.Forms.CheckBox
    Friend WithEvents BonEnabledButt As System.Windows.Forms.Button
    Friend WithEvents LastCreditEnabledVal As System.Windows.Forms.CheckBox
    Friend WithEvents CreditEnabledVal As System.Windows.Forms.CheckBox
    Friend WithEvents CreditEnabledButt As System.Windows.Forms.Button
    Friend WithEvents PartnerComButt As System.Windows.Forms.Button
    Friend WithEvents LastAmountCheckingVal As System.Windows.Forms.CheckBox
    Friend WithEvents AmountCheckingVal As System.Windows.Forms.CheckBox
    Friend WithEvents AmountCheckingButt As System.Windows.Forms.Button
    Friend WithEvents LastGetGuestNumberVal As System.Windows.Forms.CheckBox
    Friend WithEvents GetGuestNumberVal As System.Windows.Forms.CheckBox
    Friend WithEvents GetGuestNumberButt As System.Windows.Forms.Button
    Friend WithEvents LastExibitionModeVal As System.Windows.Forms.CheckBox
    Friend WithEvents ExibitionModeVal As System.Windows.Forms.CheckBox
    Friend WithEvents ExibitionModeButt As System.Windows.Forms.Button
    Friend WithEvents LastWeightModeVal As System.Windows.Forms.ComboBox
    Friend WithEvents WeightModeVal As System.Windows.Forms.ComboBox
    Friend WithEvents WeightModeButt As System.Windows.Forms.Button
    Friend WithEvents LastCashEnabledVal As System.Windows.Forms.ComboBox
    Friend WithEvents CashEnabledVal As System.Windows.Forms.ComboBox
    Friend WithEvents LastPOSEnabledVal As System.Windows.Forms.ComboBox
    Friend WithEvents POSEnabledVal As System.Windows.Forms.ComboBox
    Friend WithEvents LastGetTableNumberVal As System.Windows.Forms.CheckBox
    Friend WithEvents GetTableNumberVal As System.Windows.Forms.CheckBox
    Friend WithEvents GetTableNumberButt As System.Windows.Forms.Button
    Friend WithEvents LastPartnerComVal As System.Windows.Forms.ComboBox
    Friend WithEvents PartnerComVal As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' ExecuteButt, CreateDBButt and SetStartValButt are stand-alone buttons with no paired value
    ''' controls.
    ''' </summary>
    Friend WithEvents ExecuteButt As System.Windows.Forms.Button
    Friend WithEvents LastGetLogVal As System.Windows.Forms.CheckBox
    Friend WithEvents GetLogVal As System.Windows.Forms.CheckBox
    Friend WithEvents GetLogButt As System.Windows.Forms.Button
    Friend WithEvents LastPOSTestVal As System.Windows.Forms.CheckBox
    Friend WithEvents POSTestVal As System.Windows.Forms.CheckBox
    Friend WithEvents POSTestButt As System.Windows.Forms.Button
    Friend WithEvents CreateDBButt As System.Windows.Forms.Button
    Friend WithEvents LastTrailVal As System.Windows.Forms.CheckBox
    Friend WithEvents TrailVal As System.Windows.Forms.CheckBox
    Friend WithEvents TrailButt As System.Windows.Forms.Button
    Friend WithEvents SetStartValButt As System.Windows.Forms.Button
    ''' <summary>
    ''' The CB-prefixed checkboxes form a set of their own, with no Last-prefixed partner and no
    ''' Butt button. Any action on them has to come from some other control.
    ''' </summary>
    Friend WithEvents CBStore As System.Windows.Forms.CheckBox
    Friend WithEvents CBAccounting As System.Windows.Forms.CheckBox
    Friend WithEvents CBKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents CBGift As System.Windows.Forms.CheckBox
    Friend WithEvents CBPackage As System.Windows.Forms.CheckBox
    Friend WithEvents CBScoop As System.Windows.Forms.CheckBox
    Friend WithEvents CBPacking As System.Windows.Forms.CheckBox
    Friend WithEvents CBIngredient As System.Windows.Forms.CheckBox
    Friend WithEvents CBBespoken As System.Windows.Forms.CheckBox
    Friend WithEvents CBTablet As System.Windows.Forms.CheckBox
    Friend WithEvents CBGood As System.Windows.Forms.CheckBox
    Friend WithEvents CBOrdering As System.Windows.Forms.CheckBox
    Friend WithEvents LastNewVerificationVal As System.Windows.Forms.CheckBox
    Friend WithEvents NewVerificationVal As System.Windows.Forms.CheckBox
    Friend WithEvents NewVerificationButt As System.Windows.Forms.Button
    Friend WithEvents CBPayroll As System.Windows.Forms.CheckBox
    Friend WithEvents CBCustomerCourier As System.Windows.Forms.CheckBox
    Friend WithEvents CBSaloonTablePager As System.Windows.Forms.CheckBox
    Friend WithEvents CBSMS As System.Windows.Forms.CheckBox
    Friend WithEvents LastSelectedLanguageVal As System.Windows.Forms.ComboBox
    Friend WithEvents SelectedLanguageVal As System.Windows.Forms.ComboBox
    Friend WithEvents SelectedLanguageButt As System.Windows.Forms.Button

    ''' <summary>
    ''' The two dialogs are created as soon as the form instance is built, before
    ''' InitializeComponent runs. They are plain Private fields rather than WithEvents, so Handles
    ''' clauses cannot name their events; handlers would have to be attached with AddHandler.
    ''' </summary>
    Private OpenFileDialog1 As New OpenFileDialog
    Private OpenFileDialog2 As New OpenFileDialog
    ''' <summary>
    ''' Despite its name, this holds the Program Files folder path. The path is read once, when the
    ''' form instance is constructed, so later changes to that folder setting are not seen by this
    ''' instance.
    ''' </summary>
    Private DesktopPath As String = My.Computer.FileSystem.SpecialDirectories.ProgramFiles
    ''' <summary>
    ''' The field is Public and is not assigned in the constructor, so it is Nothing right after New
    ''' until a caller sets it.
    ''' </summary>
    Public theLoginRoll As LoginRoll
    ''' <summary>
    ''' Starts as Nothing, not an empty string, so a comparison that expects an empty string would
    ''' need to handle Nothing.
    ''' </summary>
    Private PassWordText As String
    ''' <summary>
    ''' Starts False, its Boolean default, since nothing in the constructor sets it.
    ''' </summary>
    Private LoadedSizes As Boolean

    Public Sub New()
        InitializeComponent()
        ' These two steps run only after the controls exist. If either were moved above
        ' InitializeComponent, any control field it reads would still be Nothing and would throw a
        ' NullReferenceException on first member access.
        InitializeExportTools()
        InitializeConstantValuesAndCombos()
    End Sub
End Class
