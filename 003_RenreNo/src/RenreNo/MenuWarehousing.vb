' Declares the grid columns and combo box of a Windows Forms form, plus private state for it: data
' tables, boolean flags, saved grid column visibility and widths, points, GUIDs and query and
' filter strings. It also wraps the Win32 SetActiveWindow call so callers can pass and receive
' window handles as Long values. Nothing here sets any of these fields, so every reference-typed
' field stays Nothing until other code assigns it.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Threading
Imports System.IO.Ports
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.Common

Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, any handler declared with a Handles clause on one of
    ''' them is attached when the field is assigned. Friend lets other code in the same assembly
    ''' reach them.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExpDatesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitIDsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' In a combo box column, each cell's value has to match one of the column's items, or the grid
    ''' raises its DataError event.
    ''' </summary>
    Friend WithEvents CustomerNameCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PayBillTypeIDCol_ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PayBillCol_ As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DocCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents BuyerCodeCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MarketerCodeCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostCenterCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MarketerShareCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LedgerIDCol_ As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Clicking a cell in a button column raises the grid's CellContentClick event, not an event on
    ''' the column, so click logic belongs in a grid handler.
    ''' </summary>
    Friend WithEvents EditCol_ As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewButtonColumn2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ConvertCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DocRegCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents CostCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OverHeadCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WagesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecordTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeliveryDateCol_Facture As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_DeliveryDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_EstablishmentDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_EstablishmentDatePredection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Status_Facture As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Col_Reserved As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Address As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Param1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Param2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_SupportDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_SupportStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_POS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_PSP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_InvoiceNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StoreIDCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StoreTypeIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ActiveCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents RepairCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_Inventory As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents UserIDsCol3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents toUserIDsCol3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Col_LayoutIndex As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is the only plain control declared here. Being WithEvents, it can take Handles-clause
    ''' handlers like the columns above.
    ''' </summary>
    Friend WithEvents CBStuffID_AddPage As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' A class-level Dim is Private. Each DataTable field is Nothing until assigned, so reading
    ''' rows before that throws NullReferenceException.
    ''' </summary>
    Dim SearchDGVPrimitve As DataTable
    Dim SearchDGVPrimitveName As DataTable
    ''' <summary>
    ''' Boolean fields start as False until code sets them.
    ''' </summary>
    Dim bl_StopSelect As Boolean
    Dim bl_StopSelect_Facture As Boolean
    Dim bl_StopSelect_FactureDetail_ As Boolean
    Dim bl_StopSelect_FactureDetail As Boolean
    Dim bl_StopSelect_SN As Boolean
    Public AmountAccess As Boolean
    Dim dt_Inventory As DataTable
    Dim dt_Ingredients As DataTable
    Dim dt_Ingredients_State As DataTable
    Dim dt_Store As DataTable
    Dim dt_Inventory_ As DataTable
    ''' <summary>
    ''' These arrays are Nothing until allocated. If they hold one entry per grid column, their
    ''' lengths must match the grid's column count before they are indexed.
    ''' </summary>
    Dim bl_ColumnsVisible As Boolean()
    Dim int_ColumnsWidth As Integer()
    ''' <summary>
    ''' Point is a structure, so these fields start at (0, 0) rather than Nothing.
    ''' </summary>
    Dim pt_Start As Point
    Dim pt_End As Point
    Dim DataGVPrimitive As DataTable

    Dim Bl_StoppSelect As Boolean
    Dim bl_Loaded As Boolean
    ''' <summary>
    ''' Guid is a value type, so assigning one of these fields to another copies the value, and
    ''' equality checks compare values.
    ''' </summary>
    Dim gu_Current As Guid
    Dim gu_Current_ As Guid
    Dim bl_Changed As Boolean
    Dim gu_Selected As Guid

    ''' <summary>
    ''' Declared without WithEvents, so any event handling on this combo box must be wired up with
    ''' AddHandler and removed with RemoveHandler.
    ''' </summary>
    Dim CB_Editing As ComboBox
    Dim bl_Editing As Boolean
    ''' <summary>
    ''' These strings are Nothing until assigned.
    ''' </summary>
    Dim str_Query As String
    Dim str_Query_ As String
    Dim str_Filter As String

    ''' <summary>
    ''' Win32 SetActiveWindow activates the given top-level window only if it is attached to the
    ''' calling thread's message queue, and returns the handle of the window that was active before,
    ''' or zero on failure. In VB.NET, Long is 64 bits, so the handle argument and the result are
    ''' converted to and from a pointer-sized handle for the native call.
    ''' </summary>
    Public Shared Function SetActiveWindow(ByVal hwnd As Long) As Long
        ' On a 32-bit process, New IntPtr throws OverflowException if the Long is outside the
        ' Int32 range. ToInt64 widens the returned handle back to Long.
        Return SetActiveWindowNative(New IntPtr(hwnd)).ToInt64()
    End Function

    ''' <summary>
    ''' The Alias binds this private name to the user32 export SetActiveWindow. IntPtr parameters
    ''' are marshalled at pointer size, which suits both 32-bit and 64-bit processes.
    ''' </summary>
    Private Declare Function SetActiveWindowNative Lib "user32" Alias "SetActiveWindow" (ByVal hwnd As IntPtr) As IntPtr

End Class

End Namespace
