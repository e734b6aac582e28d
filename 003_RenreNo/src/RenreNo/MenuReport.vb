' Declares part of a Windows Forms form: the grid columns it exposes as Friend WithEvents fields,
' and private state fields holding data tables, sort-tracking arrays, a process handle, an
' identifier and flags.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports OnBarcode.Barcode
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports SergeUtils
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this partial class attach to these
    ''' columns' events, and Friend keeps them reachable from elsewhere in the assembly.
    ''' </summary>
    Friend WithEvents GoodIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents NumbersCol As DataGridViewTextBoxColumn
    Friend WithEvents PricesCol As DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_BesTopic As DataGridViewTextBoxColumn
    Friend WithEvents NumberCol As DataGridViewTextBoxColumn
    Friend WithEvents PriceCol As DataGridViewTextBoxColumn
    Friend WithEvents GoodTypeIDCol As DataGridViewTextBoxColumn
    Friend WithEvents CustomerNameCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_FatherName As DataGridViewTextBoxColumn
    Friend WithEvents CustomerIDCol As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Check box columns hold Boolean-style cell values rather than text.
    ''' </summary>
    Friend WithEvents PayBillCol As DataGridViewCheckBoxColumn
    Friend WithEvents CancelCol As DataGridViewCheckBoxColumn
    Friend WithEvents ReservedCol As DataGridViewCheckBoxColumn
    Friend WithEvents DeliveryCol As DataGridViewCheckBoxColumn
    Friend WithEvents CourierCostCol2 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A combo box cell's value must match an item in its column's item list or data source, or the
    ''' grid raises a DataError.
    ''' </summary>
    Friend WithEvents PayBillTypeIDCol As DataGridViewComboBoxColumn
    Friend WithEvents PayCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_NetID As DataGridViewTextBoxColumn
    Friend WithEvents TerminalIDCol As DataGridViewTextBoxColumn
    Friend WithEvents PANIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TrackingCodeCol As DataGridViewTextBoxColumn
    Friend WithEvents MobileCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_MelliCode As DataGridViewTextBoxColumn
    Friend WithEvents AgeCol As DataGridViewTextBoxColumn
    Friend WithEvents Col_Province As DataGridViewComboBoxColumn
    Friend WithEvents Col_OrderChannel As DataGridViewComboBoxColumn
    Friend WithEvents CompanyIDCol As DataGridViewComboBoxColumn

    ''' <summary>
    ''' Class-level Dim fields are Private, so only this form's code reaches this state.
    ''' </summary>
    Dim ExportProcess As Process
    ''' <summary>
    ''' Boolean fields such as this start False until code sets them.
    ''' </summary>
    Dim IsInReportForm As Boolean
    Dim ReportDB As DataTable
    Dim DataReportFromSearchAll As DataTable
    Dim IncomeReportDB As DataTable
    Dim CostReportDB As DataTable
    Dim ReportDBDocDate As String
    Dim ReportDBChangeding As Boolean
    Dim CurrentTotalReportID As Guid
    Dim ComboCurrencyColumnStyle As DataGridViewCellStyle
    Dim DoSort As Boolean
    ''' <summary>
    ''' These arrays are declared without a size, so they are Nothing until assigned.
    ''' </summary>
    Dim PreSortedColumn() As String
    Dim LastSortDirection() As ComponentModel.ListSortDirection
    Dim ComboValueMem As DataTable
    ''' <summary>
    ''' This starts at zero.
    ''' </summary>
    Dim ReportDBIndex As Integer
    Dim OrderReportChanged As Boolean
    Dim Report_DGV_Ending As Boolean
End Class
End Namespace
