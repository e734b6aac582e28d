Imports System.Globalization

Namespace RenreNo
    ' The accounting menu's dialogs under the names its files call them by, the lists and settings
    ' it reads, the kinds it compares with, its state and the names of the tables and columns its
    ' own SQL is built from, written from their callers.
    Partial Public Class MenuAccounting

#Region "Dialogs under other names"
        ''' <summary>The ledger dialog (new ledger or group, edit).</summary>
        Private ReadOnly Property CodingFrm As AddLedger
            Get
                Return My.Forms.AddLedger
            End Get
        End Property
        ''' <summary>The ledger and detail-account picker.</summary>
        Private ReadOnly Property SelectLedgerFrm As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property
        Private ReadOnly Property SearchParam_Form As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property
        Private ReadOnly Property fSelectLedger As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property
        ''' <summary>The journal voucher (one document).</summary>
        Private ReadOnly Property DocumentShowing As AddDocs
            Get
                Return My.Forms.AddDocs
            End Get
        End Property
        Private ReadOnly Property ListActionsFrm As AddDocs
            Get
                Return My.Forms.AddDocs
            End Get
        End Property
        Private ReadOnly Property FinalLoad As AddDocs
            Get
                Return My.Forms.AddDocs
            End Get
        End Property
        Private ReadOnly Property DocumentControl As AddDocs
            Get
                Return My.Forms.AddDocs
            End Get
        End Property
        ''' <summary>The input box (a number, a text or a date).</summary>
        Private ReadOnly Property DBValtetec As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property
        Private ReadOnly Property Tbl_Text As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property
        ''' <summary>The column chooser of a grid.</summary>
        Private ReadOnly Property ColumnSelectFrm_Search As SelectColumns
            Get
                Return My.Forms.SelectColumns
            End Get
        End Property
        Private ReadOnly Property Tbl_MainPrint As SelectColumns
            Get
                Return My.Forms.SelectColumns
            End Get
        End Property
        ''' <summary>The price list shown in a grid dialog (its grid is the chooser's DGV).</summary>
        Private NotInheritable Class Report
            Public Shared ReadOnly Property DGV As SelectColumns
                Get
                    Return My.Forms.SelectColumns
                End Get
            End Property
        End Class
        ''' <summary>The monthly salary list: the payroll menu, when it is in the build.</summary>
        Private ReadOnly Property MonthlyTotalSalaryFrm As Form
            Get
                Return CType(My.Forms.GetType().GetProperty(FormsNames.PayrollForm)?.GetValue(My.Forms, Nothing), Form)
            End Get
        End Property
        ''' <summary>The menus of the program, opened through the home menu's names.</summary>
        Private NotInheritable Class Accounting
            Public NotInheritable Class Navigator
                Public Const Accueil As String = "FirstPage"
                Public Const EcranPrincipal As String = "Main"
                Public NotInheritable Class Current
                    Public Shared Sub OpenForm(ByVal name As String)
                        If name = Accueil Then
                            My.Forms.Main.OpenForm(My.Forms.FirstPage)
                        Else
                            My.Forms.Main.Activate()
                        End If
                    End Sub
                End Class
            End Class
        End Class
#End Region

#Region "The chart of accounts as this menu reads it"
        ''' <summary>A ledger of the chart as the tree's context menu edits it (AddMenuFile).</summary>
        Friend Structure LedgersData
            Public ColumnID As Integer
            Public LedgerID As Integer
            Public TopLedgerID As Integer
            Public CategoryID As Integer
            Public TypeID As Object
            Public Ledger_Name As String
            Public Ledger_En As String
            Public Active As Boolean
            Public Detailable As Boolean
        End Structure
        Friend CodingDatas As LedgersData() = {}

        ''' <summary>A row of the coding table (ReadCoding).</summary>
        Private Structure DT_Columns
            Public ID As Object
            Public Num As Integer
            Public Name As String
            Public ParentCode As Integer
            Public Desc As String
            Public MainCode As Integer
            Public LevelCode As Boolean
            Public IsActive As Boolean
            Public cCode_IsFactor As Boolean
        End Structure
        Private Ary_DT_Coding As DT_Columns()

        Private Structure Const_DT_Coding
            Public ID As Object
            Public Name As String
        End Structure
        Private Const_Bank As Const_DT_Coding()
        Private BankCodes As DataTable

        Private Structure Const_DT_BankChartAccount
            Public ID As Object
            Public Name As String
            Public IsActive As Boolean
            Public EditData As Boolean
            Public IsDeposit As Integer
            Public BankNum As Integer
            Public BankColumnNum As Integer
        End Structure
        Private Const_Bank_DT As Const_DT_BankChartAccount()

        Private Structure Const_DT_DetailAccount
            Public ID As Object
            Public Num As Integer
            Public DataType As Integer
            Public RefID As Object
            Public Name As String
            Public MainCode As Integer
            Public IsActive As Boolean
            Public Level As Object
        End Structure
        Private Const_DetailAccount As Const_DT_DetailAccount()

        ''' <summary>The columns of the coding, bank and detail-account tables.</summary>
        Private NotInheritable Class Master_Const
            Public Const col_ID As String = "ID"
            Public Const Num As String = "Num"
            Public Const col_Num As String = "Num"
            Public Const col_Name As String = "Name"
            Public Const col_ParentCode As String = "ParentCode"
            Public Const col_Desc As String = "Description"
            Public Const col_MainCode As String = "MainCode"
            Public Const col_IsActive As String = "IsActive"
            Public Const cCode_IsFactor As String = "IsFactor"
            Public Const col_cConst_Code As String = "Code"
            Public Const col_ColNum As String = "ColNum"
            Public Const col_EditData As String = "EditData"
            Public Const col_IsDepoist As String = "IsDeposit"
            Public Const col_BankColumMum As String = "BankColumnNum"
            Public Const col_DataType As String = "DataType"
            Public Const col_RefID As String = "RefID"
            Public Const col_cConcat_MainCode As String = "MainCode"
            Public Const col_Level As String = "Level"
            Public Const Commission As String = "پورسانت"
        End Class

        ''' <summary>The levels of the coding: parent of the main code, two, one and no sub-columns.</summary>
        Private Enum HasSubColumns
            ParentOftheMainCode = 1
            Has2SubColumns = 2
            Has1SubColumn = 3
            HasNoSubColumn = 4
        End Enum

        ' The tables the coding, banks, accounts and people are read from (SetTable).
        Private Const TblNameCoding As String = "Coding"
        Private Const TblNameCoding_Parent As String = "Coding WHERE ParentCode = 2"
        Private Const TblNameCoding_Ledger As String = "Coding WHERE ParentCode = 4"
        Private Const TblName_Bank As String = "Banks"
        Private Const TblNameBankChartAccount As String = "BankAccounts"
        Private Const TblNameDetailAccount As String = "DetailAccountCodes"
        Private Const TblName_Ledger As String = "Ledgers"
        Private Const TblName_Personal As String = "Personnel"
        Private Const PersonelID As String = "PersonelID"

        ''' <summary>The primary codes and the tree of the chart (ReadPrimaryCoding, Treeview1/2Databinding).</summary>
        Private NotInheritable Class Fncts
            Public Structure PrimaryCode
                Public Number As Integer
                Public TypeElement As Integer
                Public Designation As String
            End Structure
            Public Class TreeOrg
                Public ParentNumber As Integer
                Public Designation As String
                Public Number As Integer
                Public Level As Integer
            End Class
            Public Class TreeOrgCodingDetail
                Public ParentNumber As Integer
                Public Designation As String
                Public Number As Integer
                Public DetailCodingPart As Integer
            End Class
            Public Shared PrimaryCoding As PrimaryCode() = {}
            Public Shared PrimaryCodingDetail As PrimaryCode() = {}
            Public Shared TreeCodingList As New List(Of TreeOrg)
            Public Shared TreeCodingDetailList As New List(Of TreeOrgCodingDetail)
        End Class

        ''' <summary>An account shown in the chart's trees, with what its context menu may do.</summary>
        Private Class TreeviewItem
            Public Account As String
            Public PartTotal As Integer
            Public PartType As Integer
            Public ForceCalculation As Boolean
            Public IsHide As Boolean
        End Class
        Private TreeviewItemAccount As TreeviewItem() = {}
        Private TreeviewItemDetailAccount As TreeviewItem() = {}

        ''' <summary>The facture types with their kind (1 opening, 2 closing, 6 profit and loss) and paper kind.</summary>
        Private Class FactorType
            Public ID As Integer
            Public Type As Integer
            Public PapperKindID As Integer
        End Class
        Private ReadOnly Property TBFactorType As FactorType()
            Get
                Dim table As DataTable = A.ExecuteQuery("SELECT ID, Type, PapperKindID FROM FactureTypes", True)
                If table Is Nothing Then Return {}
                Return table.Rows.Cast(Of DataRow)().Select(Function(r) New FactorType With {.ID = CInt(r("ID")), .Type = CInt(r("Type")), .PapperKindID = CInt(r("PapperKindID"))}).ToArray()
            End Get
        End Property
        ''' <summary>The plain stuff invoice among the facture types.</summary>
        Private ReadOnly Property StuffFactorrepNormal As FactorType
            Get
                Return If(TBFactorType.FirstOrDefault(Function(t) t.PapperKindID = 1), New FactorType)
            End Get
        End Property

        ''' <summary>An account that bears charges (salary, prize, damage...) by its kind of interaction.</summary>
        Private Class AccountChargeItem
            Public ID As Integer
            Public FullCode As Object
            Public Name As String
            Public InterKindID As Integer
            Public DetailAccountID As Integer
        End Class
        Private StuffAccountChargeBank As AccountChargeItem() = {}

        ''' <summary>A kind of detail account (collect, deposit, contradiction, pre-received).</summary>
        Private Class A_DetailAccountType
            Public PK_And_DetailAccountType_ID As Integer
            Public Name As String
        End Class
        Private A_DetailAccountTypes As A_DetailAccountType() = {}
        Private Function DTL_Collect_Contradiction_A_DetailAccount_Type(ByVal item As A_DetailAccountType) As Boolean
            Return item.Name = "Contradiction"
        End Function
        Private Function Prereceived_A_DetailAccount_Type(ByVal item As A_DetailAccountType) As Boolean
            Return item.Name = "Prereceived"
        End Function
        Private Function DTL_Collect_Deposite_A_DetailAccount_Type(ByVal item As A_DetailAccountType) As Boolean
            Return item.Name = "Deposite"
        End Function
        Private Function DTL_Collect_Facture_A_DetailAccount_Type(ByVal item As A_DetailAccountType) As Boolean
            Return item.Name = "Facture"
        End Function

        ''' <summary>An account of the chart by name and code (the cost and profit-and-loss accounts).</summary>
        Private Class AccountItem
            Public Code As Integer
            Public Name As String
        End Class
        Private AccountsList As AccountItem() = {}

        ''' <summary>A detail account with its kind, for the seller lists (providers, cash boxes).</summary>
        Private Class Details_Account
            Public ID As Integer
            Public Name As String
            Public abbreviation As String
            Public KindID As Integer
        End Class
        Private Details_Accounts As Details_Account() = {}
        Private Function ProviderAccountFilter(ByVal item As Details_Account) As Boolean
            Return item.KindID = Companies
        End Function
        Private Function CashAccountFilter(ByVal item As Details_Account) As Boolean
            Return item.KindID = Cashes
        End Function
        Private Function IsMarketerAccount(ByVal item As AccountChargeItem) As Boolean
            Return item.InterKindID = PaySalaryMarketingInteracKind
        End Function

        ' The kinds of interaction of the charge accounts and of the detail accounts.
        Private Const PaySalaryInteracKind As Integer = 1
        Private Const PaySalaryDetailInteracKind As Integer = 2
        Private Const PaySalaryMarketingInteracKind As Integer = 3
        Private Const PaySalarySellingInteracKind As Integer = 4
        Private Const PaySalaryDetailMarketingInteracKind As Integer = 5
        Private Const PaySalaryDetailSellingInteracKind As Integer = 6
        Private Const PrizeInteracKind As Integer = 7
        Private Const PaySalaryDamageInteracKind As Integer = 8
        Private Const PaySalaryDetaildamageInteracKind As Integer = 9
        Private Const PaySalaryDetailPrizeInteracKind As Integer = 10
        Private Const PaySalaryDetailDamage_MarketingInteracKind As Integer = 11
        Private Const PaySalaryDetailPrize_MarketingInteracKind As Integer = 12
        Private Const InterKind1 As Integer = 1
        Private Const InterKind2 As Integer = 2
        Private Const InterKind3 As Integer = 3
        Private Const InterKind4 As Integer = 4
        Private Const InterKind5 As Integer = 5
        Private Const InterKind6 As Integer = 6
        Private Const InterKind8 As Integer = 8
        Private Const InterKind9 As Integer = 9
        Private Const InterKind10 As Integer = 10
        Private Const InterKind11 As Integer = 11
        Private Const InterKind12 As Integer = 12
        Private Const BankAccountInterKind As Integer = 11
        Private Const IfThereIsFaceID As Integer = 1
        Private Const PapperKindCoding As Integer = 2001
        Private Const FayestParent As String = "..."
        Private Const IsFullIngred As String = "IsFullIngred"
        Private Const NormalProducts As String = "NormalProducts"
        Private Const StoreTypeIDColumn As String = "StoreTypeID"
#End Region

#Region "Company, settings and the signed-in user"
        ' The company's logos, signatures and own customers are the shared CompanyInfo (RenreNo/CompanyInfo.vb).
        ''' <summary>The same logos under the names the prints read them by.</summary>
        Private NotInheritable Class MyCompany
            Public Shared ReadOnly Property CompanyLogo As Image
                Get
                    Return CompanyInfo.Logo
                End Get
            End Property
            Public Shared ReadOnly Property Facture_Ima As Image
                Get
                    Return CompanyInfo.FactureImage
                End Get
            End Property
            Public Shared ReadOnly Property Facture_Ima_Off As Image
                Get
                    Return CompanyInfo.FactureImageOff
                End Get
            End Property
        End Class
        Private NotInheritable Class Company_Info
            Public Shared ReadOnly Property Logo As Image
                Get
                    Return CompanyInfo.Logo
                End Get
            End Property
            Public Shared ReadOnly Property Facture_Image As Image
                Get
                    Return CompanyInfo.FactureImage
                End Get
            End Property
            Public Shared ReadOnly Property Facture_Image_Official As Image
                Get
                    Return CompanyInfo.FactureImageOff
                End Get
            End Property
        End Class
        Private ReadOnly Property Logo As Image
            Get
                Return CompanyInfo.Logo
            End Get
        End Property
        Private ReadOnly Property Facture_Ima As Image
            Get
                Return CompanyInfo.FactureImage
            End Get
        End Property
        Private ReadOnly Property Facture_Ima_Off As Image
            Get
                Return CompanyInfo.FactureImageOff
            End Get
        End Property
        ''' <summary>Whether the company's own and official customers are chosen.</summary>
        Private Function IsCustomerInfoOkay() As Boolean
            Return CompanyInfo.MyCustomer.ID <> Guid.Empty AndAlso CompanyInfo.MyOfficialCustomer.ID <> Guid.Empty
        End Function
        ''' <summary>The name printed at the head of the journal (the company's).</summary>
        Private NotInheritable Class AccountingLicence
            Public Shared ReadOnly Property Licence As String
                Get
                    Return MC.AppCaption
                End Get
            End Property
        End Class

        ''' <summary>This station's layout settings: direction and the year the dates are shown from.</summary>
        Private NotInheritable Class _ClientSetting
            Public Shared ReadOnly Property RightToLeft As Boolean
                Get
                    Return Sys.RTL
                End Get
            End Property
            Public Shared Wide_Date As Integer
        End Class

        ''' <summary>The column layouts chosen for the invoice grid (per type) and the treasury grid.</summary>
        Private NotInheritable Class MySetting
            Public Shared Grid_DisplayIndexes_Menu_Facture(99) As List(Of Byte)
            Public Shared Grid_Values_Menu_Facture(99) As List(Of Boolean)
            Public Shared Grid_Name_Menu_Facture(99) As List(Of String)
            Public Shared Grid_Frozen_Menu_Facture(99) As List(Of Boolean)
            Public Shared Grid_DisplayIndexes_Menu_Treasury As List(Of Byte)
            Public Shared Grid_Values_Menu_Treasury As List(Of Boolean)
            Public Shared Grid_Name_Menu_Treasury As List(Of String)
            Public Shared Grid_Frozen_Menu_Treasury As List(Of Boolean)
        End Class
        ''' <summary>The invoice grid's column layouts per type, as MySetting keeps them.</summary>
        Private NotInheritable Class GlobalSettings
            Public Shared ReadOnly Property InvoiceColumnNames As List(Of String)()
                Get
                    Return MySetting.Grid_Name_Menu_Facture
                End Get
            End Property
            Public Shared ReadOnly Property InvoiceColumnVisible As List(Of Boolean)()
                Get
                    Return MySetting.Grid_Values_Menu_Facture
                End Get
            End Property
            Public Shared ReadOnly Property InvoiceColumnDisplayIndex As List(Of Byte)()
                Get
                    Return MySetting.Grid_DisplayIndexes_Menu_Facture
                End Get
            End Property
            Public Shared Function IsNullOrBlank(ByVal text As String) As Boolean
                Return String.IsNullOrWhiteSpace(text)
            End Function
        End Class
        ''' <summary>The money unit's symbol.</summary>
        Private NotInheritable Class CurrentUnits
            Public Shared ReadOnly Property Symbol As String
                Get
                    Return SalesCommon.CurrencyName
                End Get
            End Property
        End Class
        ''' <summary>The signed-in user (its id).</summary>
        Private NotInheritable Class Current_User
            Public Shared ReadOnly Property UserID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
        End Class
        Private NotInheritable Class myUser
            Public Shared ReadOnly Property ID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
        End Class
        ''' <summary>The sub-company of this connection (its number goes into the facture-type query).</summary>
        Private NotInheritable Class _ConInfo
            Public Const SubCom As Integer = 0
        End Class
        ''' <summary>The card-payment providers (PSP) a row can be paid through, and those requested.</summary>
        Private NotInheritable Class Pinfo
            Public Shared ReadOnly Property PSP As DataTable
                Get
                    Return A.ExecuteQuery("SELECT ID, Name FROM PSP", True)
                End Get
            End Property
            Public Shared ReadOnly Property PSP_Request As DataTable
                Get
                    Return A.ExecuteQuery("SELECT ID, Name FROM PSP WHERE Requested = 1", True)
                End Get
            End Property
        End Class
        ''' <summary>The goods by id with their names (the invoice's extra rows).</summary>
        Private NotInheritable Class StuffB
            Public Class Stuff
                Public StuffID As Integer
                Public StuffName As String
            End Class
            Public Shared ReadOnly Property produtos As Stuff()
                Get
                    Dim table As DataTable = A.ExecuteQuery("SELECT StuffID, Topic FROM Stuffs", True)
                    If table Is Nothing Then Return {}
                    Return table.Rows.Cast(Of DataRow)().Select(Function(r) New Stuff With {.StuffID = CInt(r("StuffID")), .StuffName = CStr(r("Topic"))}).ToArray()
                End Get
            End Property
        End Class
#End Region

#Region "Dates"
        Private Shared ReadOnly Property PersianTodayDate As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property
        Private Shared ReadOnly Property CurrentDate As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property
        Private Shared ReadOnly Property Today_Date As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property
        Private Shared ReadOnly Property CurrYear As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property
        Private Shared ReadOnly Property Date_Now As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property
        Private Shared ReadOnly Property ServerDateTime As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property
        Private Shared ReadOnly Property GLOBALYEAR As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property
        ''' <summary>The last day of the fiscal year (yyyyMMdd).</summary>
        Private ReadOnly Property Final_Date As Integer
            Get
                Return Final_YearMonth * 100 + 29
            End Get
        End Property
        Private ReadOnly Property FiscalYear As Integer
            Get
                Return Final_Date
            End Get
        End Property
        Private ReadOnly Property FiscalStartMonth As Integer
            Get
                Return Initial_YearMonth Mod 100
            End Get
        End Property
        Private ReadOnly Property MonthNumber As Integer
            Get
                Return Final_YearMonth Mod 100
            End Get
        End Property
        ''' <summary>The fiscal years (table FiscalYears: the year and its first month).</summary>
        Private Table_Fiscial_Year As DataTable
        Private Int_Range_Month_Start As Integer
        Private Int_Range_Month_End As Integer
        Private Const ConstMonth As String = "FiscalYear = "
        Private Const Col_Month As String = "StartMonth"
        Private Const ConstFiscialYear As String = "FiscalYears"
        Private NotInheritable Class GL
            Public Shared Function Select_TB(ByVal tableName As String) As String
                Return "SELECT * FROM " & tableName
            End Function
        End Class
        Private NotInheritable Class Pdate
            ''' <summary>Whether the period boxes of the invoices' search hold a date.</summary>
            Public Shared ReadOnly Property GetDate As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
        Private NotInheritable Class modGeneralFunctions
            Public Enum StatoFattura
                AvvisoParcella = 1
                Preventivo = 2
            End Enum
            Public Shared ReadOnly Property Today As Integer
                Get
                    Return AccountingDates.PersianToday
                End Get
            End Property
        End Class
#End Region
    End Class
End Namespace
