' Declares part of the AddContract Windows form: its input controls, a timer, public staff and
' year fields, and private fields for contract and search state.
Imports System.ServiceModel
Imports RenreNo.MenuPersonal
Imports NorberiaUtils
Imports LanviRa
Imports CalraRel
Imports System.Data.SqlClient
Imports Newtonsoft.Json


Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AddContract
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents Txt_OfficialJobAllowance As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Butt_CalDayWage As Button
    Friend WithEvents Label31 As Label
    Friend WithEvents CB_HeadlineCostCenter As ComboBox
    Friend WithEvents Butt_CalWeekHours As Button
    Friend WithEvents Txt_FamilyAllowance As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents NUD_LeaveBalance As NumericUpDown
    Friend WithEvents Label32 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents CB_TaxOffice As ComboBox
    Friend WithEvents Label40 As Label
    Friend WithEvents Txt_JobPosition As TextBox

    ''' <summary>
    ''' These public fields can be set by any code holding the form, and nothing shown here checks
    ''' them.
    ''' </summary>
    Public StaffCode As Integer
    Public StaffName As String
    Public Year As Integer

    ''' <summary>
    ''' This starts as Guid.Empty until code assigns it.
    ''' </summary>
    Dim NiceCodeNumber As Guid
    Dim PrintSerialCode As String
    Dim IsSearchedTax As Boolean
    Dim dt_Archives As DataTable

    ''' <summary>
    ''' Boolean fields start False and reference fields start as Nothing, so any code reading them
    ''' must assign them first.
    ''' </summary>
    Dim HasContractStart As Boolean


    Dim contractObj As MenuPayroll.Contract


End Class
End Namespace
