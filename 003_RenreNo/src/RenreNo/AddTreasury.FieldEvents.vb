' Handles the events of a treasury-entry form. The amount box accepts only digits and is shown
' with digit grouping. Ledger and detail-account combos are filled through the shared LedgerSelect
' dialog. A type-ahead list, LB_Search, filters a combo's DataTable by substring.
' SelectedNumberSearch records which combo that list serves, and LB_Search_Click writes the chosen
' value back to it. Changes to the treasury status drive which controls are visible; the cashed
' status also pops up a menu of bank accounts whose click sets SelectedAccount and Lb_Account.
Namespace RenreNo
Partial Public Class AddTreasury
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wired to the description box: pressing Enter there saves the entry, but only while
    ''' EnterActive is set.
    ''' </summary>
    Private Sub Txt_Amount_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Description.KeyDown
        If e.KeyCode = Keys.Enter Then
            If EnterActive Then Btn_Save_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub Txt_Amount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Amount.KeyPress
        ' Digits and control characters such as Backspace pass through; any other keystroke is
        ' swallowed.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        If Char.IsLetter(e.KeyChar) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' One dialog serves all three combos. The two ledger combos receive LedgerID, while the detail
    ''' combo receives DetailAccountID, limited by WhereParent. ManualSelected is true while the
    ''' dialog is open, so the Enter handler cannot open it a second time.
    ''' </summary>
    Private Sub btn_ledger_Click(sender As ComboBox, e As EventArgs) Handles CB_Ledger.Click, CB_Ledger_.Click, CB_DetalAccount.Click
        ManualSelected = True
        ' ShowDialog throws if the form is already visible, so the dialog is closed before it is
        ' reconfigured.
        LedgerSelect.Close()
        LedgerSelect.OnlyActive = True
        If sender.Name = CB_Ledger.Name Or sender.Name = CB_Ledger_.Name Then
            LedgerSelect.IDType = True
            LedgerSelect.ParentID = False
            ' A returned ID of 0 becomes DBNull, which clears the combo's selection instead of
            ' selecting a missing row.
            If LedgerSelect.ShowDialog = DialogResult.OK Then sender.SelectedValue = IIf(LedgerSelect.LedgerID = 0, DBNull.Value, LedgerSelect.LedgerID)
        Else
            LedgerSelect.WhereParent = WhoseID & MainForm.CostCenter
            LedgerSelect.ParentID = False
            If LedgerSelect.ShowDialog = DialogResult.OK Then sender.SelectedValue = IIf(LedgerSelect.DetailAccountID = 0, DBNull.Value, LedgerSelect.DetailAccountID)
        End If

        ManualSelected = False
    End Sub
    ''' <summary>
    ''' The Hired box adds the staff filter to the query. The combo binds to the table's
    ''' DefaultView, so the sort applies: Credit first, then Name. Outside edit mode, a set
    ''' DocumentId is preselected; otherwise the selection is cleared.
    ''' </summary>
    Private Sub FillComboAccountFactor()
        Dim DT_Cheque As New DataTable
        If CB_Hired.Checked Then
            DT_Cheque = QueryBank(WhoseID & MainForm.Staff, True, True, True, 30, False, True)
        Else
            DT_Cheque = QueryBank(WhoseID, True, True, True, 30, False, True)
        End If
        CBDetailAccountFacture.DisplayMember = "Name"
        CBDetailAccountFacture.ValueMember = "ID"
        DT_Cheque.DefaultView.Sort = "Credit, Name"
        CBDetailAccountFacture.DataSource = DT_Cheque
        If Not EditMode AndAlso DocumentId <> Nothing Then
            CBDetailAccountFacture.SelectedValue = DocumentId
        Else
            CBDetailAccountFacture.SelectedValue = DBNull.Value
        End If
    End Sub
    ''' <summary>
    ''' The list stays visible when focus has moved into it, so a click on it can still land.
    ''' </summary>
    Private Sub ChequeForm_LostFocus(sender As Object, e As EventArgs) Handles CBDetailAccountFacture.LostFocus
        If Not LB_Search.Focused Then LB_Search.Visible = False
    End Sub
    ''' <summary>
    ''' Clone copies only the schema, so the result holds just the matching rows. String.Contains is
    ''' ordinal and case-sensitive: "ban" matches "Urban" but not "Bank".
    ''' </summary>
    Private Function Search_Substring(ByVal DT_Search As DataTable, ByVal Sorted_Col As String, ByVal Value As String) As Object
        Dim Filtered As DataTable = DT_Search.Clone()
        For Each FilterdRow As DataRow In DT_Search.Rows.Cast(Of Object)().Select(Function(row) DirectCast(row, DataRow)).Where(Function(row) row(Sorted_Col).ToString().Contains(Value))
            Filtered.ImportRow(FilterdRow)
        Next
        Return Filtered
    End Function
    Private Sub CBDetailAccountFacture_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBDetailAccountFacture.TextChanged
        ' The list works only in edit mode; blank or whitespace-only text hides it.
        If EditMode AndAlso sender.Text IsNot Nothing AndAlso Not sender.Text = String.Empty AndAlso sender.Text.Replace(" ", "") <> "" Then
            LB_Search.Visible = True
            LB_Search.Location = New Point(sender.Location.X, sender.Location.Y + sender.Size.Height)
            Dim DT_Source As DataTable = sender.DataSource
            If DT_Source IsNot Nothing Then
                Dim DTFiltered As DataTable
                ' A SearchName column is preferred over Name for both matching and display.
                If DT_Source.Columns.Contains("SearchName") Then
                    DTFiltered = Search_Substring(DT_Source, "SearchName", sender.Text)
                    LB_Search.DisplayMember = "SearchName"
                Else
                    DTFiltered = Search_Substring(DT_Source, "Name", sender.Text)
                    LB_Search.DisplayMember = "Name"
                End If
                LB_Search.DataSource = DTFiltered
                ' The height is capped at ten items. With ItemHeight 13, 4 rows give 4*19=76 and
                ' 25 rows give 130; no matches give height 0.
                If DTFiltered.Rows.Count > 10 Then
                    LB_Search.Height = 10 * LB_Search.ItemHeight
                Else
                    LB_Search.Height = DTFiltered.Rows.Count * (LB_Search.ItemHeight + 6)
                End If
                LB_Search.Width = sender.Width + 100
            End If
        Else
            LB_Search.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' On focus, this combo becomes the list's target and its data source is copied. The filter
    ''' then runs at once, but only when the target has changed.
    ''' </summary>
    Private Sub CBDetailAccount_TextChanged(ByVal sender As ComboBox, ByVal e As EventArgs) Handles CBDetailAccountFacture.GotFocus
        If sender.Enabled AndAlso EditMode And SelectedNumberSearch.Name <> sender.Name Then
            SelectedNumberSearch.Name = sender.Name
            SelectedNumberSearch.DataSource = sender.DataSource
            CBDetailAccountFacture_TextChanged(sender, Nothing)
        End If
    End Sub
    Private Sub LB_SearchDetailAccount_SelectedValueChanged(sender As ListBox, e As EventArgs) Handles LB_Search.SelectedValueChanged
        ' The Focused check means only user navigation in the list commits a value, not changes
        ' caused by data binding.
        If sender.SelectedValue IsNot Nothing AndAlso sender.Focused Then
            LB_Search_Click(sender, Nothing)
        End If
    End Sub
    Private Sub LB_Search_Click(sender As ListBox, e As EventArgs) Handles LB_Search.Click
        ' The value always goes to SelectedNumberSearch. It is copied to the detail combo, and the
        ' list hidden, only when that combo is the target.
        If sender.SelectedValue IsNot Nothing And SelectedNumberSearch.DataSource IsNot Nothing Then
            SelectedNumberSearch.SelectedValue = sender.SelectedValue
            If SelectedNumberSearch.Name = CBDetailAccountFacture.Name Then
                CBDetailAccountFacture.SelectedValue = sender.SelectedValue
                sender.Visible = False
            End If
        Else
            LB_Search.Visible = False
        End If
    End Sub
    Private Sub CB_Withdrawal_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Withdrawal.CheckedChanged
        ' For the cheque type, a withdrawal defaults the account to DefaultValues.Bank.ID and sets
        ' the status to cashed. That status change runs the status handler, which can pop up the
        ' bank menu.
        If TreasuryType = MenuAccounting.TreasuryTpe.Bank Then
            CBBankID_.Visible = CB_Withdrawal.Checked
        ElseIf TreasuryType = MenuAccounting.TreasuryTpe.Cheque Then
            If CB_Withdrawal.Checked Then CBDetailAccountFacture.SelectedValue = DefaultValues.Bank.ID
            CBBankID_.Visible = CB_Withdrawal.Checked
            If CB_Withdrawal.Checked Then CB_TreasuryStatus.SelectedValue = MenuAccounting.TreasuryStatus.cashed
            LB_Search.Visible = False
        End If
    End Sub
    Private Sub CB_Disciplinary_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CB_Disciplinary.CheckedChanged
        ' Checking the box forces the Guarantee status. The status handler then sets this box to
        ' Checked again, which raises no further change because it is already checked.
        CB_TreasuryStatus.Visible = Not CB_Disciplinary.Checked
        Lb_Status.Visible = Not CB_Disciplinary.Checked
        Lb_Account.Visible = Not CB_Disciplinary.Checked
        If sender.Checked Then CB_TreasuryStatus.SelectedValue = MenuAccounting.TreasuryStatus.Guarantee
    End Sub
    Private Sub CB_TreasuryStatus_SelectedValueChanged(sender As ComboBox, e As EventArgs) Handles CB_TreasuryStatus.SelectedIndexChanged
        CB_Ledger_.Visible = False
        ' Cashed, when Debit_Credit is set or the type is Credit, offers a bank-account menu.
        ' Guarantee switches to disciplinary. Spent shows the second ledger combo. Any other value
        ' clears the chosen bank account.
        If TypeOf sender.SelectedValue Is Integer AndAlso sender.SelectedValue =
            MenuAccounting.TreasuryStatus.cashed AndAlso (Debit_Credit Or TreasuryType = MenuAccounting.TreasuryTpe.Credit) Then
            ' Pre-received and fund entries need no bank account, so no menu is shown.
            If CB_Prereceived.Checked Or CB_Fund.Checked Then Exit Sub
            Dim FormStrp = New Windows.Forms.ContextMenuStrip
            FormStrp.AutoClose = True
            Dim DT_Bank As DataTable = QueryBank(WhoseID & MainForm.BankAccounts & " And Credit = @Credit", True, True, True, 30, False, True)
            ' With zero rows the bound is -1, which gives an empty array and an empty menu.
            Dim ListMenu(DT_Bank.Rows.Count - 1) As Setlistmenu
            For i = 0 To DT_Bank.Rows.Count - 1
                Dim DTRow As DataRow = DT_Bank.Rows.Item(i)
                ListMenu(i).ID = DTRow.Item("ID")
                ListMenu(i).Name = DTRow.Item("Name")
            Next
            Dim SelectBank As Integer
            For Each menu As Setlistmenu In ListMenu
                Dim ItemMenu As ToolStripItem = FormStrp.Items.Add(menu.Name)
                ItemMenu.Name = 1
                ' The Tag carries the account ID that SetBankAccount reads.
                ItemMenu.Tag = menu.ID
                AddHandler ItemMenu.Click, AddressOf SetBankAccount
            Next
            ' SelectBank is never assigned, so it stays 0 and the menu opens at the combo's right
            ' edge.
            FormStrp.Show(sender, New Point(sender.Width - SelectBank, 0))
        ElseIf TypeOf sender.SelectedValue Is Integer AndAlso sender.SelectedValue =
            MenuAccounting.TreasuryStatus.Guarantee Then
            CB_Disciplinary.Checked = True
            CB_TreasuryStatus.Visible = False
            Lb_Status.Visible = False
        ElseIf TypeOf sender.SelectedValue Is Integer AndAlso sender.SelectedValue =
            MenuAccounting.TreasuryStatus.Spent Then
            CB_Ledger_.Visible = True
        Else
            CBBankID.SelectedValue = DBNull.Value
            Lb_Account.Text = ""
            SelectedAccount = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Stores the clicked account ID and shows its name from MainForm.DT_Accounts. The label is
    ''' shown only while the status combo is visible.
    ''' </summary>
    Private Sub SetBankAccount(sender As ToolStripMenuItem, e As EventArgs)
        Dim BankAccount As Integer = sender.Tag
        Dim FormLoadScript As New Payment
        Dim AccountName As String = Nothing
        SelectedAccount = sender.Tag
        ' The filter reads, for example, "ID=42"; with no match, or a null name, the label is left
        ' unchanged.
        Dim DR As DataRow() = MainForm.DT_Accounts.Select("ID=" & SelectedAccount)
        If DR.Length > 0 AndAlso DR(0)("Name") IsNot DBNull.Value Then
            Lb_Account.Text = DR(0)("Name")
            Lb_Account.Visible = CB_TreasuryStatus.Visible
        End If
    End Sub
    Private Sub CB_Amount_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Amount.LostFocus
        ' On leaving the box, commas are stripped and the number is regrouped: "1234567" becomes
        ' "1,234,567". Text with other characters makes Convert.ToInt64 throw.
        If Txt_Amount.Text.Length > 3 Then Txt_Amount.Text = Convert.ToInt64(Txt_Amount.Text.Replace(",", "")).ToString("N0")
    End Sub
    Private Sub CB_Amount_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Amount.GotFocus
        ' On entering the box, the grouping is removed for editing: "1,234,567" becomes "1234567".
        If Txt_Amount.Text.Length > 3 Then Txt_Amount.Text = Convert.ToInt64(Txt_Amount.Text.Replace(",", ""))
    End Sub
    Private Sub CBDetailAccount_KeyDown(sender As ComboBox, e As System.Windows.Forms.KeyEventArgs) Handles CB_Ledger.KeyDown, CB_Ledger_.KeyDown
        ' ManualSelected stops Enter from reopening the dialog while it is already showing.
        If e.KeyCode = Keys.Enter AndAlso Not ManualSelected Then
            btn_ledger_Click(sender, Nothing)
        End If
    End Sub
    Private Sub CB_Hired_CheckedChanged(ByVal sender As Object, e As EventArgs) Handles CB_Hired.CheckedChanged
        ' The account list is refilled with or without the staff filter. The applicant controls
        ' show only when Debit_Credit is off and the entry is not hired.
        FillComboAccountFactor()
        CB_Applicant.Visible = Debit_Credit = False AndAlso Not CB_Hired.Checked
        Label4.Visible = If(Debit_Credit = False, Not CB_Hired.Checked, False)
    End Sub
    Private Sub CB_Prereceived_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CB_Prereceived.CheckedChanged, CB_Fund.CheckedChanged
        If TreasuryType = MenuAccounting.TreasuryTpe.Credit Then
            ' For the Credit type, Pre-received and Fund exclude each other. Unchecking the other
            ' box runs this handler again, which only repeats the clearing of the bank account.
            If CB_Prereceived.Visible AndAlso (CB_Prereceived.Checked Or CB_Fund.Checked) Then
                If sender.Checked Then
                    If sender.Name = CB_Prereceived.Name Then
                        CB_Fund.Checked = False
                    ElseIf sender.Name = CB_Fund.Name Then
                        CB_Prereceived.Checked = False
                    End If
                End If
                CBBankID.SelectedValue = DBNull.Value
                Lb_Account.Text = ""
                SelectedAccount = Nothing
            End If
        End If
    End Sub

End Class
End Namespace
