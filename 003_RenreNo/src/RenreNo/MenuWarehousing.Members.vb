Imports System.Data.SqlClient

' Members that MenuWarehousing's files call on the form and leave out, written from their callers: its
' queries and the names it calls them by, the store and stock lists, the dates, the signed-in user and
' rights, the error log, and the handlers its calls name.
Namespace RenreNo
    Partial Public Class MenuWarehousing
        ' The program's one query under the names the screen calls it by.
        Private Function LoadDatatable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function ConnectToSqlAndFillDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function GetQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError, {New SqlParameter("@moveDate", TodayNumber)})
        End Function
        Private Function LoadFromDB(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function LoadingTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function ExecuteQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        ''' <summary>Writes a grid's changes back to the table its rows were read from.</summary>
        Private Function SaveDataTable(ByVal table As DataTable, ByVal listQuery As String, ByVal useBulkCopy As Boolean, ByVal destination As String) As Boolean
            Return GoodsData.Save(table, "")
        End Function

        ''' <summary>The query's failure, as the report searches show it.</summary>
        Private ReadOnly Property QueryErrorMessage As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private ReadOnly Property QueryErrorStyle As MsgBoxStyle
            Get
                Return GoodsData.ErrorStyle
            End Get
        End Property
        Private ReadOnly Property QueryErrorTitle As String
            Get
                Return GoodsData.ErrorTitle
            End Get
        End Property

        ''' <summary>The report searches' query (Tables.c_ExecuteTotalQueryGroup).</summary>
        Private NotInheritable Class ReportQueries
            Public Function c_ExecuteTotalQueryGroup(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As DataTable
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        Private ReadOnly Tables As New ReportQueries

        ''' <summary>The saves and checks of the receipts, requests and shelves (DataModule).</summary>
        Private NotInheritable Class WarehouseData
            ''' <summary>The last failure's message (empty when the last step worked), its style and title.</summary>
            Public MessageBox As String = ""
            Public ReadOnly Property MessageStyle As MsgBoxStyle
                Get
                    Return GoodsData.ErrorStyle
                End Get
            End Property
            Public ReadOnly Property MessageTitle As String
                Get
                    Return GoodsData.ErrorTitle
                End Get
            End Property
            ''' <summary>Writes a grid's changes back where they were read from; the text is the message when there is nothing to save.</summary>
            Public Function UpdateDataTable(ByVal table As DataTable, ByVal nothingToSave As String, ByVal useBulkCopy As Boolean, ByVal destination As String) As Boolean
                If table Is Nothing OrElse table.GetChanges() Is Nothing Then
                    MessageBox = nothingToSave
                    Return False
                End If
                Dim saved As Boolean = GoodsData.Save(table, "")
                MessageBox = If(saved, "", GoodsData.ErrorText)
                Return saved
            End Function
            Public Function DoStandardProcedure(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Dim result As Object = GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
                MessageBox = If(result Is Nothing OrElse (TypeOf result Is Boolean AndAlso Not CBool(result)), GoodsData.ErrorText, "")
                Return result
            End Function
            ''' <summary>Whether a store has documents after this day (Persian yyyyMMdd): a receipt may not be dated before them.</summary>
            Public Function CheckDateLastAvailable(ByVal storeID As Integer, ByVal day As Integer) As Boolean
                Dim table As DataTable = GoodsData.Query("SELECT COUNT(*) FROM Facture WHERE ReferenceStore = @p0 AND DateF > @p1", True, True, True, 30UI, False, True,
                                                         {New SqlParameter("@p0", storeID), New SqlParameter("@p1", day)})
                MessageBox = If(table Is Nothing, GoodsData.ErrorText, "")
                Return table IsNot Nothing AndAlso CInt(table.Rows(0)(0)) > 0
            End Function
            Public Sub ShowEx(ByVal ex As Exception, ByVal showMessage As Boolean)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
            Public ReadOnly Property TodayDate As Integer
                Get
                    Return Functions.TimeNow
                End Get
            End Property
            Public ReadOnly Property CurrentTime As Integer
                Get
                    Return Functions.NowTime
                End Get
            End Property
        End Class
        Private ReadOnly DataModule As New WarehouseData

        ''' <summary>The stock list's query and the column of the current quantity (DBB).</summary>
        Private NotInheritable Class StockQueries
            ''' <summary>The stock views keep the current quantity in column q0.</summary>
            Public ReadOnly QuantityId As Integer = 0
            Public Function LoadFromDB(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As DataTable
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        Private ReadOnly DBB As New StockQueries
        ''' <summary>The quantity columns run round q0...q90 (91 days): the one after q.</summary>
        Private Function NextQuantityId(ByVal q As Integer) As Integer
            Return (q + 1) Mod 91
        End Function

        ' The stores' lists, each as Value (the store) and Report (its name).
        Private Const Col_Value As String = "Value"
        Private Const Col_Report As String = "Report"
        Private Const Col_ID As String = "ID"
        Private Const Col_FromToID As String = "FromToID"
        Private Const fType As String = "System.Int32"
        Private Const _ListStore As String = "SELECT ID AS Value, Name AS Report, UserID FROM Stores"
        Private Const _ListGoodStore As String = "SELECT * FROM (SELECT ID AS Value, Name AS Report, UserID FROM Stores WHERE StoreType = 2) S"
        Private Const _GetIngredientStore As String = "SELECT ID AS Value, Name AS Report FROM Stores WHERE StoreType <> 2"
        Private Const _ListStoreWithType As String = "SELECT STR.ID AS StoreID, STR.Name AS Topic, STR.StoreType AS Type, NULL AS Date FROM Stores STR WHERE 1 = 1 "
        Private Const _ListStoreIngredient As String = "SELECT ID AS Value, Name AS Report, * FROM Stores WHERE StoreType <> 2"
        Private Const _ListStoreGood As String = "SELECT * FROM Stores WHERE StoreType = 2"
        ''' <summary>The goods' stores (True) or the ingredients' (False), by Id, with whether their minimum is checked.</summary>
        Private Function StoresOf(ByVal goods As Boolean) As DataTable
            Return GoodsData.Query("SELECT ID AS Id, ID AS StoreId, Name AS StoreName, CheckMinimum FROM Stores WHERE StoreType " & If(goods, "= 2", "<> 2"), True, True, True, 30UI, False, False)
        End Function
        ''' <summary>The user's own stores only: no post-paid condition is added.</summary>
        Private Const _PostPaidRunningCode As String = ""
        Private NotInheritable Class SignedInUser
            Public ReadOnly Property UserID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
            Public ReadOnly Property ID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
            Public ReadOnly Property UserName As String
                Get
                    Return GB.CurrentUser.UserName
                End Get
            End Property
        End Class
        Private ReadOnly _Buser As New SignedInUser
        Private ReadOnly Current_User As New SignedInUser
        Private ReadOnly Property _IsAdmin As Boolean
            Get
                Return GB.CurrentUser.AccessLevel = 0
            End Get
        End Property
        Private ReadOnly Property AuthAdmin As Boolean
            Get
                Return _IsAdmin
            End Get
        End Property
        ''' <summary>The store of this station's own stock (-1 for a manager, who sees them all).</summary>
        Private ReadOnly Property mainadmin As Boolean
            Get
                Return _IsAdmin
            End Get
        End Property
        Private ReadOnly Property ID_Store As Integer
            Get
                Return CInt(Val(Sys.Get_Store))
            End Get
        End Property
        ''' <summary>The signed-in user and its rights, as Main.IsAdmin and Main.CurrentUser.</summary>
        Private NotInheritable Class ProgramUser
            Public ReadOnly Property IsAdmin As Boolean
                Get
                    Return GB.CurrentUser.AccessLevel = 0
                End Get
            End Property
            Public ReadOnly CurrentUser As New SignedInUser
        End Class
        Private ReadOnly Main As New ProgramUser
        Private NotInheritable Class FormRights
            Public Function HasAccessToForm(ByVal part As String) As Boolean
                Return HasAccess(part)
            End Function
            Public ReadOnly CurrentUser As New SignedInUser
        End Class
        Private ReadOnly PermisionModule As New FormRights

        ''' <summary>The money and the station (Ds): rights, and prices kept in this company's own database.</summary>
        Private NotInheritable Class Station
            Public Function HasAccess(ByVal part As String) As Boolean
                Return Rights.HasAccess(part)
            End Function
            ''' <summary>This program keeps its purchases in its own database.</summary>
            Public ReadOnly IsPishExe As Boolean = True
            Public NotInheritable Class Company
                Public ReadOnly Property CompanyID As Long
                    Get
                        Return A.CompanyCode
                    End Get
                End Property
            End Class
            Public ReadOnly Login As New Company
        End Class
        Private ReadOnly Ds As New Station

        ' Today and the fiscal year (Persian yyyyMMdd).
        Private ReadOnly Property TodayNumber As Integer
            Get
                Return Functions.TimeNow
            End Get
        End Property
        Private ReadOnly Property Todaysdate As Integer
            Get
                Return TodayNumber
            End Get
        End Property
        Private ReadOnly Property CurrentDateNumber As Integer
            Get
                Return TodayNumber
            End Get
        End Property
        Private ReadOnly Property CalendarDate As Integer
            Get
                Return TodayNumber
            End Get
        End Property
        ''' <summary>The year as yyyy (Persian).</summary>
        Private ReadOnly Property CalendarYear As Integer
            Get
                Return TodayNumber \ 10000
            End Get
        End Property
        Private ReadOnly Property ServerDate As Date
            Get
                Dim server As Object = Fun.ServiceDate()
                Return If(TypeOf server Is Date, CDate(server), Now)
            End Get
        End Property
        Private ReadOnly Property ServerTime As Date
            Get
                Return ServerDate
            End Get
        End Property
        ''' <summary>The fiscal year ends with the Persian year (month 12).</summary>
        Private NotInheritable Class FiscalYear
            Public ReadOnly Property EndYearMonth As Integer
                Get
                    Return (Functions.TimeNow \ 10000) * 100 + 12
                End Get
            End Property
        End Class
        Private ReadOnly CurrentFy As New FiscalYear
        Private CurrentYearAndMonth As Integer
        ''' <summary>The first day of the fiscal year, years from now (0: this one), as yyyyMM.</summary>
        Private Function GetFyStartDate(ByVal years As Integer) As Integer
            Return (TodayNumber \ 10000 + years) * 100 + 1
        End Function

        ''' <summary>The kinds of document the report lists.</summary>
        Private Enum PublicFactoreType
            Buy_Facture = 1
            Buy_Khadamati
            BuyReturnFromCustomer_Facture
            TamirKala_Khadamat
            TamirKala_Return
            OnvanInventoryFacture
            Inventory_ReceiveFromMakhzan
            Inventory_ReceiveFromMasrafi
            Inventory_ReceiveFromMoshtary
            Inventory_ReceiveFromBarande
            Inventory_ReceiveFromSayer
            Inventory_Facture
            Inventory_ReceiveFromMokharej
        End Enum

        ''' <summary>The report lists every good (GoodGroup's choice), not one.</summary>
        Private ReadOnly Property CheckSpecificGood As Boolean
            Get
                Return SpecificGood.Checked
            End Get
        End Property
        ''' <summary>The group account filter of the report: none chosen.</summary>
        Private GroupAccountCombo As String
        Private GroupAccountName As String
        ''' <summary>Whether the receipts grid shows the pending (not yet final) receipts.</summary>
        Private InLoadThread As Boolean
        ''' <summary>The header of the request being saved (Warehousing_Relation.ID), Nothing until the first save.</summary>
        Private PurchaseID_ As Object
        Private WarehouseTable As DataTable
        ''' <summary>True until the first load has run.</summary>
        Private LoadFirstTab As Boolean = True
        Private SaveStorePosition As Point
        Private SaveStoreToPosition As Point

        ''' <summary>The units (Units), as ID and حجم.</summary>
        Private ReadOnly Property FullUnit As DataTable
            Get
                Return GoodsData.Query("SELECT UnitID AS ID, Name AS [حجم] FROM Units")
            End Get
        End Property

        ''' <summary>The store-product list's table and columns.</summary>
        Private Const TBName_Area_Stuff As String = "StoreProducts"
        Private Const TBName_Stuffs_SN As String = "Stuffs_SN"
        Private Const TBName_Store_Request As String = "Store_Request"
        Private Enum enTB_StorePRODUCTS
            ID_Store
            ID_Stuff
            Print_Name
        End Enum
        ''' <summary>The company's switch that lists all stores' products.</summary>
        Private NotInheritable Class CompanySwitches
            Public ReadOnly Property CB_Company_Equal_one As Integer
                Get
                    Return If(License.Granted("AllStoreProducts"), 1, 0)
                End Get
            End Property
        End Class
        Private ReadOnly CurrentCompany As New CompanySwitches
        ''' <summary>The store requests are read by store (QueryStringReader_Action) or by company.</summary>
        Private NotInheritable Class RequestReader
            Public ReadOnly QueryStringReader_Action As Boolean = True
            Public NotInheritable Class Serial
                Public ReadOnly Property Company As Long
                    Get
                        Return A.CompanyCode
                    End Get
                End Property
            End Class
            Public ReadOnly SerialReader As New Serial
        End Class
        Private ReadOnly Request As New RequestReader
        ''' <summary>The customers' and companies' tables.</summary>
        Private NotInheritable Class SqlNames
            Public NotInheritable Class Schema
                Public NotInheritable Class Tables
                    Public Const Customers As String = "Customers"
                    Public Const Companies As String = "Companies"
                End Class
            End Class
        End Class
        Private ReadOnly SqlConst As New SqlNames

        ' The exit: the screen closes and the home menu (or the previous screen) opens in Main.
        Private NotInheritable Class MainWindow
            Public ReadOnly Property NowActiveForm As Form
                Get
                    Return My.Forms.MenuWarehousing
                End Get
            End Property
            Public ReadOnly Property HomeForm As Form
                Get
                    Return My.Forms.FirstPage
                End Get
            End Property
            Public ReadOnly Property PreviousForm As Form
                Get
                    Return My.Forms.FirstPage
                End Get
            End Property
            Public ReadOnly Property CL_Tab As Main
                Get
                    Return My.Forms.Main
                End Get
            End Property
        End Class
        Private ReadOnly MainMenuF As New MainWindow
        Private Const _DontUseTab As Boolean = False

        ' The print of the inventory and requests: the main window's logo and invoice pictures.
        Private NotInheritable Class PrintPictures
            Public ReadOnly Property Facture_Logo As Image
                Get
                    Return GetResource("Images\Logo.png")
                End Get
            End Property
            Public ReadOnly Property Logo As Image
                Get
                    Return Facture_Logo
                End Get
            End Property
            Public ReadOnly Property Facture_Ima As Image
                Get
                    Return GetResource("Images\Facture.png")
                End Get
            End Property
            Public ReadOnly Property Facture_Ima_Off As Image
                Get
                    Return GetResource("Images\FactureOff.png")
                End Get
            End Property
            ''' <summary>The main window, when it is open, is hidden while a list prints.</summary>
            Public Property Visible As Boolean
                Get
                    Return Application.OpenForms.OfType(Of Main)().Any(Function(f) f.Visible)
                End Get
                Set(value As Boolean)
                    For Each f As Main In Application.OpenForms.OfType(Of Main)().ToList()
                        f.Visible = value
                    Next
                End Set
            End Property
            Public Sub BringToFront()
                For Each f As Main In Application.OpenForms.OfType(Of Main)().ToList()
                    f.BringToFront()
                Next
            End Sub
        End Class
        Private ReadOnly frmMainPOS As New PrintPictures
        Private ReadOnly Using_frmMainPOS As New PrintPictures
        Private ReadOnly MainMenu As New PrintPictures
        ''' <summary>Lists print straight to the printer when this station's FastPrint setting is on; else they are shown first.</summary>
        Private ReadOnly Property FastPrintEnabled As Boolean
            Get
                Return CBool(Interaction.GetSetting("RenreNo", "Settings", "FastPrint", "False"))
            End Get
        End Property

        ''' <summary>The number pad's caption.</summary>
        Private Const AddNumberCaption As String = "+"

        ' The error log under the names the screen calls it by.
        Private Sub Danger_Corner(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Sub ErrorReport(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ' The column chooser of the receipts grid (SelectColumns) and the columns it keeps.
        Private ReadOnly Property Col_Select As SelectColumns
            Get
                Return My.Forms.SelectColumns
            End Get
        End Property
        Private Col_DisplayIndexes As New List(Of Byte)
        Private Col_Values As New List(Of Boolean)
        Private Col_Name As New List(Of String)
        Private Col_Frozen As New List(Of Boolean)

        ''' <summary>The receipts grid's columns the user's layout shows (none saved: the grid keeps its own).</summary>
        Private Current_User_Permissions As List(Of Boolean)
        Private HeaderList As New List(Of String)
        Private DisplayIndexList As New List(Of Integer)
        ''' <summary>Whether the receipts grid's store columns stay as they are.</summary>
        Private StoreStateShowHideColumn As Boolean = True
        ''' <summary>True while the screen is being set up: cell changes are not stamped.</summary>
        Private Starting As Boolean
        ''' <summary>The grid a column search is for, and its text and column.</summary>
        Private SearchGridName As String
        Private SearchComboTxt As String
        Private SearchComboIndex As String

        ' The handlers the screen's calls name.
        Private Sub SearchPurchase_Click(ByVal sender As Button, ByVal e As EventArgs)
            SearchButtons_Click(sender, e)
        End Sub
        ''' <summary>The stock list (Search_Click) for the store and good chosen.</summary>
        Private Sub Butt_Search_Inventory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Butt_Search_Inventory.Click
            Search_Click(Butt_Search_Inventory, Nothing)
        End Sub
        Private Sub search_Inventory_FUNCTION(ByVal sender As Object, ByVal e As EventArgs)
            Search_Click(Butt_Search_Inventory, Nothing)
        End Sub
        Private Sub CBStore_SelectedIndexChanged(ByVal sender As ComboBox, ByVal e As EventArgs)
            ComboBox_Changed_Index(sender, e)
        End Sub
        Private Sub CBStoreReport_SelectedIndexChanged(ByVal sender As ComboBox, ByVal e As EventArgs)
            ComboBox_Changed_Index(sender, e)
        End Sub
        Private Sub RB_Transfer_CheckedChanged(ByVal sender As RadioButton, ByVal e As EventArgs)
            RBOperation_CheckedChanged(sender, e)
        End Sub
        Private Sub NowDayRButt__CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            SearchTurnover_CheckedChanged(sender, e)
        End Sub
        ''' <summary>The report of all goods (GoodGroup) searches again.</summary>
        Private Sub GoodGroup_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GoodGroup.CheckedChanged
            SearchButtons_Click(Search, Nothing)
        End Sub
        ''' <summary>The shelves' lists are read anew when their tab opens.</summary>
        Private Sub CreateTableStore()
            TabControl1_SelectedIndexChanged(TabControl1, Nothing)
        End Sub
        ''' <summary>The serials of the chosen good (the combo's own search).</summary>
        Private Sub UpdateSNList(ByVal sender As ComboBox, ByVal e As EventArgs)
            UpdatingSNS = True
            ComboBox_Changed_Index(sender, e)
            UpdatingSNS = False
        End Sub
        ''' <summary>The typed text's matches in the list below the combo.</summary>
        Private Sub ComboBox_Search_TextChanged(ByVal sender As ComboBox, ByVal e As EventArgs)
            ComboLoadReference = sender
            ComboBoxEnter(sender, e)
        End Sub
        ''' <summary>A column search of the receipts grid (UCSearch): rows whose field holds the text.</summary>
        Private Sub DataGridViewCBColumn_Search(ByVal text As String, ByVal column As String)
            SearchGridName = LastMouseCombo
            Dim table = TryCast(DGVRecieveGood.DataSource, DataTable)
            If table IsNot Nothing AndAlso table.Columns.Contains(column) Then
                table.DefaultView.RowFilter = "CONVERT([" & column & "], 'System.String') LIKE '%" & text.Replace("'", "''").Replace("[", "[[]") & "%'"
            End If
        End Sub
        ''' <summary>The column search closes: UCSearch hands on its column's index as text.</summary>
        Private Sub DataGridViewCBColumn_Exit(ByVal column As String)
            UCSearch_Exit(CInt(column))
        End Sub
        ''' <summary>The number pad types its digits (or a backspace) into the focused box.</summary>
        Private Sub Num_button_Click(ByVal sender As Object, ByVal e As EventArgs)
            Return_Enter("{END}" & CType(sender, Button).Name.Replace("NumButt", ""))
        End Sub
        Private Sub BackSpace_ClickEvent(ByVal sender As Object, ByVal e As EventArgs)
            Return_Enter("{BACKSPACE}")
        End Sub
        Private Sub Return_Enter(ByVal keys As String)
            AddedQuantityTxt.Focus()
            SendKeys.Send(keys)
        End Sub
        ''' <summary>Enter in the quantity box adds the good (Add_Butt).</summary>
        Private Sub AddQuantity_Click(ByVal sender As Object, ByVal e As EventArgs)
            Add_Butt.PerformClick()
        End Sub

        ''' <summary>The account columns of the invoice list, read when the user may see accounts: the detail accounts just read (ReadDetailAccount).</summary>
        Private Sub AddColumnCoding()
            CustomerNameCol.DataSource = Common.Accounting.Readers.AccountReader.DetailAccounts
            CustomerNameCol.ValueMember = "IDDetailAccount"
            CustomerNameCol.DisplayMember = "DetailAccountName"
        End Sub

        ''' <summary>
        ''' The program's services as the screen's load reads them (Common): its hidden texts, its query
        ''' and settings, the session's user, rights, stores and column layout, and the account lists.
        ''' </summary>
        Private NotInheritable Class WarehouseCommon
            Public NotInheritable Class HiddenTexts
                Public Function GetText(ByVal index As Integer) As String
                    Return A.StringTable.GetString(index)
                End Function
            End Class
            Public NotInheritable Class Config
                ''' <summary>Goods are kept in stores when the licence has them.</summary>
                Public ReadOnly Property IsGoodsEnabled As Boolean
                    Get
                        Return License.Granted("Goods")
                    End Get
                End Property
                Public ReadOnly Property DeliveryOption As DeliveryOptions
                    Get
                        Return If(License.Granted("Delivery"), DeliveryOptions.Enabled, DeliveryOptions.Disabled)
                    End Get
                End Property
                Public ReadOnly Property DeliverySetting As DeliverySettings
                    Get
                        Return If(License.Granted("CourierService"), DeliverySettings.Enabled, DeliverySettings.Disabled)
                    End Get
                End Property
            End Class
            Public Enum DeliveryOptions
                Disabled
                Enabled
            End Enum
            Public Enum DeliverySettings
                Disabled
                Enabled
            End Enum
            Public NotInheritable Class Data
                Public ReadOnly AppConfig As New Config
                Public ReadOnly DeliveryOptions As DeliveryOptions
                Public ReadOnly DeliverySettings As DeliverySettings
                Public Function ExecuteQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                    Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
                End Function
                ''' <summary>The lists the first load reads are read as each tab opens.</summary>
                Public Sub PrepareFirstLoad()
                End Sub
                Public Sub ShowError(ByVal ex As Exception, ByVal showMessage As Boolean)
                    CurrentLogger.LogException(ex, showMessage)
                End Sub
            End Class
            Public NotInheritable Class UserEntry
                Public Name As String
                Public ID As Integer
                Public Level As Integer
            End Class
            Public NotInheritable Class Branch
                Public ReadOnly Property BranchID As Long
                    Get
                        Return A.BranchCode
                    End Get
                End Property
            End Class
            Public NotInheritable Class SessionInfo
                Public Function HasAccess(ByVal part As String) As Boolean
                    Return Rights.HasAccess(part)
                End Function
                ''' <summary>The program's users (Users: name ColX, access level ColAJ).</summary>
                Public ReadOnly Property Users As List(Of UserEntry)
                    Get
                        Dim table As DataTable = GoodsData.Query("SELECT ColX, ColAJ, PersonalID FROM Users")
                        If table Is Nothing Then Return New List(Of UserEntry)
                        Return table.Rows.Cast(Of DataRow).Select(Function(r) New UserEntry With {.Name = r("ColX").ToString(), .Level = CInt(r("ColAJ")), .ID = CInt(r("PersonalID"))}).ToList()
                    End Get
                End Property
                Public ReadOnly Property StoresEnabled As Boolean
                    Get
                        Return License.Granted("Stores")
                    End Get
                End Property
                Public ReadOnly CurrentBranch As New Branch
                ''' <summary>The user's saved layout of the receipts grid: none is kept, so the grid keeps its own.</summary>
                Public ReadOnly ColumnNames As New List(Of String)
                Public ReadOnly ColumnVisibility As New List(Of Boolean)
                Public ReadOnly ColumnOrder As New List(Of Integer)
            End Class
            Public NotInheritable Class Account
                Public DetailAccounts, Banks, Accounts, PrimaryCodingDetail As DataTable
                Public Sub ReadDetailAccount()
                    DetailAccounts = GoodsData.Query("SELECT * FROM DetailAccount")
                End Sub
                Public Sub ReadBank()
                    Banks = GoodsData.Query("SELECT * FROM DT_Banks")
                End Sub
                Public Function ReadCoding() As DataTable
                    Return GoodsData.Query("SELECT * FROM Coding")
                End Function
                Public Sub ReadAccount()
                    Accounts = GoodsData.Query("SELECT * FROM Accounts")
                End Sub
                Public Sub ReadPrimaryCodingDetail()
                    PrimaryCodingDetail = GoodsData.Query("SELECT * FROM PrimaryCodingDetail")
                End Sub
            End Class
            Public NotInheritable Class AccountReaders
                Public ReadOnly AccountReader As New Account
            End Class
            Public NotInheritable Class AccountingParts
                Public ReadOnly Readers As New AccountReaders
            End Class
            Public NotInheritable Class StoreSettings
                ''' <summary>The store receipts start in: this station's store.</summary>
                Public ReadOnly Property DefaultStoreID As Integer
                    Get
                        Return CInt(Val(Sys.Get_Store))
                    End Get
                End Property
            End Class
            Public ReadOnly StringTable As New HiddenTexts
            Public ReadOnly DataAccess As New Data
            Public ReadOnly Session As New SessionInfo
            Public ReadOnly Accounting As New AccountingParts
            Public ReadOnly Settings As New StoreSettings
            Public Function ExecuteQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        Private ReadOnly Common As New WarehouseCommon

    End Class
End Namespace
