Imports System.Data.SqlClient

Namespace RenreNo
    ' What the journal voucher (AddDocs) calls and no file holds, written from its callers: the
    ' accounting menu it belongs to, the ledger picker, the query under the names used here, the
    ' voucher table's column names, its load and the texts of its messages and print.
    Partial Public Class AddDocs

        ''' <summary>The accounting menu that opens the voucher (its tabs, fiscal year and lists).</summary>
        Private ReadOnly Property MainForm As MenuAccounting
            Get
                Return My.Forms.MenuAccounting
            End Get
        End Property

        Private ReadOnly Property AddDoc As MenuAccounting
            Get
                Return My.Forms.MenuAccounting
            End Get
        End Property

        ''' <summary>The ledger and detail-account picker.</summary>
        Private ReadOnly Property Ledgers As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property

#Region "Load"
        ''' <summary>
        ''' Fills the ledger and detail-account lists of the rows, the voucher's date (its own, the
        ''' invoice's or today's) and its rows: those of a recorded voucher (theDocument.ID), or
        ''' none for a new one.
        ''' </summary>
        Private Sub AddDocs_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            KeyPreview = True
            LedgerIDCol.DataSource = A.ExecuteQuery("SELECT LedgerID, CAST(LedgerID AS nvarchar(20)) + N' - ' + Topic AS Topic FROM Ledgers", True, True, True, 30UI, False, False)
            LedgerIDCol.ValueMember = "LedgerID"
            LedgerIDCol.DisplayMember = "Topic"
            For Each column As DataGridViewComboBoxColumn In {DetailAccountIDCol, DetailAccountID1Col}
                column.DataSource = A.ExecuteQuery("SELECT DetailAccountID, Topic FROM DetailAccounts", True, True, True, 30UI, False, False)

                column.ValueMember = "DetailAccountID"
                column.DisplayMember = "Topic"
            Next
            Dim regDate As Integer = If(theDocument.RegDate > 0, theDocument.RegDate, If(Facture_Date > 0, Facture_Date, AccountingDates.PersianToday))
            CBYear.Text = (regDate \ 10000).ToString()
            CBMonth.Text = ((regDate \ 100) Mod 100).ToString("00")
            CBDay.Text = (regDate Mod 100).ToString("00")
            Dim rowsOfDocument As DataTable
            If theDocument.ID <> Guid.Empty Then
                rowsOfDocument = A.ExecuteQuery("SELECT * FROM Doc_Tbl WHERE DocumentID = @ID", True, True, True, 30UI, False, True, {New SqlParameter("@ID", theDocument.ID)})
                Dim header As DataTable = A.ExecuteQuery("SELECT Num, Description FROM Doc_Tbl WHERE ID = @ID", True, True, True, 30UI, False, True, {New SqlParameter("@ID", theDocument.ID)})
                If header IsNot Nothing AndAlso header.Rows.Count > 0 Then
                    theDocument.Number = CInt(header.Rows(0)("Num"))
                    DesTxt.Text = If(header.Rows(0)("Description") Is DBNull.Value, "", CStr(header.Rows(0)("Description")))
                End If
            Else
                rowsOfDocument = A.ExecuteQuery("SELECT * FROM Doc_Tbl WHERE 1 = 0", True)
            End If
            If theDocument.Number > 0 Then
                DocumentNumberTxt.Text = theDocument.Number.ToString()
            Else
                ' A new voucher shows the number it will get: the fiscal year's last plus one.
                Dim last As DataTable = A.ExecuteQuery("SELECT COALESCE(MAX(Num), 0) FROM Doc_Tbl WHERE DocumentID IS NULL AND RegDate >= @From AND RegDate <= @To", True, True, True, 30UI, False, True,
                    {New SqlParameter("@From", CurrentCompany.Final_Setting.Initial_YearMonth * 100), New SqlParameter("@To", CurrentCompany.Final_Setting.Final_YearMonth * 100 + 32)})
                If last IsNot Nothing AndAlso last.Rows.Count > 0 Then DocumentNumberTxt.Text = (CInt(last.Rows(0)(0)) + 1).ToString()
            End If

            DGVDoc.DataSource = rowsOfDocument
            If Disable_Edit Then
                DGVDoc.ReadOnly = True
                SaveButt.Visible = False
            End If
            isCellValueChanged = False
            Is_Loaded = True
        End Sub
#End Region

#Region "Queries"
        Private Function Query(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Function GetDT(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Function LoadrowstoData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ''' <summary>The query and the log under the names of the copy (FF.SelectDB, FF.LogEvents).</summary>
        Private NotInheritable Class FF
            Public Shared Function SelectDB(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared Sub LogEvents(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class

        ''' <summary>The program's main window as the archive's handlers name it: the log and the query.</summary>
        Friend NotInheritable Class PrincipalMainWindow
            Public Sub ExMsgBox(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
            Public Function RunSql(
ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class

        ''' <summary>
        ''' Writes the voucher's rows (the grid's table) to the table named: the rows the filter
        ''' selects are replaced by the table's current rows, each with the columns the table has.
        ''' Only once the voucher's header is saved (saved); True when every row is written.
        ''' </summary>
        Private Function UpdateTable(ByVal rows As DataTable, ByVal filter As String, ByVal saved As Boolean, ByVal tableName As String) As Boolean
            If Not saved OrElse rows Is Nothing Then Return False
            Dim target As DataTable = A.ExecuteQuery("SELECT * FROM " & tableName & " WHERE 1 = 0", True)
            If target Is Nothing Then Return False
            If Not A.ExecuteQuery("DELETE FROM " & tableName & " WHERE " & filter, False) Then Return False
            For Each row As DataRow In rows.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                Dim names As New List(Of String)
                Dim parameters As New List(Of SqlParameter)
                For Each column As DataColumn In rows.Columns
                    If Not target.Columns.Contains(column.ColumnName) OrElse column.ColumnName = Doc_Tbl.ID OrElse row(column) Is DBNull.Value Then Continue For
                    names.Add("[" & column.ColumnName & "]")
                    parameters.Add(New SqlParameter("@p" & parameters.Count, row(column)))
                Next
                If names.Count = 0 Then Continue For
                If Not A.ExecuteQuery("INSERT INTO " & tableName & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", parameters.Select(Function(p) p.ParameterName)) & ")", False, True, True, 30UI, False, True, parameters.ToArray()) Then Return False
            Next
            Return True
        End Function
#End Region

#Region "The voucher table and the copied lines"
        ''' <summary>The voucher table's columns (Doc_Tbl holds the headers and their rows).</summary>
        Private NotInheritable Class Doc_Tbl
            Public Const ID As String = "ID"
            Public Const Num As String = "Num"
            Public Const RegDate As String = "RegDate"
        End Class

        ''' <summary>The columns of a copied document's lines (INVDOC tables).</summary>
        Private NotInheritable Class C
            Public Const Qty As String = "Qty"
            Public Const LineNum As String = "LineNum"
            Public Const UnitPrice As String = "UnitPrice"
            Public Const Vat As String = "Vat"
        End Class

        Private NotInheritable Class P
            Public Const Description As String = "Description"
            Public Const ProductID As String = "ProductID"
        End Class

        Private NotInheritable Class DOCS
            Public Const WarehouseID As String = "WarehouseID"
        End Class

        ''' <summary>The lines of the voucher copied by Butt_Copy, pasted into a new one.</summary>
        Private NewPurchases As DataTable
#End Region

#Region "Ledgers and the fiscal year"
        ''' <summary>A ledger (account) of the chart: its code, title and whether it takes detail accounts.</summary>
        Private Class Ledger
            Public ID As Integer
            Public Name As String
            Public HasDetail As Boolean
        End Class

        ''' <summary>The active ledgers of the chart (table Ledgers).</summary>
        Private ReadOnly Property AllLedgers As Ledger()
            Get
                Dim table As DataTable = A.ExecuteQuery("SELECT LedgerID, Topic, Detailable FROM Ledgers WHERE Active = 1", True)
                If table Is Nothing Then Return {}
                Return table.Rows.Cast(Of DataRow)().Select(Function(r) New Ledger With {.ID = CInt(r("LedgerID")), .Name = If(r("Topic") Is DBNull.Value, "", CStr(r("Topic"))), .HasDetail = r("Detailable") IsNot DBNull.Value AndAlso CBool(r("Detailable"))}).ToArray()
            End Get
        End Property

        ''' <summary>The ledger the voucher is booked under: that of its first row.</summary>
        Private ReadOnly Property bookLedger As Ledger
            Get
                For Each row As DataGridViewRow In DGVDoc.Rows
                    If Not row.IsNewRow AndAlso row.Cells(LedgerIDCol.Name).Value IsNot DBNull.Value AndAlso row.Cells(LedgerIDCol.Name).Value IsNot Nothing Then Return New Ledger With {.ID = CInt(row.Cells(LedgerIDCol.Name).Value)}
                Next
                Return New Ledger
            End Get
        End Property

        ''' <summary>The opening, profit-and-loss and closing accounts of the fiscal year (the menu's settings).</summary>
        Private ReadOnly Property debtornumber As Integer
            Get
                Return MainForm.OpeningAccountCode
            End Get
        End Property

        Private ReadOnly Property creditornumber As Integer
            Get
                Return MainForm.Cost_BenefitAccountCode
            End Get
        End Property

        Private ReadOnly Property closingnumber As Integer
            Get
                Return MainForm.ClosingAccountCode
            End Get
        End Property

        ''' <summary>The company and its fiscal year as the voucher checks them (yyyyMM).</summary>
        Private Class CompanySettings
            Public Class FiscalYear
                Public Initial_YearMonth As Integer
                Public Final_YearMonth As Integer
            End Class
            Public Final_Setting As New FiscalYear
            Public Title As String
        End Class

        Private ReadOnly Property CurrentCompany As CompanySettings
            Get
                Dim company As New CompanySettings With {.Title = MainForm.Text}
                company.Final_Setting.Initial_YearMonth = MainForm.Initial_YearMonth
                company.Final_Setting.Final_YearMonth = MainForm.Final_YearMonth
                Return company
            End Get
        End Property

        ''' <summary>This station's branch: the program keeps one.</summary>
        Private ReadOnly BranchID As Integer = 0

        ''' <summary>Who records the voucher (its Rank): the signed-in user.</summary>
        Private ReadOnly Property SellerID As Integer
            Get
                Return GB.CurrentUser.PersonalID
            End Get
        End Property
#End Region

#Region "State, rights and the log"
        ''' <summary>Set once the voucher is being saved, cleared when the save ends.</summary>
        Private ControlHasBeenChanged As Boolean

        ''' <summary>Whether the rows changed since the voucher was loaded or saved.</summary>
        Private ReadOnly Property HasChanged As Boolean
            Get
                Return isCellValueChanged AndAlso Not ControlHasBeenChanged
            End Get
        End Property

        ''' <summary>Closing with unsaved rows asks first.</summary>
        Private ReadOnly NeverAsk As Boolean = True

        ''' <summary>The query's last error, for the failed-save message.</summary>
        Private ReadOnly Property LastError As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property

        ''' <summary>The thousands separator of the amounts, and the right to edit a recorded voucher.</summary>
        Private Const c_ As String = ","

        Private NotInheritable Class Util
            Public Shared Function UserCanDo(ByVal right As String) As Boolean
                Return Rights.HasAccess(right)
            End Function
        End Class

        Private Function IsAllowed(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function

        ''' <summary>Types the text into the cell being edited (the + key of an amount).</summary>
        Private Sub ControlToggle(ByVal text As String)
            SendKeys.Send(text)
        End Sub

        Private Sub logger(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Sub UnhandledExceptionHandler(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Sub ShowMe(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Sub LogException(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        ''' <summary>A copied voucher starts afresh: unsaved, no number and no date.</summary>
        Private Sub SetSpathoModeRelative()
            DocumentNumberTxt.Text = ""
            isCellValueChanged = True
        End Sub
#End Region

#Region "The buttons the keys and the sort call"
        Private Sub SaveDoc()
            SaveButt_Click(SaveButt, Nothing)
        End Sub

        Private Sub RestoreDocument(ByVal sender As Object, ByVal e As EventArgs)
            SaveButt_Click(sender, e)
        End Sub

        Private Sub DelButt_Click(ByVal sender As Object, ByVal e As EventArgs)
            BtnOk_Click(sender, e)
        End Sub
#End Region

#Region "Texts of the messages, the print and the export"
        Private Const ProgramMessage As String = "پیام"
        Private Const AskQuestion As String = "سوال"
        Private Const CptnStr As String = "سند"
        Private Const Title_Level1 As String = "سند حسابداری"
        Private Const SecondaryCenter As String = " - Ligne copier"
        Private Const Newline As String = vbLf

        Private NotInheritable Class LangPack
            Public Const PleasEnterRef As String = "سند ردیفی ندارد"
        End Class

        ''' <summary>The print's column captions and the lines above the voucher.</summary>
        Private Const TitleExampleCostsCap As String = "ردیف"
        Private Const MovinRef As String = "کد حساب"
        Private Const Ledea As String = "شرح"
        Private Const Dettal As String = "مبلغ"
        Private Const BrodakaCost As String = " - سند حسابداری"
        Private Const RefPrint As String = "شماره سند: "
        Private Const PrintDate As String = "    تاریخ: "
        Private Const YearEnvan As String = "سال مالی: "
        Private Const sh_ref As String = "    عطف: "
        Private Const Dstring As String = "    شرح: "

        ''' <summary>
        ''' Pieces of the print's and export's queries of the voucher's rows (table Acc.L, which this
        ''' database does not hold: the print stops at its query).
        ''' </summary>
        Private Const BaseSelect As String = "SELECT "
        Private Const BaseSelect2 As String = "SELECT "
        Private Const Closer_ As String = ""
        Private Const In_ As String = " FROM Acc.L WHERE ID = "
        Private Const For_Alias As String = ""
        Private Const For_ As String = "SELECT * FROM Acc.L WHERE Number = "
        Private Const AndReportTime As String = " DocAcceptID = D.ID "
        Private Const AndnumCo As String = " AS RowNo, "

        ''' <summary>The export's column abbreviations: a column is exported under its own name.</summary>
        Private NotInheritable Class su
            Public Shared Function ColAbbreviation(ByVal name As String) As String
                Return name
            End Function
        End Class
#End Region
    End Class
End Namespace

Namespace My.Resources
    Partial Friend Module Resources
        ''' <summary>A named text of the program's resources (their name is hidden, so reading one stops there).</summary>
        Friend ReadOnly Property Documents_theDocument_ID_already_set() As String
            Get
                Return ResourceManager.GetString("Documents_theDocument_ID_already_set", Culture)
            End Get
        End Property
    End Module
End Namespace

Namespace My
    Partial Friend Class MySettings
        ''' <summary>The account type of salary rows, which a voucher's verification counts.</summary>
        Public ReadOnly Property Salary As Integer
            Get
                Return 0
            End Get
        End Property
    End Class
End Namespace
