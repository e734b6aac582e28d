Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddCustomer
    Inherits System.Windows.Forms.Form

    Private OldTels As String = ""
    Public ElseTels As String
    Public CustomerCode As Integer
    Private RunningProcess As Process
    Private LastValue As String
    Private IsLoaded As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SaveButt As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents FullNameTxt As TextBox
    Friend WithEvents PhoneTxt As TextBox
    Friend WithEvents MobileTxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents AddressTxt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents DGVTels As DataGridView
    Friend WithEvents NationalIDTxt As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents CustomerCodeTxt As TextBox
    Friend WithEvents DiscountPer As NumericUpDown
    Friend WithEvents Label9 As Label
    Friend WithEvents DescriptionTxt As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents CourierCostTxt As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents CBCompany As ComboBox
    Friend WithEvents CBMarried As CheckBox
    Friend WithEvents CBSex As CheckBox
    Friend WithEvents CBInfant As CheckBox
    Friend WithEvents CBChild As CheckBox
    Friend WithEvents FavoriteFoodTxt As TextBox
    Friend WithEvents CharacterTypeTxt As TextBox
    Friend WithEvents CulturalBrigadeTxt As TextBox
    Friend WithEvents EconomicBrigadeTxt As TextBox
    Friend WithEvents CBNeighbourhood As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents CBBirthdateMonth As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents CBMarriedDateMonth As ComboBox
    Friend WithEvents CBBirthdateDay As ComboBox
    Friend WithEvents CBMarriedDateDay As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents NUDAge As NumericUpDown
    Friend WithEvents PostalCodeTxt As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents TelNumberCol As DataGridViewTextBoxColumn
    Friend WithEvents DelCol As DataGridViewButtonColumn
    Friend WithEvents Txt_SSN As TextBox
    Friend WithEvents Lb_SSN As Label
    Friend WithEvents Txt_SSN_SN As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Txt_BirthCertificateIssuePlace As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents FatherNameTxt As TextBox
    Friend WithEvents Lb_FatherName As Label
    Friend WithEvents CB_I_Insurance_Year As ComboBox
    Friend WithEvents CB_I_Insurance_Day As ComboBox
    Friend WithEvents CB_I_Insurance_Month As ComboBox
    Friend WithEvents Label41 As Label
    Friend WithEvents CB_I_Word_Year As ComboBox
    Friend WithEvents CB_I_Word_Day As ComboBox
    Friend WithEvents CB_I_Word_Month As ComboBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Txt_InsuranceCode As TextBox
    Friend WithEvents Lb_InsuranceCode As Label
    Friend WithEvents Panel_Des As Panel
    Friend WithEvents Panel_Custom As Panel
    Friend WithEvents PanelStaff As Panel
    Friend WithEvents Txt_Email As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents CBProvince As ComboBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Panel_Family As Panel
    Friend WithEvents LB_FullNames As ListBox
    Friend WithEvents RB_Natural As RadioButton
    Friend WithEvents RB_Legal As RadioButton
    Friend WithEvents CB_PSP As CheckBox
End Class
End Namespace
