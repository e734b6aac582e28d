' Declares the customer form's fields: typed DataGridView columns, a numeric limit box, two
' checkboxes, and plain state fields for the last command, grid flags, a worker thread, the sort
' column and order, a position and a search string. No member here runs code, so every field
' starts at its type's default until other code in the class sets it.
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets Handles clauses in this class attach to each column's events and
    ''' makes the fields visible across the assembly.
    ''' </summary>
    Friend WithEvents CourierCostColCustomer As DataGridViewTextBoxColumn
    Friend WithEvents SexCol As DataGridViewCheckBoxColumn
    Friend WithEvents MarriedCol As DataGridViewCheckBoxColumn
    Friend WithEvents InfantCol As DataGridViewCheckBoxColumn
    Friend WithEvents ChildCol As DataGridViewCheckBoxColumn
    Friend WithEvents BirthDateCol As DataGridViewTextBoxColumn
    Friend WithEvents MarriageDateCol As DataGridViewTextBoxColumn
    Friend WithEvents NeighbourhoodIDCol As DataGridViewComboBoxColumn
    Friend WithEvents AgeCol As DataGridViewTextBoxColumn
    Friend WithEvents FavoriteFoodCol As DataGridViewTextBoxColumn
    Friend WithEvents CharacterTypeCol As DataGridViewTextBoxColumn
    Friend WithEvents CulturalBrigadeCol As DataGridViewTextBoxColumn
    Friend WithEvents EconomicBrigadeCol As DataGridViewTextBoxColumn
    Friend WithEvents PostalCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents InsuranceCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents TotalBuyCol As DataGridViewTextBoxColumn
    Friend WithEvents StartWorkDateCol As DataGridViewTextBoxColumn
    Friend WithEvents StartInsuranceDateCol As DataGridViewTextBoxColumn
    Friend WithEvents FatherNameCol As DataGridViewTextBoxColumn
    Friend WithEvents BirthCertificateNoCol As DataGridViewTextBoxColumn
    Friend WithEvents BirthCertificateSerialCol As DataGridViewTextBoxColumn
    Friend WithEvents BirthCertificateIssuePlaceCol As DataGridViewTextBoxColumn
    Friend WithEvents FullBirthDateCol As DataGridViewTextBoxColumn
    Friend WithEvents CompanyCodeCol As DataGridViewComboBoxColumn
    Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
    Friend WithEvents ChangedCol As DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Its Value stays within the control's Minimum and Maximum properties.
    ''' </summary>
    Friend WithEvents NUD_MaxNumber As NumericUpDown
    Friend WithEvents Label41 As Label
    Friend WithEvents CB_InternetOrder As CheckBox
    Friend WithEvents CB_Staff As CheckBox

    Public LastCommand As String '----- Save Last Command From User
    ''' <summary>
    ''' One declaration gives all four names the Boolean type, and each starts False.
    ''' </summary>
    Private BoolDGVCurier, BoolDGVCustomer, BoolDGVCustomerOrder, BoolMouseClick As Boolean

    ''' <summary>
    ''' Holds Nothing until a Thread is assigned.
    ''' </summary>
    Dim ThreadDGVCourier As Threading.Thread
    Dim CustomerColumn As DataGridViewColumn
    ''' <summary>
    ''' Starts at SortOrder.None, the enum's zero value.
    ''' </summary>
    Dim Customer_List_SortOrder As SortOrder
    ''' <summary>
    ''' Starts at zero.
    ''' </summary>
    Dim CustomerPosition As Integer
    Dim SearchCustomerSend As String
    Private BoolChangeCB As Boolean
End Class
End Namespace
