' Members that the goods dialogs call on themselves and their files leave out, written from
' their callers. Each dialog names the program's query, error log, messages and refreshes its own way;
' they all forward to the program's (GoodsData, CurrentLogger). Every dialog's designer reads its save
' button's picture (Resources.ImageSave), whose resource name is hidden, so none of them opens here.

''' <summary>ImportGoods' texts and SQL by key: the program's resources, whose manager is named by a hidden string.</summary>
Friend NotInheritable Class ResourceManager
    Public Shared Function GetString(ByVal key As String, Optional ByVal culture As Globalization.CultureInfo = Nothing) As String
        Return My.Resources.ResourceManager.GetString(key, culture)
    End Function
End Class

Namespace RenreNo
    ''' <summary>The on-screen keyboard a dialog starts (osk) and closes again.</summary>
    Friend NotInheritable Class OnScreenKeyboard
        Private Process As Process

        Public Sub OpenProcess()
            Try
                If Process Is Nothing OrElse Process.HasExited Then Process = Process.Start("osk.exe")
            Catch ex As Exception
                CurrentLogger.LogException(ex)
            End Try
        End Sub

        Public Sub CloseProcess()
            Try
                If Process IsNot Nothing AndAlso Not Process.HasExited Then Process.Kill()
            Catch ex As Exception
                CurrentLogger.LogException(ex)
            End Try
            Process = Nothing
        End Sub

        ''' <summary>Typing in the program's language (Persian).</summary>
        Public Sub InitialKeyboard()
            SetInputLanguage("fa")
        End Sub

        ''' <summary>Typing in English.</summary>
        Public Sub DefaultKeyboard()
            SetInputLanguage("en")
        End Sub
    End Class

    Partial Public Class AddIngredient
        ''' <summary>The dialog's data access as DB: the program's query, each statement committed on its own.</summary>
        Private NotInheritable Class IngredientDb
            Public Function ExecuteSynchronously(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public ReadOnly PriceConversionValue As Integer = GoodsData.PriceUnit
            ''' <summary>Each statement commits as it runs: nothing is left open to commit.</summary>
            Public Sub CommitTransaction(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public ReadOnly Property ErrMsg As String
                Get
                    Return GoodsData.ErrorText
                End Get
            End Property
            ''' <summary>The failure's style and title, in the order the dialog's MsgBox takes them (ErrTitle, then ErrIcon).</summary>
            Public ReadOnly Property ErrTitle As MsgBoxStyle
                Get
                    Return GoodsData.ErrorStyle
                End Get
            End Property
            Public ReadOnly Property ErrIcon As String
                Get
                    Return GoodsData.ErrorTitle
                End Get
            End Property
        End Class

        Private ReadOnly DB As New IngredientDb
        Private ReadOnly PubVirtualKeyboard As New OnScreenKeyboard

        Private ReadOnly Property ProjectName As String
            Get
                Return MC.AppCaption
            End Get
        End Property
    End Class

    Partial Public Class AddIngredientType
        ''' <summary>The dialog's queries: the ingredient types (TypeIngredient) and the new type's insert.</summary>
        Private NotInheritable Class IngredientTypeQueries
            Public Const SelectIngredientTypeAndParents As String = "SELECT TypeIngredientID, TypeIngredientName FROM TypeIngredient WHERE ParentTypeIngredientID IS NULL"
            Public Const SelectIngredientTypeOnly As String = "SELECT * FROM TypeIngredient WHERE TypeIngredientName = N'"
            Public Const IngedientTypeAdd As String = "INSERT INTO TypeIngredient (TypeIngredientName, ParentTypeIngredientID) VALUES (N'"
        End Class

        ''' <summary>The columns of the parent list.</summary>
        Private NotInheritable Class IngredientTypeColumns
            Public ReadOnly itype As String = "TypeIngredientName"
            Public ReadOnly ID As String = "TypeIngredientID"
        End Class

        Private NotInheritable Class IngredientTypeSql
            Public Function FillDB(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Sub SendErrorToDB(ByVal ex As Exception, ByVal showMessage As Boolean)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
            ''' <summary>The goods screen reloads its lists when this dialog closes (MenuGoodSetting.Add_Butt_Click).</summary>
            Public Sub NotifyDataChanged(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public ReadOnly Property LastErrorText As String
                Get
                    Return GoodsData.ErrorText
                End Get
            End Property
            Public ReadOnly Property LastErrorStyle As MsgBoxStyle
                Get
                    Return GoodsData.ErrorStyle
                End Get
            End Property
            Public ReadOnly Property LastErrorTitle As String
                Get
                    Return GoodsData.ErrorTitle
                End Get
            End Property
        End Class

        ''' <summary>The dialog's messages.</summary>
        Private NotInheritable Class T
            Public Const PleaseEnterValue As String = "Enter the type's name."
            Public Const ErrorTick As String = "Error"
            Public Const AddingDuplicateOnWrite As String = "This type is there already."
            Public Const DataEntrySuccessfully As String = "The type was added."
            Public Const WouldYouLikeAnteOne As String = "Add another one?"
            Public Const addOn As String = "Add"
        End Class

        Private ReadOnly VKClass As New OnScreenKeyboard
        Private ReadOnly SQLC As New IngredientTypeSql
        Private ReadOnly ManagerSQLquaries As New IngredientTypeQueries
        Private ReadOnly Gb As New IngredientTypeColumns
    End Class

    Partial Public Class AddPackage
        Private Sub SetKeyboardLanguage()
            SetInputLanguage("fa")
        End Sub

        ''' <summary>The name of the money unit that prices are shown in.</summary>
        Private ReadOnly Property Chains As String
            Get
                Return CurrencyName
            End Get
        End Property

        Private Sub WriteErrorToFile(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Function ExecuteDT(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ''' <summary>Adds a package (Packages): its name, picture, price, whether it is active, and who added it.</summary>
        Private Function AddNewPackage(ByVal topic As String, ByVal picture As Image, ByVal price As Integer, ByVal active As Boolean, ByVal userId As Integer) As Boolean
            Return GoodsData.Execute("INSERT INTO Packages (Topic, Image, Price, Active, UserID) VALUES (@p0, @p1, @p2, @p3, @p4)", topic, GoodsData.ImageBytes(picture), price, active, userId)
        End Function

        Private Const PRICEMULTIPLIER As Integer = GoodsData.PriceUnit

        Private ReadOnly Property UserId As Integer
            Get
                Return GB.CurrentUser.PersonalID
            End Get
        End Property

        ''' <summary>The goods screen reloads its lists when this dialog closes.</summary>
        Private Sub COMMENTS_UPDATE(ByVal refresh As Boolean, ByVal showError As Boolean)
        End Sub

        Private ReadOnly Property UNKNOWNERROR As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private ReadOnly Property ERRORMESGICO As MsgBoxStyle
            Get
                Return GoodsData.ErrorStyle
            End Get
        End Property
        Private ReadOnly Property ERRORMESGTITLE As String
            Get
                Return GoodsData.ErrorTitle
            End Get
        End Property
    End Class

    Partial Public Class AddPacking
        ''' <summary>A packing's name, as the duplicate check reads it.</summary>
        Private Class PackingEntry
            Public PackingType As String
        End Class

        ''' <summary>The packings there are (Packing), read on load and again after a save.</summary>
        Private PackingTypeList As List(Of PackingEntry)

        Private Sub GetData(Optional ByVal refresh As Boolean = True, Optional ByVal showError As Boolean = True)
            Dim table As DataTable = GoodsData.Query("SELECT PackingName FROM Packing", True, True, True, 30UI, False, showError)
            PackingTypeList = If(table Is Nothing, Nothing, table.Rows.Cast(Of DataRow).Select(Function(r) New PackingEntry With {.PackingType = r("PackingName").ToString()}).ToList())
        End Sub

        ''' <summary>The packing list's loader (Api_Blxx.GetData): this dialog's GetData.</summary>
        Private ReadOnly Property Api_Blxx As AddPacking
            Get
                Return Me
            End Get
        End Property

        Private Sub ErrorMailer(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>Adds a packing: its name, picture, weight, least and most number, whether it is active, and who added it.</summary>
        Private Function PostData(ByVal topic As String, ByVal picture As Image, ByVal weight As Decimal, ByVal minValue As Decimal, ByVal maxValue As Decimal, ByVal active As Boolean, ByVal userId As Integer) As Boolean
            Return GoodsData.Execute("INSERT INTO Packing (PackingName, Image, Weight, MinValue, MaxValue, Active, UserID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", topic, GoodsData.ImageBytes(picture), weight, minValue, maxValue, active, userId)
        End Function

        Private ReadOnly Property varManager As Integer
            Get
                Return GB.CurrentUser.PersonalID
            End Get
        End Property

        ''' <summary>The dialog's messages.</summary>
        Private NotInheritable Class Localize
            Public Const Warning As String = "Warning"
            Public Const AllBoxesFilled As String = "Fill in the name."
            Public Const ExBlock As String = "This packing is there already."
            Public Const SettingsSaved As String = "Saved."
            Public Const Inform As String = "Packing"
        End Class

        Private ReadOnly Property CheckIO As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private ReadOnly Property CheckIOStyle As MsgBoxStyle
            Get
                Return GoodsData.ErrorStyle
            End Get
        End Property
        Private ReadOnly Property CheckIOTitle As String
            Get
                Return GoodsData.ErrorTitle
            End Get
        End Property
    End Class

    Partial Public Class AddScoop
        ''' <summary>The font of the dialog's controls.</summary>
        Private NotInheritable Class Window
            Public Const MyWehiFont As String = "Tahoma"
        End Class

        ''' <summary>The program shows no scoop progress bar: nothing to take away.</summary>
        Private NotInheritable Class ScoopMenu
            Public Sub tmrRemvScpProgBar()
            End Sub
        End Class

        Private ReadOnly MenuManager As New ScoopMenu

        Private Sub ResendReport(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>A scoop's name, as the duplicate check reads it.</summary>
        Private Class ScoopEntry
            Public item_name As String
        End Class

        ''' <summary>The scoops there are (Scoop), read on the first save and again after each.</summary>
        Private itmoItems As List(Of ScoopEntry)

        Private Sub RefreshItmoItems(ByVal refresh As Boolean, ByVal showError As Boolean)
            Dim table As DataTable = GoodsData.Query("SELECT ScoopName FROM Scoop", True, True, True, 30UI, False, showError)
            itmoItems = If(table Is Nothing, Nothing, table.Rows.Cast(Of DataRow).Select(Function(r) New ScoopEntry With {.item_name = r("ScoopName").ToString()}).ToList())
        End Sub

        ''' <summary>Adds a scoop: its name, cup picture, whether it is active, who added it, and its fruit picture.</summary>
        Private Function UpdateSqlAddScoop(ByVal topic As String, ByVal cup As Image, ByVal active As Boolean, ByVal userId As Integer, ByVal fruit As Image) As Boolean
            Return GoodsData.Execute("INSERT INTO Scoop (ScoopName, Image, Active, UserID, FruitImage) VALUES (@p0, @p1, @p2, @p3, @p4)", topic, GoodsData.ImageBytes(cup), active, userId, GoodsData.ImageBytes(fruit))
        End Function

        Private ReadOnly Property UserID As Integer
            Get
                Return GB.CurrentUser.PersonalID
            End Get
        End Property

        Private ReadOnly Property TryAgainMsg As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private ReadOnly Property TryAgainStyle As MsgBoxStyle
            Get
                Return GoodsData.ErrorStyle
            End Get
        End Property
        Private ReadOnly Property TryAgainTitle As String
            Get
                Return GoodsData.ErrorTitle
            End Get
        End Property
    End Class

    Partial Public Class AddBespoken
        Private Sub SetEnglishKeyBoard()
            SetInputLanguage("en")
        End Sub

        Private Sub SetArabicKeyBoard()
            SetInputLanguage("ar")
        End Sub

        Private ReadOnly Property MoneyStringAlternat As String
            Get
                Return CurrencyName
            End Get
        End Property

        Private Function RunSql(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Sub Toast(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private ReadOnly Property currentTime As ULong
            Get
                Return GoodsData.Stamp
            End Get
        End Property

        ''' <summary>
        ''' Adds a bespoke item to the brands list (Brands, BrandType 'bespoken'): its name, picture,
        ''' price, whether it is active, its printer, when it was made and when its picture changed.
        ''' </summary>
        Private Function DoBespoken(ByVal topic As String, ByVal picture As Image, ByVal price As String, ByVal active As Boolean, ByVal printerCode As Integer, ByVal created As ULong, ByVal imageUpdate As ULong) As Boolean
            Return GoodsData.Execute("INSERT INTO Brands (BrandName, BrandType, Image, Price, Active, PrinterCode, CreatedTime, LastImageUpdate, IsDeleted) VALUES (@p0, 'bespoken', @p1, @p2, @p3, @p4, @p5, @p6, 0)", topic, GoodsData.ImageBytes(picture), CLng(price) * GoodsData.PriceUnit, active, printerCode, CLng(created), CLng(imageUpdate))
        End Function

        ''' <summary>The goods screen reloads its lists when this dialog closes.</summary>
        Private Sub RefreshDgvs(ByVal refresh As Boolean, ByVal showError As Boolean)
        End Sub

        Private ReadOnly Property bespokeResultMsg As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private ReadOnly Property bespokeResultIcon As MsgBoxStyle
            Get
                Return GoodsData.ErrorStyle
            End Get
        End Property
        Private ReadOnly Property bespokeResultTitle As String
            Get
                Return GoodsData.ErrorTitle
            End Get
        End Property
    End Class

    Partial Public Class IngredientList
        Private ReadOnly Property ProgramName As String
            Get
                Return MC.AppCaption
            End Get
        End Property

        ''' <summary>A switch of this station's settings (kept with the program's other settings), off unless set.</summary>
        Private Function GetSetting(ByVal name As String) As Boolean
            Return CBool(Interaction.GetSetting("RenreNo", "Settings", name, "False"))
        End Function
    End Class

    Partial Public Class Barcodes
        ''' <summary>The money unit the prices are shown in, and its factor to the stored price.</summary>
        Private NotInheritable Class MoneyUnit
            Public ReadOnly Unit As Integer = GoodsData.PriceUnit
        End Class

        Private NotInheritable Class UserMoney
            Public ReadOnly Currency As New MoneyUnit
            Public ReadOnly Property MoneySign As String
                Get
                    Return CurrencyName
                End Get
            End Property
        End Class

        Private NotInheritable Class MoneyGlobals
            Public ReadOnly UserInfo As New UserMoney
        End Class

        Private ReadOnly UserInfo As New UserMoney
        Private ReadOnly Globals As New MoneyGlobals

        ''' <summary>The dialog's data access as DBC.</summary>
        Private NotInheritable Class BarcodeDb
            Public Function ExecuteCommand(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Function SaveDataTable(ByVal table As DataTable, ByVal tableName As String, ByVal useBulkCopy As Boolean, ByVal destination As String) As Boolean
                Return GoodsData.Save(table, tableName)
            End Function
            ''' <summary>The good's barcodes are read anew each time the dialog opens: nothing else is kept.</summary>
            Public Sub GetAllTablesData(ByVal refresh As Boolean, ByVal showError As Boolean)
            End Sub
            Public ReadOnly Property LastError As String
                Get
                    Return GoodsData.ErrorText
                End Get
            End Property
        End Class

        Private ReadOnly DBC As New BarcodeDb

        ''' <summary>The typing helpers of the barcode grid: a barcode is typed in English, the rest in the program's language.</summary>
        Private NotInheritable Class BarcodeTyping
            ''' <summary>The zero-width non-joiner, which counts as nothing in a typed value.</summary>
            Public ReadOnly NZW As String = ChrW(&H200C)
            Public Sub SaveButt_Click()
                SetInputLanguage("fa")
            End Sub
            Public Sub BarCodeDGV_DoubleClick()
                SetInputLanguage("en")
            End Sub
        End Class

        Private ReadOnly Helpers As New BarcodeTyping

        Private ReadOnly Property nicp As String
            Get
                Return MC.AppCaption
            End Get
        End Property
    End Class

    Partial Public Class AddSN
        Private Function DB_Con_Select(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private ReadOnly Property DBError As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private ReadOnly Property DBErrorStyle As MsgBoxStyle
            Get
                Return GoodsData.ErrorStyle
            End Get
        End Property
        Private ReadOnly Property DBErrorCaption As String
            Get
                Return GoodsData.ErrorTitle
            End Get
        End Property

        ''' <summary>The blank that does not count in a serial number.</summary>
        Private Const SaveSpace As String = " "

        Private Function SaveDgv(ByVal table As DataTable, ByVal selectText As String, ByVal useBulkCopy As Boolean, ByVal destination As String) As Boolean
            Return GoodsData.Save(table, selectText)
        End Function

        ''' <summary>The label printer's dialog.</summary>
        Private ReadOnly Property PageSetupDialog1 As SelectPrinter
            Get
                Return My.Forms.SelectPrinter
            End Get
        End Property

        ''' <summary>Once ticked in the printer's dialog, later labels go to the same printer without it.</summary>
        Private Shared NotShow As Boolean

        ''' <summary>A label is shown before it prints.</summary>
        Private Const ShowFastPrint As Boolean = False
    End Class

    Partial Public Class ImportGoods
        ''' <summary>The import's SQL connection (MySQL_Account.Connect): the program's query.</summary>
        Private NotInheritable Class ImportSql
            Public NotInheritable Class Rounding
                ''' <summary>Prices are rounded to no unit of their own.</summary>
                Public ReadOnly fRound_Money As Integer = 0
            End Class
            Public ReadOnly Connect_SQL As New Rounding
            Public Function Connect(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public ReadOnly Property messagebox As String
                Get
                    Return GoodsData.ErrorText
                End Get
            End Property
        End Class

        Private ReadOnly MySQL_Account As New ImportSql

        ''' <summary>The import's closing message title, by key.</summary>
        Private NotInheritable Class ImportTitles
            Public ReadOnly Property i0125 As String
                Get
                    Return ResourceManager.GetString("i0125")
                End Get
            End Property
        End Class

        Private ReadOnly Message1 As New ImportTitles
    End Class
End Namespace

Namespace RenreNo
    Partial Public Class AddGood
        ''' <summary>The edition and language switches the dialog reads: licence features, none granted without a kept licence.</summary>
        Private NotInheritable Class Edition
            ''' <summary>The good's Arabic and English names and texts are shown when the program runs in Arabic.</summary>
            Public ReadOnly Property LanguageArabic As Boolean
                Get
                    Return Sys.Lang = MC.Language.Ar
                End Get
            End Property
            Public ReadOnly Property ProgramKind As String
                Get
                    Return If(License.Granted("XPrice"), "XPrice", "")
                End Get
            End Property
            Public ReadOnly Property XFood As Boolean
                Get
                    Return License.Granted("XFood")
                End Get
            End Property
            Public ReadOnly Property XKiosk As Boolean
                Get
                    Return License.Granted("XKiosk")
                End Get
            End Property
            Public ReadOnly Property AppModule As enuAppModule
                Get
                    Return If(License.Granted("NM"), enuAppModule.NM, enuAppModule.None)
                End Get
            End Property
            ''' <summary>This station's store.</summary>
            Public ReadOnly Property CorrespondingID As String
                Get
                    Return Sys.Get_Store
                End Get
            End Property
        End Class

        Private Enum enuAppModule
            None
            NM
        End Enum

        Private ReadOnly CLS_Corresponding As New Edition

        Private NotInheritable Class NetLicence
            Public ReadOnly Property MarketEcom As Boolean
                Get
                    Return License.Granted("MarketEcom")
                End Get
            End Property
        End Class

        Private ReadOnly LicenceNet As New NetLicence

        Private ReadOnly Property LicenceBranches As Boolean
            Get
                Return License.Granted("Branches")
            End Get
        End Property

        Private Function CheckLicence(ByVal name As String) As Boolean
            Return License.Granted(name)
        End Function

        ''' <summary>The goods screen's category list, whose choice a new good starts with.</summary>
        Private ReadOnly Property StorePOS As MenuGoodSetting
            Get
                Return My.Forms.MenuGoodSetting
            End Get
        End Property

        Private ReadOnly Property CurServerTime As ULong
            Get
                Return GoodsData.Stamp
            End Get
        End Property

        Private ReadOnly Property LastGoodUpdate As ULong
            Get
                Return GoodsData.Stamp
            End Get
        End Property

        Private Function CBdrDawan2(ByVal item As Object) As DataRowView
            Return CType(item, DataRowView)
        End Function

        ''' <summary>The unit caption, from the program's texts.</summary>
        Private ReadOnly Property UnitBase As String
            Get
                Return DisplayContentSet(0)
            End Get
        End Property

        Private Sub ErrorMsg(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>The settings the dialog reads are the licence's and the program's language, read as they are used.</summary>
        Private Sub RefreshSettings()
        End Sub

        Private NotInheritable Class ListQueries
            Public Function ReturnDataTableWithRefresh(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class

        Private ReadOnly LAN As New ListQueries

        ''' <summary>The units a good is sold by (Units).</summary>
        Private Function FillUnitCombo() As DataTable
            Return GoodsData.Query("SELECT UnitID, Name AS UnitNa FROM Units ORDER BY UnitID")
        End Function

        ''' <summary>A good as the duplicate check reads it.</summary>
        Private Class GoodEntry
            Public Active As Boolean
            Public Topic As String
            Public BrandID As String
        End Class

        ''' <summary>The goods there are (Goods).</summary>
        Private ReadOnly Property ServerGoods As List(Of GoodEntry)
            Get
                Dim table As DataTable = GoodsData.Query("SELECT Active, Topic, Brand FROM Goods WHERE Topic IS NOT NULL")
                If table Is Nothing Then Return Nothing
                Return table.Rows.Cast(Of DataRow).Select(Function(r) New GoodEntry With {.Active = Not IsDBNull(r("Active")) AndAlso CBool(r("Active")), .Topic = r("Topic").ToString(), .BrandID = r("Brand").ToString()}).ToList()
            End Get
        End Property

        Private ReadOnly Property Title As String
            Get
                Return MC.AppCaption
            End Get
        End Property

        ''' <summary>The query of the next barcode number, whose @Zero is the number of an empty table.</summary>
        Private Function GetDataTableTimeout(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError, {New Data.SqlClient.SqlParameter("@Zero", 0)})
        End Function

        Private Const PriceMultiplier As Integer = GoodsData.PriceUnit

        Private ReadOnly Property UserID As Integer
            Get
                Return GB.CurrentUser.PersonalID
            End Get
        End Property

        ''' <summary>
        ''' Adds a good (goodID empty) or changes one (Goods): its names, brand, prices, tax, category,
        ''' layout, printers, limits, pictures, flags, unit, barcode (a new good's barcode is its number,
        ''' a dash and the typed code), texts, stores, days of the week and kiosk prices.
        ''' </summary>
        Private Function SaveGood(ByVal topic As String, ByVal topicEn As String, ByVal topicAr As String, ByVal brand As String, ByVal price As Decimal, ByVal oldPrice As Decimal, ByVal tax As String, ByVal goodTypeID As Object, ByVal layOutID As Object, ByVal printerIDs As Byte(), ByVal sizeTypeID As Decimal, ByVal storeMinVal As Decimal, ByVal storeKioskMinVal As Decimal, ByVal sellingMinVal As Decimal, ByVal sellingMaxVal As Decimal, ByVal pictureM As Image, ByVal active As Boolean, ByVal activeKiosk As Boolean, ByVal activeNet As Boolean, ByVal bestSelling As Boolean, ByVal proposed As Boolean, ByVal userID As Integer, ByVal lastImageUpdate As ULong, ByVal barcodeNumber As Object, ByVal unitID As Object, ByVal barcode As String, ByVal bespokenIDs As Object, ByVal des As String, ByVal desEn As String, ByVal desAr As String, ByVal selectable As Boolean, ByVal serialize As Boolean, ByVal showBespoken As Boolean, ByVal storeIDs As Byte(), ByVal scoopNumber As Decimal, ByVal pictureL As Image, ByVal discountPer As Decimal, ByVal specialDiscountPer As Decimal, ByVal weekPlan As UInt16, ByVal preparationTime As Decimal, Optional ByVal goodID As String = "", Optional ByVal unused1 As Object = Nothing, Optional ByVal unused2 As Object = Nothing, Optional ByVal unused3 As Object = Nothing, Optional ByVal priceKiosk As Decimal = -1, Optional ByVal kioskIDs As Byte() = Nothing, Optional ByVal vendingIDs As Byte() = Nothing, Optional ByVal discountPers As Byte() = Nothing, Optional ByVal prices As Byte() = Nothing) As Boolean
            Dim values As Object() = {topic, topicEn, topicAr, brand, price, oldPrice, Val(tax), goodTypeID, layOutID, printerIDs, sizeTypeID, storeMinVal, storeKioskMinVal, sellingMinVal, sellingMaxVal, GoodsData.ImageBytes(pictureM), active, activeKiosk, activeNet, bestSelling, proposed, userID, CLng(lastImageUpdate), unitID, bespokenIDs, des, desEn, desAr, selectable, serialize, showBespoken, storeIDs, scoopNumber, GoodsData.ImageBytes(pictureL), discountPer, specialDiscountPer, CInt(weekPlan), preparationTime, priceKiosk, kioskIDs, vendingIDs, discountPers, prices}
            Dim columns As String() = {"Topic", "TopicEn", "TopicAr", "Brand", "Price", "OldPrice", "Tax", "GoodTypeID", "LayOutID", "PrinterIDs", "SizeTypeID", "Store_MinVal", "StoreKiosk_MinVal", "Selling_MinVal", "Selling_MaxVal", "Image_PosM", "Active", "ActiveKiosk", "ActiveNet", "BestSelling", "Proposed", "UserID", "LastImageUpdate", "UnitID", "BespokenIDs", "Des", "DesEn", "DesAr", "Selectable", "Serialize", "ShowBespoken", "StoreIDs", "ScoopNumber", "Image_PosL", "DiscountPer", "SpecialDiscountPer", "WeekPlan", "PreparationTime", "PriceKiosk", "KioskIDs", "VendingIDs", "DiscountPers", "Prices"}
            If goodID = "" Then
                values = values.Concat({CObj(barcodeNumber & "-" & barcode)}).ToArray()
                Return GoodsData.Execute("INSERT INTO Goods (" & String.Join(", ", columns) & ", BarCode) VALUES (" & String.Join(", ", Enumerable.Range(0, values.Length).Select(Function(i) "@p" & i)) & ")", values)
            End If
            values = values.Concat({CObj(barcode), CObj(CLng(goodID))}).ToArray()
            Return GoodsData.Execute("UPDATE Goods SET " & String.Join(", ", columns.Select(Function(c, i) c & " = @p" & i)) & ", Barcode = @p" & columns.Length & " WHERE GoodID = @p" & (columns.Length + 1), values)
        End Function

        ''' <summary>The goods screen reloads its lists when this dialog closes.</summary>
        Private Sub UpdateDBVal(ByVal refresh As Boolean, ByVal showError As Boolean)
        End Sub

        ''' <summary>A next good starts with no day of the week chosen.</summary>
        Private Sub InitDayOfWeeks()
            WeekPlan = 0
            For Each day As Button In {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
                day.BackColor = Me.BackColor
            Next
        End Sub

        ''' <summary>A failed save's message, style and title, in the order the dialog's MsgBox takes them.</summary>
        Private NotInheritable Class SaveFailure
            Public Shared ReadOnly Property General_Error_Message_Arabic As String
                Get
                    Return GoodsData.ErrorText & vbCrLf & "The good was not saved."
                End Get
            End Property
            Public Const General_Error_Message_English As MsgBoxStyle = MsgBoxStyle.Critical
            Public Shared ReadOnly Property General_Error_Message_Title As String
                Get
                    Return GoodsData.ErrorTitle
                End Get
            End Property
        End Class

        Private ReadOnly SharedModule As New SaveFailure

        ''' <summary>The dialog's language against the program's: both are the program's language.</summary>
        Private NotInheritable Class LanguageSetting
            Public ReadOnly Property Language As MC.Language
                Get
                    Return Sys.Lang
                End Get
            End Property
        End Class

        Private ReadOnly CurrentSettings As New LanguageSetting
        Private ReadOnly SystemSettings As New LanguageSetting

        ''' <summary>The good's bespoke options (EditeBespoken), its extra barcodes (Barcodes) and its kiosk prices (SelectKiosk).</summary>
        Private ReadOnly Property BespokenForm As EditeBespoken
            Get
                Return My.Forms.EditeBespoken
            End Get
        End Property

        Private ReadOnly Property BarcodeForm As Barcodes
            Get
                Return My.Forms.Barcodes
            End Get
        End Property

        Private ReadOnly Property PriceForm As SelectKiosk
            Get
                Return My.Forms.SelectKiosk
            End Get
        End Property

        Private Sub SetKeyboardEnglish()
            SetInputLanguage("en")
        End Sub

        Private Sub SetKeyboardArabic()
            SetInputLanguage("ar")
        End Sub
    End Class

    ''' <summary>A price list as the bytes kept with a good: each price as 4 bytes.</summary>
    Friend Module GoodsPriceBytes
        <Runtime.CompilerServices.Extension>
        Friend Function GetBytes(ByVal price As UInteger) As Byte()
            Return BitConverter.GetBytes(price)
        End Function
    End Module

    Partial Public Class AddGoodType
        ''' <summary>The dialog's queries and the settings it reads (DataBaseQuery).</summary>
        Private NotInheritable Class GoodTypeQueries
            Public NotInheritable Class GoodTypeSettings
                ''' <summary>Names in English and Arabic are shown when the program runs in Arabic.</summary>
                Public ReadOnly Property Settings_UseTwoLanguages As Boolean
                    Get
                        Return Sys.Lang = MC.Language.Ar
                    End Get
                End Property
                ''' <summary>This station's store.</summary>
                Public ReadOnly Property CounterID As String
                    Get
                        Return Sys.Get_Store
                    End Get
                End Property
                ''' <summary>The checklist kind of categories is a licence feature.</summary>
                Public ReadOnly Property Settings_Kind As GoodTypeKind
                    Get
                        Return If(License.Granted("MositeghimChecklist_Nashi"), GoodTypeKind.MositeghimChecklist_Nashi, GoodTypeKind.Normal)
                    End Get
                End Property
            End Class
            Public ReadOnly GoodType As New GoodTypeSettings
            Public Function SQLRUN_DT(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return GoodsData.Query(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public ReadOnly Property GetTimerN As ULong
                Get
                    Return GoodsData.Stamp
                End Get
            End Property
        End Class

        Private Enum GoodTypeKind
            Normal
            MositeghimChecklist_Nashi
        End Enum

        Private ReadOnly DataBaseQuery As New GoodTypeQueries

        ''' <summary>The stores' list is bound in AddGoodType_Load; nothing else to set up.</summary>
        Private Sub SetupStoreCMB()
        End Sub

        Private Function HasSetting(ByVal name As String) As Boolean
            Return CBool(Interaction.GetSetting("RenreNo", "Settings", name, "False"))
        End Function

        ''' <summary>Categories are kept by store when the licence has branches.</summary>
        Private ReadOnly Property HasStore As Boolean
            Get
                Return License.Granted("Branches")
            End Get
        End Property

        ''' <summary>A category needs its picture when the program is joined to the tax terminal.</summary>
        Private NotInheritable Class TaxLink
            Public ReadOnly Property LinkedWithTaxCollect As Boolean
                Get
                    Return License.Granted("TaxCollect")
                End Get
            End Property
        End Class

        Private ReadOnly Tanzimat As New TaxLink

        Private ReadOnly Property LastErr As String
            Get
                Return GoodsData.ErrorText
            End Get
        End Property
        Private ReadOnly Property WarningStyle As MsgBoxStyle
            Get
                Return GoodsData.ErrorStyle
            End Get
        End Property
        Private ReadOnly Property WarningTitle As String
            Get
                Return GoodsData.ErrorTitle
            End Get
        End Property

        ''' <summary>The category's RFID card: none is read here.</summary>
        Private ReadOnly LastRFIDReaded As Object = DBNull.Value

        ''' <summary>
        ''' Adds a category with the new number (editID -1) or changes category editID (tblGoodType):
        ''' its names, layout, picture, flags, card, picture stamp, group, colour, printers, stores,
        ''' discounts, kiosks, pages, offers, settings, message and animation.
        ''' </summary>
        Private Function InsertGoodType(ByVal topic As String, ByVal layoutID As Object, ByVal picture As Image, ByVal active As Boolean, ByVal activeNet As Boolean, ByVal activeKiosk As Boolean, ByVal rfid As Object, ByVal lastImageUpdate As ULong, ByVal categoryID As Object, ByVal newID As Object, ByVal color As Byte(), ByVal secondary As Boolean, ByVal topicEn As String, ByVal topicAr As String, ByVal printerID As Object, ByVal printerIDKiosk As Object, ByVal scoopActive As Boolean, ByVal storeIDs As Byte(), ByVal selectable As Boolean, ByVal discountPer As Decimal, ByVal specialDiscountPer As Decimal, ByVal editID As Integer, ByVal kioskIDs As Byte(), ByVal pagesManagement As String, ByVal offersManagement As String, ByVal settings As Byte(), ByVal message As String, ByVal gif As Byte()) As Boolean
            Dim columns As String() = {"Topic", "LayoutID", "Image", "Active", "ActiveNet", "ActiveKiosk", "RFID", "LastImageUpdate", "CategoryID", "Color", "Secondary", "EngName", "TopicAr", "PrinterID", "PrinterIDKiosk", "ScoopActive", "StoreIDs", "Selectable", "DiscountPer", "SpecialDiscountPer", "KioskIDs", "PagesManagement", "OffersManagement", "Settings", "Message", "Gif"}
            Dim values As Object() = {topic, layoutID, GoodsData.ImageBytes(picture), active, activeNet, activeKiosk, rfid, CLng(lastImageUpdate), categoryID, color, secondary, topicEn, topicAr, printerID, printerIDKiosk, scoopActive, storeIDs, selectable, discountPer, specialDiscountPer, kioskIDs, pagesManagement, offersManagement, settings, message, gif}
            If editID = -1 Then
                Return GoodsData.Execute("INSERT INTO tblGoodType (" & String.Join(", ", columns) & ", GoodTypeID) VALUES (" & String.Join(", ", Enumerable.Range(0, columns.Length + 1).Select(Function(i) "@p" & i)) & ")", values.Concat({newID}).ToArray())
            End If
            Return GoodsData.Execute("UPDATE tblGoodType SET " & String.Join(", ", columns.Select(Function(c, i) c & " = @p" & i)) & " WHERE GoodTypeID = @p" & columns.Length, values.Concat({CObj(editID)}).ToArray())
        End Function

        ''' <summary>The goods screen, whose category grid shows the new list.</summary>
        Private ReadOnly Property GoodTypes As MenuGoodSetting
            Get
                Return My.Forms.MenuGoodSetting
            End Get
        End Property

        ''' <summary>The goods screen reloads its lists when this dialog closes (MenuGoodSetting.Add_Butt_Click).</summary>
        Private Sub RefreshGoodTypeCBs(ByVal refresh As Boolean, ByVal showError As Boolean)
        End Sub

        Private Sub RefreshGoodTypeTables(ByVal refresh As Boolean, ByVal showError As Boolean)
        End Sub

        ''' <summary>Sets the dialog up for a new category (AddGoodType_Load).</summary>
        Private Sub AddMNSTr()
            AddGoodType_Load()
        End Sub

        ''' <summary>The category's kiosks (SelectKiosk), pages (SelectPages) and offers (SelectOffers).</summary>
        Private ReadOnly Property AddGoodType_SelectKiosk As SelectKiosk
            Get
                Return My.Forms.SelectKiosk
            End Get
        End Property

        Private ReadOnly Property AddGoodType_Pages As SelectPages
            Get
                Return My.Forms.SelectPages
            End Get
        End Property

        Private ReadOnly Property AddGoodType_LimitedOnStore As SelectOffers
            Get
                Return My.Forms.SelectOffers
            End Get
        End Property
    End Class
End Namespace
