' Declares part of a designer-marked Windows Forms form: ten grid text-box columns and two
' controls declared WithEvents, plus form-level state for data tables, search text, selected
' indexes, colors, a tooltip, a process and a thread.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ServiceModel.MsmqIntegration
Imports System.Data.SqlClient
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods in this class bind to these columns' events with Handles clauses.
    ''' </summary>
    Friend WithEvents PriceCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumberCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalPrice As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitIDCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PackingIDCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BespokenIDsCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ScoopIDsCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PackingDiscountCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxCol_ As Global.System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Txt_GoodTopic As TextBox
    Friend WithEvents Lb_Search As Label

    ''' <summary>
    ''' A Dim field at class level is Private, like the Private fields below.
    ''' </summary>
    Dim ClickPrc As Process
    Dim DTAllRecentCustomerReceipts As DataTable
    ''' <summary>
    ''' Starts as False until code sets it.
    ''' </summary>
    Private AllDataIsLoaded As Boolean
    Private ResturantCategoryList As List(Of TreatyBO.FactorCategoryBO)
    Dim ButtonColors As Color()
    Public DTGood As DataTable
    ''' <summary>
    ''' Integer index fields start at 0, which is also the first row index.
    ''' </summary>
    Dim SelectedGoods_Index As Integer
    Dim DGVPayBillOrders_Index As Integer
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string.
    ''' </summary>
    Private SearchString As String
    Private PreviousSearchString As String
    Dim ChangeByContext_Index As Integer
    Dim LastPressedButton As Button
    Private MainToolTip As ToolTip
    ''' <summary>
    ''' Stays Nothing until a thread is assigned.
    ''' </summary>
    Dim LoadThread As System.Threading.Thread
    Public Last_SaloonID As Integer
    Dim TableColors As Color()
    Private SelectedTableText As String

End Class
End Namespace
