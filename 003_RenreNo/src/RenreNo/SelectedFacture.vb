' Declares part of a Windows Forms form class: the grid column controls and the public and private
' state fields that the form's code shares. The fields are declared but not initialized here, so
' reference-typed fields start as Nothing and value-typed flags start as False or zero.
Imports System.ComponentModel
Imports RenreNo.RepairOrderCS
Imports LanviRa.DocPrints
Imports SergeUtils.EasyCompressor
Imports ThoughtWorks.QRCode.Codec
Imports System.Data.SqlClient
Imports RenreNo.TaxCollectData.Library
Imports RenreNo.TaxCollectData.Library.Models
Imports Newtonsoft.Json
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the columns WithEvents lets event handlers elsewhere in the class bind to them
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents TopicColStuff As DataGridViewTextBoxColumn
    Friend WithEvents Topic2ColStuff As DataGridViewTextBoxColumn
    Friend WithEvents BarcodeCol As DataGridViewTextBoxColumn
    Friend WithEvents StoreIDsCol As DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents SelectCol As DataGridViewButtonColumn
    Friend WithEvents RadifCol1 As DataGridViewTextBoxColumn
    Friend WithEvents Col_TypeID As DataGridViewTextBoxColumn

    Public Parent_Tab As TabPage
    ''' <summary>
    ''' Dim at class level makes these fields private, and one As clause after a comma list gives
    ''' every listed name the same type, so both fields are Boolean.
    ''' </summary>
    Dim _IsSpecial, _NetIsInUse As Boolean
    Dim InsTa As DataTable
    Public ro As DataRow
    Dim IsPrimaryFacture As Boolean
    ''' <summary>
    ''' All four fields are ULong, so none of them can hold a negative value.
    ''' </summary>
    Dim Consideration1, Consideration2, Limit, ToplimitFlag1 As ULong
    Public CustomerCode As Integer
    Public Widths() As Integer
    Public FactoreTypeID As Integer
    Dim _InComing As Boolean
    Public Convert_Facture As Boolean
    Public Convert_Detail As Boolean
    Public FactureDate As Integer
    Public FactureTime As Integer
    ''' <summary>
    ''' Arrays declared without a size, like Widths and this one, stay Nothing until a whole array
    ''' is assigned.
    ''' </summary>
    Public BespokenPrices() As Integer
    Dim CancelCopyoriginalTotalPrice As Boolean
    Public _Parent As String
    Dim BuildTransaction_State As BuildTransactionStates
    Public DGV_SelectedStuffs_Change As Boolean
    Public DGV_Des_Changed As Boolean
    Public TotalAmountChanged As Boolean
    Public DGV_Changed As Boolean
    Public SaloonID As Integer
    Dim PriceChanged As Boolean
    Public AmountAccess As Boolean
    ''' <summary>
    ''' The list is Nothing until an instance is created, so adding items first would throw.
    ''' </summary>
    Public Row_List_ID As List(Of String)
    Public AggregateInvoice As Boolean
    Public InvoiceID As Guid
    Dim PickUp_Datas As BuildTransactionStates
    Dim Payments As List(Of Payment)
    Dim CLB_Included_CheckedChanging, CLB_Included_Checking, CLB_Included_Checked As Boolean
    Dim Consideration As ULong
    Public PrintOfficialDate As Integer
    Dim IconCombo As ComboBox
    Dim FormFlag1, FormFlag2, FormFlag3 As Boolean
    Dim PopupWindow As Popup
End Class
End Namespace
