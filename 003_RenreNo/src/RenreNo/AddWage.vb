' Holds one part of a payroll entry form, split across partial class files: the controls declared
' here, plus the staff, period and wage state that the form's other code reads and fills in.
' Controls declared WithEvents can have their events handled with Handles clauses anywhere in the
' class. The public fields can be set by whatever code creates the form.
Imports NorberiaUtils

Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AddWage
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls declaratively, so renaming or
    ''' removing one breaks any Handles clause that refers to it.
    ''' </summary>
    Friend WithEvents Label32 As Label
    Friend WithEvents PrintButt_Official As Button
    Friend WithEvents Txt_BasicYears As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Txt_PositionAllowance As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Txt_ResponsibilityRight As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Txt_Mission As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents Txt_Delay As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents Txt_Deduction As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents CB_Workhouse As ComboBox
    Friend WithEvents Txt_RemainingBefore As TextBox
    Friend WithEvents Label57 As Label
    Friend WithEvents Txt_Remaining As TextBox
    Friend WithEvents Label58 As Label
    Friend WithEvents Txt_DailyWages As TextBox
    Friend WithEvents Label62 As Label
    Friend WithEvents Txt_OfficialJobAllowance As TextBox
    Friend WithEvents Label63 As Label
    Friend WithEvents Label64 As Label
    Friend WithEvents CB_HeadlineCostCenter As ComboBox
    Friend WithEvents Txt_LeaveBalance As TextBox
    Friend WithEvents Label67 As Label
    Friend WithEvents Txt_Wage As TextBox
    Friend WithEvents Txt_Wage1 As TextBox
    Friend WithEvents Label70 As Label
    Friend WithEvents Txt_FamilyAllowance As TextBox
    Friend WithEvents Label71 As Label
    Friend WithEvents Txt_InsuranceEmployer As TextBox
    Friend WithEvents Label72 As Label

    ''' <summary>
    ''' Public fields with no initializers, so each one keeps its default (zero, Nothing or
    ''' Guid.Empty) until a caller assigns it.
    ''' </summary>
    Public StaffCode As Integer
    Public StaffMelliCode As String
    Public StaffName As String
    Public Year As Integer
    Public Month As Integer
    Public WageID As Guid
    Private MyContract As MenuPayroll.Contract
    Private pic As UInteger()
    Private StaffJob As String
    ''' <summary>
    ''' Defaults to False until the form's code sets it.
    ''' </summary>
    Private isUpdate As Boolean
    ''' <summary>
    ''' These Decimal fields start at zero when the form is created.
    ''' </summary>
    Private Hozhe As Decimal, HoursInMonth As Decimal, MonthlySalary As Decimal, LeaveHoursInMonth As Decimal, Bon As Decimal
    Private Resaliat As String
    ''' <summary>
    ''' These lists and the table are Nothing until assigned, so code that reads them must run after
    ''' they are created.
    ''' </summary>
    Private OtherRewardNames As List(Of Integer)
    Private OtherLoanNames As List(Of Integer)
    Private OtherLoans As List(Of String)
    Private OtherRewardTable As DataTable
    Private UpdatableYear As Integer
    Private UpdatableMonth As Integer
    Private Wage As MenuPayroll.Wage
    Private printablePictures() As Image
End Class
End Namespace
