' Defines the fields, constructor and disposal of a Windows Forms dialog for entering a treasury
' record: an amount, a description, a date picked from day, month and year combos, and bank,
' ledger, account, applicant and status choices, plus several check boxes. Callers configure the
' dialog through its public fields, while private fields hold working state. Each control is
' declared WithEvents, so Handles clauses can bind to its events.
Imports System.Data.SqlClient
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AddTreasury
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are Friend, any code in the same assembly can read or replace them. Assigning
    ''' a new control to a WithEvents field moves its Handles bindings to the new control.
    ''' </summary>
    Friend WithEvents Butt_Save As System.Windows.Forms.Button
    Friend WithEvents Txt_Description As System.Windows.Forms.TextBox
    Friend WithEvents CB_Initial_Year As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Initial_Day As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Initial_Month As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents LbBankID As System.Windows.Forms.Label
    Friend WithEvents CBBankID As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Amount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CB_Ledger As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_SN As System.Windows.Forms.TextBox
    Friend WithEvents Lb_SN As System.Windows.Forms.Label
    Friend WithEvents CBDetailAccountFacture As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Disciplinary As System.Windows.Forms.CheckBox
    Friend WithEvents CB_TreasuryStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Status As System.Windows.Forms.Label
    Friend WithEvents Lb_Account As System.Windows.Forms.Label
    Friend WithEvents CB_Hired As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Applicant As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CB_DetalAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LB_Search As System.Windows.Forms.ListBox
    Friend WithEvents CB_Withdrawal As System.Windows.Forms.CheckBox
    Friend WithEvents CBBankID_ As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Ledger_ As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Prereceived As System.Windows.Forms.CheckBox
    Friend WithEvents CB_Fund As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Public fields that callers set to shape the dialog's behaviour. EnterActive starts as True.
    ''' </summary>
    Public NumberOnly As Boolean
    Public EnterActive As Boolean = True
    Public Defualt_Txt As String = ""
    Public Defualt_Date As Integer
    Public Debit_Credit As Boolean
    Public TreasuryType As MenuAccounting.TreasuryTpe
    Public TreasuryID As Guid
    Public PayBillID As Guid
    Dim FlagBillPay As Integer
    Public TreasuryStatusID As Short
    Dim _Treasury_Payment_Type As Integer
    Dim _HireID_Treasury As Boolean
    Dim _Cust_SatffID As Guid
    Dim Pos_user_scope_cost As Integer = 0
    Dim _Cust_SatffID_By_Card As Guid
    Private _StateFlag As Boolean
    ''' <summary>
    ''' This combo box is created when the form is constructed, apart from the designer's components
    ''' container.
    ''' </summary>
    Dim TreasuryNoCombo As New System.Windows.Forms.ComboBox

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before anything touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components throws.
        Try
            ' When disposing is False, the call comes from finalization and managed components are
            ' not touched. The components field is Nothing if no component was ever registered.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

End Namespace
