' Declares the state of the accounting menu form, a designer-generated partial Windows Forms
' class. The declarations include DataGridView columns of text, combo box, check box and button
' kinds, DataTables exposed as public fields, and private flags, selection indices, sort arrays,
' deletion lists and year bounds. Public fields can be read and replaced by other classes, while
' class-level Dim fields are private to the form. Every field starts at its type default (Nothing,
' 0 or False) until code in the class assigns it.
Imports EngTools
Imports LanviRa
Imports System.ServiceModel
Imports RenreNo.SystemServices
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks
Imports OnBarcode.Barcode
Imports System.Drawing.Printing

Namespace RenreNo
    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class MenuAccounting
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Designer container for components created with the form, so they can be disposed along
        ''' with it.
        ''' </summary>
        Private components As System.ComponentModel.IContainer
        ''' <summary>
        ''' Each column is Friend WithEvents, so handlers in the class can attach through Handles
        ''' clauses and code in the same assembly can reach it. Assigning a new instance to the
        ''' field moves those handlers to the new column.
        ''' </summary>
        Friend WithEvents Col_ReceivedDate_Treasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_ReceiptURL_Treasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents RegDateColTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_FactureDate_Treasury As System.Windows.Forms.DataGridViewTextBoxColumn
        ''' <summary>
        ''' A combo box column maps each cell value to a display item from its data source. A cell
        ''' value with no matching item makes the grid raise DataError.
        ''' </summary>
        Friend WithEvents Col_TreasuryTypeID As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents CustomerIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents TreasuryIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_TreasuryID_ As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents PayBillIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents AccountIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents AccountIDCol_ As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents BankIDColTraesury As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents TrackingCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents DueDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents AmountColTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents TreasuryStatusIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents LedgerIDColTreasury As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents LedgerID_ColTreasury As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents Col_RecorderID_ As System.Windows.Forms.DataGridViewComboBoxColumn
        ''' <summary>
        ''' Check box columns hold Boolean cell values, or an indeterminate state if the column is
        ''' three-state.
        ''' </summary>
        Friend WithEvents CreditDebitCol As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents DescriptionColTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents DocFactureColTreasury As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents DocColTreasury As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents DocColTreasurySecond As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents RecorderIDColTreasury As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents Col_ApplicantID As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents Col_DetailAccountID_Treasury As System.Windows.Forms.DataGridViewComboBoxColumn
        Friend WithEvents Col_DepositWithdrawal As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents Col_Prereceived As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents Col_Fund As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents FactureIDColTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents InvoiceIDColTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents FactureNumberColTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_InvoiceNumberTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_InvoiceDateTreasury As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_OfficialInvoiceNumber As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_OfficialInvoiceNumberPrim As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Col_MarketerCode_Threasury As System.Windows.Forms.DataGridViewTextBoxColumn
        ''' <summary>
        ''' Clicking a button column raises CellContentClick and leaves the cell value unchanged, so
        ''' handlers tell the buttons apart by column index.
        ''' </summary>
        Friend WithEvents DocRegColTreasury As System.Windows.Forms.DataGridViewButtonColumn
        Friend WithEvents DocRegColTreasurySecond As System.Windows.Forms.DataGridViewButtonColumn
        Friend WithEvents DelColTreasury As System.Windows.Forms.DataGridViewButtonColumn
        Friend WithEvents PrintColTreasury As System.Windows.Forms.DataGridViewButtonColumn
        Friend WithEvents Col_Transform As System.Windows.Forms.DataGridViewButtonColumn

        ''' <summary>
        ''' A public Integer rather than a Date, so it is 0 until assigned.
        ''' </summary>
        Public SelectedDate As Integer

        ''' <summary>
        ''' Private flags start False.
        ''' </summary>
        Private AreYouSureCoding As Boolean
        Private AreYouSureDetailAccount As Boolean

        Private Coding_Allow_To_Modify As Boolean
        Private Detail_Account_Allow_To_Modify As Boolean

        ''' <summary>
        ''' Public DataTables are Nothing until created, and any class holding the form may swap
        ''' them out.
        ''' </summary>
        Public DT_Codding As DataTable
        Public DT_Accounting_Types As DataTable
        Public DT_Parent_Parent_ As DataTable
        Public DT_Parent_ As DataTable
        Public DT_Ledger_ As DataTable
        Public DT_Parent_Parent As DataTable
        Public DT_Parent As DataTable
        Public DT_Ledger As DataTable
        Public DT_DetailAccount As DataTable

        ''' <summary>
        ''' These indices default to 0, which is also the first valid row or column, so 0 alone
        ''' cannot mean that nothing is selected.
        ''' </summary>
        Dim CodingRowIndexSelectedCell As Integer
        Dim DetailAccountRowIndexSelectedCell As Integer
        ''' <summary>
        ''' Declared as Short, limiting it to -32768..32767, while the matching detail-account index
        ''' is Integer.
        ''' </summary>
        Dim CodingColIndexSelectedCell As Short
        Dim DetailAccountColIndexSelectedCell As Integer
        ''' <summary>
        ''' These arrays are Nothing until allocated, and reading Length or an element before then
        ''' throws NullReferenceException.
        ''' </summary>
        Dim KeyCodingArr As Integer()
        Dim KeyDetailAcountArr As Integer()

        ''' <summary>
        ''' Public Integer codes start at 0 and can be set from outside the form.
        ''' </summary>
        Public Cashes As Integer
        Public BankAccounts As Integer
        Public Companies As Integer
        Public Customers As Integer
        Public Staff As Integer
        Public CostCenter As Integer
        Public Stuffs As Integer
        Public Warehouses As Integer
        Public LID_Order As Integer
        Public LID_Purchase As Integer
        Public LID_R_Order As Integer
        Public LID_R_Purchase As Integer
        Public LID_Cost As Integer
        Public LID_SendRepaired As Integer
        Dim BalanceArr As Integer()

        ''' <summary>
        ''' A string array of column names is declared beside an array of ListSortDirection values
        ''' (Ascending or Descending). Both stay Nothing until assigned.
        ''' </summary>
        Dim ColumnNameAry As String()
        Dim SortOrderAry As System.ComponentModel.ListSortDirection()

        Dim ColumnNameStaff As String()
        Dim SortOrderStaff As System.ComponentModel.ListSortDirection()

        Dim Add_Mode As Boolean
        Dim DT_FactureBackup_1 As DataTable
        Dim DT_FactureBackup_2 As DataTable
        ''' <summary>
        ''' Deleted identifiers are held here as an Integer array, while the treasury counterpart
        ''' below is a single String.
        ''' </summary>
        Dim DeletedIDS As Integer()
        Public DT_TreasuryStatus As DataTable
        Public DT_Accounts As DataTable
        Dim TreasusyMenu As TreasuryTpe

        ''' <summary>
        ''' Public account codes and a document number maximum, each 0 until assigned.
        ''' </summary>
        Public Doc_No_Max As Integer
        Public OpeningAccountCode As Integer
        Public ClosingAccountCode As Integer
        Public Cost_BenefitAccountCode As Integer
        Dim DeleteOpeningClosingAccount As Boolean
        Dim DeleteCost_Benefit As Boolean

        Dim DocStatusChange As Boolean

        Public Coding_Changed As Boolean
        Dim ColumnsVisible As Boolean()
        ''' <summary>
        ''' A DataView sorts and filters a table's rows through Sort and RowFilter without altering
        ''' the table itself.
        ''' </summary>
        Dim DT_CodingView As DataView
        Public DT_FactureTypes As DataTable
        Dim SuccessfulResponse As Boolean
        Dim Balance_RowIndex As Boolean
        Dim CostBenefit_RowIndex As Boolean

        ''' <summary>
        ''' The year bounds are Short, so their range ends at 32767, while the year-month bounds are
        ''' Integer.
        ''' </summary>
        Dim Initial_Year As Short
        Dim Final_Year As Short
        Public Initial_YearMonth As Integer
        Public Final_YearMonth As Integer
        Dim Filter_By_Coding As Boolean
        Dim Filter_By_Time As Boolean

        Dim Add_Mode_Treasury As Boolean
        Dim DT_Treasury_Backup As DataTable

        Dim LoadBalance As Boolean
        Dim LoadCostBenefit As Boolean
        ''' <summary>
        ''' Stored as one String, unlike the Integer array used for the other deletions.
        ''' </summary>
        Dim TreasuryDeletedIDs As String
        ''' <summary>
        ''' These lists are Nothing until created with New, so calling Add before then throws.
        ''' </summary>
        Dim TopicsArr As List(Of String)
        Dim ColumnsArr As List(Of DataGridViewRow)

        ''' <summary>
        ''' Public reference to a Button, Nothing until assigned.
        ''' </summary>
        Public Last_Butt As Button
        Public Balance_Count As Integer
        Public CostBenefit_Cont As Integer
        Dim LoadCost As Boolean

        ''' <summary>
        ''' Path strings start as Nothing. String.IsNullOrEmpty treats that the same as an empty
        ''' path.
        ''' </summary>
        Dim PhotoNamePath As String
        Dim SignNamePath As String
        Dim SignManagerNamePath As String


        ''' <summary>
        ''' A single ComboBox reference shared across the class, Nothing until assigned, with a
        ''' companion flag that starts False.
        ''' </summary>
        Dim Cmb As ComboBox
        Dim Allow_To_Change As Boolean


    End Class
End Namespace
