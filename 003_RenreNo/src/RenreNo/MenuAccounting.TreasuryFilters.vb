' Reconfigures the treasury tab of the accounting form whenever one of its mode radio buttons or
' grouping check boxes changes. One handler reads the direction (receivable or payable), the
' treasury type (credit, cheque, bank, cash or all) and the aggregate, official-number and
' bank-account boxes. From that combination it sets which grid columns and filter controls are
' shown, which lists the account and status combo boxes offer, and the captions of the direction
' buttons. It then stores the type in My.Settings, marks hidden column headers, resets the filters
' while keeping the detail-account choice, and reloads the grid through RefreshDGV_Treasury.
Imports System.Data.SqlClient
Imports SergeUtils
Imports CalraRel.Catalog
Imports System.ServiceModel
Imports CalraRel.Treasury
Imports LanviRa
Imports CalraRel
Imports System.Data.Common
Imports Lines = LanviRa.Lines
Imports TaxCollectData.Library
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler is shared by every control in the Handles list, and sender is used late-bound,
    ''' so each of them must expose Checked, Name and Tag. Setting Checked on one of these controls
    ''' from inside the body raises this handler again for that control, but only if the value
    ''' actually changes. The nested run completes its own reset and refresh before the outer run
    ''' continues.
    ''' </summary>
    Private Sub CB_BankAccount_CheckedChanged(sender As Object, e As EventArgs) Handles RBRecievable.CheckedChanged, RBPayable.CheckedChanged, RB_Credit.CheckedChanged, RB_Cheque.CheckedChanged, RB_Bank.CheckedChanged, RB_Cash.CheckedChanged, RB_ALL.CheckedChanged, CB_Aggregate_Treasury.CheckedChanged, CB_OfficialNumber_Treasury.CheckedChanged, CB_BankAccount.CheckedChanged
        ' Designer setup toggles these controls while the form loads, so every pass is skipped
        ' until initialization has finished.
        If IsInitializing Then Exit Sub
        ' A radio switch raises CheckedChanged twice, once for the button losing the check and
        ' once for the one gaining it. Testing Checked lets only the second event through. The
        ' three grouping check boxes are let through in both directions, because unchecking them
        ' changes the layout as well.
        If (CBool(sender.Checked) OrElse sender.Name = CB_Aggregate_Treasury.Name OrElse sender.Name = CB_OfficialNumber_Treasury.Name OrElse sender.Name = CB_BankAccount.Name) Then
            ' Whenever the aggregate box or the official-number box is checked, this column and
            ' the next five are hidden. The type branches further down may hide some of them
            ' again, but none of them shows these six.
            DGV_Treasury.Columns(AccountIDCol.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(AccountIDCol_.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(BankIDColTraesury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(TrackingCodeCol.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(DueDateCol.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            ' The transform column starts hidden on every pass. Only the credit branch shows it
            ' again.
            DGV_Treasury.Columns(Col_Transform.Name).Visible = False
            DGV_Treasury.Columns(Col_Received_Treasury.Name).Visible = RB_Credit.Checked And RBRecievable.Checked And Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            ' Unlike its neighbours, the receipt column ignores the grouping boxes. In aggregate
            ' or official-number mode it stays visible and is restyled as a currency column
            ' further down.
            DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).Visible = RB_Credit.Checked And RBRecievable.Checked
            DGV_Treasury.Columns(Col_ReceivedDate_Treasury.Name).Visible = (RB_Cheque.Checked Or RB_Credit.Checked) And Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(Col_MarketerCode_Threasury.Name).Visible = RB_Credit.Checked And RBRecievable.Checked And Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            ' Only the official-number box hides the deposited amount. For example, with credit,
            ' receivable and aggregate all checked, the column stays visible and its header
            ' becomes "Montant".
            DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).Visible = RB_Credit.Checked And RBRecievable.Checked And Not CB_OfficialNumber_Treasury.Checked
            ' The contradiction, insurance-deposit and pre-received sub-filters apply only in
            ' aggregate mode on the receivable side. The bank-account box appears only in
            ' aggregate mode.
            CB_Contradiction.Visible = CB_Aggregate_Treasury.Checked And RBRecievable.Checked
            CB_BankAccount.Visible = CB_Aggregate_Treasury.Checked
            CB_InsuranceDeposite.Visible = CB_Aggregate_Treasury.Checked And RBRecievable.Checked
            CB_Prereceived.Visible = CB_Aggregate_Treasury.Checked And RBRecievable.Checked
            ' This is a provisional value. The assignment further down, after the column block,
            ' gives the box its final visibility on every pass.
            CB_OfficialNumber_Treasury.Visible = True
            ' Once aggregate mode is off, its sub-filters are unchecked as well, so a hidden box
            ' never stays checked.
            If Not CB_Aggregate_Treasury.Checked Then CB_Contradiction.Checked = False
            If Not CB_Aggregate_Treasury.Checked Then CB_Prereceived.Checked = False
            If Not CB_Aggregate_Treasury.Checked Then CB_InsuranceDeposite.Checked = False
            ' This box is hidden by the next line's rule instead, so the same rule unchecks it.
            If Not (RBRecievable.Checked And Not CB_BankAccount.Checked) Then CB_NoOfficialFacture.Checked = False
            CB_NoOfficialFacture.Visible = RBRecievable.Checked And Not CB_BankAccount.Checked
            ' The invoice-date radio button is meaningful only for receivables.
            RB_InvoiceDate.Visible = RBRecievable.Checked

            CB_Staff.Visible = Not RBRecievable.Checked
            ' The group box is hidden while the bank-account box is both shown and checked. It is
            ' also hidden whenever the staff box is disabled.
            GroupBox1.Visible = Not (CB_BankAccount.Visible And CB_BankAccount.Checked) And CB_Staff.Enabled

            ' The extra rules run only for controls whose Tag converts to True, and CBool of
            ' Nothing gives False. Aggregate and official number exclude each other: checking one
            ' unchecks the other, which starts a nested run of this handler for the box being
            ' cleared.
            If CBool(sender.Tag) Then
                If sender.Name = CB_OfficialNumber_Treasury.Name Then CB_Aggregate_Treasury.Checked = False
                If sender.Name = CB_Aggregate_Treasury.Name Then CB_OfficialNumber_Treasury.Checked = False
                ' A change to the bank-account box unchecks and hides the official-number box and
                ' every aggregate sub-filter, whether the box was checked or unchecked. The
                ' official-number box's visibility is set again further down, so the hide here is
                ' not final for it.
                If sender.Name = CB_BankAccount.Name Then
                    CB_OfficialNumber_Treasury.Checked = False
                    CB_OfficialNumber_Treasury.Visible = False
                    CB_Contradiction.Checked = False
                    CB_Contradiction.Visible = False
                    CB_Prereceived.Checked = False
                    CB_Prereceived.Visible = False
                    CB_InsuranceDeposite.Checked = False
                    CB_InsuranceDeposite.Visible = False
                    CB_NoOfficialFacture.Checked = False
                    CB_NoOfficialFacture.Visible = False
                    RB_InvoiceDate.Visible = False
                End If
            End If
            ' In either grouping mode the receipt column holds an amount, so it takes a
            ' whole-currency format and sizes to its cells. Otherwise it goes back to an
            ' unformatted link column with default sizing.
            If CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked Then
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).DefaultCellStyle.Format = "c0"
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).HeaderText = "Reçu"
                DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).HeaderText = "Montant"
            Else
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).DefaultCellStyle.Format = Nothing
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).HeaderText = "Lien de reçu"
                DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).HeaderText = "MONTANT DEPOSEE"
            End If

            DGV_Treasury.Columns(Col_DepositWithdrawal.Name).Visible = False
            DGV_Treasury.Columns(Col_TreasuryTypeID.Name).Visible = False
            ' The official invoice number columns depend on a separate receivable check box that
            ' is not in this handler's list. Changing only that box leaves these columns as they
            ' were until the next pass here.
            DGV_Treasury.Columns(Col_OfficialInvoiceNumber.Name).Visible = RBRecievable.Checked And CB_OfficialFactureNumber_Recievable.Checked And Not CB_Aggregate_Treasury.Checked
            DGV_Treasury.Columns(Col_OfficialInvoiceNumberPrim.Name).Visible = RBRecievable.Checked And CB_OfficialFactureNumber_Recievable.Checked And Not CB_Aggregate_Treasury.Checked
            ' This ledger column is shown only for receivable cheques or credits outside the
            ' grouping modes. The other ledger column, a few lines down, depends on the grouping
            ' boxes alone.
            DGV_Treasury.Columns(LedgerID_ColTreasury.Name).Visible = RBRecievable.Checked And (RB_Cheque.Checked Or RB_Credit.Checked) And Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(DocRegColTreasurySecond.Name).Visible = False
            DGV_Treasury.Columns(DocColTreasurySecond.Name).Visible = False
            ' The action, selection and detail columns are all hidden when either grouping box is
            ' checked. The second document columns were hidden a few lines up and are shown again
            ' only by the payable-cheque branch.
            DGV_Treasury.Columns(EditColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(DocColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(DelColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(PrintColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(DocRegColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(Col_Sel.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(LedgerIDColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(DescriptionColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(Col_ApplicantID.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(RegDateColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(DocFactureColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(Col_DetailAccountID_Treasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(FactureNumberColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(RecorderIDColTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
            DGV_Treasury.Columns(Col_FactureDate_Treasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)

            ' The invoice number and date columns follow a different rule from their neighbours.
            ' They are hidden by aggregate mode or by the payable side, but the official-number
            ' box does not hide them.
            DGV_Treasury.Columns(Col_InvoiceNumberTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or RBPayable.Checked)
            DGV_Treasury.Columns(Col_InvoiceDateTreasury.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or RBPayable.Checked)


            CB_PSP.Visible = RBRecievable.Checked
            CB_NotPSP.Visible = RBRecievable.Checked

            CB_Pay.Visible = RBRecievable.Checked
            CB_NotPay.Visible = RBRecievable.Checked
            CB_Marketer.Visible = RBRecievable.Checked
            ' This is the final visibility of the official-number box. It shows on the receivable
            ' side unless aggregate and bank account are both checked, and it overrides the
            ' earlier assignments in this pass.
            CB_OfficialNumber_Treasury.Visible = RBRecievable.Checked And Not (CB_Aggregate_Treasury.Checked And CB_BankAccount.Checked)
            Lb_Marketer.Visible = RBRecievable.Checked
            ' Aggregate mode clears the detail-account filter. This also means the
            ' capture-and-restore at the end of the method finds no Guid to put back.
            If CB_Aggregate_Treasury.Checked Then
                CBDetailAccountFacture_Treasury.SelectedValue = DBNull.Value
            End If


            ' Each type branch does four things. It filters the account list, sets the account
            ' label, stores the type in My.Settings.TreasuryTypeID and relabels the two direction
            ' buttons. The credit branch is the one exception: it leaves the account list and the
            ' account label as the previous type set them.
            If RB_Credit.Checked Then
                Lb_Account.Visible = True
                CB_Account.Visible = True

                Lb_TreasuryStatus.Visible = True
                CB_TreasuryStatus.Visible = True

                DGV_Treasury.Columns(BankIDColTraesury.Name).Visible = False
                DGV_Treasury.Columns(TrackingCodeCol.Name).Visible = False
                DGV_Treasury.Columns(Col_Transform.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)

                ' The status combo and the grid's status combo column share the status table. The
                ' direction chooses which label column is displayed. Receivable credits display
                ' the settlement label.
                Dim dv As New DataView(DT_TreasuryStatus)
                If RBRecievable.Checked Then
                    dv.RowFilter = "TreasuryStatusType in (1)"
                    CB_TreasuryStatus.DisplayMember = "SettlementStatusLabel"
                    If Not CB_Aggregate_Treasury.Checked Then
                        ' In aggregate mode the grid's status column is hidden, so its display
                        ' member is left as it was.
                        CType(DGV_Treasury.Columns(DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Index), DataGridViewComboBoxColumn).DisplayMember = "SettlementStatusLabel"
                    End If

                    ' The value returned for "Save" controls two things together: whether the save
                    ' button shows, and whether the four collection columns can be edited.
                    Dim CanSave As Boolean = GetTreasryButtons("Save")
                    SaveChequeButt.Visible = CanSave
                    DGV_Treasury.Columns(Col_Received_Treasury.Name).ReadOnly = Not CanSave
                    DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).ReadOnly = Not CanSave
                    DGV_Treasury.Columns(Col_ReceivedDate_Treasury.Name).ReadOnly = Not CanSave
                    DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).ReadOnly = Not CanSave
                ElseIf RBPayable.Checked Then
                    dv.RowFilter = "TreasuryStatusType in (1)"
                    CB_TreasuryStatus.DisplayMember = "SettlementPayStatusLabel"
                    CType(DGV_Treasury.Columns(DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Index), DataGridViewComboBoxColumn).DisplayMember = "SettlementPayStatusLabel"
                End If
                CB_TreasuryStatus.DataSource = dv
                My.Settings.TreasuryTypeID = TreasuryTpe.Credit
                RBPayable.Text = "Paiement"
                RBRecievable.Text = "Collecte"
            ElseIf RB_Cheque.Checked Then
                Lb_Account.Visible = True
                CB_Account.Visible = True

                Lb_TreasuryStatus.Visible = True
                CB_TreasuryStatus.Visible = True

                ' Cheques and bank transfers offer only accounts whose BankID is set. Cash offers
                ' only accounts flagged with DisplayPosCash=1. The all branch offers accounts that
                ' match either test.
                Dim dv As New DataView(DT_Accounts)
                dv.RowFilter = "BankID is not null"
                CB_Account.DataSource = dv
                Lb_Account.Text = "Banque"
                My.Settings.TreasuryTypeID = TreasuryTpe.Cheque
                DGV_Treasury.Columns(TrackingCodeCol.Name).HeaderText = "NUMERO DE CHEQUE"
                RBPayable.Text = "Cheque émis"
                RBRecievable.Text = "Cheque Recu"

                ' The same DataView variable is reused for the status list. Received cheques offer
                ' status types 3 and 4, and issued cheques offer type 5. The cheque label column
                ' is displayed in each case.
                dv = New DataView(DT_TreasuryStatus)
                If RBRecievable.Checked Then
                    SaveChequeButt.Visible = GetTreasryButtons("Save")
                    dv.RowFilter = "TreasuryStatusType in (3, 4)"
                    CB_TreasuryStatus.DisplayMember = "SettlementChequesLabel"
                    CType(DGV_Treasury.Columns(DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Index), DataGridViewComboBoxColumn).DisplayMember = "SettlementChequesLabel"
                ElseIf RBPayable.Checked Then
                    ' This depends on the column-setting order above. It reads the visibility that
                    ' the earlier block gave the first document-registration column, so that block
                    ' must run first.
                    DGV_Treasury.Columns(DocRegColTreasurySecond.Name).Visible = DGV_Treasury.Columns(DocRegColTreasury.Name).Visible And Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
                    DGV_Treasury.Columns(DocColTreasurySecond.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
                    DGV_Treasury.Columns(Col_DepositWithdrawal.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
                    DGV_Treasury.Columns(BankIDColTraesury.Name).Visible = False
                    dv.RowFilter = "TreasuryStatusType in (5)"
                    CB_TreasuryStatus.DisplayMember = "SettlementChequesPayLabel"
                    CType(DGV_Treasury.Columns(DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Index), DataGridViewComboBoxColumn).DisplayMember = "SettlementChequesPayLabel"
                End If
                CB_TreasuryStatus.DataSource = dv

            ElseIf RB_Bank.Checked Then

                Lb_Account.Visible = True
                CB_Account.Visible = True

                ' Bank transfers and cash have no settlement status, so the status filter and its
                ' grid column are hidden.
                Lb_TreasuryStatus.Visible = False
                CB_TreasuryStatus.Visible = False
                DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Visible = False
                DGV_Treasury.Columns(TrackingCodeCol.Name).Visible = False
                DGV_Treasury.Columns(BankIDColTraesury.Name).Visible = False
                DGV_Treasury.Columns(Col_DepositWithdrawal.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)

                Dim dv As New DataView(DT_Accounts)
                dv.RowFilter = "BankID is not null"
                CB_Account.DataSource = dv
                Lb_Account.Text = "Banque"
                My.Settings.TreasuryTypeID = TreasuryTpe.Bank
                DGV_Treasury.Columns(TrackingCodeCol.Name).HeaderText = "NUMERO DE TRANSACTION"
                RBPayable.Text = "Virement émis"
                RBRecievable.Text = "Virement Recu"
            ElseIf RB_Cash.Checked Then
                Lb_Account.Visible = True
                CB_Account.Visible = True

                Lb_TreasuryStatus.Visible = False
                CB_TreasuryStatus.Visible = False

                Dim dv As New DataView(DT_Accounts)
                dv.RowFilter = "DisplayPosCash=1"
                CB_Account.DataSource = dv
                Lb_Account.Text = "Caisse"
                My.Settings.TreasuryTypeID = TreasuryTpe.Cash
                DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Visible = False
                DGV_Treasury.Columns(BankIDColTraesury.Name).Visible = False
                DGV_Treasury.Columns(TrackingCodeCol.Name).Visible = False

                RBPayable.Text = "Dépense"
                RBRecievable.Text = "Recette"
            ElseIf RB_ALL.Checked Then
                ' Only the all branch shows the treasury type column. There, rows of different
                ' types are listed together.
                DGV_Treasury.Columns(Col_TreasuryTypeID.Name).Visible = Not (CB_Aggregate_Treasury.Checked Or CB_OfficialNumber_Treasury.Checked)
                Lb_Account.Visible = True
                CB_Account.Visible = True
                Lb_TreasuryStatus.Visible = True
                CB_TreasuryStatus.Visible = True
                Dim dv As New DataView(DT_Accounts)
                dv.RowFilter = "BankID is not null or DisplayPosCash=1"
                CB_Account.DataSource = dv
                Lb_Account.Text = "Banque/Caisse"
                My.Settings.TreasuryTypeID = TreasuryTpe.All
                RBPayable.Text = "Dépense"
                RBRecievable.Text = "Encaissement"
            End If
            ' Every column that may be hidden gets " (*)" appended to its header while hidden, and
            ' every occurrence is stripped again once it is shown. For example, a header "DATE"
            ' that is hidden becomes "DATE (*)", and showing the column again restores "DATE".
            If DGV_Treasury.Columns(Col_TreasuryTypeID.Name).Visible Then
                DGV_Treasury.Columns(Col_TreasuryTypeID.Name).HeaderText = DGV_Treasury.Columns(Col_TreasuryTypeID.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_TreasuryTypeID.Name).HeaderText += " (*)"
            End If

            If DGV_Treasury.Columns(Col_Received_Treasury.Name).Visible Then
                DGV_Treasury.Columns(Col_Received_Treasury.Name).HeaderText = DGV_Treasury.Columns(Col_Received_Treasury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_Received_Treasury.Name).HeaderText += " (*)"
            End If

            If DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).Visible Then
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).HeaderText = DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_ReceiptURL_Treasury.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(Col_ReceivedDate_Treasury.Name).Visible Then
                DGV_Treasury.Columns(Col_ReceivedDate_Treasury.Name).HeaderText = DGV_Treasury.Columns(Col_ReceivedDate_Treasury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_ReceivedDate_Treasury.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(Col_MarketerCode_Threasury.Name).Visible Then
                DGV_Treasury.Columns(Col_MarketerCode_Threasury.Name).HeaderText = DGV_Treasury.Columns(Col_MarketerCode_Threasury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_MarketerCode_Threasury.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).Visible Then
                DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).HeaderText = DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_DepositedAmount_Treasury.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(Col_InvoiceNumberTreasury.Name).Visible Then
                DGV_Treasury.Columns(Col_InvoiceNumberTreasury.Name).HeaderText = DGV_Treasury.Columns(Col_InvoiceNumberTreasury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_InvoiceNumberTreasury.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(Col_InvoiceDateTreasury.Name).Visible Then
                DGV_Treasury.Columns(Col_InvoiceDateTreasury.Name).HeaderText = DGV_Treasury.Columns(Col_InvoiceDateTreasury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_InvoiceDateTreasury.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(DocRegColTreasurySecond.Name).Visible Then
                DGV_Treasury.Columns(DocRegColTreasurySecond.Name).HeaderText = DGV_Treasury.Columns(DocRegColTreasurySecond.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(DocRegColTreasurySecond.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(DocColTreasurySecond.Name).Visible Then
                DGV_Treasury.Columns(DocColTreasurySecond.Name).HeaderText = DGV_Treasury.Columns(DocColTreasurySecond.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(DocColTreasurySecond.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(Col_DepositWithdrawal.Name).Visible Then
                DGV_Treasury.Columns(Col_DepositWithdrawal.Name).HeaderText = DGV_Treasury.Columns(Col_DepositWithdrawal.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(Col_DepositWithdrawal.Name).HeaderText += " (*)"
            End If
            If DGV_Treasury.Columns(BankIDColTraesury.Name).Visible Then
                DGV_Treasury.Columns(BankIDColTraesury.Name).HeaderText = DGV_Treasury.Columns(BankIDColTraesury.Name).HeaderText.Replace(" (*)", "")
            Else
                DGV_Treasury.Columns(BankIDColTraesury.Name).HeaderText += " (*)"
            End If

            ' The detail-account selection is saved before Reset_Click and put back after it,
            ' because the reset would otherwise lose it. Guid.Empty, the value of New Guid, means
            ' there is nothing to restore.
            If Not IsInitializing Then
                Dim FactureDetailID_Treasury As New Guid
                If CBDetailAccountFacture_Treasury.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture_Treasury.SelectedValue IsNot DBNull.Value Then FactureDetailID_Treasury = CType(CBDetailAccountFacture_Treasury.SelectedValue, Guid)
                ' Only a type or direction change clears the status filter, because those switch
                ' the status list and its label column. The three grouping boxes keep the selected
                ' status.
                If sender.Name <> CB_OfficialNumber_Treasury.Name And sender.Name <> CB_Aggregate_Treasury.Name And sender.Name <> CB_BankAccount.Name Then CB_TreasuryStatus.SelectedValue = DBNull.Value
                Reset_Click(But_Reset, Nothing)
                If FactureDetailID_Treasury <> Guid.Empty Then CBDetailAccountFacture_Treasury.SelectedValue = FactureDetailID_Treasury
                ' The grid is reloaded last, after all the filter controls have settled.
                RefreshDGV_Treasury(Nothing, Nothing)
            End If
        End If
    End Sub


End Class
End Namespace
