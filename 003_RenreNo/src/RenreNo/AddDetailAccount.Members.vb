Namespace RenreNo
    ' What the detail-account dialog (AddDetailAccount) calls and no file holds, written from its
    ' callers: the account groups, the query under its name here and the detail accounts read back.
    Partial Public Class AddDetailAccount

        ''' <summary>The first-level groups of the detail accounts (their codes are the first digit of an account's).</summary>
        Private Enum DetailAccountsTopics
            Cashes = MenuAccounting.ParentDetailAccount.Cashes
            BankAccounts = MenuAccounting.ParentDetailAccount.Accounts
            Companies = MenuAccounting.ParentDetailAccount.Companies
            Customers = MenuAccounting.ParentDetailAccount.Customers
            Staff = MenuAccounting.ParentDetailAccount.Staff
            CostCenter = MenuAccounting.ParentDetailAccount.CostCenter
            Warehouses = MenuAccounting.ParentDetailAccount.Warehouse
            Stuffs = MenuAccounting.ParentDetailAccount.Stuffs
        End Enum

        Private Function FillDataTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private Const myDefaultErrorMessage As String = "ذخیره انجام نشد"

        ''' <summary>The detail accounts as the dialog reads them, and the customer it edits.</summary>
        Private NotInheritable Class ClassBasicOperation
            Public Class DetailAccount
                Public DetailAccountID As Integer
                Public RelatedID As Integer
            End Class

            Public Shared DetailAccounts As DetailAccount() = {}

            ''' <summary>Reads the detail accounts (table DetailAccounts).</summary>
            Public Shared Sub LoadDetailAccounts()
                Dim table As DataTable = A.ExecuteQuery("SELECT DetailAccountID, RelatedID FROM DetailAccounts WHERE DetailAccountID IS NOT NULL", True)
                If table Is Nothing Then Return
                DetailAccounts = table.Rows.Cast(Of DataRow)().Select(Function(r) New DetailAccount With {.DetailAccountID = CInt(r("DetailAccountID")), .RelatedID = If(r("RelatedID") Is DBNull.Value, 0, CInt(r("RelatedID")))}).ToArray()
            End Sub

            ''' <summary>Fills the customer form (AddCustomer) with this customer.</summary>
            Public Shared Sub GetCurrentCustomer(ByVal customerRow As DataRow, ByVal newTel As String)
                A.FillCustomerForm(customerRow, newTel)
            End Sub
        End Class
    End Class
End Namespace
