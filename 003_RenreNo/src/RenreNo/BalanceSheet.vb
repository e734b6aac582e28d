' Windows Forms window part holding one label and private state fields: flags, a combo-box
' reference, a mode number, three query strings, and sort and column-layout arrays, plus a public
' tab-page reference.
Imports SergeUtils.MySharedFunctions
Imports System.Data.SqlClient

Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to this label through Handles clauses.
    ''' </summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label

    Private IsLoading As Boolean
    Private IsFilling As Boolean
    Private ActiveCombo As ComboBox

    ''' <summary>
    ''' Dim at class level makes these fields private, the same as the Private fields above.
    ''' </summary>
    Dim IsSearching As Boolean
    Dim IsRefreshing As Boolean

    Dim ReportMode As Int16

    Dim SelectQuery As String
    Dim WhereQuery As String
    Dim OrderQuery As String

    Dim IsSorted As Boolean
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until ReDim or assignment, so indexing them
    ''' earlier throws.
    ''' </summary>
    Dim SortColumnNames() As String
    Dim SortColumnNames2() As String
    Dim SortDirections() As System.ComponentModel.ListSortDirection
    Dim SortDirections2() As System.ComponentModel.ListSortDirection
    Dim SortCount As Int32
    Dim ColumnIndexes() As Int32

    Dim ColumnIndexes2() As Int32

    Dim ColumnWidths() As Int32
    Dim ColumnWidths2() As Int32


    Dim ColumnOrders() As Int32

    Dim ColumnOrders2() As Int32

    Dim ColumnOrders3() As Int32

    Dim ColumnVisible() As Boolean

    Dim ColumnVisible2() As Boolean

    Dim ColumnVisible3() As Boolean

    Dim ColumnReadOnly() As Boolean

    Dim ColumnReadOnly2() As Boolean

    Dim ColumnReadOnly3() As Boolean

    ''' <summary>
    ''' Public, so code outside the form can set it; it stays Nothing until then.
    ''' </summary>
    Public Parent_Tab As TabPage
End Class
End Namespace
