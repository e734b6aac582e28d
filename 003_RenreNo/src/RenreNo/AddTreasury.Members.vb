Namespace RenreNo
    ' What the cheque and receipt dialog (AddTreasury) calls and no file holds, written from its
    ' callers: the accounting menu it belongs to, the ledger picker, the query under the names used
    ' here and the lists it fills its boxes from.
    Partial Public Class AddTreasury

        ''' <summary>The accounting menu that opens the dialog (its account groups and lists).</summary>
        Private ReadOnly Property MainForm As MenuAccounting
            Get
                Return My.Forms.MenuAccounting
            End Get
        End Property

        Private ReadOnly Property LedgerSelect As SelectLedger
            Get
                Return My.Forms.SelectLedger
            End Get
        End Property

        ''' <summary>The box whose list the search list (LB_Search) shows and fills.</summary>
        Private ReadOnly Property SelectedNumberSearch As ComboBox
            Get
                Return TreasuryNoCombo
            End Get
        End Property

        Private Function CallAPI(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Function SQLProcess(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Function QueryBank(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Sub HandleException(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub

        Private Sub Btn_Save_Click(ByVal sender As Object, ByVal e As EventArgs)
            Butt_Save_Click1(sender, e)
        End Sub

        ''' <summary>The detail accounts (ID, Name, Credit) under an account group: the group's number follows.</summary>
        Private Const WhoseID As String = "SELECT DetailAccountID AS ID, Topic AS Name, 0 AS Credit FROM DetailAccounts WHERE ParentID = "

        ''' <summary>An account of the chart (a ledger): its number and title.</summary>
        Private Class NominalAccount
            Public Number As Integer
            Public Name As String
        End Class

        Private NominalAccountLeaves As NominalAccount() = {}

        ''' <summary>Reads the ledgers of the chart into NominalAccountLeaves.</summary>
        Private Sub Bind_ASE_Leaves()
            Dim table As DataTable = A.ExecuteQuery("SELECT LedgerID, Topic FROM Ledgers WHERE Active = 1", True)
            If table Is Nothing Then Return
            NominalAccountLeaves = table.Rows.Cast(Of DataRow)().Select(Function(r) New NominalAccount With {.Number = CInt(r("LedgerID")), .Name = If(r("Topic") Is DBNull.Value, "", CStr(r("Topic")))}).ToArray()
        End Sub

        ''' <summary>Who a received cheque can be given to: the customers (code and name).</summary>
        Private Class Organizer
            Public Property Code As Integer
            Public Property Name As String
        End Class

        Private ReadOnly Property CustomersOrganizers As Organizer()
            Get
                Dim table As DataTable = A.ExecuteQuery("SELECT CustomerCode, Topic FROM tblCustomer", True)
                If table Is Nothing Then Return {}
                Return table.Rows.Cast(Of DataRow)().Select(Function(r) New Organizer With {.Code = CInt(r("CustomerCode")), .Name = If(r("Topic") Is DBNull.Value, "", CStr(r("Topic")))}).ToArray()
            End Get
        End Property

        ''' <summary>A bank account offered when a cheque is cashed.</summary>
        Private Structure Setlistmenu
            Public ID As Integer
            Public Name As String
        End Structure

        ''' <summary>The default bank account of a cheque cashed at once: the bank-accounts group.</summary>
        Private NotInheritable Class DefaultValues
            Public NotInheritable Class Bank
                Public Shared ReadOnly Property ID As Integer
                    Get
                        Return My.Forms.MenuAccounting.BankAccounts
                    End Get
                End Property
            End Class
        End Class

        ''' <summary>The fiscal year the entry is recorded in.</summary>
        Private NotInheritable Class AppSession
            Public NotInheritable Class Current
                Public Shared ReadOnly Property FiscalYearID As Integer
                    Get
                        Return My.Forms.MenuAccounting.Initial_YearMonth \ 100
                    End Get
                End Property
            End Class
        End Class

        ''' <summary>Who records the entry: the signed-in user.</summary>
        Private ReadOnly Property UserID As Integer
            Get
                Return GB.CurrentUser.PersonalID
            End Get
        End Property

        ''' <summary>Today as a Persian yyyyMMdd.</summary>
        Private ReadOnly Property PersianToday As Integer
            Get
                Return AccountingDates.PersianToday
            End Get
        End Property

        ' The entry being edited and the choices made in the dialog.
        Private EditMode As Boolean = True
        Private ManualSelected As Boolean
        Private first_Time As Boolean
        Private Sharhsazi_ID As Integer
        Private Facture_ID As Object
        Private CBBankId_Facture As Object
        Private ParentTreasuryID As Object
        Private LinkedTreasuryID As Guid
        Private DocumentId As Guid
        Private SelectedAccount As Object
        Private CodeCRM As Integer
        Private WhichDisciName As Integer
    End Class
End Namespace

Namespace My
    ''' <summary>
    ''' The accounting lists the dialogs read as settings: the treasury statuses and accounts the
    ''' accounting menu holds, and the queries of the bank accounts, cash boxes and staff.
    ''' </summary>
    Partial Friend Class MySettings
        Public ReadOnly Property DT_TreasuryStatus As DataTable
            Get
                Return MyProject.Forms.MenuAccounting.DT_TreasuryStatus
            End Get
        End Property

        Public ReadOnly Property DT_Accounts As DataTable
            Get
                Return MyProject.Forms.MenuAccounting.DT_Accounts
            End Get
        End Property

        Public ReadOnly Property BankAccounts As String
            Get
                Return "SELECT BankAccountID, Name FROM BankAccounts"
            End Get
        End Property

        Public ReadOnly Property Cashes As String
            Get
                Return "SELECT CashID AS BankAccountID, Name FROM Cashes"
            End Get
        End Property

        Public ReadOnly Property Staff As String
            Get
                Return "SELECT DetailAccountID AS ID, Topic AS Name FROM DetailAccounts WHERE ParentID = " & CInt(Global.RenreNo.MenuAccounting.ParentDetailAccount.Staff)
            End Get
        End Property
    End Class
End Namespace

Namespace A
    Partial Module GlobalModule
        ''' <summary>The query's last error message.</summary>
        Public ReadOnly Property LastErrorMessage As String
            Get
                Return DataAccess.ErrorMessage
            End Get
        End Property
    End Module
End Namespace
