' Handles the context-menu commands of the detail-account tree on the accounting form. The menu
' item's Tag names the clicked account, and the item's Name picks the action: fill and show the
' SLedgerAccount dialog to add a child or load an existing account, delete an account after
' warning about linked records, create a level-3 entry under an account picked in fSelectLedger,
' or flip the active flag. Each action reads the in-memory CurrentAccount and FinancialAccount
' lists. Any change that succeeds sets a flag, and the data is then re-read and the tree rebound.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports TaxCollectData.Library

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs every tree menu command. The clicked item's Tag carries the DetailAccountID of the node
    ''' it was opened on, and the item's Name selects the branch.
    ''' </summary>
    Private Sub TreeView2NodeAction(sender As ToolStripMenuItem, e As System.EventArgs)
        ' FindIndex gives -1 when no loaded account has the Tag's ID. Later branches index
        ' CurrentAccount with this value.
        Dim NodeIndex As Integer = CurrentAccount.ToList().FindIndex(Function(r) r.DetailAccountID = sender.Tag)

        Dim ReloadTreeview As Boolean = False

        ' A Tag of 10 is let through even when no account matches. Only the Mnu1Parent branch has
        ' a path for NodeIndex -1, which it treats as adding a top-level account.
        If NodeIndex > -1 Or sender.Tag = 10 Then
            Select Case sender.Name

                Case "Mnu1Parent", "Mnu2New"
                    ' Closing the dialog first means the values set below go onto a fresh
                    ' instance. The topic box is then cleared for a new entry.
                    SLedgerAccount.Close()
                    SLedgerAccount.TopicTxt.Text = ""
                    Dim LedgerAccounts As DataTable = SQLConnectCheck(Customerstatement.sELEDGERACCOUNTStr, True, True, True, 30, False, True)

                    ' Adds an extra "..." row whose LedgerAccountID is DBNull, so the combo can
                    ' show "no ledger heading". Setting SelectedValue to DBNull later picks this
                    ' row.
                    Dim ROWRED As DataRow = LedgerAccounts.NewRow()
                    ROWRED("Topic") = "..."
                    ROWRED("LedgerAccountID") = DBNull.Value
                    LedgerAccounts.Rows.Add(ROWRED)
                    SLedgerAccount.CBLedgerID.DataSource = LedgerAccounts
                    SLedgerAccount.CBLedgerID.DisplayMember = "Topic"
                    SLedgerAccount.CBLedgerID.ValueMember = "LedgerAccountID"
                    'العنوان
                    LedgerAccounts = New DataTable
                    ' The Topic/DetailAccountID table built here feeds the parent combo. Each
                    ' branch fills it differently.
                    Dim IntColumn1 As DataColumn = LedgerAccounts.Columns.Add("Topic")
                    Dim IntColumn2 As DataColumn = LedgerAccounts.Columns.Add("DetailAccountID", GetType(Integer))

                    SLedgerAccount.CBParent.DisplayMember = "Topic"
                    SLedgerAccount.CBParent.ValueMember = "DetailAccountID"
                    Dim cashstatus As Integer = 0
                    Dim Serial As Integer = 0
                    Dim NSerial As Integer = 0
                    If sender.Name = "Mnu1Parent" Then
                        SLedgerAccount.Text = Mnu1Parent.Text
                        ' With a real node, cashstatus holds the node's own ID and Serial holds
                        ' its level. New IDs and levels are derived from these two values.
                        If NodeIndex > -1 Then
                            cashstatus = CurrentAccount(NodeIndex).DetailAccountID
                            Serial = CurrentAccount(NodeIndex).LevelID
                            ' Lists the node's direct children, meaning the accounts whose
                            ' ParentID equals the node's ID, as the rows of the parent combo.
                            Dim CurrentAccountlist = CurrentAccount.ToList().FindAll(Function(r) r.ParentID = CurrentAccount(NodeIndex).DetailAccountID).ToArray

                            For i As Integer = 0 To CurrentAccountlist.Length - 1
                                Dim ROW As DataRow = LedgerAccounts.NewRow()
                                ROW("Topic") = CurrentAccountlist(i).Topic
                                ROW("DetailAccountID") = CurrentAccountlist(i).DetailAccountID
                                LedgerAccounts.Rows.Add(ROW)
                            Next
                        Else
                            ' For the root case, the only row is a "..." placeholder with a null
                            ' ID. cashstatus stays 0, so the parent is set to DBNull below.
                            Dim ROW As DataRow = LedgerAccounts.NewRow()
                            ROW("Topic") = "..."
                            ROW("DetailAccountID") = DBNull.Value
                            LedgerAccounts.Rows.Add(ROW)
                        End If

                        SLedgerAccount.CBParent.DataSource = LedgerAccounts
                        ' Pserial is the largest DetailAccountID among the current children of
                        ' cashstatus. Non-children count as 0, so the result is 0 when there are
                        ' no children.
                        Dim Pserial As Integer = If(CurrentAccount.ToList().Count = 0, 0, CurrentAccount.ToList().Max(Function(r) If(r.ParentID = cashstatus, r.DetailAccountID, 0)))

                        SLedgerAccount.CBLedgerID.SelectedValue = DBNull.Value
                        SLedgerAccount.CBParent.SelectedValue = IIf(cashstatus = 0, DBNull.Value, cashstatus)
                        ' Without children, the new ID is level × parent ID × 1000 + 1. For
                        ' example, a level-1 node with ID 3 gives 3001. With children, the new ID
                        ' is the highest child ID plus one, so 3004 becomes 3005. At the root,
                        ' both values are 0 when nothing has ParentID 0, and the ID is 1.
                        SLedgerAccount.DetailAccountIDTxt.Text = If(Pserial = 0, Serial * cashstatus * 1000 + 1, Pserial + 1)
                        ' A top-level account gets level 1. Otherwise the level is one below the
                        ' clicked node.
                        SLedgerAccount.LevelID = If(NodeIndex = -1, 1, Serial + 1)

                        ' Children of the BankAccounts and Cashes nodes get a fixed ledger heading
                        ' that the user cannot change.
                        If cashstatus = BankAccounts Then
                            SLedgerAccount.CBLedgerID.SelectedValue = 10102
                            SLedgerAccount.CBLedgerID.Enabled = False
                        ElseIf cashstatus = Cashes Then
                            SLedgerAccount.CBLedgerID.SelectedValue = 10101
                            SLedgerAccount.CBLedgerID.Enabled = False
                        ElseIf cashstatus = Warehouses Then

                        End If

                        SLedgerAccount.CBActive.Checked = True
                    ElseIf sender.Name = "Mnu2New" Then
                        SLedgerAccount.Text = Mnu2New.Text

                        ' Fills the parent combo with every account one level above the clicked
                        ' node, so the account can be moved to another parent on that level.
                        Dim CurrentAccountlist = CurrentAccount.ToList().FindAll(Function(r) r.LevelID = CurrentAccount(NodeIndex).LevelID - 1).ToArray

                        For j As Integer = 0 To CurrentAccountlist.Length - 1
                            Dim ROW As DataRow = LedgerAccounts.NewRow()
                            ROW("Topic") = CurrentAccountlist(j).Topic
                            ROW("DetailAccountID") = CurrentAccountlist(j).DetailAccountID
                            LedgerAccounts.Rows.Add(ROW)

                        Next

                        ' Here cashstatus is the node's parent, unlike the add branch, and NSerial
                        ' keeps the related record's ID for AccountDataEntry.
                        cashstatus = CurrentAccount(NodeIndex).ParentID
                        NSerial = CurrentAccount(NodeIndex).RelatedID
                        SLedgerAccount.CBParent.DataSource = LedgerAccounts
                        SLedgerAccount.CBParent.SelectedValue = CurrentAccount(NodeIndex).ParentID
                        SLedgerAccount.TopicTxt.Text = CurrentAccount(NodeIndex).Topic
                        SLedgerAccount.DetailAccountIDTxt.Text = CurrentAccount(NodeIndex).DetailAccountID
                        ' A stored LedgerAccountID of 0 means "none" and is mapped to DBNull,
                        ' which selects the "..." row added earlier.
                        SLedgerAccount.CBLedgerID.SelectedValue = IIf(CurrentAccount(NodeIndex).LedgerAccountID = 0, DBNull.Value, CurrentAccount(NodeIndex).LedgerAccountID)
                        SLedgerAccount.DetailAccountID = CurrentAccount(NodeIndex).DetailAccountID
                        SLedgerAccount.CBActive.Checked = CurrentAccount(NodeIndex).Active
                        SLedgerAccount.Specifications = CurrentAccount(NodeIndex).Specifications
                        SLedgerAccount.LevelID = CurrentAccount(NodeIndex).LevelID

                        ' Related-entity fields are loaded only for level-2 accounts whose parent
                        ' ID is 5 or less.
                        If SLedgerAccount.LevelID = 2 AndAlso Not cashstatus > 5 Then
                            SLedgerAccount.CBRelatedID.SelectedValue = CurrentAccount(NodeIndex).RelatedID
                            If cashstatus = BankAccounts Then
                                ' The bank record is found by matching
                                ' FinancialAccount.DetailAccountID to the node's RelatedID. If
                                ' there is no match, the bank fields keep their defaults.
                                Dim BankIndex As Integer = FinancialAccount.ToList().FindIndex(Function(r) r.DetailAccountID = CurrentAccount(NodeIndex).RelatedID)
                                If BankIndex > -1 Then
                                    SLedgerAccount.CBBankID.SelectedValue = FinancialAccount(BankIndex).BankID
                                    SLedgerAccount.CBSpecification4.Checked = FinancialAccount(BankIndex).Specification4
                                    SLedgerAccount.CBSpecification3.Checked = FinancialAccount(BankIndex).Specification3
                                    SLedgerAccount.CBAccountTypeID.SelectedValue = FinancialAccount(BankIndex).AccountTypeID
                                    SLedgerAccount.AccountNumberTxt.Text = FinancialAccount(BankIndex).AccountNumber
                                End If
                            ElseIf cashstatus = Cashes Then
                                Dim CashIndex As Integer = FinancialAccount.ToList().FindIndex(Function(r) r.DetailAccountID = CurrentAccount(NodeIndex).RelatedID)
                                If CashIndex > -1 Then SLedgerAccount.CBAccountTypeID.SelectedValue = FinancialAccount(CashIndex).AccountTypeID
                            End If
                        End If
                    End If

                    ' The related-entity controls are hidden unless the dialog's level is 2 and
                    ' cashstatus is one of the listed category accounts. For an add, cashstatus is
                    ' the clicked node. For an existing account, it is that account's parent.
                    If SLedgerAccount.LevelID <> 2 OrElse Not (cashstatus = Customers Or cashstatus = Companies Or cashstatus = Staff Or cashstatus = Stuffs Or cashstatus = BankAccounts Or cashstatus = Cashes Or cashstatus = Warehouses) Then

                        SLedgerAccount.CBRelatedID.Visible = False
                        SLedgerAccount.SelectButt.Visible = False
                        SLedgerAccount.EditButt.Visible = False
                        SLedgerAccount.AddButt.Visible = False
                        SLedgerAccount.Label6.Visible = False
                        SLedgerAccount.Label7.Visible = False
                        SLedgerAccount.CBAccountTypeID.Visible = False
                        ' The dialog shrinks to 280 pixels. Save, Cancel and the Active checkbox
                        ' move to 210 (Height − 70) so they stay visible.
                        SLedgerAccount.Height = 280
                        SLedgerAccount.SaveButt.Location = New Point(SLedgerAccount.SaveButt.Location.X, SLedgerAccount.Height - 70)
                        SLedgerAccount.CancelButt.Location = New Point(SLedgerAccount.CancelButt.Location.X, SLedgerAccount.Height - 70)
                        SLedgerAccount.CBActive.Location = New Point(SLedgerAccount.CBActive.Location.X, SLedgerAccount.Height - 70)
                    Else
                        ' Bank and cash accounts keep the related combo but lose the select, edit
                        ' and add buttons.
                        If cashstatus = BankAccounts Or cashstatus = Cashes Then
                            SLedgerAccount.SelectButt.Visible = False
                            SLedgerAccount.EditButt.Visible = False
                            SLedgerAccount.AddButt.Visible = False
                        End If

                        ' The second argument is True only for the Mnu1Parent (add) path. NSerial
                        ' is 0 there and is the existing RelatedID otherwise.
                        AccountDataEntry(cashstatus, If(sender.Name = "Mnu1Parent", True, False), NSerial)
                    End If

                    ' The ledger list and tree are refreshed only when the dialog returns OK.
                    ' Cancel leaves everything as it was.
                    If SLedgerAccount.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ReloadTreeview = True
                        ReadLedgerAccount()

                    End If


                Case "Mnu2Edit"
                    ' Collects the account's direct children, which are what the
                    ' first warning lists.
                    Dim dtLedgeraccounts As DataTable = SQLConnectCheck(Customerstatement.sELEDGERACCOUNTStr & " Where ParentDetailAccountID=" & CurrentAccount(NodeIndex).DetailAccountID, True, True, True, 30, False, True)
                    Dim LinkedNames As String = ""

                    If dtLedgeraccounts.Rows.Count > 0 Then

                        ' r caps the loop at index 10, so at most eleven rows are listed. When the
                        ' count is 10 or less, every row is shown.
                        Dim r As Integer = If(dtLedgeraccounts.Rows.Count > 10, 10, dtLedgeraccounts.Rows.Count - 1)
                        For i As Integer = 0 To r
                            ' Each line shows the quoted topic and a number padded to three
                            ' digits, for example 7 becomes "007".
                            LinkedNames &= "'" & dtLedgeraccounts.Rows(i)("Topic") & "',"
                            Dim IntX As Integer = dtLedgeraccounts.Rows(i)("LedgerAccountID")
                            LinkedNames &= " سرفصل شماره:" & IntX.ToString("000") & vbCrLf
                        Next
                        LinkedNames = "سرفصل های زیر از حساب سرفصل حذف خواهند شد." & vbCrLf & LinkedNames
                        MsgBox(LinkedNames, MsgBoxStyle.Critical + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")

                    End If

                    ' Looks for customer and company records whose CurrentAccountID is this
                    ' account. Any row found blocks the delete question below.
                    dtLedgeraccounts = SQLConnectCheck(CustomerAccount.sCUSTOMERSTr & " Where (CustomerTypeID=" & Customers & " Or CustomerTypeID=" & Companies & ") And CurrentAccountID=" & CurrentAccount(NodeIndex).DetailAccountID, True, True, True, 30, False, True)

                    If dtLedgeraccounts.Rows.Count > 0 Then
                        LinkedNames = ""
                        Dim r As Integer = If(dtLedgeraccounts.Rows.Count > 10, 10, dtLedgeraccounts.Rows.Count - 1)
                        For i As Integer = 0 To r
                            LinkedNames &= "'" & dtLedgeraccounts.Rows(i)("Fullname") & "',"
                            Dim IntX As Integer = dtLedgeraccounts.Rows(i)("CustomerID")
                            LinkedNames &= " سرفصل شماره:" & IntX.ToString("000") & vbCrLf
                        Next
                        MsgBox("مشتریان زیر از حساب سرفصل حذف خواهند شد." & vbCrLf & LinkedNames, MsgBoxStyle.Critical + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")

                    End If
                    ' Runs the same check for Staff-type records tied to this account.
                    dtLedgeraccounts = SQLConnectCheck(CustomerAccount.sCUSTOMERSTr & " Where CustomerTypeID=" & Staff & " And CurrentAccountID=" & CurrentAccount(NodeIndex).DetailAccountID, True, True, True, 30, False, True)
                    If dtLedgeraccounts.Rows.Count > 0 Then
                        LinkedNames = ""
                        Dim r As Integer = If(dtLedgeraccounts.Rows.Count > 10, 10, dtLedgeraccounts.Rows.Count - 1)
                        For i As Integer = 0 To r
                            LinkedNames &= "'" & dtLedgeraccounts.Rows(i)("Fullname") & "',"
                            Dim IntX As Integer = dtLedgeraccounts.Rows(i)("CustomerID")
                            LinkedNames &= " سرفصل شماره:" & IntX.ToString("000") & vbCrLf
                        Next
                        MsgBox("اشخاص زیر از حساب سرفصل حذف خواهند شد." & vbCrLf & LinkedNames, MsgBoxStyle.Critical + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")

                    End If

                    ' LinkedNames stays non-empty if any of the three checks found rows, so the delete
                    ' question is only asked when nothing is linked. The earlier boxes only warn
                    ' and offer no choice.
                    If LinkedNames = "" Then
                        Dim r1 = MsgBox("سرفصل زیر حذف خواهد شد." & vbCrLf & "آیا در حذف این سرفصل مطمئن هستید؟", MsgBoxStyle.YesNo + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")

                        If r1 = vbYes Then
                            ' Removes only the LedgerAccount row for this ID. The tree reloads
                            ' only if the command reports success.
                            ReloadTreeview = SQLConnectCheck("Delete FROM LedgerAccount Where DetailAccountID=" & CurrentAccount(NodeIndex).DetailAccountID, False, True, True, 30, False, True)

                            If CurrentAccount(NodeIndex).ParentID = BankAccounts Then
                                dtLedgeraccounts = SQLConnectCheck(sFBANKSTr & " Where DetailAccountID=" & CurrentAccount(NodeIndex).RelatedID, True, True, True, 30, False, True)
                            ElseIf CurrentAccount(NodeIndex).ParentID = Cashes Then
                                dtLedgeraccounts = SQLConnectCheck(sFBANKSTr & " Where DetailAccountID=" & CurrentAccount(NodeIndex).RelatedID, True, True, True, 30, False, True)

                            End If
                        End If
                    End If

                Case "Mnu3NewDetailAccount"
                    Dim DetailAccountID As Integer = 0
                    ' The picker is reset and limited to active accounts before it is shown.
                    ' Cancelling leaves the method at once, with no change and no reload.
                    fSelectLedger.Close()
                    fSelectLedger.OnlyActive = True
                    fSelectLedger.IDType = False
                    fSelectLedger.ParentID = False
                    If fSelectLedger.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        DetailAccountID = fSelectLedger.DetailAccountID
                    Else
                        Return
                    End If


                    Dim r = MsgBox("تفضیلی جدید برای این حساب ساخته خواهد شد. " & vbCrLf & "آیا ادامه می دهید؟",
                                   MsgBoxStyle.YesNo + _
                        vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                    Dim sSql As String
                    If r = vbYes Then
                        ' The batch takes the new ID as the table-wide maximum DetailAccountID
                        ' plus one, for example 5012 becomes 5013. It copies the clicked node's
                        ' Topic and sets ParentDetailAccountID to the account picked in the
                        ' dialog, at level 3 and active.
                        sSql = "DECLARE @DetailAccountID Integer=" & DetailAccountID & ";" &
                       " declare @NewSubDetailAccountID int=" &
                       "(select max(DetailAccountID)+1 FROM LedgerAccount) " &
                       "declare @ParentDetailAccountID int=" & CurrentAccount(NodeIndex).DetailAccountID & " " &
                    "INSERT INTO [dbo].[LedgerAccount]([DetailAccountID],[Topic],[ParentDetailAccountID],[LevelID],[Active],[ModifyDate]) " &
                    " VALUES(@NewSubDetailAccountID,(SELECT Topic FROM LedgerAccount WHERE DetailAccountID=@ParentDetailAccountID),@DetailAccountID,3,1,GETDATE())"
                        If SQLConnectCheck(sSql, False, True, True, 30, False, True) Then
                            ReloadTreeview = True
                            MsgBox("ورود اطلاعات با موفقیت به پایان رسید.", MsgBoxStyle.MsgBoxRtlReading, "اطلاع")
                        Else
                            MsgBox("خطایی در ثبت نهایی اطلاعات رخ داد.", MsgBoxStyle.Critical + vbQuestion + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        End If
                    End If

                Case "Mnu2Active"
                    ' The in-memory flag is flipped first, and its new value is written as 1 or 0.
                    ' The tree reloads only when the UPDATE succeeds.
                    CurrentAccount(NodeIndex).Active = Not CurrentAccount(NodeIndex).Active
                    ReloadTreeview = SQLConnectCheck("UPDATE LedgerAccount SET Active=" & If(CurrentAccount(NodeIndex).Active, "1", "0") & " Where DetailAccountID=" & CurrentAccount(NodeIndex).DetailAccountID, False, True, True, 30, False, True)

            End Select
            ' Every branch that changed data reaches this point. Account and detail lists are
            ' re-read before Treeview2Databinding, so the rebound tree shows the new rows.
            If ReloadTreeview Then
                datebase = True
                ReadAccount()
                ReadDetailAccount()
                Treeview2Databinding()
            End If

        Else
            ' Reached when the Tag matches no loaded account and is not 10. The message shows the
            ' Tag followed by the refusal text.
            MsgBox(sender.Tag & "در این گره نمیتوانید عملیات دهید.")
        End If
    End Sub


End Class

End Namespace
