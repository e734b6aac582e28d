' The invoice editor's members that its files call and leave out: its Load, the dialogs it opens
' under other names, its menu handlers and the state the save, the checks and the prints read.
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    ' The payment dialog (types 1, 3, 13, 14 and the sells) is SetPayBillFacture; the address pick
    ' SelectAddress; the footer and the conditions texts PrintText; the bespoke items SelectBespokens.
    Private ReadOnly Property PPayname As SetPayBillFacture
        Get
            Return My.Forms.SetPayBillFacture
        End Get
    End Property
    Private ReadOnly Property AddressDetailAccountForm As SelectAddress
        Get
            Return My.Forms.SelectAddress
        End Get
    End Property
    Private ReadOnly Property UACD_Form As PrintText
        Get
            Return My.Forms.PrintText
        End Get
    End Property
    Private ReadOnly Property FiveInputTxt As PrintText
        Get
            Return My.Forms.PrintText
        End Get
    End Property
    Private ReadOnly Property BespokenForm As SelectBespokens
        Get
            Return My.Forms.SelectBespokens
        End Get
    End Property

    ''' <summary>The stages of building an invoice's transaction (nothing reads them).</summary>
    Private Enum BuildTransactionStates
        None
        Built
    End Enum

    ''' <summary>The payments the invoice was opened with (none for a new one).</summary>
    Private ReadOnly Property Payment_List As List(Of Payment)
        Get
            Return If(CurrentFactureData.Payments Is Nothing, New List(Of Payment), CurrentFactureData.Payments.ToList())
        End Get
    End Property

    ''' <summary>The state of the invoice on this form that the copy, the transform and the save share.</summary>
    Public Class FactureData
        Public FactureId, FactureIdOfPreFacture As Guid
        Public Payments As Payment()
        Public FactoreNumber As Long
        Public FactoreTypeId As Object
        Public CustomerName, DetailAccountFid As Integer
        Public ConsumeTypeHasConsumer, ReserveHasBeenSet, NewFactureAction, ParentClosed, IsCredit As Boolean
    End Class
    Private CurrentFactureData As New FactureData

    Private LoadFinished, CalTopic, _onClick, _onoffDis, _onoffTax As Boolean
    ''' <summary>The account or consumer combo whose list LB_Search shows.</summary>
    Private TT As New ComboBox
    Private Call_ShowList As Popup
    ' The texts the conditions box joins: a space and a line break.
    Private Const space As String = " ", enter As String = vbCrLf

    ''' <summary>
    ''' Fills the lists the editor picks from (goods, stores, units, consumers, accounts, goods types)
    ''' and, for an invoice opened from a list, its rows, numbers and payments.
    ''' </summary>
    Private Sub SelectedFacture_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If FactureDate = 0 Then FactureDate = PersianDateNow
            FactureTime = My_Time
            Dim goods As DataTable = A.MainModule.StuffTable
            StuffIDCol.DataSource = goods : StuffIDCol.ValueMember = "StuffID" : StuffIDCol.DisplayMember = "Name"
            StoreIDCol.DataSource = InvoiceLists.Stores : StoreIDCol.ValueMember = "StoreID" : StoreIDCol.DisplayMember = "Name"
            UnitIDCol.DataSource = InvoiceLists.Units : UnitIDCol.ValueMember = "UnitID" : UnitIDCol.DisplayMember = "Name"
            Col_ConsumerCode.DataSource = InvoiceLists.Consumers : Col_ConsumerCode.ValueMember = "ConsumerCode" : Col_ConsumerCode.DisplayMember = "Name"
            DGVStuff.DataSource = goods.Copy()
            Dim types As DataTable = A.MainModule.StuffTypeTable
            CBParentType.DisplayMember = "Name" : CBParentType.ValueMember = "ID"
            Dim parents As DataTable = types.Clone
            For Each r As DataRow In types.Select("Type = 0")
                parents.ImportRow(r)
            Next
            CBParentType.DataSource = parents
            CBParentType.SelectedValue = DBNull.Value
            ' An opener (FactureForm, the menus) may have set the account list already.
            If CBDetailAccountFacture.DataSource Is Nothing Then
                CBDetailAccountFacture.DisplayMember = "Name" : CBDetailAccountFacture.ValueMember = "ID"
                CBDetailAccountFacture.DataSource = InvoiceLists.DetailAccounts
                CBDetailAccountFacture.SelectedValue = DBNull.Value
            End If
            CB_ConsumerID.DisplayMember = "Name" : CB_ConsumerID.ValueMember = "ID"
            CB_ConsumerID.DataSource = InvoiceLists.DetailAccounts
            CB_ConsumerID.SelectedValue = DBNull.Value
            SelectedStuffs = New DataTable
            For Each col As DataGridViewColumn In DGV_SelectedStuffs.Columns
                If Not TypeOf col Is DataGridViewButtonColumn AndAlso col.DataPropertyName <> "" Then SelectedStuffs.Columns.Add(col.DataPropertyName, If(TypeOf col Is DataGridViewCheckBoxColumn, GetType(Boolean), If(col.DataPropertyName = TopicCol.DataPropertyName OrElse col.DataPropertyName = DesCol.DataPropertyName OrElse col.DataPropertyName = BespokenIDsCol.DataPropertyName, GetType(String), GetType(Decimal))))
            Next
            ' CalFacture counts a good of Type 1 by its quantity, any other as one item.
            SelectedStuffs.Columns.Add("Type", GetType(Integer))
            CurrentFactureData = New FactureData
            MainFacture = New FactureBasket With {.FactureTypeID = FactoreTypeID}
            If ro IsNot Nothing Then
                CurrentFactureData.FactureId = ro("FactureID")
                InvoiceID = ro("FactureID")
                FactureNumberTxt.Text = ro("FacNumber").ToString
                FactureNumberYearTxt.Text = (CLng(ro("FacDate")) \ 10000) & "-" & ro("FacNumber").ToString
                FactureDate = ro("FacDate")
                If ro("AccountDetailID") IsNot DBNull.Value Then CBDetailAccountFacture.SelectedValue = ro("AccountDetailID")
                CurrentFactureData.Payments = ReadPayments(ro("FactureDetails"))
                SetNewInventoryFacture(ro("FactureID"))
            End If
            If BuildFacture.Pays IsNot Nothing AndAlso BuildFacture.Pays.Length > 0 AndAlso BuildFacture.Pays(0) IsNot Nothing Then CurrentFactureData.Payments = BuildFacture.Pays
            ' The grid's table is the one CalFacture totals.
            tmp2buytable = SelectedStuffs
            DGV_SelectedStuffs.DataSource = SelectedStuffs
            ResetRadif(DGV_SelectedStuffs)
            CalFacture(0)
            firstload = True
            LoadFinished = True
        Catch ex As Exception
            CurrentLogger.LogException(ex, True)
        End Try
        ' From here the account and consumer lists search as they are typed in.
        loadFact = True
    End Sub

    ''' <summary>Fills the grid with the rows saved for this invoice.</summary>
    Private Sub SetNewInventoryFacture(ByVal factureId As Object)
        SelectedStuffs.Rows.Clear()
        Dim lines As DataTable = A.ExecuteQuery("SELECT * FROM FactureItems WHERE FactureID = @ID ORDER BY Radif", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@ID", factureId)})
        If lines Is Nothing Then Return
        For Each line As DataRow In lines.Rows
            Dim r As DataRow = SelectedStuffs.NewRow
            For Each col As DataColumn In SelectedStuffs.Columns
                If lines.Columns.Contains(col.ColumnName) Then r(col.ColumnName) = line(col.ColumnName)
            Next
            For Each c As String In {DiscountPerCol.DataPropertyName, TaxCol.DataPropertyName}
                If r(c) Is DBNull.Value Then r(c) = 0
            Next
            SelectedStuffs.Rows.Add(r)
        Next
    End Sub

    ' The store and unit menus of a row: their tags are "row|code"; "any" store is code 0.
    Private Sub AddMenuStoreItem_Click(sender As Object, e As EventArgs)
        Dim tag() As String = sender.Tag.ToString.Split("|"c)
        DGV_SelectedStuffs.Rows(CInt(tag(0))).Cells(StoreIDCol.Name).Value = CInt(tag(1))
    End Sub
    Private Sub AddMenuAnyStoreItem_Click(sender As Object, e As EventArgs)
        AddMenuStoreItem_Click(sender, e)
    End Sub
    Private Sub AddMenuUnitItem_Click(sender As Object, e As EventArgs)
        Dim tag() As String = sender.Tag.ToString.Split("|"c)
        DGV_SelectedStuffs.Rows(CInt(tag(0))).Cells(UnitIDCol.Name).Value = CInt(tag(1))
    End Sub

    ''' <summary>A changed description makes the save rebuild the invoice's rows.</summary>
    Private Sub Txt_Des_TextChanged(sender As Object, e As EventArgs)
        DGV_Des_Changed = True
    End Sub
    Private ReadOnly Property Dentistry_Invoice As Main
        Get
            Return My.Forms.Main
        End Get
    End Property

    ' The print's columns under the names of the grid it was written for: the good (0 when its id
    ' is not found), the row number, the unit, the code of the totals rows and the line fee.
    Private ReadOnly Property TBarcodeCol As DataGridViewColumn
        Get
            Return StuffIDCol
        End Get
    End Property
    Private ReadOnly Property RowIDCol As DataGridViewColumn
        Get
            Return RadifCol
        End Get
    End Property
    Private ReadOnly Property PCodeCol As DataGridViewColumn
        Get
            Return RadifCol
        End Get
    End Property
    Private ReadOnly Property UnitGroupIDCol As DataGridViewColumn
        Get
            Return UnitIDCol
        End Get
    End Property
    Private ReadOnly Property FeeCol2 As DataGridViewColumn
        Get
            Return TotalPriceCol
        End Get
    End Property
    ''' <summary>The money unit the printed price headers name.</summary>
    Private ReadOnly Property PrintTextRight_Label As String
        Get
            Return SalesCommon.CurrencyName
        End Get
    End Property

    ''' <summary>The party of the invoice (its detail account) and the receipt's party (its consumer).</summary>
    Private ReadOnly Property DetailAccountInfo As CompanyData.Party
        Get
            Return InvoiceLists.AccountParty(CBDetailAccountFacture.SelectedValue)
        End Get
    End Property
    Private ReadOnly Property ReceiptAccountInfo As CompanyData.Party
        Get
            Return InvoiceLists.AccountParty(CB_ConsumerID.SelectedValue)
        End Get
    End Property

    ''' <summary>The signatures that may sign a printed invoice (the Signs table).</summary>
    Private ReadOnly Property SignatureTable As DataTable
        Get
            Return A.ExecuteQuery("SELECT Signeture, Name, Ima FROM Signs", True, True, True, 30UI, False, True)
        End Get
    End Property

    ' The official print's data of the invoice and its party.
    Private ReadOnly Property FactureNb As String
        Get
            Return FactureNumberTxt.Text
        End Get
    End Property
    Private ReadOnly Property CustumberName As String
        Get
            Return CBDetailAccountFacture.Text
        End Get
    End Property
    Private ReadOnly Property AdressCustumber As String
        Get
            Return If(Txt_Address.Text <> "", Txt_Address.Text, DetailAccountInfo.Address)
        End Get
    End Property
    Private ReadOnly Property TelCustumber As String
        Get
            Return DetailAccountInfo.Phone
        End Get
    End Property
    Private ReadOnly Property FaxCustumber As String
        Get
            Return DetailAccountInfo.Mobile
        End Get
    End Property
    Private ReadOnly Property CustomerTerm1 As String
        Get
            Return DetailAccountInfo.EconomicCode
        End Get
    End Property
    Private JustDescription As Boolean
    Private Class PrintLine
        Public ItemNumber, DeviceName, DevicePreName, Description As String
        Public Unit_Quantity, Unit_Price, Discount_Per, Tax_Per As Decimal
        Public Unit_skip_TAX As Boolean
    End Class
    ''' <summary>The invoice's rows as the official print lays them out.</summary>
    Private ReadOnly Property DataGV_AllStuffs As List(Of PrintLine)
        Get
            Dim lines As New List(Of PrintLine)
            For Each row As DataGridViewRow In DGV_SelectedStuffs.Rows
                lines.Add(New PrintLine With {.ItemNumber = CStr(row.Cells(RadifCol.Name).FormattedValue), .DeviceName = CStr(row.Cells(StuffIDCol.Name).FormattedValue),
                          .DevicePreName = CStr(row.Cells(TopicCol.Name).FormattedValue), .Description = CStr(row.Cells(DesCol.Name).FormattedValue),
                          .Unit_Quantity = Val(row.Cells(NumberCol.Name).Value), .Unit_Price = Val(row.Cells(PriceCol.Name).Value),
                          .Discount_Per = Val(row.Cells(DiscountPerCol.Name).Value), .Tax_Per = Val(row.Cells(TaxCol.Name).Value)})
            Next
            Return lines
        End Get
    End Property
    Private ReadOnly miladay() As String = Globalization.DateTimeFormatInfo.InvariantInfo.MonthNames

    ''' <summary>The bespoke items a row's ids name.</summary>
    Private Class BespokenItem
        Public ID As String
        Public Name As String
    End Class
    Private ReadOnly Property Bespoken As BespokenItem()
        Get
            Dim t As DataTable = A.ExecuteQuery("SELECT ID, Name FROM Bespokens", True, True, True, 30UI, False, False)
            If t Is Nothing Then Return {}
            Return t.Rows.Cast(Of DataRow).Select(Function(r) New BespokenItem With {.ID = r("ID").ToString, .Name = r("Name").ToString}).ToArray
        End Get
    End Property

    ''' <summary>
    ''' The goods grid's columns under the names the pick from the goods list writes them by: the
    ''' good (with its list digit), its store, price and quantity, discounts, taxes and cost.
    ''' </summary>
    Private NotInheritable Class Scm
        Public Const SubTotalKharidColName As String = "StuffID", StackColName As String = "StoreID", OrderColName As String = "Price", WezinColName As String = "Number"
        Public Const IssueCodeColName As String = "DiscountPer", NashiCodeColName As String = "Tax", HasImagesColName As String = "DiscountValue", RasCodeCodeColName As String = "TaxValue"
        Public Const KharidCodeColName As String = "UnitCost", GeneralKharidColName As String = "UnitCost", GeneralSaleColName As String = "UnitCost", StoreCodeColName As String = "UnitCost"
        Public Const StuffID As String = "Topic"
    End Class

    ''' <summary>A kind of goods list: the list digit (0 base, 1 official) and the purchase items it takes.</summary>
    Private Class StuffTypeItem
        Public TypeCode As Integer
        Public StuffTypeName As String
        Public KharidItemsList As Integer() = {}
    End Class
    Private ReadOnly StuffTypes As StuffTypeItem() = {New StuffTypeItem With {.TypeCode = 0}, New StuffTypeItem With {.TypeCode = 1}}
    Private ReadOnly Property SubStuffTypes As StuffTypeItem()
        Get
            Return StuffTypes
        End Get
    End Property

    ''' <summary>The stock of each good (with its list digit) in each store (with its digit).</summary>
    Private ReadOnly Property StackInfo As DataTable
        Get
            Return A.ExecuteQuery("SELECT StuffID * 10 AS StuffID, StoreID * 10 AS StoreID, Quantity FROM StuffStores", True, True, True, 30UI, False, True)
        End Get
    End Property
    Private ReadOnly Property SubStackInfo As DataTable
        Get
            Return A.ExecuteQuery("SELECT StuffID * 10 + 1 AS StuffID, StoreID * 10 AS StoreID, Quantity FROM StuffStores", True, True, True, 30UI, False, True)
        End Get
    End Property

    ''' <summary>The goods of one list with their store and price.</summary>
    Private Class StoreItem
        Public StuffID, StoreID As Integer
        Public SNs As Integer()
        Public SNIDs As String
        Public Price As Decimal
    End Class
    Private ReadOnly Property DbListStoreBase As StoreItem()
        Get
            Return StoreItems(0)
        End Get
    End Property
    Private ReadOnly Property DbListStoreOfficial As StoreItem()
        Get
            Return StoreItems(1)
        End Get
    End Property
    Private Function StoreItems(ByVal digit As Integer) As StoreItem()
        Dim t As DataTable = A.ExecuteQuery("SELECT s.StuffID, s.Price, MIN(st.StoreID) AS StoreID FROM Stuffs s LEFT JOIN StuffStores st ON st.StuffID = s.StuffID GROUP BY s.StuffID, s.Price", True, True, True, 30UI, False, True)
        If t Is Nothing Then Return {}
        Return t.Rows.Cast(Of DataRow).Select(Function(r) New StoreItem With {.StuffID = CInt(r("StuffID")) * 10 + digit, .Price = If(r("Price") Is DBNull.Value, 0, r("Price")), .StoreID = If(r("StoreID") Is DBNull.Value, 0, CInt(r("StoreID")) * 10)}).ToArray
    End Function

    ''' <summary>Whether a good (with its list digit) has Count left in a store (without its digit).</summary>
    Friend Function StockSuffices(ByVal stuff As Object, ByVal store As Object, ByVal count As Object, ByRef message As String) As Boolean
        Dim t As DataTable = A.ExecuteQuery("SELECT SUM(Quantity) FROM StuffStores WHERE StuffID = @Stuff AND StoreID = @Store", True, True, True, 30UI, False, True,
                                            {New SqlClient.SqlParameter("@Stuff", CLng(stuff) \ 10), New SqlClient.SqlParameter("@Store", CInt(store))})
        Dim left As Decimal = If(t Is Nothing OrElse t.Rows(0)(0) Is DBNull.Value, 0, CDec(t.Rows(0)(0)))
        message = If(left < CDec(count), StuffIDCol.HeaderText & " " & CStr(stuff) & ": " & left.ToString("N0") & " < " & CDec(count).ToString("N0"), "")
        Return left >= CDec(count)
    End Function
    ' The stock checks under the names the grid, the search and the save call them by (the stock
    ' is checked as it stands now, also for an invoice of an earlier date).
    Private Function CheckStock(ByVal stuff As Object, ByVal barcode As Object, ByVal count As Object, ByRef message As String, ByVal kind As Integer, ByVal atDate As Integer, ByVal atTime As Integer) As Boolean
        Return StockSuffices(stuff, barcode, count, message)
    End Function
    Private Function CheckIfBillOfLandingNumberIsValidOrNot(ByVal stuff As Object, ByVal store As Object, ByVal count As Object, ByRef message As String, Optional ByVal kind As Integer = 0, Optional ByVal atDate As Integer = 0, Optional ByVal atTime As Integer = 0) As Boolean
        Return StockSuffices(stuff, store, count, message)
    End Function
    Private Function SetOutInBespokenResultArray(ByVal stuff As Object, ByVal store As Object, ByVal count As Object, ByRef message As String, ByRef result As Integer, ByVal atDate As Integer, ByVal atTime As Integer) As Boolean
        Return StockSuffices(stuff, store, count, message)
    End Function
    Private Function declareToCheckUsed(ByVal stuff As Object, ByVal count As Object, ByVal price As Object, ByRef message As String, ByVal kind As Integer, ByVal atDate As Integer, ByVal atTime As Integer) As Boolean
        Return StockSuffices(stuff, 0, count, message)
    End Function
    Private Function CheckSerialCount(ByVal stuff As Object, ByVal store As Object, ByVal count As Decimal, ByRef serialIDs As String, ByRef repairID As Long, ByVal atDate As Integer, ByVal atTime As Integer) As Boolean
        Return StockSuffices(stuff, store, count, serialIDs)
    End Function
    Private NotInheritable Class Components2
        Public Const MaxDate As Integer = 99991231
        Public Shared Function StuffRemainCount_ForChangeFacture(ByVal stuff As Object, ByVal store As Object, ByVal count As Object, ByRef message As String, ByVal kind As Integer, ByVal atDate As Integer, ByVal atTime As Integer) As Boolean
            Return My.Forms.SelectedFacture.StockSuffices(stuff, store, count, message)
        End Function
    End Class
    Private NotInheritable Class ManagePos
        ''' <summary>The good's unit cost (Stuffs.UnitCost).</summary>
        Public Shared Function GetCost(ByVal stuff As Object, ByVal store As Object, ByVal count As Object, ByRef message As String, ByRef cost As Long, ByVal atDate As Integer, ByVal atTime As Integer) As Boolean
            Dim t As DataTable = A.ExecuteQuery("SELECT UnitCost FROM Stuffs WHERE StuffID = @Stuff", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@Stuff", CLng(stuff) \ 10)})
            cost = If(t Is Nothing OrElse t.Rows.Count = 0 OrElse t.Rows(0)(0) Is DBNull.Value, 0, CLng(t.Rows(0)(0)))
            Return t IsNot Nothing AndAlso t.Rows.Count > 0
        End Function
    End Class
    Private NotInheritable Class AuthorizationSupport
        Public Enum Authorizations
            AccessToStockVariation
        End Enum
        Public Shared Function AccessAuthorizationQuick(ByVal right As Authorizations) As Boolean
            Return Rights.HasAccess(right.ToString)
        End Function
    End Class
    ' The messages, captions, column and query texts these files name: named texts of the
    ' program's resources (GetTextByKey), which this install doesn't ship.
    Private Function r_Ghabz_MoshtarakRa_DarKholase() As String
        Return GetTextByKey("r_Ghabz_MoshtarakRa_DarKholase")
    End Function
    Private Function r_AlaratEnsraf_Des() As String
        Return GetTextByKey("r_AlaratEnsraf_Des")
    End Function
    Private Function r_Ghabz_KharejiRa_DarKholase() As String
        Return GetTextByKey("r_Ghabz_KharejiRa_DarKholase")
    End Function
    Private Function r_EdameTahvilMal() As String
        Return GetTextByKey("r_EdameTahvilMal")
    End Function
    Private Function r_DabDeRFactoreDigar() As String
        Return GetTextByKey("r_DabDeRFactoreDigar")
    End Function
    Private Function r_Tahvil_Mojushoakhar_Nashod() As String
        Return GetTextByKey("r_Tahvil_Mojushoakhar_Nashod")
    End Function
    Private Function C_DabMalPardakht() As String
        Return GetTextByKey("C_DabMalPardakht")
    End Function
    Private Function C_Tahvil_Mojadad() As String
        Return GetTextByKey("C_Tahvil_Mojadad")
    End Function
    Private Function C_FactureExit() As String
        Return GetTextByKey("C_FactureExit")
    End Function
    Private Function C_NotExit() As String
        Return GetTextByKey("C_NotExit")
    End Function
    Private Function CHCaption() As String
        Return GetTextByKey("CHCaption")
    End Function
    Private Function CHNameStr() As String
        Return GetTextByKey("CHNameStr")
    End Function
    Private Function CHDBNullName() As String
        Return GetTextByKey("CHDBNullName")
    End Function
    Private Function CHNullName() As String
        Return GetTextByKey("CHNullName")
    End Function
    Private Function CommercialName() As String
        Return GetTextByKey("CommercialName")
    End Function
    Private Function titles() As String
        Return GetTextByKey("titles")
    End Function
    Private Function Date_() As String
        Return GetTextByKey("Date_")
    End Function
    Private Function Msg_Param2Used() As String
        Return GetTextByKey("Msg_Param2Used")
    End Function
    Private Function Query_Contracts() As String
        Return GetTextByKey("Query_Contracts")
    End Function
    Private Function Query_ContractsOfStuff() As String
        Return GetTextByKey("Query_ContractsOfStuff")
    End Function
    Private Function Query_ContractsOfStuffEnd() As String
        Return GetTextByKey("Query_ContractsOfStuffEnd")
    End Function
    Private Function Query_Param2() As String
        Return GetTextByKey("Query_Param2")
    End Function
    Private Function Query_Param2Where() As String
        Return GetTextByKey("Query_Param2Where")
    End Function
    Private Function Cn_ClsParam2() As String
        Return GetTextByKey("Cn_ClsParam2")
    End Function
    Private Function Cn_ClsDes() As String
        Return GetTextByKey("Cn_ClsDes")
    End Function
    Private Function EstablishmentIDName() As String
        Return GetTextByKey("EstablishmentIDName")
    End Function
    Private Function THIS_FACTURE_SELECT() As String
        Return GetTextByKey("THIS_FACTURE_SELECT")
    End Function
    Private Function THIS_ADDRESS_ACCOUNT() As String
        Return GetTextByKey("THIS_ADDRESS_ACCOUNT")
    End Function
    Private Function DefaultQueries(ByVal index As Integer) As String
        Return GetTextByKey("DefaultQueries" & index)
    End Function
    Private Function Col_Output_Mony() As String
        Return GetTextByKey("Col_Output_Mony")
    End Function
    Private Function col_OutputFacture_FactorePurchaseDate() As String
        Return GetTextByKey("col_OutputFacture_FactorePurchaseDate")
    End Function
    Private Function col_OutputFacture_FactorePurchaseIsCount() As String
        Return GetTextByKey("col_OutputFacture_FactorePurchaseIsCount")
    End Function
    Private Function Col_input_IsRequestOff() As String
        Return GetTextByKey("Col_input_IsRequestOff")
    End Function
    Private Function Col_Stuff_Cmn_Radif() As String
        Return GetTextByKey("Col_Stuff_Cmn_Radif")
    End Function
    Private Function Col_Stuff_Cmn_ID() As String
        Return GetTextByKey("Col_Stuff_Cmn_ID")
    End Function
    Private Function Col_Stuff_Cmn_Name() As String
        Return GetTextByKey("Col_Stuff_Cmn_Name")
    End Function
    Private Function Col_Stuff_Cmn_ComboName() As String
        Return GetTextByKey("Col_Stuff_Cmn_ComboName")
    End Function
    Private Function Col_InputOutput_BarcodeID() As String
        Return GetTextByKey("Col_InputOutput_BarcodeID")
    End Function
    Private Function Col_InputOutput_ProductName() As String
        Return GetTextByKey("Col_InputOutput_ProductName")
    End Function
    Private Function Col_InputOutput_Count() As String
        Return GetTextByKey("Col_InputOutput_Count")
    End Function
    Private Function Col_InputOutput_PriceWithOffActually() As String
        Return GetTextByKey("Col_InputOutput_PriceWithOffActually")
    End Function
    Private Function Col_InputOutput_TotalPrice() As String
        Return GetTextByKey("Col_InputOutput_TotalPrice")
    End Function
    Private Function Col_InputOutput_TotalPriceWithOff() As String
        Return GetTextByKey("Col_InputOutput_TotalPriceWithOff")
    End Function
    Private Function Col_Sanad_RagmBaseMablagh() As String
        Return GetTextByKey("Col_Sanad_RagmBaseMablagh")
    End Function
    Private Function SalafiDoreh_PriceOfOneProduct() As String
        Return GetTextByKey("SalafiDoreh_PriceOfOneProduct")
    End Function
    ''' <summary>A numbered text of the program (the hidden string table).</summary>
    Private Function GrillingLanguage(ByVal index As Integer) As String
        Return rm(index)
    End Function
    Private NotInheritable Class Caption
        Public Shared Function Warning() As String
            Return GetTextByKey("Caption.Warning")
        End Function
        Public Shared Function Type() As String
            Return GetTextByKey("Caption.Type")
        End Function
        Public Shared Function SpaceQuestionMark() As String
            Return GetTextByKey("Caption.SpaceQuestionMark")
        End Function
    End Class
    Private NotInheritable Class Description
        Public Shared Function Purchase_Conditions_I() As String
            Return GetTextByKey("Description.Purchase_Conditions_I")
        End Function
        Public Shared Function Purchase_Conditions_II() As String
            Return GetTextByKey("Description.Purchase_Conditions_II")
        End Function
        Public Shared Function Payment() As String
            Return GetTextByKey("Description.Payment")
        End Function
        Public Shared Function Months() As String
            Return GetTextByKey("Description.Months")
        End Function
    End Class
    Private NotInheritable Class NikuEstablishment
        Public NotInheritable Class Description
            Public Shared Function Months() As String
                Return GetTextByKey("Description.Months")
            End Function
        End Class
    End Class
    Private NotInheritable Class publicCode
        Public Shared Function Msg_Param2UsedEnd() As String
            Return GetTextByKey("Msg_Param2UsedEnd")
        End Function
    End Class
    Private NotInheritable Class PublicConstants
        Public NotInheritable Class Constants
            Public Shared Function AttachedFileMaxSizeError() As String
                Return GetTextByKey("AttachedFileMaxSizeError")
            End Function
            Public Shared Function ErrorString() As String
                Return GetTextByKey("ErrorString")
            End Function
        End Class
    End Class
    ''' <summary>The official print's labels and formats, by name (LabelsDic!Name.AText).</summary>
    Private NotInheritable Class NamedTexts
        Public Class NamedText
            Public Key As String
            Public ReadOnly Property AText As String
                Get
                    Return GetTextByKey(Key)
                End Get
            End Property
        End Class
        Default Public ReadOnly Property Item(ByVal key As String) As NamedText
            Get
                Return New NamedText With {.Key = key}
            End Get
        End Property
    End Class
    Private ReadOnly LabelsDic As New NamedTexts
    ''' <summary>The purchase-conditions text's values: the writer's fee and the salary it names.</summary>
    Private NotInheritable Class ConditionValues
        Public HaghNevisandeh, Salary_Value As Long
    End Class
    Private ReadOnly version As New ConditionValues

    ' The column names of the contracts and invoices that Functions.SelectByParameter lists, and of
    ' the accounting columns of an invoice row.
    Private NotInheritable Class ContractDBModel
        Public Const IDColumn As String = "ID", Code As String = "Code", Contractor As String = "Contractor"
    End Class
    Private NotInheritable Class InvoiceDBModel
        Public Const InvoiceIDColumn As String = "InvoiceID", Paid As String = "Paid", L2 As String = "L2"
    End Class
    Private NotInheritable Class NikuAccounting
        Public NotInheritable Class CN
            Public Const FactureID As String = "FactureID", Reg_Doc_Facture As String = "Reg_Doc_Facture", PaymentTypeID As String = "PaymentTypeID", Reg_Doc_Treasury As String = "Reg_Doc_Treasury", StuffID As String = "ContractStuffID"
        End Class
    End Class

    ' The invoice kinds the code names: the buys whose total leaves out the delivery cost (JustBuy,
    ' the purchase request) and the two it takes it off from (Buy 2, ClientBacks 12).
    Private Enum SourceType
        Buy = 2
        ClientBacks = 12
        JustBuy = 15
    End Enum
    ''' <summary>The invoice kinds the transforms switch the kind list to.</summary>
    Private Enum GlobalCombosIndex
        TransAndRec = 12
        CreditTransAndRec = 15
    End Enum
    ''' <summary>The settings' receipt kind of a document: a temporary receipt carries out money.</summary>
    Private Enum DocRecType
        Permanent_Receive
        Temporary_Receive
    End Enum
    Private NotInheritable Class DocSettings
        Public Shared FactureTypeID2 As DocRecType = DocRecType.Permanent_Receive
    End Class
    ''' <summary>The buyer a new postal (type 14) invoice is registered for: the warranty receiver.</summary>
    Private Const DentistryReceivedWarrantyID As Integer = 0

    ' Switches of the program's settings (appSettings), off when not set.
    Private ReadOnly Property FixRepaircBox As Boolean
        Get
            Return IsSettingEnabled("FixRepaircBox")
        End Get
    End Property
    Private ReadOnly Property BranchStoresCheckBespokenSNInsert As Boolean
        Get
            Return IsSettingEnabled("BranchStoresCheckBespokenSNInsert")
        End Get
    End Property
    Private NotInheritable Class StoreOptions
        Public Shared ReadOnly Property Regulation As Boolean
            Get
                Return IsSettingEnabled("StoreOptions.Regulation")
            End Get
        End Property
    End Class
    Private NotInheritable Class Codes
        Public NotInheritable Class ClientType
            Public Shared ReadOnly Property IsFarosh As Boolean
                Get
                    Return IsSettingEnabled("ClientType.IsFarosh")
                End Get
            End Property
        End Class
    End Class
    Private NotInheritable Class CompanySetting
        Public Shared ReadOnly Property EnableMultiBarcodes As Boolean
            Get
                Return IsSettingEnabled("EnableMultiBarcodes")
            End Get
        End Property
        Public NotInheritable Class CurrentStore
            Public Shared ReadOnly Property StoreID As Integer
                Get
                    Return InvoiceLists.CurrentStoreID
                End Get
            End Property
        End Class
    End Class
    Private NotInheritable Class CurrentStore
        Public Shared ReadOnly Property ID As Integer
            Get
                Return InvoiceLists.CurrentStoreID
            End Get
        End Property
    End Class

    ' The reservations of the goods lists (none is kept), the serials of the invoice's parts and
    ' the units of the goods.
    Private ReadOnly Property Sel_CusOps0 As DataTable
        Get
            Dim t As New DataTable
            t.Columns.Add("FactureID", GetType(Guid))
            Return t
        End Get
    End Property
    Private ReadOnly Property Sel_CusOps1 As DataTable
        Get
            Return Sel_CusOps0
        End Get
    End Property
    Private ReadOnly Mellat_List As Cus_OPMellat() = {}
    Private ReadOnly Property StuffUnitsDT As DataTable
        Get
            Return A.ExecuteQuery("SELECT UnitID, Name, 1 AS UnitLevel FROM Units", True, True, True, 30UI, False, True)
        End Get
    End Property
    ''' <summary>The goods the Excel rows name, by id and name.</summary>
    Private Class clsCommodity
        Public ID As Integer
        Public Name As String
    End Class
    Private ReadOnly Property ListCommodity As clsCommodity()
        Get
            Return A.MainModule.StuffTable.Rows.Cast(Of DataRow).Select(Function(r) New clsCommodity With {.ID = CInt(r("StuffID")) \ 10, .Name = r("Name").ToString}).ToArray
        End Get
    End Property
    Private ReadOnly Property DT_Stuffs As DataTable
        Get
            Return A.MainModule.StuffTable
        End Get
    End Property
    Private ReadOnly Property EXCELTBPriceWithOffActually As DataTable
        Get
            Return A.MainModule.StuffTable
        End Get
    End Property

    ' The program's query (A.ExecuteQuery) under the names these files call it by (SqlQuery is QueryNames').
    Private Function cms(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Function UpNewSalFactor(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
    End Function
    Private Class DB
        Public Const DateBeginningOfTime As Integer = 0
        ''' <summary>The stores (ValueID, TypeID 1) and the goods' units (Comp, CompID, RCode) the row menus list.</summary>
        Public Shared ReadOnly Property StuffStores As DataTable
            Get
                Return A.ExecuteQuery("SELECT ID AS ValueID, 1 AS TypeID, ID * 10 AS RCode, Name FROM Stores", True, True, True, 30UI, False, True)
            End Get
        End Property
        Public Shared ReadOnly Property StuffStoresAll As DataTable
            Get
                Return StuffStores
            End Get
        End Property
        Public Shared ReadOnly Property Stuffs As DataTable
            Get
                Return A.ExecuteQuery("SELECT UnitID AS RCode, 0 AS Comp, 0 AS CompID, Name FROM Units", True, True, True, 30UI, False, True)
            End Get
        End Property
        Public Shared Function GetDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Class
    ' DbSql.GetDataTable and gcnrep.GetDataTable are DB's.
    Private NotInheritable Class DbSql : Inherits DB : End Class
    Private NotInheritable Class gcnrep : Inherits DB : End Class
    Private NotInheritable Class Database
        Public Shared Function ExecuteQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Class
    Private NotInheritable Class ValtetecDataBase
        Public Shared Function GetData(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Class
    ''' <summary>The description update's prefix for the invoices' table (none: the statement as written).</summary>
    Private NotInheritable Class flagDesArea
        Public Const DOCFACTOR As String = ""
    End Class

    ' The program's error log under the names these files call it by.
    Private Sub MoneyBox(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Sub DebugError(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Sub ExceptionHandel(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private NotInheritable Class AsliManam
        Public NotInheritable Class MyLogger
            Public Shared Sub Log(ByVal ex As Exception, ByVal showMessage As Boolean)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class
    End Class

    ''' <summary>The signed-in user and the rights the delivery asks for (the head office's names).</summary>
    Private NotInheritable Class G_HQ
        Public NotInheritable Class CurrentUser
            Public Shared ReadOnly Property UserID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
        End Class
        Public Shared Function CheckPermission(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
    End Class
    ''' <summary>
    ''' Delivers the invoice: marks it delivered on the date (today when none is given) and returns
    ''' the date after a "^"; the kinds with labelled and project goods are delivered the same way.
    ''' </summary>
    Private Function Build_HQDATA(ByVal factureId As Object, ByVal onDate As Integer) As String
        Dim day As Integer = If(onDate = 0, PersianDateNow, onDate)
        If A.ExecuteQuery("UPDATE Factures SET Delivered = 1, DeliveryDate = @Date WHERE FactureID = @ID", False, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@Date", day), New SqlClient.SqlParameter("@ID", factureId)}) Then Return "^" & day
        Return A.ErrorMessage
    End Function
    Private Function Build_HQDATA_labeled(ByVal factureId As Object, ByVal onDate As Integer) As String
        Return Build_HQDATA(factureId, onDate)
    End Function
    Private Function Build_HQDATA_labeled_Project(ByVal factureId As Object, ByVal onDate As Integer) As String
        Return Build_HQDATA(factureId, onDate)
    End Function
    ''' <summary>Takes the invoice's entries out of the journal (HQ_Info, Huq_pro_dat).</summary>
    Private Sub Cancel_the_CasesOfUpdate_Loads(ByVal factureId As Object)
        A.ExecuteQuery("DELETE FROM HQ_Info WHERE FacID = @ID", False, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@ID", factureId)})
        A.ExecuteQuery("DELETE FROM Huq_pro_dat WHERE PID = @ID", False, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@ID", factureId)})
    End Sub

    ''' <summary>Picks one of the signatures a printed invoice may carry; ID is the chosen one.</summary>
    Private Class SignatureSelectForm
        Inherits Form
        Public ReadOnly DGV As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Public ID As Integer
        Public Sub New()
            Controls.Add(DGV)
            AddHandler DGV.CellDoubleClick, Sub(s, e)
                                                If e.RowIndex < 0 Then Return
                                                ID = CInt(DGV.Rows(e.RowIndex).Cells("Signeture").Value)
                                                DialogResult = DialogResult.OK
                                            End Sub
        End Sub
    End Class
    Private SignatureSelect_Form As New SignatureSelectForm

    ' The accounting menu's invoice list opens the editor in a tab.
    Private ReadOnly Property FrontOffice As MenuAccounting
        Get
            Return My.Forms.MenuAccounting
        End Get
    End Property
    ''' <summary>A numbered text of the program (the hidden string table).</summary>
    Private NotInheritable Class AcLang
        Public Shared Function GetString(ByVal index As Integer) As String
            Return rm(index)
        End Function
    End Class

    ' The marketers' share dialog (SetPorsant).
    Private ReadOnly Property FOtherCalculations As SetPorsant
        Get
            Return My.Forms.SetPorsant
        End Get
    End Property
End Class
End Namespace
