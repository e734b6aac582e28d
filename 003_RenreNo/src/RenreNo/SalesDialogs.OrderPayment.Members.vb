Imports System.Data.SqlClient

' Members that the order view (SelectedOrder), the payment rows' editor (ChangePayment) and the
' split payment (ComplexPayBill) call on themselves and their files leave out.
Namespace RenreNo
    Partial Public Class SelectedOrder
        ''' <summary>The line-item row just clicked loads its goods, as the load's first row does.</summary>
        Private Sub DGVOrderArchive_CellValueChanged(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs)
            DGVOrderArchive_CellClick(sender, e)
        End Sub

        ''' <summary>The goods of an order row (the modules' Reports.PrintBarcode).</summary>
        Private Function GetOrderItems(ByVal gridName As String, ByVal row As DataGridViewRow, ByVal grid As DataGridView, ByVal statusText As TextBox, ByVal totalText As TextBox, ByVal discountText As TextBox, ByVal orderText As TextBox, ByVal taxText As TextBox, Optional ByVal extra As Boolean = False) As DataTable
            Return A.Reports.PrintBarcode(gridName, row, grid, statusText, totalText, discountText, orderText, taxText)
        End Function

        ''' <summary>A good of an invoice row.</summary>
        Public Class GoodFactureItem
            Public GoodID As Integer
            Public Topic As String
            Public Number, CustomerPrice As Decimal
        End Class

        ''' <summary>
        ''' The goods an invoice row carries in its Goods column, as "id:topic:number:price" entries
        ''' separated by '`'; Nothing when the row has none.
        ''' </summary>
        Private Function ConvertToGoodFactureItem(ByVal row As DataRow, ByVal waste As Boolean) As List(Of GoodFactureItem)
            If Not row.Table.Columns.Contains("Goods") OrElse row("Goods") Is DBNull.Value Then Return Nothing
            Dim items As New List(Of GoodFactureItem)
            For Each entry As String In CStr(row("Goods")).Split("`"c).Where(Function(x) x <> "")
                Dim f() As String = entry.Split(":"c)
                items.Add(New GoodFactureItem With {.GoodID = CInt(f(0)), .Topic = f(1), .Number = CDec(f(2)), .CustomerPrice = CDec(f(3))})
            Next
            Return items
        End Function

        ''' <summary>The goods as the goods grid's table.</summary>
        Private Function ConvertToGoodFactureItemToDatatable(ByVal items As GoodFactureItem(), ByVal withTotal As Boolean) As DataTable
            Dim table As New DataTable
            table.Columns.Add("GoodID", GetType(Integer))
            table.Columns.Add("Topic")
            table.Columns.Add("Number", GetType(Decimal))
            table.Columns.Add("CustomerPrice", GetType(Decimal))
            For Each item As GoodFactureItem In items
                table.Rows.Add(item.GoodID, item.Topic, item.Number, item.CustomerPrice)
            Next
            Return table
        End Function

        ''' <summary>A bespoke option of an order line.</summary>
        Public Class Bespoken_Obj
            Public BespokenID As Integer
            Public Title As String
        End Class
        Private Bespokens As Bespoken_Obj() = {}
        Private LastBespoken As New List(Of Bespoken_Obj)
        Private SearchSpecialOrder As Boolean

        ''' <summary>A courier company of the order's courier.</summary>
        Public Class clsTae
            Public courier_cs, courier_Name, courier_mob, entity_full_name As String
        End Class
        Private Data_Full As clsTae() = {}

        ''' <summary>A pay type's name.</summary>
        Private Function PayNamex(ByVal payType As Object) As String
            Return [Enum].GetName(GetType(PayBillType), CInt(payType))
        End Function
    End Class

    Partial Public Class ChangePayment
        ''' <summary>An account a payment row may go to.</summary>
        Public Class Account_Array
            Public ID, AccountGroupID As Integer
            Public Name As String
            Public IsOther As Boolean
        End Class
        Private Income_Account As Account_Array() = {}
        Private Outcome_Account As Account_Array() = {}

        ''' <summary>
        ''' Writes the grid's payment rows back to the invoice's payment table (PayBill for a
        ''' purchase, FactureSell_PayBill for a sale): the table's added, changed and deleted rows.
        ''' </summary>
        Private Function Submit_Change_Payment(ByVal rows As DataTable, ByVal doneText As String, ByVal changed As Boolean, ByVal title As String) As Boolean
            Dim tableName As String = If(Order_Purchase, "PayBill", "FactureSell_PayBill")
            Try
                Using connection As New SqlConnection(A.DataAccess.ConnectionString)
                    Using adapter As New SqlDataAdapter("SELECT * FROM " & tableName & " WHERE FactureID = @FactureID", connection)
                        adapter.SelectCommand.Parameters.AddWithValue("@FactureID", FactureID)
                        Using builder As New SqlCommandBuilder(adapter)
                            adapter.Update(rows)
                        End Using
                    End Using
                End Using
                Return True
            Catch ex As Exception
                CurrentLogger.LogException(ex, True)
                Return False
            End Try
        End Function
    End Class

    Partial Public Class ComplexPayBill
        ''' <summary>Amounts are entered in the money unit they are stored in.</summary>
        Private ReadOnly Currency As Integer = 1
    End Class
End Namespace

' The cashier's session, the customer the split payment is for, the card terminals and the banks
' that the split payment reads in CalraRel (no file of the project holds them).
Namespace CalraRel
    Public NotInheritable Class User
        Public Shared ID As Integer
        Public Shared Payment As Global.RenreNo.Payment()
        Public Shared CurrentBooking As Long
        Public Shared CheckBank As Integer
        Public Shared FirstPOSID As Short
    End Class

    Public NotInheritable Class Customer
        Public Shared theCustomerCode As Integer
        Public Shared theCustomerCodeMeli As String = ""
        Public Shared theCustomerTitle As String = ""
        Public Shared theCustomerTel As String = ""
    End Class

    ''' <summary>A card terminal or account of the shop.</summary>
    Public Class POSDevice
        Public ID As Integer
        Public POSName As String
        Public IsImport As Integer
        Public IsCheque As Boolean
    End Class

    Public Module Devices
        Public POSList As POSDevice() = {}
        ''' <summary>The banks a cheque may be drawn on (ID, Name).</summary>
        Public ReadOnly Banks As DataTable = BanksTable()

        Private Function BanksTable() As DataTable
            Dim table As New DataTable("Banks")
            table.Columns.Add("ID", GetType(Integer))
            table.Columns.Add("Name")
            Return table
        End Function
    End Module
End Namespace
