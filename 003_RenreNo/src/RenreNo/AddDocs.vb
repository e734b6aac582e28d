' Declares the data-entry form AddDocs as a designer-generated partial class that holds grid
' columns, buttons and public state fields for callers to set before showing it. The constructor
' first calls InitializeComponent, then resets the document, facture, payroll and mode fields to
' their defaults. Dispose releases the component container before the base form's resources.
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AddDocs
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets handlers bind to these buttons and grid columns through Handles clauses.
	''' </summary>
	Friend WithEvents Butt_DelRows As Button
	Friend WithEvents Butt_Restore As Button
	Friend WithEvents RowNoCol As DataGridViewTextBoxColumn
	Friend WithEvents SelectCol As DataGridViewCheckBoxColumn
	Friend WithEvents IDCol As DataGridViewTextBoxColumn
	Friend WithEvents LedgerIDCol As DataGridViewComboBoxColumn
	Friend WithEvents DocumentIDCol As DataGridViewTextBoxColumn
	Friend WithEvents DescriptionCol As DataGridViewTextBoxColumn
	Friend WithEvents DebitCol As DataGridViewTextBoxColumn
	Friend WithEvents CreditCol As DataGridViewTextBoxColumn
	Friend WithEvents DetailAccountIDCol As DataGridViewComboBoxColumn
	Friend WithEvents DetailAccountID1Col As DataGridViewComboBoxColumn
	Friend WithEvents PayBillIDCol As DataGridViewTextBoxColumn
	Friend WithEvents LockCol As DataGridViewCheckBoxColumn
	Friend WithEvents DelCol As DataGridViewButtonColumn
	Friend WithEvents RegDateCol As DataGridViewTextBoxColumn
	Friend WithEvents DocumentNumberCol As DataGridViewTextBoxColumn
	Friend WithEvents RecordDateCol As DataGridViewTextBoxColumn
	Friend WithEvents FactureIDCol As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Public fields carry caller-supplied context, such as source rows, dates and IDs, into the
    ''' form.
    ''' </summary>
    Public rows As DataRow()
    Public RegYear As Integer

    Private POSEditIndex As Integer = 90101
    Private POSCreateIndex As Integer = 90102
    Private FactureCreateIndex As Integer = 30301
    Private SalaryCreateIndex As Integer = 20701
    Private BankCreateIndex As Integer = 10301
    Private FinalCreateIndex As Integer = 50101

    Public Payroll_Date As Integer

    Public Facture_Date As Integer
    Public Facture_ID As Guid
    Public PayBill_ID As Guid
    Public Facture_IDs As Guid()

    Private Background_mode As Boolean
    Public Selected_Rows As DataGridViewRow()

    Public Parent_Tab As TabPage

	Public Disable_Edit As Boolean

	Public Draft As Boolean
	Public Delete As Boolean

	Public CustomerID As Guid

	Public Complex As Boolean

    Public theDocument As Document

    Private Construction_mode As Boolean = False
    Private Is_Changed As Boolean
    Private Is_Loaded As Boolean

    Public Sub New()

        InitializeComponent()

        ' Assigning Nothing to a value type yields its default, so these lines set zero,
        ' Guid.Empty or False rather than clearing references.
        theDocument.Number = 0
        theDocument.ID = Nothing

        Me.Facture_ID = Nothing
        Me.PayBill_ID = Nothing

        theDocument.RegDate = Nothing
        ' RegYear becomes 0 here, not an absent value.
        RegYear = Nothing

        Payroll_Date = Nothing
        Facture_Date = Nothing

        Background_mode = False
        ' Disable_Edit becomes False, so editing is enabled unless a caller sets it afterwards.
        Me.Disable_Edit = Nothing

        Parent_Tab = Nothing
        Selected_Rows = Nothing

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on explicit disposal, when disposing is True, and only
            ' if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
