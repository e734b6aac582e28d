Imports System.Data.SqlClient

' The members the invoice list, the payment dialogs and the cost list call and their files leave
' out: the dialogs they open under other names, their lists and their error log.
Namespace RenreNo
Partial Public Class FactureForm
    Inherits System.Windows.Forms.Form

    ''' <summary>The invoice editor the list opens a row in.</summary>
    Private ReadOnly Property FactureEditorForm As SelectedFacture
        Get
            Return My.Forms.SelectedFacture
        End Get
    End Property

    ''' <summary>
    ''' The kind's radio buttons: a new kind lists its invoices of the chosen days (today when no
    ''' day is chosen yet), with the accounts' names and the pay types of the rows.
    ''' </summary>
    Private Sub LbCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RBOrder.CheckedChanged, RBPurchase.CheckedChanged, RBOrderReturn.CheckedChanged, RBPurchaseReturn.CheckedChanged, RBWastage.CheckedChanged, RBLendingOrder.CheckedChanged, RBLendingOrderReturn.CheckedChanged, RBLendingPurchase.CheckedChanged, RBLendingPurchaseReturn.CheckedChanged
        ' The kind the layout checks before the form exists lists nothing.
        If Not IsHandleCreated OrElse sender IsNot Nothing AndAlso Not CType(sender, RadioButton).Checked Then Return
        If CustomerNameCol.DataSource Is Nothing Then
            CustomerNameCol.DataSource = A.ExecuteQuery("SELECT CAST(0 AS int) AS ID, N'' AS Name UNION ALL SELECT CAST(ID * 10 AS int), Name FROM DetailAccounts", True, True, True, 30UI, False, True)
            CustomerNameCol.ValueMember = "ID" : CustomerNameCol.DisplayMember = "Name"
            PayBillTypeIDCol.DataSource = A.ExecuteQuery("SELECT CAST(0 AS int) AS PayBillTypeID, N'' AS Name UNION ALL SELECT PayBillTypeID, Name FROM PayBillTypes", True, True, True, 30UI, False, True)
            PayBillTypeIDCol.ValueMember = "PayBillTypeID" : PayBillTypeIDCol.DisplayMember = "Name"
        End If
        If YEARCOMBOS.Text = "" Then
            Dim today As Integer = PersianDateNow
            YEARCOMBOS.Text = today \ 10000 : MONTHCOMBOS.Text = today \ 100 Mod 100 : DAYCOMBOS.Text = today Mod 100
            YEARCOMBOF.Text = YEARCOMBOS.Text : MONTHCOMBOF.Text = MONTHCOMBOS.Text : DAYCOMBOF.Text = DAYCOMBOS.Text
        End If
        ViewBTN_Click(SearchFactureButt, Nothing)
    End Sub

    ''' <summary>The detail accounts of the editor's account list: Type 2 are the invoices' parties.</summary>
    Private Class DetailAccountItem
        Public Key, Type As Integer
        Public ValtetecAccountDetailGroup As String
    End Class
    Private ReadOnly Property DetailAccountList As DetailAccountItem()
        Get
            Dim t As DataTable = InvoiceLists.DetailAccounts
            If t Is Nothing Then Return {}
            Return t.Rows.Cast(Of DataRow).Select(Function(r) New DetailAccountItem With {.Key = CInt(r("ID")), .Type = CInt(r("Type")), .ValtetecAccountDetailGroup = r("Name").ToString}).ToArray
        End Get
    End Property

    ''' <summary>The payments of a listed invoice (its FactureDetails).</summary>
    Private Function GetListOfPayments(ByVal row As DataRow) As List(Of Payment)
        Dim pays() As Payment = ReadPayments(row("FactureDetails"))
        Return If(pays Is Nothing, New List(Of Payment), pays.ToList)
    End Function

    ''' <summary>
    ''' The payment conditions of the payments (count of invoices, discount factor in percent, amount):
    ''' no condition is kept with a payment, so each takes part once with no discount.
    ''' </summary>
    Private Function DoubleEntryGenerator(ByVal pays() As Payment) As DataTable
        Dim t As New DataTable
        t.Columns.Add("InvoiceCount", GetType(Integer)) : t.Columns.Add("Factor", GetType(Decimal)) : t.Columns.Add("Amount", GetType(Long))
        For Each p As Payment In pays
            t.Rows.Add(1, 0D, p.Amount)
        Next
        Return t
    End Function

    ' The failed query's message (A.DataAccess), and the error log under the names this list calls.
    Private ReadOnly Property _ExceptionMessage As String
        Get
            Return A.ErrorMessage
        End Get
    End Property
    Private ReadOnly Property _ExceptionTitle As String
        Get
            Return A.ErrorTitle
        End Get
    End Property
    Private ReadOnly Property _ExceptionStyle As MsgBoxStyle
        Get
            Return A.ErrorStyle
        End Get
    End Property
    Private Sub WriteException(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
    Private Sub ShowErrorMessage(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
End Class

Partial Public Class SetPayBillFacture
    ''' <summary>The bank, cheque and date box (theInputBox) and the split payment dialog.</summary>
    Private ReadOnly Property GetValueDlg As theInputBox
        Get
            Return My.Forms.theInputBox
        End Get
    End Property
    Private ReadOnly Property ComplexPayForm As ComplexPayBillFacture
        Get
            Return My.Forms.ComplexPayBillFacture
        End Get
    End Property
    ''' <summary>The cash boxes and bank accounts the pay buttons offer (ReadAccount fills it).</summary>
    Private PaymentAccounts As PaymentAccountItem()
    Private ReadOnly Property BankNames As DataTable
        Get
            Return ActionDataBase_Global("اجرای " & Qoutes & "FillAccountsComboBox_1;" & AccountsList.BankAccounts & "," & AccountsList.BankAccounts & Qoutes, True, True, True, 30, False, True)
        End Get
    End Property
    Private ReadOnly Property PayBillTypes As PaymentAccountItem()
        Get
            Dim t As DataTable = A.ExecuteQuery("SELECT PayBillTypeID, Name FROM PayBillTypes", True, True, True, 30UI, False, True)
            If t Is Nothing Then Return {}
            Return t.Rows.Cast(Of DataRow).Select(Function(r) New PaymentAccountItem With {.DataID = CInt(r(0)), .DataName = r(1).ToString}).ToArray
        End Get
    End Property
    Private NotInheritable Class Setting_AllowedByMe
        Public Shared ReadOnly Property AllowedComplexPay As Boolean
            Get
                Return Rights.HasAccess("AllowedComplexPay")
            End Get
        End Property
    End Class
    ''' <summary>A cash box or bank account the pay buttons offer (FillAccountsComboBox_1's rows).</summary>
    Private Structure PaymentAccountItem
        Public DataID, PersID, DataTypeID As Integer
        Public DataName As String
        Public IsParent, IsDefault As Boolean
        Public Barcode As Long
    End Structure
    ''' <summary>The kinds of detail account (DetailAccounts.Type) the pay buttons list.</summary>
    Private Enum AccountsList
        Cashes = 1
        BankAccounts = 3
    End Enum
    Private Const Qoutes As String = """"
    ''' <summary>
    ''' Runs a command of the program's form: a procedure and its arguments in quotes after the word
    ''' for "run" (اجرای "Name;1,2"), or a plain statement.
    ''' </summary>
    Private Function ActionDataBase_Global(ByVal command As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
        If Not command.StartsWith("اجرای " & Qoutes) Then Return A.ExecuteQuery(command, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        Dim call_() As String = command.Substring(7).TrimEnd(Qoutes(0)).Split(";"c)
        Dim args() As String = If(call_.Length > 1 AndAlso call_(1) <> "", call_(1).Split(","c), {})
        Dim parameters As SqlParameter() = args.Select(Function(a, i) New SqlParameter("@p" & i, CObj(a.Trim))).ToArray
        Return A.ExecuteQuery("EXEC " & call_(0) & " " & String.Join(", ", parameters.Select(Function(p) p.ParameterName)), returnTable, openConnection, closeConnection, timeout, extraOption, showError, parameters)
    End Function
    Private Sub nLog(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
End Class

Partial Public Class ComplexPayBillFacture
    ''' <summary>The invoice being paid, the pay dialog that takes the rows too, and the date box.</summary>
    Private ReadOnly Property CurrentFacture As FactureBasket
        Get
            Return BillFactureBasketItem
        End Get
    End Property
    Private ReadOnly Property ComplexSelection As SetPayBillFacture
        Get
            Return My.Forms.SetPayBillFacture
        End Get
    End Property
    Private ReadOnly Property Permits As SetPayBillFacture
        Get
            Return My.Forms.SetPayBillFacture
        End Get
    End Property
    Private ReadOnly Property PCImputFacture As theInputBox
        Get
            Return My.Forms.theInputBox
        End Get
    End Property
    ''' <summary>The rows' pay types (PayBillTypeRecords, with their codes) and accounts.</summary>
    Private Enum PayBillTypeIDs
        Cash = 1
        Check = 2
        Installment = 5
        Remain = 6
    End Enum
    Private Class PayBillTypeRecord
        Public PayBillTypeID As Integer
        Public Name As String
        Public DocumentTypeID As Boolean
    End Class
    Private ReadOnly Property PayBillTypeRecords As PayBillTypeRecord()
        Get
            Dim t As DataTable = A.ExecuteQuery("SELECT PayBillTypeID, Name, DocumentTypeID FROM PayBillTypes", True, True, True, 30UI, False, True)
            If t Is Nothing Then Return {}
            Return t.Rows.Cast(Of DataRow).Select(Function(r) New PayBillTypeRecord With {.PayBillTypeID = CInt(r(0)), .Name = r(1).ToString, .DocumentTypeID = r(2) IsNot DBNull.Value AndAlso CBool(r(2))}).ToArray
        End Get
    End Property
    Private Class Account
        Public AccountID, AccountTypeID As Integer
        Public HeadName As String
        Public HasRemain As Boolean
    End Class
    ''' <summary>The banks (head accounts) and the cash boxes, banks and parties (sub accounts).</summary>
    Private ReadOnly Property Accounts As Account()
        Get
            Return AccountsOf("Type = 3")
        End Get
    End Property
    Private ReadOnly Property SubAccount As Account()
        Get
            Return AccountsOf("Type IN (1, 2, 3)")
        End Get
    End Property
    Private Function AccountsOf(ByVal filter As String) As Account()
        Dim t As DataTable = A.ExecuteQuery("SELECT ID, Name, Type FROM DetailAccounts WHERE " & filter, True, True, True, 30UI, False, True)
        If t Is Nothing Then Return {}
        Return t.Rows.Cast(Of DataRow).Select(Function(r) New Account With {.AccountID = CInt(r(0)), .HeadName = r(1).ToString, .AccountTypeID = CInt(r(2)), .HasRemain = CInt(r(2)) = 2}).ToArray
    End Function
    Private ReadOnly Property Banks As DataTable
        Get
            Return A.ExecuteQuery("SELECT ID AS AccountID, Name FROM DetailAccounts WHERE Type = 3", True, True, True, 30UI, False, True)
        End Get
    End Property
    Private Sub ExceptionError(ByVal ex As Exception, ByVal showMessage As Boolean)
        CurrentLogger.LogException(ex, showMessage)
    End Sub
End Class

Partial Public Class SelectedFactureCost
    ''' <summary>The company whose logo and papers head the cost list.</summary>
    Private ReadOnly Property SC As CompanyData
        Get
            Return CompanyInfo
        End Get
    End Property
End Class
End Namespace
