Imports System.Data.SqlClient

Namespace RenreNo
    ' What the warehousing screen's receipt button (MenuWarehousing.AddLine.vb), its receiving and stock grids'
    ' clicks (.ReceivingGridClicks.vb) and its invoice and store grids' clicks (.InvoiceGridClicks.vb) call and don't hold, written from
    ' those callers.
    Partial Public Class MenuWarehousing
        ''' <summary>Goods (not ingredients) are received, moved or listed: the kind RBGood/RBIngredient chose.</summary>
        Private ReadOnly Property IsStoreWarehouse As Boolean
            Get
                Return GoodWarehouse
            End Get
        End Property
        Private ReadOnly Property IsGood As Boolean
            Get
                Return GoodWarehouse
            End Get
        End Property
        ''' <summary>The goods' and the ingredients' stores, as a receipt checks their first count; all stores, as a return finds its own by name.</summary>
        Private ReadOnly Property StoresTbl As DataTable
            Get
                Return dtGoodStore
            End Get
        End Property
        Private ReadOnly Property GoodsInitDateTbl As DataTable
            Get
                Return dtIngredientStore
            End Get
        End Property
        Private ReadOnly Property StoresTable As DataTable
            Get
                Return dtStore
            End Get
        End Property

        ''' <summary>The receipt a return gives back (the receiving grid's return cell sets it as ReturnRecieveID); cleared after each line.</summary>
        Private GoodReceiptID As Guid
        Private Property ReturnRecieveID As Guid
            Get
                Return GoodReceiptID
            End Get
            Set(value As Guid)
                GoodReceiptID = value
            End Set
        End Property
        ''' <summary>The last line saved, and whether the last receipt was saved.</summary>
        Private d_GoodReceiptID As Guid
        Private Is_center_Saved As Boolean
        ''' <summary>A receipt's day (Persian yyyyMMdd) and time (HHmm) unless another day is typed: now.</summary>
        Private ReadOnly Property Initial_Date As Integer
            Get
                Return Functions.TimeNow
            End Get
        End Property
        Private ReadOnly Property Initial_View As Integer
            Get
                Return Functions.NowTime
            End Get
        End Property
        Private ReadOnly Property Msgbox_ERR As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private Function GetConfirmedData(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        ''' <summary>A hidden pattern of the program's texts.</summary>
        Private Function GetPattern(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function

        ''' <summary>Whether a receipt's day may be chosen (a right), and the store of the signed-in user's station.</summary>
        Private NotInheritable Class BusinessRules
            Public NotInheritable Class StationUser
                Public ReadOnly Property DistributionCenter As Integer
                    Get
                        Return CInt(Val(Sys.Get_Store))
                    End Get
                End Property
            End Class
            Public ReadOnly UserInfo As New StationUser
            Public Function IsChangeTarikh(ByVal right As String) As Boolean
                Return Rights.HasAccess(right)
            End Function
        End Class
        Private ReadOnly Business_MDL As New BusinessRules

        ''' <summary>The stock of a stuff (its number without the goods digit) in a store on a day, from its movements.</summary>
        Private Shared Function StockOf(ByVal stuffID As Integer, ByVal storeID As Integer, ByVal day As Integer) As Decimal
            Dim table As DataTable = GoodsData.Query("SELECT COALESCE(SUM(CASE USED WHEN 1 THEN -quan ELSE quan END), 0) FROM Quexry_Total_Inventory WHERE ProductID = @p0 AND StoreID = @p1 AND (moveDate IS NULL OR moveDate <= @p2)", True, True, True, 30UI, False, True,
                                                     {New SqlParameter("@p0", stuffID), New SqlParameter("@p1", storeID), New SqlParameter("@p2", day)})
            Return If(table Is Nothing, 0D, CDec(table.Rows(0)(0)))
        End Function
        ''' <summary>
        ''' Whether the store holds this much of the stuff (its number with the goods digit) on the day
        ''' (today when 0); when it doesn't, message is what it holds. fromStoreID is the store it leaves.
        ''' </summary>
        Private Function Reduce(ByVal stuffID As Integer, ByVal storeID As Integer, ByVal quantity As Decimal, ByRef message As String, ByRef fromStoreID As Long, ByVal day As Integer, ByVal time As Integer) As Boolean
            fromStoreID = storeID
            Dim held As Decimal = StockOf(stuffID \ 10, storeID, If(day = 0, Functions.TimeNow, day))
            If held >= quantity Then Return True
            message = held.ToString("#,##0.###")
            Return False
        End Function
        ''' <summary>Takes the quantity out of the store on the day (its movement out, when the store holds it); the movement's row, or Nothing.</summary>
        Private Function OutputOfCenter(ByVal stuffID As Integer, ByVal storeID As Integer, ByVal quantity As Decimal, ByVal emptyID As Guid, ByVal receiptID As Guid, ByVal day As Integer, ByVal time As Integer, ByVal checkStock As Boolean, ByRef message As String, ByVal extra As Object) As DataTable
            If checkStock AndAlso Not Reduce(stuffID, storeID, Math.Abs(quantity), message, 0, day, time) Then Return Nothing
            Return GoodsData.Query("INSERT INTO Quexry_Total_Inventory (ProductID, StoreID, USED, quan, moveDate) VALUES (@p0, @p1, 1, @p2, @p3); SELECT * FROM Quexry_Total_Inventory WHERE ID = SCOPE_IDENTITY()", True, True, True, 30UI, False, True,
                                   {New SqlParameter("@p0", stuffID \ 10), New SqlParameter("@p1", storeID), New SqlParameter("@p2", Math.Abs(quantity)), New SqlParameter("@p3", If(day = 0, Functions.TimeNow, day))})
        End Function

        ' The dialogs these grids open under other names: a partner's share of a receipt (SelectTeammate),
        ' the users of a store (SelectUsers) and the invoice editor (SelectedFacture).
        Private ReadOnly Property TeammatePrice As SelectTeammate
            Get
                Return My.Forms.SelectTeammate
            End Get
        End Property
        Private ReadOnly Property UserList As SelectUsers
            Get
                Return My.Forms.SelectUsers
            End Get
        End Property
        Private ReadOnly Property factureWin As SelectedFacture
            Get
                Return My.Forms.SelectedFacture
            End Get
        End Property
        ''' <summary>The invoice editor's column widths, kept from one opening to the next.</summary>
        Private Widths() As Integer

        ''' <summary>The invoice the list opens in the editor: its kind, payments, marketer, cost centre, buyer and ledger.</summary>
        Private NotInheritable Class PosInterface
            Public Key, MarketerCode, CostCenterKey, BuyerCode, LedgerID As Integer
            Public MarketerShare As Long
            Public Payment As Payment()
        End Class
        Private CurrentPosInterface As PosInterface

        ''' <summary>An invoice's rows (FactureItems), with the count and price under the names the tax total reads; the rows keep no tax of their own.</summary>
        Private Shared Function GetFactureStuffs(ByVal facture As DataRow) As List(Of DataRow)
            Dim table As DataTable = GoodsData.Query("SELECT *, Number AS CntSoldCol, Price AS StuffPriceCol, CAST(NULL AS int) AS TaxCol_ FROM FactureItems WHERE FactureID = @p0 ORDER BY Radif", True, True, True, 30UI, False, True,
                                                     {New SqlParameter("@p0", facture("FactureID"))})
            Return If(table Is Nothing, New List(Of DataRow), table.Rows.Cast(Of DataRow).ToList())
        End Function
        Private Shared Function ToDataTable(ByVal rows As DataRow()) As DataTable
            Return If(rows.Length = 0, New DataTable, rows.CopyToDataTable())
        End Function
        Private ReadOnly CntSoldCol As New DataGridViewTextBoxColumn With {.Name = "CntSoldCol"}
        Private ReadOnly StuffPriceCol As New DataGridViewTextBoxColumn With {.Name = "StuffPriceCol"}
        ''' <summary>The invoice list's payments column.</summary>
        Private ReadOnly Property Col_PaymentTxt As DataGridViewColumn
            Get
                Return PaymentsCol_
            End Get
        End Property

        ''' <summary>A good's customisation the editor offers as an account; this program keeps none.</summary>
        Private NotInheritable Class GetStuffCustomize_Result
            Public ExtraChoice As String
            Public CustomizeID As Integer
        End Class
        Private ReadOnly cstm_Stuffs As New List(Of GetStuffCustomize_Result)

        ''' <summary>The customers of this name (the text before " یا "), by code.</summary>
        Private Function GetListOfCustomerByName(ByVal text As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As DataTable
            Return GoodsData.Query("SELECT CustomerCode FROM Customer WHERE FullName = @p0", returnTable, openConnection, closeConnection, timeout, extraOption, showError,
                                   {New SqlParameter("@p0", Split(text, " یا ")(0).Trim())})
        End Function
        Private ReadOnly SearchCustomerCodeCol As New DataGridViewTextBoxColumn With {.Name = "CustomerCode"}

        ''' <summary>The invoices as the receiving grid's date cell opens them, and the queries its cells run.</summary>
        Private NotInheritable Class DBModule
            ''' <summary>The kinds the editor opens an invoice as.</summary>
            Public Enum FacrotTypes
                DetailSell
                PayedFactureSell
                ConvertPreFacture
                ConvertPay
                SellFacture
                SendDetailPay
                RefoundPreFacture
                SendFacture
                SendDetailInventoryAdd
                RefoundSend
                AllFactureSell
            End Enum
            ''' <summary>The kinds an invoice is registered as.</summary>
            Public Enum FactureKinds
                SellFacture
                PreFacture
                SendedFacture
            End Enum
            ''' <summary>Today (Persian yyyyMMdd) and the time (HHmm), as a note is stamped.</summary>
            Public Shared ReadOnly Property FromDate As Integer
                Get
                    Return Functions.TimeNow
                End Get
            End Property
            Public Shared ReadOnly Property ToDate As Integer
                Get
                    Return Functions.NowTime
                End Get
            End Property
            Public Shared Function ExecuteQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            ''' <summary>The invoice's row (Factures) the editor opens.</summary>
            Public Shared Function GetFacture(ByVal factureID As Object, ByVal a As Integer, ByVal b As Integer, ByVal c As Integer, ByVal d As Integer, ByVal kind As FacrotTypes, ByVal e As Integer) As DataTable
                Return GoodsData.Query("SELECT * FROM Factures WHERE FactureID = @p0", True, True, True, 30UI, False, True, {New SqlParameter("@p0", factureID)})
            End Function
        End Class

        ''' <summary>The invoice being opened, the detail accounts, the signed-in user and rights, as the receiving grid's cells read them.</summary>
        Private NotInheritable Class PublicModule
            Public Structure FactureState
                Public FactoreTypeID, AccountGroupID, ConsumerCode, Cxaid, ContractTyp, EstablishmentBranchID As Integer
                Public CPID As Long
                Public FactoreType As DBModule.FacrotTypes
                Public Payments As Payment()
            End Structure
            Public Structure AccountInfo
                Public ID, GroupID As Integer
                Public Code, Topic As String
            End Structure
            Public Shared CurrentFacture As FactureState
            Public Shared ReadOnly CurrentUser As New SignedInUser
            Public Shared Function HasAccess(ByVal right As String) As Boolean
                Return Rights.HasAccess(right)
            End Function
            ''' <summary>The detail accounts (DetailAccounts: the group is their kind).</summary>
            Public Shared ReadOnly Property Accounts As AccountInfo()
                Get
                    Dim table As DataTable = GoodsData.Query("SELECT ID, Type, Name FROM DetailAccounts")
                    If table Is Nothing Then Return Nothing
                    Return table.Rows.Cast(Of DataRow).Select(Function(r) New AccountInfo With {.ID = CInt(r("ID")), .GroupID = CInt(r("Type")), .Code = r("ID").ToString(), .Topic = r("Name").ToString()}).ToArray()
                End Get
            End Property
            Public Shared Function GetFactureDetails(ByVal facture As DataRow) As List(Of DataRow)
                Return GetFactureStuffs(facture)
            End Function
            Public Shared Function ToDataTable(ByVal rows As DataRow()) As DataTable
                Return MenuWarehousing.ToDataTable(rows)
            End Function
        End Class
    End Class
End Namespace

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            ''' <summary>A receipt's serials with their prices and total, as the receiving grid shows them (IngredientList).</summary>
            Public ReadOnly Property SNList As Global.RenreNo.IngredientList
                Get
                    Return IngredientList
                End Get
            End Property
        End Class
    End Module
End Namespace
