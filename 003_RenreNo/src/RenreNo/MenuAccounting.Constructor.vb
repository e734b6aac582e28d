' Holds the form's state fields plus its construction and disposal: the constructor builds the
' controls through InitializeComponent, and Dispose releases the components container before the
' base form disposes itself.
Option Strict Off
Option Explicit On

Namespace RenreNo
Partial Public Class MenuAccounting

    Inherits System.Windows.Forms.Form
#Region "Fields Deceleration"

    Private noSelection As Boolean = True
    ''' <summary>
    ''' VB array bounds are upper indexes, so each width array holds four entries, 0 to 3.
    ''' </summary>
    Private firstColumnWidths(3) As Integer
    Private secondColumnWidths(3) As Integer
    ''' <summary>
    ''' Upper bound 5 gives each sort array six entries.
    ''' </summary>
    Private firstSortColumns(5) As String
    Private firstSortDirections(5) As System.ComponentModel.ListSortDirection
    Private secondSortColumns(5) As String
    Private secondSortDirections(5) As System.ComponentModel.ListSortDirection
    Private selectedIndexes(1) As Integer
    Private treasuryType As TreasuryTpe = TreasuryTpe.Cheque
    Public theCellStyle As New System.Windows.Forms.DataGridViewCellStyle
    Private freeze As Boolean = False
    Private isLoading As Boolean = False
    Private isUpdating As Boolean = False
    Private isFiltering As Boolean = False
    ''' <summary>
    ''' Upper bound 7 gives eight flags, indexes 0 to 7.
    ''' </summary>
    Private tabLoaded(7) As Boolean
    Private isEditing As Boolean = False
    Private firstMonth As Short = 1
    Private lastMonth As Short = 12
    Private firstTime As Boolean = True
    Private dateHasChanged As Boolean = False
    Private selectedCodes As New System.Collections.Generic.List(Of String)
    Private selectedRows As New System.Collections.Generic.List(Of System.Windows.Forms.DataGridViewRow)
    Private filterComboBox As New System.Windows.Forms.ComboBox
    Private isSaving As Boolean = False

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' With disposing False, or with no container, the components are left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

End Namespace
