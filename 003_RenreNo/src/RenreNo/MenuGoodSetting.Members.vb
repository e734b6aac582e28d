Imports System.Runtime.CompilerServices

' Members that MenuGoodSetting's files call on the form and leave out, written from their callers: the
' dialogs under the names the screen opens them by, its queries and the lists they read, its settings
' and rights, and the handlers its calls name.
Namespace RenreNo
    Partial Public Class MenuGoodSetting
        ' The dialogs of the add buttons and the grids' pickers.
        Private ReadOnly Property GoodTypeMenu As AddGoodType
            Get
                Return My.Forms.AddGoodType
            End Get
        End Property
        Private ReadOnly Property IngredientMenu As AddIngredient
            Get
                Return My.Forms.AddIngredient
            End Get
        End Property
        Private ReadOnly Property IngredientTypeMenu As AddIngredientType
            Get
                Return My.Forms.AddIngredientType
            End Get
        End Property
        Private ReadOnly Property GoodMenu As AddGood
            Get
                Return My.Forms.AddGood
            End Get
        End Property
        Private ReadOnly Property BespokenMenu As AddBespoken
            Get
                Return My.Forms.AddBespoken
            End Get
        End Property
        Private ReadOnly Property ScoopMenu As AddScoop
            Get
                Return My.Forms.AddScoop
            End Get
        End Property
        Private ReadOnly Property PackingMenu As AddPacking
            Get
                Return My.Forms.AddPacking
            End Get
        End Property
        Private ReadOnly Property PackageMenu As AddPackage
            Get
                Return My.Forms.AddPackage
            End Get
        End Property
        ''' <summary>A good's sub-goods (SelectChildren), a category's parent (SelectParent), bespoke lists (EditeBespoken), ledgers (SelectLedger), the label printer (SelectPrinter).</summary>
        Private ReadOnly Property SelectParents As SelectChildren
            Get
                Return My.Forms.SelectChildren
            End Get
        End Property
        Private ReadOnly Property SelectBespoken As EditeBespoken
            Get
                Return My.Forms.EditeBespoken
            End Get
        End Property
        Private ReadOnly Property SearchLedger As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property
        Private ReadOnly Property SelectFolderPrinter As SelectPrinter
            Get
                Return My.Forms.SelectPrinter
            End Get
        End Property
        ''' <summary>Where the exit button goes: the home menu, or the order screen (TouchView) when it is in the build.</summary>
        Private ReadOnly Property MainMenuForm As Form
            Get
                Return My.Forms.FirstPage
            End Get
        End Property
        Private ReadOnly Property AddBillForm As Form
            Get
                Return TryCast(My.Forms.GetType().GetProperty(FormsNames.Orders)?.GetValue(My.Forms, Nothing), Form)
            End Get
        End Property

        ' The screen's queries: the program's one query under the names it calls it by.
        Private Function LoadNoChooseCompany(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function LoadDataGrid(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function RecordSelect(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function STGetDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Function f_Gettable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ''' <summary>
        ''' The lists of the tabs: layouts, categories (GoodType, with WHERE so callers add conditions),
        ''' printers, stores, goods, ingredient types, scoops and packings, each under the column names
        ''' the tab binds (GoodName, GoodTypeLocalID...).
        ''' </summary>
        Private NotInheritable Class TabLists
            Public Const tb_LayOut As String = "SELECT LayOutLocalID, LayOutName AS GoodName FROM LayOut"
            Public Const tb_Category As String = "SELECT CategoryID, CategoryName AS GoodName FROM Category"
            Public Const tb_Printer As String = "SELECT ID AS PrinterID, PrinterName FROM Printer"
            Public Const tb_GoodsType As String = "SELECT GoodTypeID AS GoodTypeLocalID, GoodTypeName AS GoodName, barcode, LayOutID, CategoryID, PrinterID, KioskPrinterID, Color, GoodTypeImage, Active FROM GoodType WHERE 1 = 1 "
            Public Const tb_Store As String = "SELECT ID AS StoreID, Name AS GoodName FROM Stores"
            Public Const tb_Good As String = "SELECT GoodID AS GoodLocalID, GoodName, GoodTypeID, Price_Co_Tax AS Price FROM Good WHERE IsPastProduct = 0 "
            Public Const tb_IngredientType As String = "SELECT TypeIngredientID AS IngredientTypeLocalID, TypeIngredientName AS GoodName FROM TypeIngredient"
            Public Const tb_Scoop As String = "SELECT ScoopID AS UNIT_ID, ScoopName AS UNIT FROM Scoop"
            Public Const tb_Packaging As String = "SELECT PackingID AS PACKING_ID, PackingName AS PACKING FROM Packing"
            ''' <summary>The goods to put a recipe to (g: Good, t: its GoodType); the caller adds the package conditions.</summary>
            Public Const dtb_GoodIngredient As String = "SELECT g.GoodID AS TheCode, g.GoodID, g.GoodName FROM Good g INNER JOIN GoodType t ON t.GoodTypeID = g.GoodTypeID WHERE "
            Public Const dtb_Good_Ingredient As String = "SELECT IngredientID AS GoodID, NAME AS GoodName FROM Ingredient"
        End Class
        Private ReadOnly _Tablenoncompany As New TabLists
        Private ReadOnly _TableNonEntryCompany As New TabLists

        ' The lists the edit dialogs are filled from, under the column names they bind (TopicCol2, IDCol...).
        Private Const GetGoodLayOut As String = "SELECT LayOutLocalID AS IDCol, LayOutName AS TopicCol2 FROM LayOut"
        Private Const GetLayOut As String = GetGoodLayOut
        Private Const GetGoodType_Secondary As String = "SELECT GoodTypeID AS IDCol1, GoodTypeName AS TopicCol2 FROM GoodType"
        Private Const GetPrinters As String = "SELECT ID AS IDCol, PrinterName AS TopicCol2, ID AS IDCol3, PrinterName AS TopicCol3 FROM Printer"
        Private Const GetCategories As String = "SELECT CategoryID AS IDCol, CategoryName AS TopicCol2 FROM Category"
        Private Const GetStores As String = "SELECT ID AS IDCol2, Name AS TopicCol2 FROM Stores"
        ''' <summary>The categories a category may hang under: all but itself (the caller adds its number).</summary>
        Private Const GetGoodType As String = "SELECT GoodTypeID AS ID, GoodTypeName AS Name FROM GoodType WHERE GoodTypeID <> "

        ''' <summary>The units of a good (Units), as TopicCol2 and ValueUnitCol.</summary>
        Private NotInheritable Class UnitLists
            Public ReadOnly Property GetUnitGood As DataTable
                Get
                    Return GoodsData.Query("SELECT Name AS TopicCol2, UnitID AS ValueUnitCol FROM Units")
                End Get
            End Property
        End Class
        Private ReadOnly Classes As New UnitLists

        ''' <summary>The "none" entry of the lists, from the program's texts.</summary>
        Private ReadOnly Property LayOutSelete As String
            Get
                Return DisplayContentSet(104)
            End Get
        End Property
        Private Const NoPrinterName As String = "-"

        ''' <summary>The program's texts by number.</summary>
        Private Function Captions(ByVal index As Integer) As String
            Return DisplayContentSet(index)
        End Function

        ''' <summary>The recipe lists' procedures (GetAllGoodCheckedDT: the procedure, then its arguments, each after STR_Object).</summary>
        Private NotInheritable Class Procedures
            Public Const SP_GET_GOOD As String = "SP_GET_GOOD"
            Public Const SP_GET_INGREDIENT As String = "SP_GET_INGREDIENT"
            Public Const SP_GET_BESPOKEN_GOOD As String = "SP_GET_BESPOKEN_GOOD"
            Public Const SP_GET_GOOD_INGREDIENT As String = "SP_GET_GOOD_INGREDIENT"
        End Class
        Private ReadOnly SPCmdName As New Procedures
        Private Const STR_Object As String = "|"
        Private Const STR_Name As String = "IngredientName"
        Private Const STR_ID As String = "IngredientCode"
        Private Const STR_KH_Good As String = "Good"
        Private Const STR_EN_Good As String = "Good"
        Private Const STR_KH_Ingredient As String = "Ingredient"
        Private Const STR_EN_Ingredient As String = "Ingredient"
        Private Const STR_Bespoken As String = "Bespoke item"

        ''' <summary>Runs a recipe list's procedure with its arguments; the recipe lines are written back to GoodIngredient.</summary>
        Private NotInheritable Class RecipeLists
            Public Enum enumLanguage
                KH
                EN
            End Enum
            Public NotInheritable Class Program
                Public ReadOnly CurrentLanguage As enumLanguage = enumLanguage.EN
            End Class
            Public ReadOnly Main As New Program
            Public Function GetAllGoodCheckedDT(ByVal command As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As DataTable
                Dim parts As String() = command.Split(CChar(STR_Object))
                Dim args As IEnumerable(Of String) = parts.Skip(1).Select(Function(a, i) "@p" & i)
                Dim table As DataTable = GoodsData.Query("EXEC " & parts(0) & " " & String.Join(", ", args), returnTable, openConnection, closeConnection, timeout, extraOption, showError,
                                                         parts.Skip(1).Select(Function(a, i) New Data.SqlClient.SqlParameter("@p" & i, a)).ToArray())
                If table IsNot Nothing AndAlso parts(0) = Procedures.SP_GET_GOOD_INGREDIENT Then table.ExtendedProperties("Select") = "SELECT * FROM GoodIngredient"
                Return table
            End Function
            Public Sub GetErrors(ByVal ex As Exception, ByVal showMessage As Boolean)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class
        Private ReadOnly BasicFunctionClass As New RecipeLists

        ''' <summary>The grids' saving and the goods settings (GlobalSetting).</summary>
        Private NotInheritable Class GoodsSettings
            Public NotInheritable Class Switches
                ''' <summary>Categories and goods need a picture: a switch of this station, off unless set.</summary>
                Public ReadOnly Property Ima_GoodType As Boolean
                    Get
                        Return CBool(Interaction.GetSetting("RenreNo", "Settings", "Ima_GoodType", "False"))
                    End Get
                End Property
            End Class
            Public ReadOnly Settings As New Switches
            Public Const DigitShow As Integer = GoodsData.PriceUnit
            ''' <summary>
            ''' Writes a grid's changes back to the table its rows were read from (the query that filled
            ''' it); the query given names the rows the tab lists. True when saved.
            ''' </summary>
            Public Function GetChangedRows(ByVal table As DataTable, ByVal listQuery As String, ByVal useBulkCopy As Boolean, ByVal destination As String) As Boolean
                Return GoodsData.Save(table, If(table Is Nothing OrElse table.ExtendedProperties("Select") Is Nothing, listQuery, ""))
            End Function
            Public Function ReadDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            ' The lists the other screens keep are read anew when they open: nothing to refresh here.
            Public Sub Set_SizeType_DataGridView(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public Sub Set_Good_DataGridView(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public Sub Set_Ingredient_DatagridView(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public Sub Set_Bespoken_DataGridView(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public Sub Set_Scoops_DatagridView(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public Sub Set_Packing_DatagridView(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public Sub Set_Package_DataGridView(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
        End Class
        Private ReadOnly GlobalSetting As New GoodsSettings

        ''' <summary>Whether a save is running: cleared when it ends.</summary>
        Private ConfirmDataButt_Run As Boolean

        ''' <summary>The card read by the POS reader (none here) and the screen's list query.</summary>
        Private NotInheritable Class CardReader
            Public NotInheritable Class CardInfo
                Public ReadOnly CardID As Integer
                Public ReadOnly POSID As Integer
            End Class
            Public ReadOnly ReadedCardInfo As New CardInfo
            ''' <summary>The lists are limited to the goods of the POS card only while a card is read (isListen False).</summary>
            Public ReadOnly Property isListen As Boolean
                Get
                    Return ReadedCardInfo.CardID = 0 AndAlso ReadedCardInfo.POSID = 0
                End Get
            End Property
            Public Function GetListTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        Private ReadOnly TMt As New CardReader
        Private ReadOnly Property GlobalsTaxCollectProject As CardReader
            Get
                Return TMt
            End Get
        End Property

        ' Rights and the licence's switches of the screen.
        Private Function AccessModeBill(ByVal right As String) As Boolean
            Return HasAccess(right)
        End Function
        Private Const FormID As String = "MenuGoodSetting."
        Private Function Claim(ByVal right As String) As Boolean
            Return HasAccess(right)
        End Function

        Private Enum FoodAndBeverageMode
            Disabled
            Enabled
        End Enum

        Private NotInheritable Class LicenceSwitches
            Public ReadOnly Property GoodManageOPR As Boolean
                Get
                    Return License.Granted("GoodManage")
                End Get
            End Property
            Public ReadOnly Property HotelRestOPR As Boolean
                Get
                    Return License.Granted("HotelRest")
                End Get
            End Property
            Public ReadOnly Property EnglishOPR As Boolean
                Get
                    Return License.Granted("English")
                End Get
            End Property
            Public ReadOnly Property FoodAndBeverageOPR As FoodAndBeverageMode
                Get
                    Return If(License.Granted("FoodAndBeverage"), FoodAndBeverageMode.Enabled, FoodAndBeverageMode.Disabled)
                End Get
            End Property
            Public ReadOnly Property RestOPR As String
                Get
                    Return If(License.Granted("Rest"), "1", "0")
                End Get
            End Property
            Public ReadOnly Property ScoopIDsActiveChange As Boolean
                Get
                    Return License.Granted("ScoopIDsActiveChange")
                End Get
            End Property
            Public ReadOnly Property KioskModePR As Boolean
                Get
                    Return License.Granted("Kiosk")
                End Get
            End Property
            Public ReadOnly Property PriceChangePR As Boolean
                Get
                    Return License.Granted("PriceChange")
                End Get
            End Property
            Public ReadOnly Property OnlineShopModePR As Boolean
                Get
                    Return License.Granted("OnlineShop")
                End Get
            End Property
            Public ReadOnly Property DiscountPricePR As Boolean
                Get
                    Return License.Granted("DiscountPrice")
                End Get
            End Property
            Public ReadOnly Property PhotoPreviewPR As Boolean
                Get
                    Return License.Granted("PhotoPreview")
                End Get
            End Property
        End Class
        Private ReadOnly g_Setting As New LicenceSwitches
        Private ReadOnly g_AccessControls As New LicenceSwitches
        Private ReadOnly g_UserAccess As New LicenceSwitches
        Private ReadOnly Property g_CafeWAREHOUSECashOPR As Boolean
            Get
                Return License.Granted("CafeWarehouse")
            End Get
        End Property
        Private ReadOnly Property g_OnlyDarooeiMode As Boolean
            Get
                Return License.Granted("OnlyDarooei")
            End Get
        End Property

        ''' <summary>The signed-in user: access level 0 is the system's manager.</summary>
        Private Enum eStaff_Level
            system = 0
        End Enum
        Private Enum AdminTypes
            Admin = 0
        End Enum
        Private NotInheritable Class SignedIn
            Public NotInheritable Class UserName
                Public ReadOnly Property lo_USER_Name As Integer
                    Get
                        Return GB.CurrentUser.AccessLevel
                    End Get
                End Property
                Public ReadOnly Property StoreID As Integer
                    Get
                        Return CInt(Val(Sys.Get_Store))
                    End Get
                End Property
            End Class
            Public ReadOnly _Logined_Users As New UserName
        End Class
        Private ReadOnly lo As New SignedIn
        Private ReadOnly Property g_CurrentUser As SignedIn.UserName
            Get
                Return lo._Logined_Users
            End Get
        End Property
        Private ReadOnly Property _IsAdmin As Boolean
            Get
                Return GB.CurrentUser.AccessLevel = 0
            End Get
        End Property
        Private ReadOnly Property LayOutID As Integer
            Get
                Return GB.CurrentUser.AccessLevel
            End Get
        End Property
        Private NotInheritable Class StationSetting
            Public ReadOnly Property Login_StoreID As Integer
                Get
                    Return CInt(Val(Sys.Get_Store))
                End Get
            End Property
        End Class
        Private ReadOnly AppSetting As New StationSetting
        ''' <summary>The ledger the goods' accounts sit under: a setting of this station.</summary>
        Private ReadOnly Property Ledger_Items As String
            Get
                Return Interaction.GetSetting("RenreNo", "Settings", "Ledger_Items", "0")
            End Get
        End Property

        ''' <summary>The category buttons' name prefix and font, and the ID caption.</summary>
        Private NotInheritable Class ScreenTexts
            Public ReadOnly _Buttons As New Button With {.Name = "GoodTypeButt", .Font = New Font("Tahoma", 14)}
            Public ReadOnly _Name As String = "ID"
        End Class
        Private ReadOnly Language As New ScreenTexts

        ' Money: prices are shown as they are kept (GoodsData.PriceUnit), followed by the money's name.
        Private Const HeSoNhanTien As Integer = GoodsData.PriceUnit
        Private Const FacCurrency As Integer = GoodsData.PriceUnit
        Private Const CurrencyRate As Integer = GoodsData.PriceUnit
        Private ReadOnly NBSP As String = ChrW(160)
        Private ReadOnly Property CurrencySym As String
            Get
                Return CurrencyName
            End Get
        End Property
        Private ReadOnly Property PreTxt As String
            Get
                Return CurrencyName
            End Get
        End Property
        Private ReadOnly Property SubscriptionBoxPrice As String
            Get
                Return CurrencyName
            End Get
        End Property
        Private Const SignMony As String = ""
        Private NotInheritable Class MoneyAttribute
            Public ReadOnly Property DefaultCurrency As String
                Get
                    Return CurrencyName
                End Get
            End Property
        End Class
        Private ReadOnly AppAttribute As New MoneyAttribute

        ''' <summary>Today (Persian yyyyMMdd), stamped on a changed row.</summary>
        Private ReadOnly Property CashDayDate As Integer
            Get
                Return Functions.TimeNow
            End Get
        End Property
        ''' <summary>The mark a changed picture or row carries.</summary>
        Private Const Changed As Boolean = True
        ''' <summary>The counter of RemovePackageRowBut_Click's loop (For r = ...), which names no variable of its own.</summary>
        Private r As Integer
        ''' <summary>The grid's first shown row, kept across an edit.</summary>
        Private FirstRowIndex As Integer
        ''' <summary>The screen works online: no offline limits on the goods saved.</summary>
        Private ReadOnly RBOffLine As Boolean
        ''' <summary>A label is shown before it prints; special prices of packages are not checked.</summary>
        Private Const BarcodeFastPrint As Boolean = False
        Private Const CheckSpecialPrice As Boolean = False
        ''' <summary>The right edge the category buttons are laid from.</summary>
        Private ReadOnly Property PosXYAxis As Integer
            Get
                Return TabGoodType.Width
            End Get
        End Property
        Private ReadOnly Property g_DialogReportLeft As Integer
            Get
                Return TabGoodType.Width
            End Get
        End Property

        ''' <summary>The signed-in user's password, which a package's own price list may be kept under.</summary>
        Private NotInheritable Class PosUsers
            Public NotInheritable Class SignedInUser
                Public ReadOnly Property UserPass As Integer
                    Get
                        Return CInt(Val(GB.CurrentUser.UserP))
                    End Get
                End Property
            End Class
            Public ReadOnly POSUser As New SignedInUser
        End Class
        Private ReadOnly RootClass As New PosUsers

        ' The lists the recipe and package totals read: goods (Food), packages (POSUser), ingredients and categories.
        Private Class FoodItem
            Public FoodID As Integer
            Public Price As Decimal
        End Class
        Private ReadOnly Property Food As List(Of FoodItem)
            Get
                Dim table As DataTable = GoodsData.Query("SELECT FoodID, Price FROM Food")
                If table Is Nothing Then Return New List(Of FoodItem)
                Return table.Rows.Cast(Of DataRow).Select(Function(r) New FoodItem With {.FoodID = CInt(r("FoodID")), .Price = If(IsDBNull(r("Price")), 0D, CDec(r("Price")))}).ToList()
            End Get
        End Property
        Private Class PackageItem
            Public UserID As Integer
            Public Name As String
            Public Price As Decimal
            Public listFood As String()
            Public ListCount As String()
            Public ListPrice As String()
            Public OffPercent As String()
        End Class
        ''' <summary>The packages (POSUser): their goods, numbers, prices and discounts, each a list separated by '|'.</summary>
        Private ReadOnly Property UserPack As List(Of PackageItem)
            Get
                Dim table As DataTable = GoodsData.Query("SELECT UserID, Name, Price, Foods, Counts, Prices, OffPercents FROM POSUser")
                If table Is Nothing Then Return New List(Of PackageItem)
                Dim split = Function(v As Object) If(IsDBNull(v), Nothing, v.ToString().Split("|"c))
                Return table.Rows.Cast(Of DataRow).Select(Function(r) New PackageItem With {.UserID = CInt(r("UserID")), .Name = r("Name").ToString(), .Price = If(IsDBNull(r("Price")), 0D, CDec(r("Price"))),
                    .listFood = split(r("Foods")), .ListCount = split(r("Counts")), .ListPrice = split(r("Prices")), .OffPercent = split(r("OffPercents"))}).ToList()
            End Get
        End Property
        Private Class IngredientItem
            Public IngredientID As Integer
            Public Price As Decimal
        End Class
        Private ReadOnly Property IngredientLst As List(Of IngredientItem)
            Get
                Dim table As DataTable = GoodsData.Query("SELECT IngredientID, PricePerUnit FROM Ingredient")
                If table Is Nothing Then Return New List(Of IngredientItem)
                Return table.Rows.Cast(Of DataRow).Select(Function(r) New IngredientItem With {.IngredientID = CInt(r("IngredientID")), .Price = If(IsDBNull(r("PricePerUnit")), 0D, CDec(r("PricePerUnit")))}).ToList()
            End Get
        End Property
        Private Class SubscriptionItem
            Public SubscriptionID As Integer
            Public Price As Decimal
        End Class
        ''' <summary>The categories as subscription boxes, with their price.</summary>
        Private ReadOnly Property GoodTypeLst As List(Of SubscriptionItem)
            Get
                Dim table As DataTable = GoodsData.Query("SELECT GoodTypeID, Price FROM GoodType")
                If table Is Nothing Then Return New List(Of SubscriptionItem)
                Return table.Rows.Cast(Of DataRow).Select(Function(r) New SubscriptionItem With {.SubscriptionID = CInt(r("GoodTypeID")), .Price = If(IsDBNull(r("Price")), 0D, CDec(r("Price")))}).ToList()
            End Get
        End Property

        ''' <summary>Keeps an ingredient's new picture (Ingredient.Photo).</summary>
        Private Sub ApplyImage(ByVal picture As Byte(), ByVal ingredientID As Object, ByVal kind As Integer)
            GoodsData.Execute("UPDATE Ingredient SET Photo = @p0 WHERE IngredientID = @p1", picture, ingredientID)
        End Sub

        ' The error log under the names the screen calls it by.
        Private Sub ShowErr(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Sub WriteErrorLog(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Sub PostError(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ' The handlers the screen's calls name.
        ''' <summary>The search that fills a tab's grid, by the search box it is for.</summary>
        Private Sub Search_Text_Changed(ByVal sender As TextBox, ByVal e As EventArgs)
            Search(sender, Nothing)
        End Sub
        Private Sub SearchTxtGoodType_TextChanged(ByVal sender As TextBox, ByVal e As EventArgs)
            Search(sender, Nothing)
        End Sub
        Private Sub SearchTxtGood_TextChanged(ByVal sender As TextBox, ByVal e As EventArgs)
            Search(sender, Nothing)
        End Sub
        Private Sub SearchTxtIngredient_TextChanged(ByVal sender As TextBox, ByVal e As EventArgs)
            Search(sender, Nothing)
        End Sub
        Private Sub SearchTxt_TextChanged(ByVal sender As TextBox, ByVal e As EventArgs)
            Search(sender, Nothing)
        End Sub
        ''' <summary>The ingredients' filters (type and store) search again.</summary>
        Private Sub IngredientFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CB_IngredientType.SelectedValueChanged, CB_Stores.SelectedValueChanged
            If CType(sender, ComboBox).Enabled Then Search(SearchTxtIngredient, Nothing)
        End Sub
        ''' <summary>The category list's choice reloads its goods.</summary>
        Private Sub BindingGood()
            Search(SearchTxtGood, Nothing)
        End Sub
        Private Sub SaveButt_Click(ByVal sender As Button, ByVal e As EventArgs)
            ConfirmDataButt_Click(sender, e)
        End Sub
        Private Sub CBGood_SelectedIndexChanged(ByVal sender As ComboBox, ByVal e As EventArgs)
            CBGoodTypePackage_SelectedIndexChanged(sender, e)
        End Sub
        Private Sub RBGood_CheckedChanged(ByVal sender As RadioButton, ByVal e As EventArgs)
            RBRadioBut_ChangePageData(sender, e)
        End Sub
        Private Sub GoodTypesButt_DoubleClick(ByVal sender As Button, ByVal e As EventArgs)
            ChangeValue(sender, e)
        End Sub
        ''' <summary>Leaving a tab offers to save its changes.</summary>
        Private Sub SaveRealTime()
            ExitThePage()
        End Sub
        ''' <summary>Reset drops the tab's unsaved changes: the good-ingredient tab (sender TabGoodIngredient) or the categories' tab (Nothing) is read again.</summary>
        Private Sub ResetButt_Click(ByVal sender As Object, ByVal e As EventArgs)
            ResetButtFlag = True
            If sender Is TabGoodIngredient Then
                RBRadioBut_ChangePageData(If(RBGood.Checked, RBGood, If(RBBespoken.Checked, RBBespoken, RBIngredient)), Nothing)
            Else
                Search(SearchTxtGoodType, Nothing)
            End If
            ResetButtFlag = False
            IndexSettingChange = False
        End Sub

        ' The category buttons' drag (AddHandler ... AddressOf OnMouseDown, OnMouseUp, PicMouseMove, OnPaletteDragLeave).
        Private Overloads Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Moving_MouseDown(sender, e)
        End Sub
        Private Overloads Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            Moving_MouseUp(sender, e)
        End Sub
        Private Sub PicMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            Moving_MouseMove(sender, e)
        End Sub
        Private Sub OnPaletteDragLeave(ByVal sender As Object, ByVal e As EventArgs)
            MovingBut = False
        End Sub
    End Class

    Friend Module GoodsExceptions
        ''' <summary>Logs a failure to the program's error log and, when asked, shows it.</summary>
        <Extension>
        Friend Sub Showlog(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Module
End Namespace

Namespace My
    ' The goods import (MenuGoodSetting's Butt_Import) under the name the goods screen opens it by.
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            Public ReadOnly Property CloseMessageService As Global.RenreNo.ImportGoods
                Get
                    Return ImportGoods
                End Get
            End Property
        End Class
    End Module

    ''' <summary>The category that holds the subscription boxes: a setting of this station.</summary>
    Friend NotInheritable Class MySetting
        Public Shared ReadOnly Property BoxSubscriptionID As Integer
            Get
                Return CInt(Interaction.GetSetting("RenreNo", "Settings", "BoxSubscriptionID", "0"))
            End Get
        End Property
    End Class
End Namespace
