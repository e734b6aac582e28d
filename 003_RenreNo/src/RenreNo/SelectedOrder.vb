' Declares the data-grid columns and the per-instance state of an order form; the form's logic
' lives in other parts of this partial class, which share these fields. The columns are Friend
' WithEvents, so any code in the assembly can reach them and Handles clauses can bind to their
' events. The Dim fields are private to the class but visible across all of its parts.
Imports System.ServiceModel
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SelectedOrder
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents Col_Param11 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param12 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param13 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Param14 As DataGridViewTextBoxColumn
    Friend WithEvents Col_Des As DataGridViewTextBoxColumn
    Friend WithEvents Col_SupportDes As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Check box columns hold a true/false value for each row rather than free text.
    ''' </summary>
    Friend WithEvents PayBillCol As DataGridViewCheckBoxColumn
    Friend WithEvents CancelCol As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Official As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Ready As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Deliver As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Param20 As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Param21 As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Param22 As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Param23 As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Param24 As DataGridViewCheckBoxColumn
    Friend WithEvents Col_Param25 As DataGridViewCheckBoxColumn
    ''' <summary>
    ''' A combo box column accepts only cell values found among its items; any other value makes the
    ''' grid raise its DataError event.
    ''' </summary>
    Friend WithEvents Col_SaloonID As DataGridViewComboBoxColumn
    Friend WithEvents Col_Address As DataGridViewTextBoxColumn
    Friend WithEvents GoodIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents Radif As DataGridViewTextBoxColumn
    Friend WithEvents TopicCol_ As DataGridViewTextBoxColumn
    Friend WithEvents StuffIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents KindIDCol_ As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Image columns show a picture and are not edited by typing; a column raises no click events
    ''' itself, so clicks reach code through the owning grid's cell events.
    ''' </summary>
    Friend WithEvents DelCol As DataGridViewImageColumn
    Friend WithEvents IncreaseCol As DataGridViewImageColumn
    Friend WithEvents DecreaseCol As DataGridViewImageColumn
    Friend WithEvents PriceCol_ As DataGridViewTextBoxColumn
    Friend WithEvents NumberCol_ As DataGridViewTextBoxColumn
    Friend WithEvents TotalPrice As DataGridViewTextBoxColumn
    Friend WithEvents UnitIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents PackingIDCol_ As DataGridViewTextBoxColumn
    Friend WithEvents BespokenIDsCol_ As DataGridViewTextBoxColumn
    Friend WithEvents ScoopIDsCol As DataGridViewTextBoxColumn
    Friend WithEvents PackingDiscountCol_ As DataGridViewTextBoxColumn
    Friend WithEvents DiscountPerCol_ As DataGridViewTextBoxColumn
    Friend WithEvents TaxCol_ As DataGridViewTextBoxColumn
    Friend WithEvents Col_StoreID As DataGridViewComboBoxColumn
    Friend WithEvents Col_Description As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Public fields can be assigned by whatever code creates the form, unlike the Dim fields
    ''' below, which only this class can touch.
    ''' </summary>
    Public OrderType As Integer
    Public OrderID As Guid
    Dim MainForm As Form
    Dim MainDGV As DataGridView
    Dim FatherDGV As DataGridView
    ''' <summary>
    ''' Holds Nothing until some code assigns a list.
    ''' </summary>
    Dim AdviseCostomerArray As List(Of C64AdviseCostomer)
    Public theFacture_Type As Facture_Type
    ''' <summary>
    ''' Starts as False, as every Boolean field does, until code sets it.
    ''' </summary>
    Dim IsInitializing As Boolean
End Class
End Namespace
