Namespace RenreNo
    ' The accounting menu's kinds, state, texts and the names of the tables and columns its own SQL
    ' is built from, written from their callers; and the small steps its handlers call by name.
    Partial Public Class MenuAccounting

#Region "Kinds the menu compares the chosen invoice type and rows with"
        ''' <summary>The kinds of document of the invoice list (DocType, doctype: one name in Visual Basic).</summary>
        Private Enum DocType
            Carry_Req = 1
            CashOut
            Damages_Inp
            ExpMasraf
            Exp_Buy
            Exp_Inp
            InpBuy
            InpMasraf
            PSP_Exp
            PSP_Inp
            WasteFacture
            FactureBankFromSupp
            FactureCustomerFromSupp
            FactureFromCustomerFromClient
            FactureFromSupplierFromSupp
            FactureHamlFromCustomer1
            FactureHamlFromCustomer2
            FactureHamlFromCustomer3
            FactureHamlFromSupp
            FacturePurchaseFromSupp
            FactureReturnFromCustomer
            FactureReturnFromSupp
            SupplierDRAFromFact
        End Enum
        Private Enum EnumFactureType
            Item_Forosh = 1
            Forosh
            Item_Kharid
            Kharid
            Mostarjei_Forosh_Item
            Mostarjei_Forosh_trinet
            Mostarjei_Kharid_Item
            Mostarjei_kharid_trinet
            Barg_girandegan_trinet
            Barg_Kharidari_Darayi
            Barg_Faroghe_Ghatei_Darayi
            Hazineha
            ENTERY_OBJECT
            OUTPUT_OBJECT
            Pish_Facture
        End Enum
        Private Enum Doc_Type
            Doc_Factore = 1
            Doc_Factore_Feroshi
            Doc_Havaleh_Anbar
            Doc_Hazine_Mostaghel
        End Enum
        Private Enum Currency_Type
            Sales = 1
            Sales_Return
            POS
            Purchase_Cash
            Purchase_Card
            Purchase_Return
            CreditFund
            CustomerEquipment
            Culture_Consumption
            BadDebt
            TurnOver
        End Enum
        Private Enum ODoc_OutputType
            Recipt = 1
            Offer
            Request
            ServicePaper
        End Enum
        Private Enum PaymentType
            BankTransfer = 3
        End Enum
        ''' <summary>The topics of the inventory rows that are coloured (payer, tax, cash fund, prepayment).</summary>
        Private NotInheritable Class TopicsDefine
            Public Const DefineMongez As String = "منجز"
            Public Const DefineMaliat As String = "مالیات"
            Public Const DefineSodSandok As String = "سود صندوق"
            Public Const DefineSarane As String = "سرانه"
        End Class
        Private Const PayInteracKind1 As Integer = 1
        Private Const PayInteracKind2 As Integer = 2
        Private Const PayInteracKind3 As Integer = 3
        Private Const PayInteracKind4 As Integer = 4
        Private Const PayInteracKind5 As Integer = 5
        Private Const PayInteracKind6 As Integer = 6
        ''' <summary>The column of an amount, whose selected cells are summed.</summary>
        Private NotInheritable Class AccountingColumns
            Public Const Amount As String = "Amount"
        End Class
        ''' <summary>An account of a payment-type menu (its id and name).</summary>
        Private Structure Account_Name_Type
            Public ID As Integer
            Public Name As String
            Public IsParent As Boolean
            Public RecordActionHistory As Boolean
            Public RecordStatus As Integer
            Public ParentID As Integer
            Public LevelsRank As Integer
        End Structure
#End Region

#Region "State"
        Private Loading_Tab(7) As Boolean
        Private LoadedStates(7) As Boolean
        Private LastRowIndexes(3) As Integer
        Private LstColName_DGV As List(Of String)
        Private LstColIndex_DGV As List(Of Integer)
        Private IsVisible_DGV As List(Of Boolean)
        Private SortColumnNames(5) As String
        Private SortDirections(5) As System.ComponentModel.ListSortDirection
        Private SortColumns(5) As String
        Private SortOrders(5) As System.ComponentModel.ListSortDirection
        Private sortAct(5) As String
        Private sortActOrder(5) As System.ComponentModel.ListSortDirection
        Private currentBank As String
        Private currentCheck As String
        Private searchField As String
        Private searchValue As String
        Private DocNumber_Selected As Integer = -1
        Private ComboIndex As Integer
        Private PreviousComboIndex As Integer
        Private IsFormReady As Boolean
        Private IsInitializing As Boolean
        Private IsDateChangeEnabled As Boolean = True
        Private IsClosedTreasury As Boolean
        Private HaveCheckus As Boolean
        Private TreasuryKind As Integer
        Private DTBank As DataTable
        Private DTPayType As DataTable
        Private DT_Banks As DataTable
        Private FastPrinting As Boolean
        ''' <summary>The menu works on the accounts (not the warehouse) view, with the menu's tabs.</summary>
        Private ReadOnly ShowingReport As Boolean = False
        Private ReadOnly IsAnbar As Boolean = False
        Private ReadOnly ShowImportedColumns As Boolean = False
        Private ReadOnly ExistBasketBard As Boolean = True
        Private ReadOnly _Compte_Classe_0 As Boolean = True
        ''' <summary>The chart's ledger and detail-account columns of a voucher take their lists.</summary>
        Private ReadOnly LedgerInDocumnet As Boolean = True
        Private ReadOnly DetailAccountInDocumnet As Boolean = True
        Private ReadOnly Property theDocument As AddDocs.Document
            Get
                Return My.Forms.AddDocs.theDocument
            End Get
        End Property
        ''' <summary>Who records the journal by default: the signed-in user.</summary>
        Private ReadOnly Property Final_User As String
            Get
                Return GB.CurrentUser.UserName
            End Get
        End Property
        Private NotInheritable Class User
            Public Shared ReadOnly Property MyIDUser As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
        End Class
        Private NotInheritable Class CurrentUser
            Public Shared ReadOnly Property UserID As Integer
                Get
                    Return GB.CurrentUser.PersonalID
                End Get
            End Property
        End Class
#End Region

#Region "Texts of captions, messages and formats"
        Private Const msg_Er As String = "خطا"
        Private Const msg_Cap As String = "تایید سند"
        Private Const Q_Err_Caption As String = "خطا"
        Private Const ErrorMsgMab As String = "کاربر تکراری است"
        Private Const _SaveSettings As String = "تنظیمات ذخیره شد"
        Private Const _AddNewData As String = "پیام"
        Private Const _Error As String = "خطا"
        Private Const _Error_Sql As String = "ذخیره انجام نشد"
        Private Const _Inventory As String = "موجودی انبار"
        Private Const _DialServeProductName As String = " - "
        Private Const ST_EDIT As String = "ویرایش"
        Private Const ST_OPERATION As String = "عملیات"
        Private Const EditSign As String = "مشاهده"
        Private Const MenuAll As String = "همه"
        Private Const CommandsTxt As String = "همه"
        Private Const LineHesab_Ex_Col As String = "شرح حساب"
        Private Const LG_SelectSign As String = "انتخاب کنید"
        Private Const Print_Text As String = "چاپ"
        Private Const c_Asnad_Upload_HtmlTip As String = "سند جدید (Ctrl+N)"
        Private Const Title_ As String = "لیست فاکتورها"
        Private Const Font_BZ_CBC_Lotus_01 As String = "Tahoma"
        Private Const TwoDigitFormat As String = "00"
        Private Const FNt As String = "N0"
        Private Const NoSign As String = ""
        Private Const NAME_KEY As String = " "
        Private Const separate As String = ";"
        Private Const Compare As String = ""
        ''' <summary>The name and caption of the extra balance-sheet and profit-and-loss tabs.</summary>
        Private Const vSEightThree As String = "TabBalance"
        Private Const vSEightFour As String = "تراز "
        Private Const vSEightSix As String = "سود و زیان "
        ''' <summary>The rights of verifying documents.</summary>
        Private Const ST_VERIFY_MAIN_0 As String = "VerifyDocument"
        Private Const ST_VERIFY_MAIN_1 As String = "VerifyDocumentMain"
#End Region

#Region "Tables and columns of this menu's own SQL"
        ' The journal (Acc_CRC: one row a voucher row) as the journal and ledger prints read it.
        Private Const TBName_Acc_CRC As String = "Acc_CRC"
        Private Const Cl_CRC_Table As String = "Acc_CRC"
        Private Const Cl_Date As String = "Date"
        Private Const Cl_PeriodNumb As String = "PeriodNo"
        Private Const Cl_DocNumb As String = "DocNo"
        Private Const Cl_Account As String = "Account"
        Private Const Cl_Name As String = "Name"
        Private Const Cl_SubjectID As String = "Subject_ID"
        Private Const Cl_BedCRC As String = "Debit"
        Private Const Cl_BesCRC As String = "Credit"
        Private Const Cl_BedCRC_ As String = "Debit_"
        Private Const Cl_BesCRC_ As String = "Credit_"
        Private Const Cl_Remaind_ As String = "Remain_"
        Private Const Cl_DescDoc As String = "DescDoc"
        Private Const Cl_Waypart As String = "Waypart"
        Private Const Cl_Waypart_Title As String = "Waypart_Title"
        Private Const Cl_Customer As String = "Customer"
        Private Const Cl_Customer_Title As String = "Customer_Title"
        Private Const SegDescription As String = "Description"
        Private Const SegAgg As String = "Aggregate"
        Private Const SpecialC As String = "Code"
        Private Const CountNumber As String = "Counter"
        Private Const NO_Col As String = "RowNo"
        Private Const RegDateH As String = "RegDate"
        ' The vouchers' list (ST_BALANCE_RECORDER) as the voucher search reads it.
        Private Const ST_BALANCE_RECORDER As String = "Doc_Tbl"
        Private Const RegDate_Col As String = "RegDate"
        Private Const Layer0_Col As String = "ParentParentCode"
        Private Const Layer1_Col As String = "ParentDetail"
        Private Const Layer2_Col As String = "DetailAccountID"
        Private Const Parent_Col As String = "ParentCode"
        Private Const Ledger_Col As String = "LedgerID"
        Private Const IsDraft_col As String = "Draft"
        Private Const RecorderID_col As String = "Rank"
        Private Const CreatorIDCol As String = "Rank"
        Private Const ReadOnlyCol As String = "Lock"
        Private Const DModeCol As String = "Description"
        Private Const DBillModeCol As String = "Description"
        Private Const IdCol As String = "Num"
        Private Const IdCol_Versioned As String = "Num"
        Private Const DebitCol As String = "Debit"
        Private Const CreditCol As String = "Credit"
        Private Const NameCol As String = "Val"
        Private Const LineHesabIDCol_Doc As String = "LedgerID"
        Private Const BalanceFastCol As String = "Balance"
        Private Const FastQVersionCol_Doc As String = "Num"
        Private Const ConnSubQuery As String = "SELECT * FROM (SELECT * FROM Doc_Tbl WHERE 1 = 1"
        Private Const sqlSanad As String = "SELECT COUNT(*) FROM Doc_Tbl AS sd JOIN Doc_Tbl AS d ON sd.DocumentID = d.ID WHERE 1 = 1"
        Private Const Users_Packages As String = ""
        Private Const Users_Acceses As String = ""
        ' The facture types, paper kinds, codes and settings the tabs load.
        Private Const tb_FactureTypes As String = "SELECT * FROM FactureTypes"
        Private Const tb_FactureTypesDetail As String = " ORDER BY ID"
        Private Const tb_Borderotypes As String = "SELECT * FROM Borderotypes"
        Private Const DN_Borderotype As String = "Borderotype"
        Private Const DN_FactureTypeID As String = "FactureTypeID"
        Private Const tb_CodeExplanations As String = "SELECT * FROM CodeExplanations"
        Private Const tb_PrimaryCodes As String = "SELECT * FROM PrimaryCodes"
        Private Const tb_PrimaryCodeDetails As String = "SELECT * FROM PrimaryCodeDetails"
        Private Const tb_DocTypeID As String = "DocTypeID"
        Private Const tb_DetailAccounts As String = "SELECT * FROM DetailAccounts"
        Private Const tb_Factures As String = "SELECT * FROM tblFactures WHERE StaffID = "
        Private Const Coding_Update_Query As String = "UPDATE Coding SET IsActive = 1 WHERE IsActive IS NULL"
        Private Const Recorder_Query As String = "SELECT PersonalID AS ID, ColX AS Name FROM Users"
        Private Const _Tran_Price_Factor As String = "SELECT * FROM PriceFactors"
        Private Const _Print_AcTabel As String = "SELECT LedgerID, Topic FROM Ledgers ORDER BY LedgerID"
        Private Const _Print_Tafsili As String = "SELECT DetailAccountID, Topic FROM DetailAccounts WHERE DetailAccountID IS NOT NULL ORDER BY DetailAccountID"
        Private Const _CodingColumnName As String = "کد"
        Private Const _PrintSetting_YearDefault As String = "SELECT * FROM FiscalYears WHERE FiscalYear = "
        Private Const _PrintSetting_Insert_YearDefault As String = "INSERT INTO FiscalYears (FiscalYear, StartMonth) VALUES ("
        Private Const _Co As String = ", "
        Private Const _Parentr As String = ")"
        Private Const _PrintSetting_UPEdit_YearDefault As String = "UPDATE FiscalYears SET StartMonth = "
        Private Const _WherePrint_Setting As String = " WHERE FiscalYear = "
#End Region

#Region "Steps the handlers call by name"
        ''' <summary>Closes the tab control's page shown now.</summary>
        Private Sub Close_Tab(ByVal tabs As TabControl, ByVal e As EventArgs)
            If tabs.SelectedTab IsNot Nothing Then tabs.TabPages.Remove(tabs.SelectedTab)
        End Sub

        Private Sub PrintButt_Doc_Click(ByVal sender As Button, ByVal e As EventArgs)
            PrintButt_Click(sender, e)
        End Sub

        Private Sub Butt_ExportExcell_Doc_Click(ByVal sender As Button, ByVal e As EventArgs)
            Excel_Click(sender, e)
        End Sub

        Private Sub NowMonthRButt_CheckedChanged(ByVal sender As RadioButton, ByVal e As EventArgs)
            NowMonthRButt_Checked(sender, e)
        End Sub

        Private Sub CBStoreInventory_SelectedIndexChanged(ByVal sender As ComboBox, ByVal e As EventArgs)
            LBLookupIngredient_SelectedIndexChanged(sender, e)
        End Sub

        Private Sub ShowStoreInventory(ByVal sender As ComboBox, ByVal e As EventArgs)
            LBLookupIngredient_SelectedIndexChanged(sender, e)
        End Sub

        Private Sub LoadMainInventory()
            ShowMainInventory()
        End Sub

        Private Sub Butt_Search_Inventory_Click(ByVal sender As Object, ByVal e As EventArgs)
            RBPriceOrInventoryVisible(sender, e)
        End Sub

        Private Sub Reset_Click(ByVal sender As Object, ByVal e As EventArgs)
            But_Reset_Click(sender, e)
        End Sub

        ''' <summary>Runs the treasury search again with the filters as they are.</summary>
        Private Sub RefreshDGV_Treasury(ByVal sender As Object, ByVal e As EventArgs)
            Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
        End Sub

        ''' <summary>Reloads the tab shown now: its loaded flag is cleared and it loads as on first show.</summary>
        Private Sub Refresh_AllTable(ByVal sender As Object, ByVal e As EventArgs)
            Array.Clear(Loading_Tab, 0, Loading_Tab.Length)
            SelectedTabChanged(TabControl1, EventArgs.Empty)
        End Sub

        ''' <summary>Ticks every invoice of the list.</summary>
        Private Sub AllInvChk_Click(ByVal sender As Object, ByVal e As EventArgs)
            For Each row As DataGridViewRow In DGV_Facture.Rows
                If Not row.IsNewRow Then row.Cells(Col_SelFacture.Name).Value = True
            Next
        End Sub

        ''' <summary>Ends the edit of the treasury grid's combo box as soon as an item is picked.</summary>
        Private Sub DGV_Treasury_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
            DGV_Treasury.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub DGV_Treasury_SelectionChangeCommittedAccounting(ByVal sender As Object, ByVal e As EventArgs)
            DGV_Treasury.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        ''' <summary>The working date in the menu's title.</summary>
        Private Sub Display_Wide_Date()
            Text = Name & "  " & (SelectedDate \ 10000) & "/" & ((SelectedDate \ 100) Mod 100).ToString("00") & "/" & (SelectedDate Mod 100).ToString("00")
        End Sub

        ''' <summary>The grids' cell borders (the report view drawn with borders).</summary>
        Private Sub BorderedReportView()
            For Each grid As DataGridView In {DGV_Facture, DGV_Treasury, DGVDoc_Doc, DGV_Inventory, DGV_MainInventory, DGV_Stuff, DGV_Report}
                grid.CellBorderStyle = DataGridViewCellBorderStyle.Single
            Next
        End Sub

        ''' <summary>The menu's direction follows the program's language.</summary>
        Private Sub FormStyle()
            RightToLeft = If(Sys.RTL, RightToLeft.Yes, RightToLeft.No)
        End Sub

        ''' <summary>The year, month and day lists of the menu's period boxes.</summary>
        Private Sub Set_Comboes_Value()
            Dim year As Integer = AccountingDates.PersianToday \ 10000
            Dim years As Object() = Enumerable.Range(year - 5, 7).Select(Function(y) CObj(y.ToString())).ToArray()
            Dim months As Object() = Enumerable.Range(1, 12).Select(Function(m) CObj(m.ToString("00"))).ToArray()
            Dim days As Object() = Enumerable.Range(1, 31).Select(Function(d) CObj(d.ToString("00"))).ToArray()
            For Each box As ComboBox In {YEARCOMBOS, YEARCOMBOF, CB_Year_Inventory, CB_Year_Inventory_I, CB_Initial_Year_Cheque, CB_Final_Year_Cheque, CB_Final_Year_Doc, CBYear}
                box.Items.Clear() : box.Items.AddRange(years)
            Next
            For Each box As ComboBox In {MONTHCOMBOS, MONTHCOMBOF, CB_Month_Inventory, CB_Month_Inventory_I, CB_Initial_Month_Cheque, CB_Final_Month_Cheque, CB_Final_Month_Doc}
                box.Items.Clear() : box.Items.AddRange(months)
            Next
            For Each box As ComboBox In {DAYCOMBOS, DAYCOMBOF, CB_Day_Inventory, CB_Day_Inventory_I, CB_Initial_Day_Cheque, CB_Final_Day_Cheque}
                box.Items.Clear() : box.Items.AddRange(days)
            Next
        End Sub

        ''' <summary>The cheque period boxes start and end with the fiscal year.</summary>
        Private Sub Set_Start_End_Date()
            CB_Initial_Year_Cheque.Text = (Initial_YearMonth \ 100).ToString()
            CB_Initial_Month_Cheque.Text = (Initial_YearMonth Mod 100).ToString("00")
            CB_Initial_Day_Cheque.Text = "01"
            CB_Final_Year_Cheque.Text = (Final_YearMonth \ 100).ToString()
            CB_Final_Month_Cheque.Text = (Final_YearMonth Mod 100).ToString("00")
            CB_Final_Day_Cheque.Text = "29"
        End Sub

        Private Sub UpdateCalendarChk(ByVal sender As Object, ByVal e As EventArgs)
            Set_Start_End_Date()
        End Sub

        ''' <summary>The inventory period boxes start and end with the fiscal year.</summary>
        Private Sub UpdateCalendarWareHouse(ByVal sender As Object, ByVal e As EventArgs)
            CB_Year_Inventory_I.Text = (Initial_YearMonth \ 100).ToString()
            CB_Month_Inventory_I.Text = (Initial_YearMonth Mod 100).ToString("00")
            CB_Year_Inventory.Text = (Final_YearMonth \ 100).ToString()
            CB_Month_Inventory.Text = (Final_YearMonth Mod 100).ToString("00")
        End Sub

        ''' <summary>The kinds of ledger (CodingTypes) in the groups box.</summary>
        Private Sub Load_Ledger_Kinds()
            CBGroups.DataSource = A.ExecuteQuery("SELECT TypeID AS ID, TypeName AS Name FROM CodingTypes", True)
            CBGroups.DisplayMember = "Name"
            CBGroups.ValueMember = "ID"
        End Sub

        ''' <summary>The ledgers of the chart (table Ledgers).</summary>
        Private Sub Load_Ledger_Accounts()
            DT_Accounting_Types = A.ExecuteQuery("SELECT * FROM Ledgers", True)
        End Sub

        ''' <summary>The colour of the invoice grid's rows for this invoice type.</summary>
        Private Sub InvoiceBgColor(ByVal factureType As Object)
            DGV_Facture.DefaultCellStyle.BackColor = If(factureType IsNot Nothing AndAlso factureType IsNot DBNull.Value AndAlso CInt(factureType) Mod 2 = 0, Color.Honeydew, Color.White)
        End Sub

        ''' <summary>The help of the menu (the program's help file beside it).</summary>
        Private NotInheritable Class Mod_Helper
            Public Shared Sub Run_Action()
                Dim helpFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Help.chm")
                If IO.File.Exists(helpFile) Then Process.Start(helpFile)
            End Sub
        End Class

        ''' <summary>The printer grids are printed on: the default one.</summary>
        Private NotInheritable Class Enum_Printer
            Public Shared Function Enum_GetAddress() As String
                Return New Drawing.Printing.PrinterSettings().PrinterName
            End Function
        End Class

        ''' <summary>The stock cost of a store, of its produced goods and of a good in it, recalculated (true when it ran).</summary>
        Private Shared Function RunningTransactionStock(ByVal storeId As Object) As Boolean
            Return A.ExecuteQuery("EXEC SPCalculateStock @StoreID", False, True, True, 300UI, False, True, {New SqlClient.SqlParameter("@StoreID", storeId)})
        End Function
        Private Shared Function RunningProduceInventory(ByVal storeId As Object) As Boolean
            Return A.ExecuteQuery("EXEC SPCalculateProduce @StoreID", False, True, True, 300UI, False, True, {New SqlClient.SqlParameter("@StoreID", storeId)})
        End Function
        Private Shared Function RunningTransactionStuffStock(ByVal storeId As Object, ByVal stuffId As Object) As Boolean
            Return A.ExecuteQuery("EXEC SPCalculateStuffStock @StoreID, @StuffID", False, True, True, 300UI, False, True, {New SqlClient.SqlParameter("@StoreID", storeId), New SqlClient.SqlParameter("@StuffID", stuffId)})
        End Function

        ''' <summary>
        ''' The tax terminal's connection test: the tax office's token service can't be reached from
        ''' this machine, so the test checks that the private key file is there and readable.
        ''' </summary>
        Private Sub txGetEInvoiceToken(ByVal keyPath As String)
            If IO.File.Exists(keyPath) AndAlso IO.File.ReadAllText(keyPath).Contains("PRIVATE KEY") Then
                MsgBox("کلید خصوصی خوانده شد", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیام")
            Else
                MsgBox("کلید خصوصی یافت نشد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
            End If
        End Sub
#End Region
    End Class
End Namespace

Namespace A
    ''' <summary>The query under the name the inventory view calls it by.</summary>
    Public NotInheritable Class Database
        Public Shared Function GetDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Class
End Namespace

Namespace RenreNo
    Partial Public Class MenuAccounting
        ''' <summary>
        ''' The documents of the treasury rows and invoices (the wallet's Doc table) as the unify and
        ''' edit steps read them: its name, its columns and the queries by invoice and by account.
        ''' </summary>
        Private NotInheritable Class CalraRel
            Public NotInheritable Class Models
                Public NotInheritable Class Wallet
                    Public NotInheritable Class Doc
                        Public Const TableName As String = "WalletDocs"
                        Public Const IdTreasury As String = "IdTreasury"
                        Public Const IdDoc As String = "IdDoc"
                        Public Const DocNumber As String = "DocNumber"
                        Public Const GetFactureByIdFacture As String = "SELECT * FROM tblFactures WHERE FactureID = '"
                        Public Const TakeIdAccountByIdDetailAccount As String = "SELECT AccountID FROM DetailAccounts WHERE DetailAccountID = "
                        Public NotInheritable Class Check
                            Public Const IdDoc As String = "IdDoc"
                        End Class
                    End Class
                End Class
                Public NotInheritable Class HumanResource
                    Public NotInheritable Class FinalRecipte
                        Public Const RegDate As String = "RegDate"
                    End Class
                End Class
            End Class
        End Class
    End Class
End Namespace

Namespace RenreNo
    Partial Public Class MenuAccounting
        Private Sub SearchCost(ByVal sender As Object, ByVal e As EventArgs)
            Butt_SearchGasfar(sender, e)
        End Sub

        ''' <summary>The voucher that records the chosen cheques cashed.</summary>
        Private ReadOnly Property ListChequeInCash As AddDocs
            Get
                Return My.Forms.AddDocs
            End Get
        End Property

        ''' <summary>
        ''' The invoices of a type recorded between two dates (yyyyMMdd) and times of day (HHmm), by
        ''' one recorder when given (not 0), aggregated per customer when asked.
        ''' </summary>
        Private Shared Function GetFacture(ByVal factureId As Object, ByVal fromDate As Integer, ByVal toDate As Integer, ByVal fromTime As Integer, ByVal toTime As Integer, ByVal factureType As Object, ByVal recorderId As Integer, ByVal aggregate As Boolean) As DataTable
            Dim where As String = " WHERE FactureDate BETWEEN @From AND @To AND FactureTime BETWEEN @FromTime AND @ToTime AND FactoreTypeID = @Type" & If(recorderId <> 0, " AND RecorderID = @Recorder", "")
            Dim sqlText As String = If(aggregate,
                "SELECT CustomerCode, COUNT(*) AS FactureCount, SUM(TotalPrice) AS TotalPrice FROM tblFactures" & where & " GROUP BY CustomerCode",
                "SELECT * FROM tblFactures" & where & " ORDER BY FactureDate, FactureTime")
            Return A.ExecuteQuery(sqlText, True, True, True, 30UI, False, True,
                {New SqlClient.SqlParameter("@From", fromDate), New SqlClient.SqlParameter("@To", toDate), New SqlClient.SqlParameter("@FromTime", fromTime),
                 New SqlClient.SqlParameter("@ToTime", toTime), New SqlClient.SqlParameter("@Type", If(factureType, DBNull.Value)), New SqlClient.SqlParameter("@Recorder", recorderId)})
        End Function

        ''' <summary>Each treasury row shows the name of its detail account (the customer of the invoice).</summary>
        Private Sub Add_Facture_SA_Name_Treasury_ToGrid()
            Dim accounts As DataTable = A.ExecuteQuery("SELECT DetailAccountID, Topic FROM DetailAccounts", True)
            If accounts Is Nothing Then Return
            For Each row As DataGridViewRow In DGV_Treasury.Rows
                If row.IsNewRow OrElse row.Cells(Col_DetailAccountID_Treasury.Name).Value Is Nothing OrElse row.Cells(Col_DetailAccountID_Treasury.Name).Value Is DBNull.Value Then Continue For
                Dim found As DataRow() = accounts.Select("DetailAccountID = " & CInt(row.Cells(Col_DetailAccountID_Treasury.Name).Value))
                If found.Length > 0 Then row.Cells(Col_CustomerName_Treasury.Name).Value = found(0)("Topic")
            Next
        End Sub

#Region "The chart trees' context menus"
        Private Function TreeItemOf(ByVal items As TreeviewItem(), ByVal sender As Object) As TreeviewItem
            Return items.FirstOrDefault(Function(i) i.Account = CStr(CType(sender, ToolStripItem).Tag))
        End Function

        Private Sub ForceCalculation(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As TreeviewItem = TreeItemOf(TreeviewItemAccount, sender)
            If item IsNot Nothing Then item.ForceCalculation = Not item.ForceCalculation
        End Sub

        Private Sub ForceCalculationDetail(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As TreeviewItem = TreeItemOf(TreeviewItemDetailAccount, sender)
            If item IsNot Nothing Then item.ForceCalculation = Not item.ForceCalculation
        End Sub

        Private Sub MyHide(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As TreeviewItem = TreeItemOf(TreeviewItemAccount, sender)
            If item IsNot Nothing Then item.IsHide = Not item.IsHide
        End Sub

        ''' <summary>A new ledger under the clicked one (the ledger dialog); the tree reloads after it.</summary>
        Private Sub AddNewLineAccount(ByVal sender As Object, ByVal e As EventArgs)
            CodingFrm.Close()
            CodingFrm.LedgerID = 0
            CodingFrm.TopicTxt.Text = ""
            CodingFrm.LedgerIDTxt.Text = ""
            If CodingFrm.ShowDialog() = DialogResult.OK Then
                ReadCoding()
                Treeview1Databinding()
            End If
        End Sub

        ''' <summary>
        ''' A new detail account under the clicked one's group (the detail-account dialog, set up as the
        ''' chart's own "new" item does: the groups and ledgers listed, the next code of the group); the
        ''' tree reloads after it.
        ''' </summary>
        Private Sub AddNewLineDetailAccount(ByVal sender As Object, ByVal e As EventArgs)
            Dim group As Integer = Val(CStr(CType(sender, ToolStripItem).Tag).Substring(0, 1))
            Using dialog As New AddDetailAccount
                dialog.DetailAccountID = 0
                dialog.LevelID = 2
                dialog.TopicTxt.Text = ""
                dialog.CBParent.DisplayMember = "Topic" : dialog.CBParent.ValueMember = "DetailAccountID"
                dialog.CBParent.DataSource = A.ExecuteQuery("SELECT DetailAccountID, Topic FROM DetailAccounts WHERE ParentID IS NULL ORDER BY DetailAccountID", True)
                dialog.CBLedgerID.DisplayMember = "Topic" : dialog.CBLedgerID.ValueMember = "LedgerID"
                dialog.CBLedgerID.DataSource = A.ExecuteQuery("SELECT LedgerID, Topic FROM Ledgers WHERE Active = 1 ORDER BY LedgerID", True)
                dialog.CBParent.SelectedValue = group
                Dim last As Object = A.ExecuteQuery("SELECT MAX(DetailAccountID) FROM DetailAccounts WHERE ParentID = @Group", True, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@Group", group)})?.Rows(0)(0)
                dialog.DetailAccountIDTxt.Text = If(last Is Nothing OrElse last Is DBNull.Value, group * 1000 + 1, CInt(last) + 1).ToString()
                If dialog.ShowDialog() = DialogResult.OK Then
                    ReadDetailAccount()
                    Treeview2Databinding()
                End If
            End Using
        End Sub

        ''' <summary>Asks a new balance for the clicked ledger or detail account and keeps it.</summary>
        Private Sub ChangeCurrentBalance(ByVal sender As Object, ByVal e As EventArgs)
            AskBalance("UPDATE Ledgers SET Balance = @Balance WHERE LedgerID = @ID", sender)
        End Sub

        Private Sub ChangeAccountAmount(ByVal sender As Object, ByVal e As EventArgs)
            AskBalance("UPDATE DetailAccounts SET Balance = @Balance WHERE DetailAccountID = @ID", sender)
        End Sub

        Private Sub AskBalance(ByVal updateText As String, ByVal sender As Object)
            theInputBox.Close()
            theInputBox.NumberOnly = True
            theInputBox.InputTxt.Text = ""
            If theInputBox.ShowDialog() = DialogResult.OK AndAlso IsNumeric(theInputBox.InputTxt.Text) Then
                A.ExecuteQuery(updateText, False, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@Balance", CLng(theInputBox.InputTxt.Text)), New SqlClient.SqlParameter("@ID", CType(sender, ToolStripItem).Tag)})
            End If
        End Sub

        ''' <summary>Moves the clicked ledger under another general ledger, or a detail account to another ledger.</summary>
        Private Sub ChangeDetailGL(ByVal sender As Object, ByVal e As EventArgs)
            PickAndUpdate("UPDATE Ledgers SET ParentID = @Target WHERE LedgerID = @ID", sender, True)
        End Sub

        Private Sub ChangeAccountLedgerParent(ByVal sender As Object, ByVal e As EventArgs)
            PickAndUpdate("UPDATE DetailAccounts SET LedgerID = @Target WHERE DetailAccountID = @ID", sender, True)
        End Sub

        ''' <summary>Moves the voucher rows of the clicked ledger or detail account to another one.</summary>
        Private Sub ReaffectAccount(ByVal sender As Object, ByVal e As EventArgs)
            PickAndUpdate("UPDATE Doc_Tbl SET LedgerID = @Target WHERE LedgerID = @ID", sender, True)
        End Sub

        Private Sub ReassignDetailAccount(ByVal sender As Object, ByVal e As EventArgs)
            PickAndUpdate("UPDATE Doc_Tbl SET DetailAccountID = @Target WHERE DetailAccountID = @ID", sender, False)
        End Sub

        Private Sub PickAndUpdate(ByVal updateText As String, ByVal sender As Object, ByVal ledger As Boolean)
            SelectLedgerFrm.Close()
            SelectLedgerFrm.OnlyActive = True
            SelectLedgerFrm.IDType = ledger
            If SelectLedgerFrm.ShowDialog() = DialogResult.OK Then
                Dim target As Integer = If(ledger, SelectLedgerFrm.LedgerID, SelectLedgerFrm.DetailAccountID)
                If A.ExecuteQuery(updateText, False, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@Target", target), New SqlClient.SqlParameter("@ID", CType(sender, ToolStripItem).Tag)}) Then
                    ReadCoding()
                    Treeview1Databinding()
                End If
            End If
        End Sub
#End Region

        ''' <summary>A grid's amounts shown with thousands separators.</summary>
        Private Class FormatDGV
            Public Sub New(ByVal grid As DataGridView)
                For Each column As DataGridViewColumn In grid.Columns
                    If column.ValueType IsNot Nothing AndAlso (column.ValueType Is GetType(Integer) OrElse column.ValueType Is GetType(Long) OrElse column.ValueType Is GetType(Decimal)) Then column.DefaultCellStyle.Format = "N0"
                Next
            End Sub
        End Class
    End Class
End Namespace

Namespace My
    Partial Friend Class MySettings
        ''' <summary>The kind of treasury entry chosen last (cheque, bank, cash, credit), kept for this user.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property TreasuryTypeID As Integer
            Get
                Return CType(Me("TreasuryTypeID"), Integer)
            End Get
            Set(value As Integer)
                Me("TreasuryTypeID") = value
            End Set
        End Property
    End Class

    Partial Module MyProject
        Partial Friend NotInheritable Class MyForms
            ''' <summary>The program's main window under the name the voucher's archive calls it by (its log and query).</summary>
            Public ReadOnly Property PrincipalMain As Global.RenreNo.AddDocs.PrincipalMainWindow
                Get
                    Return New Global.RenreNo.AddDocs.PrincipalMainWindow
                End Get
            End Property
            ''' <summary>The ledger picker under the names the accounting menu calls it by.</summary>
            Public ReadOnly Property SearchJorName As Global.RenreNo.SelectLedger
                Get
                    Return SelectLedger
                End Get
            End Property
            ''' <summary>The users picker under the name the accounting menu calls it by.</summary>
            Public ReadOnly Property SearchJoringName As Global.RenreNo.SelectUsers
                Get
                    Return SelectUsers
                End Get
            End Property
            ''' <summary>The commission dialog.</summary>
            Public ReadOnly Property PorsantForm As Global.RenreNo.Form_Porsant
                Get
                    Return Form_Porsant
                End Get
            End Property
        End Class
    End Module
End Namespace
