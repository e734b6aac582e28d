Namespace RenreNo
    ' What the trial balance (BalanceSheet) calls and no file holds, written from its callers: the
    ' accounting menu it opens from (fiscal year, chart of accounts, settings, tabs), the query and
    ' the log under the names used here, the period check and the texts and columns of its print.
    Partial Public Class BalanceSheet

#Region "The accounting menu under the names used here"
        Private ReadOnly Property MainForm As MenuAccounting
            Get
                Return My.Forms.MenuAccounting
            End Get
        End Property

        Private ReadOnly Property MainFrame As MenuAccounting
            Get
                Return My.Forms.MenuAccounting
            End Get
        End Property

        Private ReadOnly Property ME_SettingsPanel As MenuAccounting
            Get
                Return My.Forms.MenuAccounting
            End Get
        End Property

        Private NotInheritable Class FinancialMenu
            Public Shared ReadOnly Property DB As MenuAccounting
                Get
                    Return My.Forms.MenuAccounting
                End Get
            End Property
        End Class

        ''' <summary>The fiscal year and the date the menu works in.</summary>
        Private NotInheritable Class ValtetecData
            Public Shared ReadOnly Property Init As MenuAccounting
                Get
                    Return My.Forms.MenuAccounting
                End Get
            End Property
        End Class

        ''' <summary>The special accounts of the fiscal year: opening, closing and profit and loss.</summary>
        Private NotInheritable Class AppData
            Public NotInheritable Class CurrentCompany
                Public Shared ReadOnly Property AccountSettings As MenuAccounting
                    Get
                        Return My.Forms.MenuAccounting
                    End Get
                End Property
            End Class
        End Class

        ''' <summary>The chart of accounts and the filters on its kind and parent columns.</summary>
        Private NotInheritable Class DBMG
            Public Const kind_id As String = "KindOfDoc = "
            Public Const parent_id As String = "Father_Code = "
            Public Shared ReadOnly Property DT_Codding As DataTable
                Get
                    Return My.Forms.MenuAccounting.DT_Codding
                End Get
            End Property
        End Class

        ''' <summary>The detail-account picker.</summary>
        Private ReadOnly Property Search_Detailed_Account As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property
#End Region

#Region "Queries and the log"
        Private NotInheritable Class QF
            Public Shared Function FillDataTableWithSQL(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared ReadOnly Property LastErrorMessage As String
                Get
                    Return A.DataAccess.ErrorMessage
                End Get
            End Property
            Public Shared Sub LogError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class

        Private NotInheritable Class DataModule
            Public Shared Function OpenFile(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class

        Private NotInheritable Class Param
            ''' <summary>Each query opens its own connection: this only checks that the server answers.</summary>
            Public Shared Sub ReopenConnection()
                A.ExecuteQuery("SELECT 1", True, True, True, 30UI, False, False)
            End Sub
            Public Shared Function HasRecords(ByVal sqlText As String) As Boolean
                Dim table As DataTable = A.ExecuteQuery(sqlText, True, True, True, 30UI, False, False)
                Return table IsNot Nothing AndAlso table.Rows.Count > 0
            End Function
        End Class

        ''' <summary>The fiscal years (their start month) and today.</summary>
        Private NotInheritable Class Custom_Functions
            Public Shared Function OpenTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared ReadOnly Property Current_Date As Integer
                Get
                    Return AccountingDates.PersianToday
                End Get
            End Property
        End Class

        Private NotInheritable Class BaseTable
            Public Const FinancialYear As String = "SELECT * FROM FinancialYears WHERE FinancialYear = "
        End Class

        Private NotInheritable Class FinancialYear
            Public Const StartMonth As String = "StartMonth"
        End Class

        Private NotInheritable Class DateHelper
            Public Shared ReadOnly Property TodayNumber As Integer
                Get
                    Return AccountingDates.PersianToday
                End Get
            End Property
        End Class

        Private ReadOnly Property FechaActual As Date
            Get
                Return Today
            End Get
        End Property

        Private Sub MostrarError(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Sub EventLogWriter(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Sub HandleError(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private NotInheritable Class UserAccess
            Public Shared Function HasPermission(ByVal right As String) As Boolean
                Return Rights.HasAccess(right)
            End Function
        End Class
#End Region

#Region "Search: period, filters and the ledgers with detail accounts"
        ''' <summary>Whether the period's boxes hold a date and its start is not after its end; says why not.</summary>
        Private Function CheckDate() As Boolean
            For Each box As ComboBox In {CB_Initial_Year, CB_Initial_Month, CB_Initial_Day, CB_Final_Year, CB_Final_Month, CB_Final_Day}
                If Not IsNumeric(box.Text) Then
                    MsgBox(MsgImportant_Input_Number, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                    Return False
                End If
            Next
            If CLng(CB_Initial_Year.Text) * 10000 + Math.Abs(CInt(CB_Initial_Month.Text)) * 100 + CInt(CB_Initial_Day.Text) > CLng(CB_Final_Year.Text) * 10000 + Math.Abs(CInt(CB_Final_Month.Text)) * 100 + CInt(CB_Final_Day.Text) Then
                MsgBox("تاریخ شروع بعد از تاریخ پایان است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                Return False
            End If
            Return True
        End Function

        ''' <summary>A filter on one column of the result, set by the column search.</summary>
        Private FilterColumnName As String
        Private FilterValue As String

        ''' <summary>The ledgers that have detail accounts (Detailable).</summary>
        Private ReadOnly Property LstCatalogLedgers As Integer()
            Get
                Dim table As DataTable = A.ExecuteQuery("SELECT LedgerID FROM Ledgers WHERE Detailable = 1", True)
                If table Is Nothing Then Return {}
                Return table.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("LedgerID"))).ToArray()
            End Get
        End Property

        ''' <summary>Whether the ledger chosen in CBLedger is this one.</summary>
        Private Function FFindValue(ByVal ledger As Integer) As Boolean
            Return CBLedger.SelectedValue IsNot Nothing AndAlso CBLedger.SelectedValue IsNot DBNull.Value AndAlso ledger = CInt(CBLedger.SelectedValue)
        End Function

        Private Function FFindValue2(ByVal ledger As Integer) As Boolean
            Return FFindValue(ledger)
        End Function

        ''' <summary>Shows or hides the recorder column (the settlement account the rows are booked under).</summary>
        Private Sub RecordLVIDCol(ByVal visible As Boolean)
            DGVDoc.Columns(RecorderIDCol.Name).Visible = visible
        End Sub

        ''' <summary>The companies whose screens are in English.</summary>
        Private Enum Company
            FENMENEX_NO = 1
        End Enum

        Private Function identifyCompany(ByVal which As Company) As Boolean
            Return Sys.Lang = MC.Language.En
        End Function

        ''' <summary>The columns the chart of accounts' boxes show and take.</summary>
        Private Const Acco As String = "Name"
        Private Const ID As String = "ID"
        Private Const Acco_Article As String = "Account_Name"
        Private Const AutoIn As String = "ID"
        Private Const Article As String = "Article"
#End Region

#Region "Texts of the messages, the export and the print"
        Private Const Title As String = "تراز آزمایشی"
        Private Const MsgImportant_Input_Number As String = "لطفا عدد وارد کنید"
        Private Const NoRowsMsg As String = "ردیفی برای چاپ نیست"

        ''' <summary>The print's fonts and the company's logos and name.</summary>
        Private Const bb1 As String = "Tahoma"
        Private Const bcd1 As String = "Tahoma"
        Private ReadOnly FastPrintMode As Boolean = False
        Private ReadOnly FactureNumber As Integer = 0

        Private NotInheritable Class FactureFormat
            Public Shared ReadOnly Property Logo As Image
                Get
                    Return My.Forms.MenuAccounting.PB_Facture_Ima.Image
                End Get
            End Property
            Public Shared ReadOnly Property Facture_Ima As Image
                Get
                    Return My.Forms.MenuAccounting.PB_Facture_Ima.Image
                End Get
            End Property
            Public Shared ReadOnly Property Facture_Ima_Off As Image
                Get
                    Return My.Forms.MenuAccounting.PB_Facture_Ima_Off.Image
                End Get
            End Property
            Public Shared ReadOnly Property Entreprise As String
                Get
                    Return My.Forms.MenuAccounting.Text
                End Get
            End Property
        End Class

        ' The print's header: the period, the number and the kind of report.
        Private Const d1 As String = "از تاریخ "
        Private Const b3 As String = "/"
        Private Const c1 As String = " تا تاریخ "
        Private Const d3 As String = "شماره: "
        Private Const d4 As String = "0"
        Private Const d5 As String = " - تراز کل"
        Private Const d6 As String = " - تراز معین"
        Private Const d7 As String = " - تراز تفصیلی"
        Private Const d8 As String = "حساب: "
        Private Const d9 As String = "گروه: "
        Private Const d10 As String = " | "
        Private Const d11 As String = "تفصیلی: "
        Private Const d12 As String = " و "
        Private Const d14 As String = " | معین: "
        Private Const e3 As String = " و "
        Private Const f8 As String = "-"
        Private Const f9 As String = " / "
        Private Const ca5 As String = " "

        ' The print's columns (DataPropertyName of DGVDoc's columns), their captions and formats.
        Private Const ca4 As String = "Parent"
        Private Const f10 As String = "TopicCol"
        Private Const f18 As String = "MyDate"
        Private Const f19 As String = "Balance"
        Private Const f20 As String = "SysDate"
        Private Const f22 As String = "DescriptionCol"
        Private Const f24 As String = "RadifCol"
        Private Const f25 As String = ""
        Private Const f26 As String = "ToolTip"
        Private Const f27 As String = "ID"
        Private Const a8 As String = "BalanceDebit"
        Private Const b1 As String = "BalanceCredit"
        Private Const b9 As String = "Debit"
        Private Const f23 As String = "Credit"
        Private Const a4 As String = "N0"
        Private Const f6 As String = ","
        Private Const f17 As String = "("
        Private Const f21 As String = ")"
        Private Const d13 As String = "جمع"
        Private Const f28 As String = "مانده"
        Private Const d2 As String = " ASC"
        Private Const d15 As String = " DESC"
        Private Const d1usr As String = "بدهکار"
        Private Const d11usr As String = "بستانکار"
        Private Const d12usr As String = "مانده"
        Private Const f16 As String = "شرح"
        Private Const h1 As String = "بدهکار (ریال)"
        Private Const h2 As String = "بستانکار (ریال)"
        Private Const h3 As String = "مانده (ریال)"
        Private Const h4 As String = "شرح حساب"
#End Region
    End Class
End Namespace

Namespace SergeUtils
    ''' <summary>A drop-down list that completes what is typed from its own items.</summary>
    Public Class EasyCompletionComboBox
        Inherits ComboBox

        Public Sub New()
            AutoCompleteMode = AutoCompleteMode.SuggestAppend
            AutoCompleteSource = AutoCompleteSource.ListItems
        End Sub
    End Class
End Namespace
