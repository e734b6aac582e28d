Namespace RenreNo
    ' What the invoice tab's add button (MenuAccounting.InvoiceAdd.vb) and the store grids' double clicks
    ' (MenuAccounting.StockGridOpen.vb) call and no file holds, written from their callers.
    Partial Public Class MenuAccounting

        ''' <summary>The invoice being added: its type and number (the key of its tab).</summary>
        Private Structure NewFactureKey
            Public FactoreTypeID As Integer
            Public Payroll_Slip_No As Long
        End Structure
        Private Du As NewFactureKey

        ''' <summary>Whether the chosen invoice type is the one of that name.</summary>
        Private Function IsOldFacture(ByVal typeName As String) As Boolean
            Return CBFactoreType.Text = typeName
        End Function

        ''' <summary>The program's input dialog under the name the add button calls it by.</summary>
        Private NotInheritable Class MNUDLG
            Public Shared ReadOnly Property InputDlg As theInputBox
                Get
                    Return My.Forms.theInputBox
                End Get
            End Property
        End Class

        ''' <summary>The kinds of invoice the stock card opens, by what became of it (deleted, returned, its purchase or proforma).</summary>
        Private Enum FactureType
            After_Delete = 1
            Before_Delete
            After_AllowReturn
            Before_AllowReturn
            Add_After_Delete
            Add_Before_Delete
            Add_AfterAllowReturn
            Add_Before_AllowReturn
            Add_Before_Buy
            Add_Pre_Factor
            Add_Pre
            Add_Pre_Before_Buy
        End Enum

        ''' <summary>The invoice editor, opened from the stock card.</summary>
        Private ReadOnly Property NewFacture As SelectedFacture
            Get
                Return My.Forms.SelectedFacture
            End Get
        End Property
        ''' <summary>The editor's column widths, kept from one opening to the next.</summary>
        Private Widths() As Integer

        ''' <summary>The opened invoice's kind, payments, marketer, logistics, man-hours, buyer and bill.</summary>
        Private Structure OpenedFacture
            Public FactoreTypeID As Integer
            Public Payments As Payment()
            Public MarketerShare As Long
            Public MarketerCode, LogesticCode, ManHour, BuyerCode, PayBill As Object
        End Structure
        Private FactureAccount As OpenedFacture

        ''' <summary>The editor's goods columns: count, price and discount percent.</summary>
        Private ReadOnly Property BillDocItemCount As DataGridViewColumn
            Get
                Return NewFacture.NumberCol
            End Get
        End Property
        Private ReadOnly Property BillDocFee As DataGridViewColumn
            Get
                Return NewFacture.PriceCol
            End Get
        End Property
        Private ReadOnly Property BillDocItemOff As DataGridViewColumn
            Get
                Return NewFacture.DiscountPerCol
            End Get
        End Property

        ''' <summary>The invoice's row as the list shows it (FactureRows).</summary>
        Private Function GetNewFacture(ByVal factureID As Guid, ByVal n1 As Integer, ByVal n2 As Integer, ByVal n3 As Integer, ByVal n4 As Integer, ByVal kind As FactureType, ByVal creatorID As Integer, ByVal aggregate As Boolean) As DataTable
            Return A.ExecuteQuery("SELECT * FROM FactureRows WHERE FactureID = @ID", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@ID", factureID)})
        End Function

        ''' <summary>The invoice's goods rows (FactureItems; they keep no discount of their own).</summary>
        Private Function ConvertAllDate(ByVal facture As DataRow) As List(Of DataRow)
            Dim table As DataTable = A.ExecuteQuery("SELECT *, 0 AS DiscountPer FROM FactureItems WHERE FactureID = @ID ORDER BY Radif", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@ID", facture("FactureID"))})
            Return If(table Is Nothing, New List(Of DataRow), table.Rows.Cast(Of DataRow).ToList())
        End Function

        Private Function FilterMoney(ByVal rows As DataRow()) As DataTable
            Return If(rows.Length = 0, New DataTable, rows.CopyToDataTable())
        End Function
    End Class
End Namespace
