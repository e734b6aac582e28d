' Holds the state of a Windows Forms payroll window as fields of a partial form class. Grid text
' columns are declared WithEvents so handlers can bind to them through Handles clauses. Other
' fields keep grid paging, row selection, cell ranges and report and print settings shared across
' the class's methods. Every field starts at its type default (False, 0 or Nothing) until code
' assigns it.
Imports SergeUtilities.TadbirkarMod.Tadbirsaz
Imports SergeUtilities.SergTools
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each column field is WithEvents, so assigning a new column object to it moves any
    ''' Handles-bound event handlers onto that new object.
    ''' </summary>
    Friend WithEvents RentRebateCol_C As DataGridViewTextBoxColumn
    Friend WithEvents BasicYearsCol_C As DataGridViewTextBoxColumn
    Friend WithEvents FamilyAllowanceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents ChildrenAllowanceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents FreightAllowanceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents ResponsibilityRightCol_C As DataGridViewTextBoxColumn
    Friend WithEvents PositionAllowanceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents SeverancePayCol_C As DataGridViewTextBoxColumn
    Friend WithEvents MeritPayCol_C As DataGridViewTextBoxColumn
    Friend WithEvents OtherBenefitsCol_C As DataGridViewTextBoxColumn
    Friend WithEvents InsuranceDeductionCol_C As DataGridViewTextBoxColumn
    Friend WithEvents ComplementaryInsuranceDeductionCol_C As DataGridViewTextBoxColumn
    Friend WithEvents TaxDeductionCol_C As DataGridViewTextBoxColumn
    Friend WithEvents OtherDeductionsCol_C As DataGridViewTextBoxColumn
    Friend WithEvents HourlyWagesCol_C As DataGridViewTextBoxColumn
    Friend WithEvents MonthlySalaryCol_C As DataGridViewTextBoxColumn
    Friend WithEvents MonthlySalaryBalanceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents OfficialSalaryCol_C As DataGridViewTextBoxColumn
    Friend WithEvents OfficialJobAllowanceCol_C As DataGridViewTextBoxColumn
    Friend WithEvents WeeklySalariesCol_C As DataGridViewTextBoxColumn
    Friend WithEvents DailyWagesCol_C As DataGridViewTextBoxColumn
    Friend WithEvents DelayFactorCol_C As DataGridViewTextBoxColumn
    Friend WithEvents MissionFactorCol_C As DataGridViewTextBoxColumn
    Friend WithEvents OvertimeFactorCol_C As DataGridViewTextBoxColumn
    Friend WithEvents LeaveClearanceInMonthCol_C As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column names here are kept as they stand, and code that finds columns by name must match
    ''' them exactly.
    ''' </summary>
    Friend WithEvents Col_LeaveBalance As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn55 As DataGridViewTextBoxColumn
    Friend WithEvents EmailCol_C As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As DataGridViewTextBoxColumn
    Friend WithEvents PromissoryNoteAmountCol_C As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Boolean fields start as False, so flags such as FirstTime_LoadB read False until code sets
    ''' them.
    ''' </summary>
    Private RowChangColorTab_Staff As Boolean
    Private WBtn() As Button
    Private FirstTime_LoadB As Boolean

    ''' <summary>
    ''' UInt32 elements cannot hold negative values, and the array is Nothing until it is allocated.
    ''' </summary>
    Private PageDown_Staff As UInt32()
    ''' <summary>
    ''' Public so other code can set the year and yearly leave hours before use; both read 0 until
    ''' assigned.
    ''' </summary>
    Public SelectedYear As Integer
    Public LeaveHoursInYear As Integer
    Private TaxCollectObj As TaxCollectService

    ''' <summary>
    ''' Saved row and column positions default to 0, which is also a valid grid index.
    ''' </summary>
    Private Row_SaveRange As Integer
    Private Col_SaveRange As Integer
    Private ColCount As Integer
    Private RowCount As Integer
    Private SelectedRowIndex As Integer

    Private GridCellStyle As DataGridViewCellStyle
    Private ReportTitle As String
    Private ReportSubTitle As String
    Private ReportDate As String
    Private ReportUser As String
    Private ReportFooter As String
    Private ReportFilter As String
    ''' <summary>
    ''' Page settings and the report strings are Nothing until assigned, so print code must set them
    ''' before it reads them.
    ''' </summary>
    Private PrintPageSettings As System.Drawing.Printing.PageSettings
    Private PrintPreviewMode As Boolean
    Private PrintLandscape As Boolean
End Class
End Namespace
