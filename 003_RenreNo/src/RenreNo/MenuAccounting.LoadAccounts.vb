' Configures the shared AccountDetails form for one of seven account kinds and fills its
' CBRelatedID combo. LoadAccounts first hides the Select, Edit and Add buttons. For each kind it
' then sets which controls are visible and loads rows through DS.SelectFrom. For bank and cash
' kinds it also binds CBAccountTypeID and copies a matching BankAccountsParameters entry into the
' form. Every accepted kind ends the same way: the loaded table is bound to CBRelatedID, and
' either DBNull or relatedID is selected.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

    ''' <summary>
    ''' kind picks the branch. relatedID is the value preselected in CBRelatedID, and for bank and
    ''' cash kinds it is also the key looked up in BankAccountsParameters. clearSelection replaces
    ''' it with DBNull.
    ''' </summary>
    Private Sub LoadAccounts(ByVal kind As Integer, ByVal clearSelection As Boolean, ByVal relatedID As Integer)
        Dim dtAccounts As New DataTable

        ' The buttons start hidden, so rejected kinds and kinds that never turn them on leave them
        ' off.
        My.Forms.AccountDetails.SelectButt.Visible = False
        My.Forms.AccountDetails.EditButt.Visible = False
        My.Forms.AccountDetails.AddButt.Visible = False

        ' Any other kind exits here with the three buttons already hidden and CBRelatedID left as
        ' it was.
        If Not (kind = Customers Or kind = Companies Or kind = Staff Or kind = Stuffs Or
            kind = BankAccounts Or kind = Cashes Or kind = Warehouses) Then Exit Sub

        Dim dr As DataRow

        If (kind = Customers Or kind = Companies Or kind = Staff Or kind = Stuffs) Then
            My.Forms.AccountDetails.SelectButt.Visible = (kind = Customers Or
                kind = Companies Or kind = Staff Or kind = Stuffs)
            ' Add and Edit stay hidden for Stuffs, while Select shows for all four kinds in this
            ' branch.
            My.Forms.AccountDetails.AddButt.Visible = (kind = Customers Or
                kind = Companies Or kind = Staff)

            My.Forms.AccountDetails.EditButt.Visible = (kind = Customers Or
                kind = Companies Or kind = Staff)

            My.Forms.AccountDetails.TopicTxt.ReadOnly = (kind = Customers Or
                kind = Companies Or kind = Staff Or kind = Stuffs Or
                kind = Warehouses)

            If kind = Stuffs Then
                ' Stuffs combines two result sets, and Merge folds the second into the first
                ' table.
                dtAccounts = DS.SelectFrom(Trans(28076), True, True, True, 30, False, True)
                dtAccounts.Merge(DS.SelectFrom(Trans(28179), True, True, True, 30, False, True))
            Else
                dtAccounts = DS.SelectFrom(Trans(336028), True, True, True, 30, False, True)
            End If

        ElseIf kind = BankAccounts Then
            My.Forms.AccountDetails.Panel1.Visible = (kind = BankAccounts)
            My.Forms.AccountDetails.Label7.Visible = (kind = BankAccounts)
            My.Forms.AccountDetails.CBAccountTypeID.Visible = (kind = BankAccounts)
            My.Forms.AccountDetails.CBBankID.DataSource = BS.Data
            My.Forms.AccountDetails.CBBankID.DisplayMember = Trans(10565)
            My.Forms.AccountDetails.CBBankID.ValueMember = Trans(104064)

            dtAccounts = DS.SelectFrom(Trans(336145), True, True, True, 30, False, True)

            ' The combo keeps this table even though dtAccounts is reassigned below, because
            ' DataSource holds the table object, not the variable.
            My.Forms.AccountDetails.CBAccountTypeID.DataSource = dtAccounts
            My.Forms.AccountDetails.CBAccountTypeID.DisplayMember = Trans(10565)
            My.Forms.AccountDetails.CBAccountTypeID.ValueMember = Trans(336264)

            ' Matches relatedID against BankAccountNumber. FindIndex returns -1 when nothing
            ' matches, and the form fields are then left as they were.
            Dim BankIndex As Integer = BankAccountsParameters.ToList().FindIndex(
                        Function(variable As BankAccountParameters)
                            Return variable.BankAccountNumber = relatedID
                        End Function)

            If BankIndex > -1 Then
                My.Forms.AccountDetails.AccountNumberTxt.Text = BankAccountsParameters(BankIndex).BankAccountNumber
                My.Forms.AccountDetails.CBBankID.SelectedValue = BankAccountsParameters(BankIndex).BankID
                My.Forms.AccountDetails.CBAccountTypeID.SelectedValue = BankAccountsParameters(BankIndex).AccountTypeID
                My.Forms.AccountDetails.CBSpecification3.Checked = BankAccountsParameters(BankIndex).Specification3
                My.Forms.AccountDetails.CBSpecification4.Checked = BankAccountsParameters(BankIndex).Specification4
            End If
            dtAccounts = DS.SelectFrom(Trans(336291), True, True, True, 30, False, True)
        ElseIf kind = Cashes Then

            My.Forms.AccountDetails.Panel1.Visible = False
            My.Forms.AccountDetails.Label7.Visible = True
            My.Forms.AccountDetails.CBAccountTypeID.Visible = True
            My.Forms.AccountDetails.CBAccountTypeID.Enabled = False


            My.Forms.AccountDetails.SelectButt.Visible = False
            My.Forms.AccountDetails.EditButt.Visible = False
            My.Forms.AccountDetails.AddButt.Visible = False
            dtAccounts = DS.SelectFrom(Trans(336398), True, True, True, 30, False, True)

            My.Forms.AccountDetails.CBAccountTypeID.DataSource = dtAccounts
            My.Forms.AccountDetails.CBAccountTypeID.DisplayMember = Trans(10565)
            My.Forms.AccountDetails.CBAccountTypeID.ValueMember = Trans(336264)

            ' Unlike the bank branch, the cash lookup matches relatedID against AccountTypeID.
            Dim CashIndex As Integer = BankAccountsParameters.ToList().FindIndex(
                        Function(variable As BankAccountParameters)
                            Return variable.AccountTypeID = relatedID
                        End Function)

            If CashIndex > -1 Then
                My.Forms.AccountDetails.CBAccountTypeID.SelectedValue = BankAccountsParameters(CashIndex).AccountTypeID
            End If

            dtAccounts = DS.SelectFrom(Trans(336291), True, True, True, 30, False, True)

        ElseIf kind = Warehouses Then
            dtAccounts = DS.SelectFrom(Trans(336517), True, True, True, 30, False, True)
            dtAccounts.Merge(DS.SelectFrom(Trans(336687), True, True, True, 30, False, True))

            My.Forms.AccountDetails.CBRelatedID.Visible = True
            My.Forms.AccountDetails.CBRelatedID.Enabled = True
            ' CBRelatedID is placed where TopicTxt was, and TopicTxt is then hidden.
            My.Forms.AccountDetails.CBRelatedID.Location = My.Forms.AccountDetails.TopicTxt.Location
            My.Forms.AccountDetails.TopicTxt.Visible = False

        End If

        ' Builds a row whose display text is Trans(3374) and whose value is DBNull, so the combo
        ' has an entry meaning no selection. Warehouses do not get this row.
        dr = dtAccounts.NewRow()
        dr(Trans(10565)) = Trans(3374)
        dr(Trans(237)) = System.DBNull.Value
        If Not (kind = Warehouses) Then
            dtAccounts.Rows.Add(dr)
        End If

        My.Forms.AccountDetails.CBRelatedID.DataSource = dtAccounts
        My.Forms.AccountDetails.CBRelatedID.DisplayMember = Trans(10565)
        My.Forms.AccountDetails.CBRelatedID.ValueMember = Trans(237)

        ' With clearSelection the DBNull row is selected; otherwise relatedID has to match a value
        ' in the Trans(237) column.
        If clearSelection Then
            My.Forms.AccountDetails.CBRelatedID.SelectedValue = System.DBNull.Value
        Else
            My.Forms.AccountDetails.CBRelatedID.SelectedValue = relatedID
        End If

    End Sub

End Class
End Namespace
