' Loads the accounting lookup tables into shared module fields, and defines the types that carry
' checks, items, bill rows, pay details and parties. LoadAccountingTables fills each table through
' [Declare]. It then adjusts some of them: it keys the groups table, pulls in extra contractor
' rows when an account of type 4 exists, and appends fixed rows to the contractor and tax
' exemption tables. The tables are Public module fields, so every caller shares one copy, and each
' is Nothing until LoadAccountingTables has run. The structures and the BillItem class only hold
' data and carry no logic of their own.
Namespace A
Partial Module PosDatabase

#Region "Accounting"

    Public TimeFrameValuesTable As DataTable 'Time Configuration
    Public TransactionsConfigTable As DataTable 'Transactions Config

    Public AccountsTable, AccountValuesTable, IntegrationTypesTable, CashesTable, GroupsTable As DataTable

    Public CostAccountsTable, CostContractorsTable, SaaghiAccountsTable, TaxExemptionsTable As DataTable


    ''' <summary>
    ''' Order matters here: AccountsTable must be loaded before the contractor and saaghi steps,
    ''' because both test it for rows with AccountTypeID 4. Every [Declare] call passes the same
    ''' arguments apart from the table name, except the second tax exemption call.
    ''' </summary>
    Public Sub LoadAccountingTables()
        TimeFrameValuesTable = [Declare]("[Account_TimeFrame_Values]", True, False, False, 30, False, True)
        AccountsTable = [Declare]("[Accounts]", True, False, False, 30, False, True)
        AccountValuesTable = [Declare]("[Account_Values]", True, False, False, 30, False, True)

        GroupsTable = [Declare]("[Groups]", True, False, False, 30, False, True)
        ' Setting GroupsID as the primary key lets callers look up a group with Rows.Find. It
        ' throws if the loaded rows hold a duplicate or null GroupsID.
        GroupsTable.PrimaryKey = {GroupsTable.Columns("GroupsID")}

        IntegrationTypesTable = [Declare]("[IntegrationTypes]", True, False, False, 30, False, True)
        CashesTable = [Declare]("[Cashs]", True, False, False, 30, False, True)
        TransactionsConfigTable = [Declare]("[Transactions_Config]", True, False, False, 30, False, True)

        CostAccountsTable = [Declare]("[Accounts_Cost]", True, False, False, 30, False, True)

        CostContractorsTable = [Declare]("[Accounts_Cost_Contractors]", True, False, False, 30, False, True)
        ' Select returns the matching rows, so Length > 0 means at least one account has
        ' AccountTypeID 4. Only then are the rows of [Accounts_Cost_Moein] merged in, and Merge by
        ' default also adds any columns the contractor table lacks.
        If AccountsTable.Select("AccountTypeID=4").Length > 0 Then CostContractorsTable.Merge([Declare]("[Accounts_Cost_Moein]", True, False, False, 30, False, True))
        ' The blank entry is added after the merge, so it comes after any merged rows whether or
        ' not the merge ran. The table must have CustomerTitle and ReviewRowStatuses columns, or
        ' the assignments throw. Its other columns keep their defaults.
        Dim rowX As DataRow = CostContractorsTable.NewRow
        rowX("CustomerTitle") = ""
        rowX("ReviewRowStatuses") = DBNull.Value
        CostContractorsTable.Rows.Add(rowX)

        SaaghiAccountsTable = [Declare]("[Accounts_Saaghi]", True, False, False, 30, False, True)
        If AccountsTable.Select("AccountTypeID=4").Length > 0 Then SaaghiAccountsTable = [Declare]("[Accounts_Saaghi]", True, False, False, 30, False, True)

        TaxExemptionsTable = [Declare]("[TaxExemptions]", True, False, False, 30, False, True)
        ' A second [Declare] of the same table, with three of its flags set to True, is merged
        ' into the first, so the table can hold rows from both calls.
        TaxExemptionsTable.Merge([Declare]("[TaxExemptions]", True, True, True, 30, False, True))
        ' Two rows with the same no-exemption caption are appended, with ExemptionID 0 and 1, so a
        ' lookup by either id finds an entry. The loaded schema must contain CustomerTitle and
        ' ExemptionID, or the assignments throw.
        Dim rowZ As DataRow = TaxExemptionsTable.NewRow
        rowZ("CustomerTitle") = "بدون معافیت"
        rowZ("ExemptionID") = 0
        TaxExemptionsTable.Rows.Add(rowZ)
        Dim rowk As DataRow = TaxExemptionsTable.NewRow
        rowk("CustomerTitle") = "بدون معافیت"
        rowk("ExemptionID") = 1
        TaxExemptionsTable.Rows.Add(rowk)

    End Sub

#End Region

    ''' <summary>
    ''' CheckInfo is a structure, so assigning it copies its fields. Items still points at the same
    ''' array, though, and BillItem is a class, so a change to an item shows through every copy.
    ''' </summary>
    Public Structure CheckInfo
        Public CheckID As Integer
        Public CheckNumber As String
        Public CustomerName As String
        Public TableName As String
        Public ServerName As String
        Public Description As String
        Public IsPaid As Boolean
        Public OpenTime As String
        Public CloseTime As String
        Public TableID As Integer
        Public ServerID As Integer
        Public CustomerID As Integer
        Public Items() As BillItem
    End Structure
    ''' <summary>
    ''' Item barcodes are held as ULong, and pictures both as byte arrays and as Image objects.
    ''' Copying this structure shares those arrays, lists and images rather than duplicating them.
    ''' </summary>
    Public Structure ItemInfo
        Public ID As Integer
        Public RelatedIDs As Long()
        Public Code As String
        Public Title As String
        Public BillTitle As String
        Public Description As String
        Public ShortName As String
        Public ItemBCode As ULong
        Public AltBCode As ULong
        Public Serial As Long
        Public Price As Decimal
        Public GroupID As Integer
        Public Picture As Byte()
        Public Thumbnail As Byte()
        Public ColorValue As Integer
        Public FontName As String
        Public IsDefault As Boolean
        Public IsVisible As Boolean
        Public IsTaxable As Boolean
        Public CategoryID As Integer
        Public PayDetails As List(Of PayDetail)
        Public BarcodeText As String
        Public TaxCode As String
        Public Stocks As List(Of CatalogGood)
        Public ItemTypeID As Integer
        Public UnitID As Integer
        Public UnitTitle As String
        Public Active As Boolean
        Public IsWeighed As Boolean
        Public IsService As Boolean
        Public IsFavorite As Boolean
        Public IsLocked As Boolean
        Public BillTitleSuggestionTitle As String
        Public Note As String
        Public Remark As String
        Public MinStock As Integer
        Public MaxStock As Integer
        Public OrderPoint As Integer
        Public SupplierID As Integer
        Public ItemPriceTag As Integer
        Public PrinterID As Integer
        Public KitchenID As Integer
        Public SmallImage As Image
        Public Photo As Image
        Public LargePhoto As Image
        Public Groups() As ItemGroup
        Public SubGroups() As ItemGroup
        Public ExtraData As Byte()
        Public Version As Integer
        Public Width As Short
        Public TaxPercent As Short
        Public Height As Short
        Public Position As Short
        Public Deleted As Boolean
        Public ParentBCode As ULong
        Public Flags As Byte
        Public Signature As Byte()
        Public Attachment As Byte()
        Public Layout As Byte()
        Public Colors As UInteger()
        Public Comment As String
    End Structure
    Public Structure ItemGroup
        Public ID As Integer
        Public Title As String
        Public Required As Boolean
        Public MaxCount As Integer
        Public Options() As ItemGroupOption
    End Structure
#Region "new"
    ''' <summary>
    ''' ItemBCode here is an Integer, so its range is narrower than the ULong ItemBCode of BillRow
    ''' and BillItem. Discount, Active and Quantity are whole numbers as well.
    ''' </summary>
    Public Structure PayDetail
        Public ItemRowID As Integer
        Public ItemCode As String
        Public Discount As Integer
        Public ItemBCode As Integer
        Public Active As Integer
        Public Quantity As Integer
    End Structure
    Public Structure PartyInfo
        Public FirstName As String
        Public LastName As String
        Public CompanyName As String
        Public NationalCode As String
        Public EconomicCode As String
        Public PostalCode As String
        Public Phone As String
        Public Mobile As String
        Public Fax As String
        Public Email As String
        Public Address As String
        Public City As String
        Public Province As String
        Public Country As String
        Public RegisterNumber As String
        Public BranchCode As String
        Public Website As String
        Public Description As String
        Public RegisterDate As Date
        Public PartyType As Integer
        Public Note As String
        Public CityID As Integer
        Public ProvinceID As Integer
        Public CountryID As Integer
        Public GroupID As Integer
        Public UserID As Integer
        Public StatusID As Integer
    End Structure
    ''' <summary>
    ''' Pay details are kept both as an array and as a list in two separate fields, and nothing in
    ''' this structure keeps the two in step.
    ''' </summary>
    Public Structure BillRow
        Public ItemRowID As Integer
        Public ItemCode As String
        Public ItemBCode As ULong
        Public Price As Decimal
        Public Discount As Decimal
        Public UnitID As Integer
        Public Taxation As Integer
        Public SortOrder As Integer
        Public Details() As PayDetail
        Public PayDetailsList As List(Of PayDetail)
        Public BillTitleSuggestionID As Integer
    End Structure
    Public Structure ItemCodeEntry
        Public ItemID As Integer
        Public ItemCode As String
        Public ItemBCode As Integer
    End Structure
    Public Structure ListOption
        Public ID As Integer
        Public Caption As String
        Public Active As Boolean
        Public Value As String
    End Structure
    Public Enum Language
        Fa
        En
        Ar
        Tu
        Kr
    End Enum

    ''' <summary>
    ''' ModeType has no explicit values, so None is 0 and is also what an unset ModeType field
    ''' holds.
    ''' </summary>
    Public Enum ModeType
        None
        First
        Second
        Third
    End Enum

    ''' <summary>
    ''' StepType starts at 1, so a StepType field left at its default value 0 matches no named
    ''' member.
    ''' </summary>
    Public Enum StepType

        First = 1
        Second = 2
        Third = 3
        Fourth = 4
    End Enum

    ''' <summary>
    ''' BillItem is a class, unlike the structures above, so it is passed by reference. Its array
    ''' and list fields stay Nothing until a caller creates them.
    ''' </summary>
    Public Class BillItem
        Public Id As Integer
        Public BillId As Long

        Public ItemCode As String
        Public ItemName As String
        Public BillTitle As String
        Public ItemBCode As ULong
        Public Price As Decimal
        Public Discount As Decimal
        Public PayDetails() As PayDetail
        Public Stocks() As CatalogGood
        Public PayDetailsList As List(Of PayDetail)
        Public Notes As List(Of String)
        Public StockIDs As List(Of Integer)
        Public HasPayDetails As Boolean
        Public ItemTypeID As Integer
        Public UnitID As Integer
        Public Amount As Decimal
        Public ItemPriceTag As Integer
        Public TaxType As Integer
        Public Taxation As Decimal
        Public FoodTypeDetails As List(Of FoodTypeDetail)
        Public Deleted As Boolean
        Public SortOrder As Integer
        Public BillTitleSuggestionID As Integer
        Public BillTitleSuggestionTitle As String
        Public RowState As Integer
        Public ExemptionID As Integer
        Public Comment As String
        Public ContractorID As Integer
        Public Checked As Boolean
    End Class

#End Region

End Module
End Namespace
