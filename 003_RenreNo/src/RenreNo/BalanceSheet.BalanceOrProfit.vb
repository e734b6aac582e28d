' Switches the BalanceSheet form between balance-sheet mode (1) and profit-and-loss mode (2) when
' either mode radio button is checked. Each mode keeps its own combo selections and report-level
' radio choices in two-slot arrays indexed by mode minus one. Switching away saves the current
' mode's choices, and switching back restores them. After rebinding the account combos to the rows
' of the new mode, the handler restores that mode's choices and reruns the document search.
Imports System.Data.OleDb
Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

#Region "variables"

    ''' <summary>
    ''' True while this handler sets selections itself, and cleared just before the search runs.
    ''' </summary>
    Dim Coding_Changed_In_here As Boolean
    ''' <summary>
    ''' 0 before any mode has been chosen, 1 for balance sheet, 2 for profit and loss; minus one it
    ''' is the slot used in the saved-state arrays.
    ''' </summary>
    Dim BalanceSheetOrP_L As Short


    ''' <summary>
    ''' False while saved selections are pushed back into the controls, True once they are restored.
    ''' </summary>
    Dim Checking_Codings_ByControl As Boolean


    ''' <summary>
    ''' Saved combo values per mode, stored as value plus one so that 0 means no selection; for
    ''' example a selected ID of 0 is stored as 1 and restored as 0.
    ''' </summary>
    Dim Codding1 As Integer()
    Dim Codding2 As Integer()
    Dim Codding3 As Integer()
    Dim Codding4 As Integer()
    Dim Codding5 As Integer()
    ''' <summary>
    ''' Saved Checked state of each report-level radio button, one slot per mode.
    ''' </summary>
    Dim Total_Totally1 As Boolean()
    Dim Total_Balance1 As Boolean()
    Dim Ledger1 As Boolean()
    Dim Detail1 As Boolean()
    Dim Article1 As Boolean()
#End Region
#Region "ChoosingRadioButtons"
    ''' <summary>
    ''' Both buttons are handled, so the handler also fires for the button being unchecked; the
    ''' Checked test lets only the newly checked one do the work.
    ''' </summary>
    Private Sub RB_CheckChanged(ByVal RadioButtonInput As RadioButton, ByVal e As System.EventArgs) Handles RB_Balance.CheckedChanged, RB_ProfitandLoss.CheckedChanged
        If RadioButtonInput.Checked = True Then
            ' Proceeds only if the shared coding data changed or the checked button differs from
            ' the current mode; on the first call the mode is 0, so neither mode test matches and
            ' the handler proceeds.
            If FinancialMenu.DB.Coding_Changed = True Or (Not (BalanceSheetOrP_L = 1 And RB_Balance.Checked = True) And Not (BalanceSheetOrP_L = 2 And RB_ProfitandLoss.Checked = True)) Then
                Coding_Changed_In_here = True
                FinancialMenu.DB.Coding_Changed = False
                DGVDoc.Columns(Radif_ColDoc.Name).Visible = True
                ' Saves the outgoing mode's choices; skipped on the first call, when no mode is
                ' stored yet.
                If BalanceSheetOrP_L > 0 Then
                    If CBParentParentCode.SelectedValue IsNot DBNull.Value AndAlso CBParentParentCode.SelectedValue IsNot Nothing Then Codding1(BalanceSheetOrP_L - 1) = CBParentParentCode.SelectedValue + 1 Else Codding1(BalanceSheetOrP_L - 1) = 0
                    If CBParentCode.SelectedValue IsNot DBNull.Value AndAlso CBParentCode.SelectedValue IsNot Nothing Then Codding2(BalanceSheetOrP_L - 1) = CBParentCode.SelectedValue + 1 Else Codding2(BalanceSheetOrP_L - 1) = 0
                    If CBLedger.SelectedValue IsNot DBNull.Value AndAlso CBLedger.SelectedValue IsNot Nothing Then Codding3(BalanceSheetOrP_L - 1) = CBLedger.SelectedValue + 1 Else Codding3(BalanceSheetOrP_L - 1) = 0
                    If CBDetailAccounts1.SelectedValue IsNot DBNull.Value AndAlso CBDetailAccounts1.SelectedValue IsNot Nothing Then Codding4(BalanceSheetOrP_L - 1) = CBDetailAccounts1.SelectedValue + 1 Else Codding4(BalanceSheetOrP_L - 1) = 0
                    If CBDetailAccounts2.SelectedValue IsNot DBNull.Value AndAlso CBDetailAccounts2.SelectedValue IsNot Nothing Then Codding5(BalanceSheetOrP_L - 1) = CBDetailAccounts2.SelectedValue + 1 Else Codding5(BalanceSheetOrP_L - 1) = 0
                    Total_Totally1(BalanceSheetOrP_L - 1) = RBTotalTotally.Checked
                    Total_Balance1(BalanceSheetOrP_L - 1) = RBTotalBalance.Checked
                    Ledger1(BalanceSheetOrP_L - 1) = RBLedger.Checked
                    Detail1(BalanceSheetOrP_L - 1) = RBDetail.Checked
                    Article1(BalanceSheetOrP_L - 1) = RBArticle.Checked
                End If

                ' Both detail combos list only rows whose Article column is null; CopyToDataTable
                ' throws here if no row matches.
                Dim DT_ForAccountsAndArticles As DataTable = FinancialMenu.DB.DT_DetailAccount.Select("[" & Article & "] is null").CopyToDataTable
                CBDetailAccounts1.DataSource = DT_ForAccountsAndArticles
                CBDetailAccounts1.DisplayMember = Acco_Article
                CBDetailAccounts1.ValueMember = AutoIn
                CBDetailAccounts1.SelectedValue = DBNull.Value

                ' A separate BindingContext keeps this combo's selection independent of the first
                ' combo, which is bound to the same table.
                CBDetailAccounts2.BindingContext = New BindingContext
                CBDetailAccounts2.DataSource = DT_ForAccountsAndArticles
                CBDetailAccounts2.DisplayMember = Acco_Article
                CBDetailAccounts2.ValueMember = AutoIn
                CBDetailAccounts2.SelectedValue = DBNull.Value


                ' Balance sheet uses KindOfDoc 1 and profit and loss uses KindOfDoc above 1; if a
                ' filter matches no rows, CopyToDataTable throws, the message is shown and the
                ' remaining lists keep their earlier sources.
                Try
                    If RB_Balance.Checked = True Then
                        BalanceSheetOrP_L = 1
                        CBParentParentCode.DataSource = FinancialMenu.DB.DT_Codding.Select("[KindOfDoc]=1 AND Father_Code is null").CopyToDataTable
                        CBParentCode.DataSource = FinancialMenu.DB.DT_Codding.Select("[KindOfDoc]=1 AND Father_Code =1").CopyToDataTable
                        CBLedger.DataSource = FinancialMenu.DB.DT_Codding.Select("[KindOfDoc]=1 AND Father_Code =4").CopyToDataTable
                    ElseIf RB_ProfitandLoss.Checked = True Then
                        BalanceSheetOrP_L = 2
                        CBParentParentCode.DataSource = FinancialMenu.DB.DT_Codding.Select("[KindOfDoc]>1 AND Father_Code is null").CopyToDataTable
                        CBParentCode.DataSource = FinancialMenu.DB.DT_Codding.Select("[KindOfDoc]>1 AND Father_Code =32").CopyToDataTable
                        CBLedger.DataSource = FinancialMenu.DB.DT_Codding.Select("[KindOfDoc]>1 AND (Father_Code =36 OR Father_Code=40)").CopyToDataTable
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                CBParentParentCode.DisplayMember = Acco
                CBParentParentCode.ValueMember = ID
                CBParentCode.DisplayMember = Acco
                CBParentCode.ValueMember = ID
                CBLedger.ValueMember = ID
                CBLedger.DisplayMember = Acco


                If BalanceSheetOrP_L > 0 Then

                    Coding_Changed_In_here = True
                    Checking_Codings_ByControl = False

                    ' Restores the incoming mode's saved values; a stored 0 clears the coding
                    ' combos, while the detail combos stay at the DBNull set during rebinding.
                    If Codding1(BalanceSheetOrP_L - 1) > 0 Then CBParentParentCode.SelectedValue = Codding1(BalanceSheetOrP_L - 1) - 1 Else CBParentParentCode.SelectedValue = DBNull.Value
                    If Codding2(BalanceSheetOrP_L - 1) > 0 Then CBParentCode.SelectedValue = Codding2(BalanceSheetOrP_L - 1) - 1 Else CBParentCode.SelectedValue = DBNull.Value
                    If Codding3(BalanceSheetOrP_L - 1) > 0 Then CBLedger.SelectedValue = Codding3(BalanceSheetOrP_L - 1) - 1 Else CBLedger.SelectedValue = DBNull.Value
                    If Codding4(BalanceSheetOrP_L - 1) > 0 Then CBDetailAccounts1.SelectedValue = Codding4(BalanceSheetOrP_L - 1) - 1
                    If Codding5(BalanceSheetOrP_L - 1) > 0 Then CBDetailAccounts2.SelectedValue = Codding5(BalanceSheetOrP_L - 1) - 1
                    RBTotalTotally.Checked = Total_Totally1(BalanceSheetOrP_L - 1)
                    RBTotalBalance.Checked = Total_Balance1(BalanceSheetOrP_L - 1)
                    RBLedger.Checked = Ledger1(BalanceSheetOrP_L - 1)
                    RBDetail.Checked = Detail1(BalanceSheetOrP_L - 1)
                    RBArticle.Checked = Article1(BalanceSheetOrP_L - 1)
                    Checking_Codings_ByControl = True
                End If
                Coding_Changed_In_here = False
                ' Reruns the search with the restored selections after the in-handler flag is
                ' cleared.
                SearchButt_Click(SearchDocButt, Nothing)
            End If
        End If
    End Sub

#End Region
End Class
End Namespace
