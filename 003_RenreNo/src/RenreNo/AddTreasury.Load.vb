' Prepares the treasury-entry form when it loads. It fills the date boxes and binds the customer,
' account, status and staff lists fetched through CallAPI. It then reshapes the form for the
' current TreasuryType and Debit_Credit direction. The status list is a DataView over
' My.Settings.DT_TreasuryStatus whose row filter depends on type and direction, and an existing
' record can narrow it further. When TreasuryID is set, the record from the "Treasuries/{id}/"
' endpoint fills the controls, after every combo box is bound, because SelectedValue only matches
' items already in a data source. Any exception goes to HandleException.
Imports RenreNo.MenuAccounting

Namespace RenreNo
Partial Public Class AddTreasury
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads fields such as TreasuryType, Debit_Credit, TreasuryID, Defualt_Date and first_Time, so
    ''' they must be set before the form is shown.
    ''' </summary>
    Private Sub AddTreasury_Load() Handles Me.Load
        Try
            ' KeyPreview lets the form receive key events before the focused control does.
            Me.KeyPreview = True

            Txt_Description.Text = Defualt_Txt

            ' Defualt_Date and PersianToday are packed as yyyymmdd integers, and zero means no
            ' default date. Today's parts only fill a box that has no selected item, so an item
            ' already selected in a box is kept.
            If Defualt_Date = 0 Then
                If CB_Initial_Day.SelectedIndex = -1 Then
                    CB_Initial_Day.Text = (PersianToday Mod 100).ToString("00")
                End If
                If CB_Initial_Month.SelectedIndex = -1 Then
                    ' The / operator yields a Double, so Math.Floor is needed before Mod. For
                    ' example, 14030715 / 100 = 140307.15, floored to 140307, and Mod 100 gives 7,
                    ' shown as "07".
                    CB_Initial_Month.Text = (Math.Floor(PersianToday / 100) Mod 100).ToString("00")
                End If
                If CB_Initial_Year.SelectedIndex = -1 Then
                    CB_Initial_Year.Text = Math.Floor(PersianToday / 10000)
                End If
            Else
                ' Integer division \ drops the remainder. For 14030715, \ 10000 gives year 1403,
                ' (Mod 10000) \ 100 gives month 07, and Mod 100 gives day 15.
                CB_Initial_Year.Text = Defualt_Date \ 10000
                CB_Initial_Month.Text = ((Defualt_Date Mod 10000) \ 100).ToString("00")
                CB_Initial_Day.Text = (Defualt_Date Mod 100).ToString("00")
            End If

            Dim arr() = NominalAccountLeaves.ToList.FindAll(Function(x) x.Number.ToString.StartsWith("125")).ToArray

            Dim DT_Comboledger As New DataTable

            Bind_ASE_Leaves()

            ' One DataTable feeds both customer combo boxes.
            DT_Comboledger = CallAPI("Customers_For_CB", True, True, True, 30UI, False, True)
            CB_Ledger.DataSource = DT_Comboledger
            CB_Ledger.DisplayMember = "Name"
            CB_Ledger.ValueMember = "Cutomer_ID"
            ' A DBNull SelectedValue leaves no customer selected at first.
            CB_Ledger.SelectedValue = DBNull.Value

            ' A fresh BindingContext gives CB_Ledger_ its own currency manager. Without it, the
            ' two combos sharing DT_Comboledger would move together when either selection changed.
            ' The bank pickers below do the same for CBBankID_.
            CB_Ledger_.BindingContext = New System.Windows.Forms.BindingContext
            CB_Ledger_.DataSource = DT_Comboledger
            CB_Ledger_.DisplayMember = "Name"
            CB_Ledger_.ValueMember = "Cutomer_ID"
            CB_Ledger_.SelectedValue = DBNull.Value

            CBBankID.Visible = True
            LbBankID.Visible = True

            CB_Disciplinary.Visible = False

            Lb_Status.Visible = True
            CB_TreasuryStatus.Visible = True

            ' The IDs kept by the filter and the caption column shown both depend on direction and
            ' type, so the same status table serves all four cases.
            Dim DV As New DataView(My.Settings.DT_TreasuryStatus)

            CB_Applicant.Visible = Not Debit_Credit
            Label4.Visible = Not Debit_Credit

            If Debit_Credit = True Then

                If TreasuryType = MenuAccounting.TreasuryTpe.Cheque Then
                    ' The filter is an IN expression built by concatenating the numeric values of
                    ' the TreasuryStatus members.
                    DV.RowFilter = " ID in (" & MenuAccounting.TreasuryStatus.Returned & "," & MenuAccounting.TreasuryStatus.CollectedinBank & "," & MenuAccounting.TreasuryStatus.Pending & ")"
                    CB_TreasuryStatus.DisplayMember = "DebitChequeCaption"
                Else
                    DV.RowFilter = " ID in (" & MenuAccounting.TreasuryStatus.Returned & "," & MenuAccounting.TreasuryStatus.cashed & ")"
                    CB_TreasuryStatus.DisplayMember = "DebitOtherCaption"
                End If
            Else
                If TreasuryType = MenuAccounting.TreasuryTpe.Cheque Then
                    DV.RowFilter = " ID in (" & MenuAccounting.TreasuryStatus.Received & "," & MenuAccounting.TreasuryStatus.PresentedAtBank & "," & MenuAccounting.TreasuryStatus.Returned & "," & MenuAccounting.TreasuryStatus.Pending & ")"
                    CB_TreasuryStatus.DisplayMember = "CreditChequeCaption"
                Else
                    DV.RowFilter = " ID in (" & MenuAccounting.TreasuryStatus.cashed & "," & MenuAccounting.TreasuryStatus.Returned & "," & MenuAccounting.TreasuryStatus.Received & ")"
                    CB_TreasuryStatus.DisplayMember = "CreditOtherCaption"
                End If
            End If

            ' DV is bound after DisplayMember is chosen, and the status IDs come from its
            ' TreasuryStatusID column.
            CB_TreasuryStatus.DataSource = DV
            CB_TreasuryStatus.ValueMember = "TreasuryStatusID"

            ' Bank and Cash hide the status picker and force the status to cashed. A loaded record
            ' can still override that status further down.
            If TreasuryType = TreasuryTpe.Bank Then
                If Debit_Credit Then
                    Me.Text = "ثبت دریافت از بانک"
                Else
                    Me.Text = "ثبت پرداخت از بانک"
                End If
                Lb_Status.Visible = False
                CB_TreasuryStatus.Visible = False
                LbBankID.Text = "بانک :"
                Lb_SN.Text = "کد پیگیری "
                Lb_SN.Visible = False
                Txt_SN.Visible = False

                ' The setting holds the endpoint name given to CallAPI, called with the same
                ' arguments as every other fetch here.
                Dim DT As DataTable = CallAPI("" & My.Settings.BankAccounts & "", True, True, True, 30UI, False, True)

                CBBankID.DataSource = DT
                CBBankID.DisplayMember = "Name"
                CBBankID.ValueMember = "BankAccountID"

                CBBankID_.BindingContext = New System.Windows.Forms.BindingContext
                CBBankID_.DataSource = DT
                CBBankID_.DisplayMember = "Name"
                CBBankID_.ValueMember = "BankAccountID"
                CBBankID_.SelectedValue = DBNull.Value

                ' The withdrawal checkbox is shown only on the Debit_Credit False side.
                If Debit_Credit = False Then
                    CB_Withdrawal.Visible = True
                End If
                CB_TreasuryStatus.SelectedValue = TreasuryStatus.cashed
            ElseIf TreasuryType = MenuAccounting.TreasuryTpe.Cash Then
                Lb_Status.Visible = False
                CB_TreasuryStatus.Visible = False
                If Debit_Credit Then
                    Me.Text = "ثبت دریافت در صندوق"
                Else
                    Me.Text = "ثبت پرداخت از صندوق"
                End If
                LbBankID.Text = "صندوق :"
                Lb_SN.Visible = False
                Txt_SN.Visible = False

                Dim DT As DataTable = CallAPI("" & My.Settings.Cashes & "", True, True, True, 30UI, False, True)

                CBBankID.DataSource = DT
                CBBankID.DisplayMember = "Name"
                CBBankID.ValueMember = "BankAccountID"
                CB_TreasuryStatus.SelectedValue = TreasuryStatus.cashed
            ElseIf TreasuryType = TreasuryTpe.Cheque Then
                If Debit_Credit = True Then
                    Me.Text = "ثبت دریافت چک"
                Else
                    Me.Text = "ثبت پرداخت چک"
                End If
                CB_Disciplinary.Visible = True
                CB_TreasuryStatus.DataSource = DV
                If Debit_Credit Then
                    LbBankID.Text = "بانک :"
                    LbBankID.Text = "گیرنده :"
                    CBBankID.DataSource = CustomersOrganizers
                    CBBankID.DisplayMember = "Name"
                    CBBankID.ValueMember = "Code"
                    CBBankID.SelectedValue = DBNull.Value
                Else
                    If Debit_Credit = False Then
                        CB_Withdrawal.Visible = True
                    End If
                    CB_Withdrawal.Text = "نقد شده"

                    Dim DT As DataTable = CallAPI("" & My.Settings.BankAccounts & "", True, True, True, 30UI, False, True)

                    CBBankID.DataSource = DT
                    CBBankID.DisplayMember = "Name"
                    CBBankID.ValueMember = "BankAccountID"
                    CBBankID.SelectedValue = DBNull.Value

                    CBBankID_.BindingContext = New System.Windows.Forms.BindingContext
                    CBBankID_.DataSource = DT
                    CBBankID_.DisplayMember = "Name"
                    CBBankID_.ValueMember = "BankAccountID"
                    CBBankID_.SelectedValue = DBNull.Value

                End If
            ElseIf TreasuryType = MenuAccounting.TreasuryTpe.Credit Then
                ' For credit, the bank and serial controls are hidden, and only the debit side
                ' shows the fund and prereceived checkboxes.
                If Debit_Credit Then
                    Me.Text = "ثبت دریافت قبل توافق"
                Else
                    Me.Text = "ثبت پرداخت پس از توافق"
                End If
                CBBankID.Visible = False
                LbBankID.Visible = False
                Txt_SN.Visible = False
                Lb_SN.Visible = False
                CB_TreasuryStatus.DataSource = DV
                If Debit_Credit Then
                    CB_Fund.Visible = True
                    CB_Prereceived.Visible = True
                End If
            End If


            'CB_DetalAccount 

            Dim arr2() = NominalAccountLeaves.ToList.FindAll(Function(x) x.Number.ToString.StartsWith("13")).ToArray

            ' The detail-account list is built by hand from the NominalAccountLeaves whose Number
            ' starts with "13", one row per leaf, holding its Name and its Number as an Int32 ID.
            Dim DT_DetalAccount As New DataTable

            Dim DR_CbDetalAccount_Null As DataColumn = DT_DetalAccount.Columns.Add("Name")
            Dim DR_CbDetalAccount_Null2 As DataColumn = DT_DetalAccount.Columns.Add("ID", GetType(System.Int32))


            For i As Integer = 0 To arr2.Length - 1
                Dim newRowd As DataRow = DT_DetalAccount.NewRow

                newRowd("Name") = arr2(i).Name
                newRowd("ID") = arr2(i).Number
                DT_DetalAccount.Rows.Add(newRowd)
            Next
            ' The sort is set on DefaultView, which the bound combo displays, so names appear in
            ' alphabetical order.
            DT_DetalAccount.DefaultView.Sort = "Name"

            CB_DetalAccount.DisplayMember = "Name"
            CB_DetalAccount.ValueMember = "ID"
            CB_DetalAccount.DataSource = DT_DetalAccount
            CB_DetalAccount.SelectedValue = DBNull.Value

            ' DV is rebound after all the per-type branches have run.
            CB_TreasuryStatus.DataSource = DV

            If TreasuryID <> Nothing Then

                ' Edit mode fetches the single record and reads every field from its first row.
                Dim DT_Treasury As DataTable = CallAPI("Treasuries" & "/" & TreasuryID.ToString & "/", True, True, True, 30UI, False, True)
                ' A non-null PayBillUserID ties the record to a pay bill. The branch further down
                ' then locks the amount and the detail account.
                If DT_Treasury.Rows(0)("PayBillUserID") IsNot DBNull.Value Then
                    PayBillID = CType(DT_Treasury.Rows(0)("PayBillUserID"), Guid)
                End If

                ' The "n0" format shows the amount with group separators and no decimals, for
                ' example 1500000 becomes "1,500,000" in an English culture.
                Txt_Amount.Text = Convert.ToInt64(DT_Treasury.Rows(0)("Amount")).ToString("n0")


                If DT_Treasury.Rows(0)("Description") IsNot DBNull.Value Then
                    Txt_Description.Text = CType(DT_Treasury.Rows(0)("Description"), String)
                End If

                If DT_Treasury.Rows(0)("PayBillUserID") IsNot DBNull.Value Then

                    CBDetailAccountFacture.Enabled = False
                    Txt_Amount.ReadOnly = True
                    CB_Disciplinary.Visible = False
                    ' The filter is replaced by ID=Completed, so only Completed is listed,
                    ' whatever the type's IN list held.
                    DV.RowFilter = " ID=" & MenuAccounting.TreasuryStatus.Completed
                    CB_TreasuryStatus.DataSource = DV
                End If

                CB_Ledger.SelectedValue = DT_Treasury.Rows(0)("Cutomer_ID")
                CB_Ledger_.SelectedValue = DT_Treasury.Rows(0)("Customer_ID2")
                CB_TreasuryStatus.SelectedValue = DT_Treasury.Rows(0)("TreasuryStatusID")
                TreasuryStatusID = CShort(DT_Treasury.Rows(0)("TreasuryStatusID"))
                Facture_ID = DT_Treasury.Rows(0)("BillID")
                ' A null DetailAccountType becomes 0, which later means no applicant is
                ' preselected.
                Sharhsazi_ID = If(DT_Treasury.Rows(0)("DetailAccountType") Is DBNull.Value, 0, DT_Treasury.Rows(0)("DetailAccountType"))
                CB_Fund.Checked = If(DT_Treasury.Rows(0)("Fund") Is DBNull.Value, False, DT_Treasury.Rows(0)("Fund"))
                CB_Withdrawal.Checked = If(DT_Treasury.Rows(0)("Withdrawal") Is DBNull.Value, False, DT_Treasury.Rows(0)("Withdrawal"))
                CB_Prereceived.Checked = If(DT_Treasury.Rows(0)("Prereceived") Is DBNull.Value, False, DT_Treasury.Rows(0)("Prereceived"))
                CB_DetalAccount.SelectedValue = DT_Treasury.Rows(0)("DetailAccountID")
                If DT_Treasury.Rows(0)("BankAccountID") IsNot DBNull.Value Then
                    CBBankId_Facture = DT_Treasury.Rows(0)("BankAccountID")
                End If

                ' CashFund holds a packed yyyymmdd date, split like Defualt_Date, and it replaces
                ' the date set earlier.
                If DT_Treasury.Rows(0)("CashFund") IsNot DBNull.Value Then
                    Me.CB_Initial_Year.Text = DT_Treasury.Rows(0)("CashFund") \ 10000
                    Me.CB_Initial_Month.Text = CInt((DT_Treasury.Rows(0)("CashFund") Mod 10000) \ 100).ToString("00")
                    Me.CB_Initial_Day.Text = CInt(DT_Treasury.Rows(0)("CashFund") Mod 100).ToString("00")
                End If

                CBDetailAccountFacture.SelectedValue = Facture_ID
                ' DoEvents lets pending window messages, including binding updates, run before the
                ' type-specific selections below.
                Application.DoEvents()
                ' Cheque debit selects by the record's Code, because CBBankID is bound to
                ' CustomersOrganizers in that case. The other types select by BankAccountID.
                If TreasuryType = TreasuryTpe.Cheque Then
                    If Debit_Credit Then
                        CBBankID.SelectedValue = DT_Treasury.Rows(0)("Code")

                    Else
                        CBBankID.SelectedValue = DT_Treasury.Rows(0)("BankAccountID")
                        CBBankID_.SelectedValue = DT_Treasury.Rows(0)("BankAccountID2")
                        If DT_Treasury.Rows(0)("Treasuries.ParentTreasuryID") IsNot DBNull.Value Then
                            ParentTreasuryID = DT_Treasury.Rows(0)("Treasuries.ParentTreasuryID")
                        End If
                    End If
                    Txt_SN.Text = DT_Treasury.Rows(0)("SerialNumber")
                ElseIf TreasuryType = TreasuryTpe.Cash Then
                    CBBankID.SelectedValue = DT_Treasury.Rows(0)("BankAccountID")
                    CBBankID_.SelectedValue = DT_Treasury.Rows(0)("BankAccountID2")
                ElseIf TreasuryType = TreasuryTpe.Bank Then
                    CBBankID.SelectedValue = DT_Treasury.Rows(0)("BankAccountID")
                    CBBankID_.SelectedValue = DT_Treasury.Rows(0)("BankAccountID2")
                    If DT_Treasury.Rows(0)("Treasuries.ParentTreasuryID") IsNot DBNull.Value Then
                        ParentTreasuryID = DT_Treasury.Rows(0)("Treasuries.ParentTreasuryID")
                    End If
                    Txt_SN.Text = If(DT_Treasury.Rows(0)("SerialNumber") Is DBNull.Value, Nothing, DT_Treasury.Rows(0)("SerialNumber"))

                End If

                ' CBBankId_Facture is looked up by Number in DT_Accounts. The account label
                ' appears only when the status picker is visible, which holds for cheque and
                ' credit.
                Dim drSh() = My.Settings.DT_Accounts.Select("Number=" & CBBankId_Facture.ToString)
                If drSh.Length > 0 Then
                    If drSh(0)("Name") IsNot DBNull.Value Then
                        Lb_Account.Text = drSh(0)("Name")
                        Lb_Account.Visible = CB_TreasuryStatus.Visible
                    End If
                End If


            Else
                ' A new cheque preselects the customer whose Code is 100000, but only when the
                ' code found is positive.
                If TreasuryType = MenuAccounting.TreasuryTpe.Cheque Then
                    If Debit_Credit Then
                        CodeCRM = CustomersOrganizers.ToList.Find(Function(x) x.Code = 100000).Code
                    Else
                        CodeCRM = CustomersOrganizers.ToList.Find(Function(x) x.Code = 100000).Code
                    End If

                    If CodeCRM > 0 Then
                        CB_Ledger.SelectedValue = CodeCRM
                    End If

                End If
            End If

            ' The staff list is sorted by ID for the applicant combo, which is visible only when
            ' Debit_Credit is False.
            Dim DT_Applicant As DataTable = CallAPI("" & My.Settings.Staff, True, True, True, 30UI, False, True)
            CB_Applicant.DisplayMember = "Name"
            CB_Applicant.ValueMember = "ID"
            DT_Applicant.DefaultView.Sort = "ID"
            CB_Applicant.DataSource = DT_Applicant


            ' The applicant is preselected only while first_Time is False on entry. The method
            ' sets first_Time to True before it returns.
            If Not first_Time AndAlso Sharhsazi_ID > 0 Then
                CB_Applicant.SelectedValue = Sharhsazi_ID
            Else
                CB_Applicant.SelectedValue = DBNull.Value
            End If

            first_Time = True

        Catch ex As Exception
            ' Any failure in the steps above leaves the form partly filled and reports the
            ' exception through HandleException.
            HandleException(ex, True)
        End Try
    End Sub
End Class
End Namespace
