' Declares the designer-generated partial form class with private state fields for loading,
' resizing, dragging, tab buttons, search, sorting, filtering, saving and combo-box editing.
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private _process As Process
    Private _isLoading As Boolean
    Private _isResizing As Boolean
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until an array is assigned and must be checked
    ''' before indexing.
    ''' </summary>
    Private _points() As Point
    Private _isDragging As Boolean
    Private _dragCursorPoint As Point
    Private _dragFormPoint As Point
    Private _formSize As Size
    Private _bespokenTabIndex As Integer
    ''' <summary>
    ''' Like _points, this array is Nothing until assigned.
    ''' </summary>
    Private _tabButtons() As Button
    Private _searchText As String
    Private _isSorting As Boolean
    Private _sortColumn As DataGridViewColumn
    ''' <summary>
    ''' Starts at the enum's zero value, SortOrder.None, until set.
    ''' </summary>
    Private _sortOrder As SortOrder
    Private _sortColumnIndex As Integer
    Private _filterText As String
    Private _filterColumn As String
    Private _filterTable As DataTable
    Private _isSaving As Boolean
    Private _editingComboBox As ComboBox
    Private _isEditing As Boolean
End Class
End Namespace
