Namespace RenreNo
''' <summary>
''' Dialog that creates or edits one detail account. The parent chosen in CBParent decides which
''' specification checkboxes are shown, which related record (customer, stuff, bank account or cash)
''' must be linked, and which stored procedures SaveButt runs.
''' </summary>
Public Class AddDetailAccount
    ''' <summary>
    ''' Zero means a new account: Load leaves the ID box editable and SaveButt takes the insert
    ''' path. Any other value selects edit mode, and the account is looked up in
    ''' ClassBasicOperation.DetailAccounts.
    ''' </summary>
    Public DetailAccountID As Integer
    ''' <summary>
    ''' Sent to the save procedures as the account level. SelectButt and AddEditButt only act when
    ''' it is 2.
    ''' </summary>
    Public LevelID As Integer
    ''' <summary>
    ''' Bit flags for the specification checkboxes, with bit 0 mapping to CBSpecification1 up to bit
    ''' 3 for CBSpecification4. Load reads it and SaveButt rebuilds it from the boxes.
    ''' </summary>
    Public Specifications As Byte

    Private Sub AddDetailAccount_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the dialog without saving anything.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub AddDetailAccount_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Refreshes the cached ClassBasicOperation.DetailAccounts list, which SaveButt's edit path
        ' searches for the current account's stored RelatedID.
        ClassBasicOperation.LoadDetailAccounts()
        ' Makes the cancel button close a modal dialog with Cancel; its Click handler also sets
        ' the same result explicitly.
        CancelButt.DialogResult = DialogResult.Cancel
        ' The account ID is the key of the record being edited, so it can only be typed for a new
        ' account.
        If DetailAccountID = 0 Then
            DetailAccountIDTxt.ReadOnly = False
        Else
            DetailAccountIDTxt.ReadOnly = True
        End If
        'fill specification
        Dim SpecificationArray As New BitArray(New Byte() {Specifications})
        ' A BitArray over the single Specifications byte puts the least significant bit at index
        ' 0, so 5 (binary 0101) checks boxes 1 and 3. Each branch below relabels the same four
        ' checkboxes for its parent type. A DBNull parent (a top-level account) matches no branch
        ' and keeps the designer layout.
        If CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.Staff Then
            'just for staff
            CBSpecification1.Visible = True
            CBSpecification2.Visible = True
            CBSpecification3.Visible = True
            CBSpecification4.Visible = True
            CBSpecification1.Text = "کارمند راهبردی"
            CBSpecification2.Text = "فروشنده"
            CBSpecification3.Text = "نمایندگی"
            CBSpecification4.Text = "مشترک کم‌مصرف"
            CBSpecification1.Checked = SpecificationArray.Get(0)
            CBSpecification2.Checked = SpecificationArray.Get(1)
            CBSpecification3.Checked = SpecificationArray.Get(2)
            CBSpecification4.Checked = SpecificationArray.Get(3)
            ' Moves CBActive so it sits just left of the first specification box, on the same row.
            CBActive.Location = New Point(CBSpecification1.Location.X - CBActive.Size.Width, CBSpecification1.Location.Y)

        ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso (CBParent.SelectedValue = DetailAccountsTopics.Customers Or CBParent.SelectedValue = DetailAccountsTopics.Companies) Then
            'customers and companies
            CBSpecification1.Visible = True
            ' The second box is shown only for Companies, so Customers see boxes 1 and 3.
            CBSpecification2.Visible = CBParent.SelectedValue = DetailAccountsTopics.Companies
            ' Visible boxes each shift up one slot so no gap is left: Active moves to box 1's row
            ' and box 1 to box 2's row, and for Companies boxes 2 and 3 move up too.
            CBActive.Location = New Point(CBActive.Location.X, CBSpecification1.Location.Y)
            CBSpecification1.Location = New Point(CBSpecification1.Location.X, CBSpecification2.Location.Y)
            If CBSpecification2.Visible Then
                CBSpecification2.Location = New Point(CBSpecification2.Location.X, CBSpecification3.Location.Y)
                CBSpecification3.Location = New Point(CBSpecification3.Location.X, CBSpecification4.Location.Y)
            End If
            CBSpecification3.Visible = True
            CBSpecification1.Text = "اساسی"
            CBSpecification2.Text = "اضطراری"
            CBSpecification3.Text = "تبصره"
            CBSpecification1.Checked = SpecificationArray.Get(0)
            CBSpecification2.Checked = SpecificationArray.Get(1)
            CBSpecification3.Checked = SpecificationArray.Get(2)

        ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.BankAccounts Then
            ' Bank accounts use only boxes 3 and 4 and keep their bit positions 2 and 3. SaveButt
            ' also sends these two boxes to SPAddBankAccount as separate True/False flags.
            CBSpecification1.Visible = False
            CBSpecification2.Visible = False
            CBSpecification3.Visible = True
            CBSpecification4.Visible = True
            CBSpecification3.Text = "شبا"
            CBSpecification4.Text = "مشترک کم‌مصرف"
            CBSpecification3.Checked = SpecificationArray.Get(2)
            CBSpecification4.Checked = SpecificationArray.Get(3)
            CBActive.Location = New Point(CBSpecification3.Location.X - CBActive.Size.Width, CBSpecification3.Location.Y)

        ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.Warehouses Then

            'انبار ها
            Me.TopicTxt.Visible = False
            ' Warehouses hide TopicTxt and restrict CBRelatedID to its list.
            ' CBRelatedID_SelectedIndexChanged then copies the chosen warehouse name into the
            ' hidden topic.
            CBRelatedID.DropDownStyle = ComboBoxStyle.DropDownList

        ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.CostCenter Then
            CBSpecification1.Visible = True
            CBSpecification2.Visible = True
            CBSpecification3.Visible = True
            CBSpecification1.Text = "فعال"
            CBSpecification2.Text = "غیر فعال"
            CBSpecification3.Text = "سرمایه ای"
            CBSpecification1.Checked = SpecificationArray.Get(0)
            CBSpecification2.Checked = SpecificationArray.Get(1)
            CBSpecification3.Checked = SpecificationArray.Get(2)
            ' Stacks the three boxes from a fixed y of 137 with 24 pixels between rows, giving
            ' rows at 137, 161 and 185.
            CBSpecification1.Location = New Point(CBSpecification1.Location.X, 137)
            CBSpecification2.Location = New Point(CBSpecification2.Location.X, CBSpecification1.Location.Y + 24)
            CBSpecification3.Location = New Point(CBSpecification3.Location.X, CBSpecification2.Location.Y + 24)

        End If

    End Sub
    Private Sub CancelButt_Click(sender As Object, e As EventArgs) Handles CancelButt.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' The checks below run in order and stop at the first failure with a message, so nothing
        ' is saved until all of them pass. Spaces are removed before the empty test, so a topic
        ' made only of spaces is rejected.
        If TopicTxt.Text.Replace(" ", "") = "" Then
            Dim qare As MsgBoxResult
            qare = MsgBox("موضوع فراموش شده است", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
            Exit Sub
        ElseIf Not CBParent.SelectedValue Is DBNull.Value And Not CBParent.SelectedValue Is Nothing AndAlso (DetailAccountIDTxt.Text = "" OrElse DetailAccountIDTxt.Text.Substring(0, 1) <> CBParent.SelectedValue) Then
            Dim qare As MsgBoxResult
            qare = MsgBox("اولین عدد شناسه حساب با نوع حساب همخوانی ندارد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
            Exit Sub
        ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso DetailAccountID = 0 AndAlso DetailAccountIDTxt.Text.Length > 6 Then
            Dim qare As MsgBoxResult
            qare = MsgBox("حداکثر تعداد ارقام شناسه حساب 6 است", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
            Exit Sub
        ElseIf CBParent.SelectedValue Is DBNull.Value AndAlso DetailAccountID = 0 AndAlso DetailAccountIDTxt.Text.Length <> 1 Then
            MsgBox("سطخ اول باید یک عدد یک رقمی باشد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
            Exit Sub
        ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.BankAccounts AndAlso (AccountNumberTxt.Text.Replace(" ", "") = "" OrElse Not AccountNumberTxt.Text.All(AddressOf Char.IsDigit)) Then
            Dim qare As MsgBoxResult
            qare = MsgBox("شماره حساب در حسابهای بانکی باید اعمال شود", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
            Exit Sub
        End If

        ' CInt(True) is -1 in VB, so squaring with Math.Pow turns each checked box into 1 and each
        ' unchecked box into 0, weighted 1, 2, 4 and 8. For example, boxes 1 and 3 checked give 1
        ' + 0 + 4 + 0 = 5, the value Load decodes back. A result of 0 is sent to the save
        ' procedures as NULL.
        Specifications = Math.Pow(CInt(CBSpecification1.Checked), 2) + 2 * Math.Pow(CInt(CBSpecification2.Checked), 2) + 4 * Math.Pow(CInt(CBSpecification3.Checked), 2) + 8 * Math.Pow(CInt(CBSpecification4.Checked), 2)

        ' On the insert path it stays True unless SPAddDetailAccount fails. On the edit path it
        ' also carries the result of an earlier update call.
        Dim InsertionSuccess As Boolean = True
        ' DBNull, including the placeholder row the pickers add, means no linked record and maps
        ' to 0, which the save calls send as NULL.
        Dim RelatedID As Integer = If(CBRelatedID.SelectedValue Is DBNull.Value, 0, CBRelatedID.SelectedValue)
        Dim DT As New DataTable
        If Me.DetailAccountID = 0 Then
            ' For new bank or cash accounts, the linked row is created first with SPAddBankAccount
            ' or SPAddCash. The ID column of the first returned row then becomes RelatedID for the
            ' detail account.
            If CBParent.SelectedValue IsNot DBNull.Value AndAlso (CBParent.SelectedValue = DetailAccountsTopics.BankAccounts Or CBParent.SelectedValue = DetailAccountsTopics.Cashes) Then
                If CBParent.SelectedValue = DetailAccountsTopics.BankAccounts Then
                    'insert a row for the bank account
                    DT = FillDataTable("EXECUTE [SPAddBankAccount] " & CBBankID.SelectedValue & ", " & CBAccountTypeID.SelectedValue & ", " & AccountNumberTxt.Text & ", " & ToNVarCharLiteral(TopicTxt.Text) & ", " & If(CBSpecification3.Checked, "True", "False") & ", " & If(CBSpecification4.Checked, "True", "False") & "", True, True, True, 30, False, True)
                ElseIf CBParent.SelectedValue = DetailAccountsTopics.Cashes Then
                    'insert a row for the cash
                    DT = FillDataTable("EXECUTE [SPAddCash] " & CBAccountTypeID.SelectedValue & ", " & ToNVarCharLiteral(TopicTxt.Text), True, True, True, 30, False, True)
                End If
                ' Skipped when FillDataTable returns Nothing, which leaves RelatedID at the
                ' combo's value.
                If DT IsNot Nothing Then RelatedID = DT.Rows(0)("ID")
            ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso (CBParent.SelectedValue = DetailAccountsTopics.Customers Or CBParent.SelectedValue = DetailAccountsTopics.Companies Or CBParent.SelectedValue = DetailAccountsTopics.Staff) AndAlso RelatedID = 0 Then
                MsgBox("کد آرتین مشکل دارد", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                Exit Sub
            ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.Stuffs AndAlso RelatedID = 0 Then
                Dim qare As MsgBoxResult
                qare = MsgBox("کالا آرتین مشکل دارد", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                Exit Sub
            End If
            'save
            InsertionSuccess = FillDataTable("EXECUTE [SPAddDetailAccount] " & DetailAccountIDTxt.Text & ", " & ToNVarCharLiteral(TopicTxt.Text) & ", " & LevelID & ", " & If(CBParent.SelectedValue Is DBNull.Value, "NULL", CBParent.SelectedValue) & ", " & If(CBLedgerID.SelectedValue Is DBNull.Value, "NULL", CBLedgerID.SelectedValue) &
                                                    ", " & If(RelatedID = 0, "NULL", RelatedID.ToString) & ", " & If(CBActive.Checked, "True", "False") & ", " & IIf(Specifications = 0, "NULL", Specifications) & "", False, True, True, 30, False, True)

        Else
            ' On the edit path, the account is looked up by DetailAccountID in the list loaded at
            ' Load. Its stored RelatedID is used when the combo holds no selection.
            Dim Index As Integer = ClassBasicOperation.DetailAccounts.ToList.FindIndex(Function(Item) Item.DetailAccountID = DetailAccountID)
            If RelatedID = 0 Then RelatedID = ClassBasicOperation.DetailAccounts(Index).RelatedID
            ' If there is still no linked record, bank and cash accounts get a new linked row
            ' here, as on the insert path. The first returned row's ID is read directly.
            If RelatedID = 0 Then

                If CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.BankAccounts Then
                    'insert a row for the bank account
                    DT = FillDataTable("EXECUTE [SPAddBankAccount] " & CBBankID.SelectedValue & ", " & CBAccountTypeID.SelectedValue & ", " & AccountNumberTxt.Text & ", " & ToNVarCharLiteral(TopicTxt.Text) & ", " & If(CBSpecification3.Checked, "True", "False") & ", " & If(CBSpecification4.Checked, "True", "False") & "", True, True, True, 30, False, True)
                    RelatedID = DT.Rows(0)("ID")
                ElseIf CBParent.SelectedValue IsNot DBNull.Value AndAlso CBParent.SelectedValue = DetailAccountsTopics.Cashes Then
                    'insert a row for the cash
                    DT = FillDataTable("EXECUTE [SPAddCash] " & CBAccountTypeID.SelectedValue & ", " & ToNVarCharLiteral(TopicTxt.Text), True, True, True, 30, False, True)
                    RelatedID = DT.Rows(0)("ID")
                End If
            Else
                ' When a linked record already exists, bank, cash and company accounts first make
                ' an extra SPAddDetailAccount call with named parameters. That call passes the
                ' linked ID as @RelatedDetailAccount2ID, and its result seeds InsertionSuccess.
                If CBParent.SelectedValue = DetailAccountsTopics.BankAccounts Then
                    'update the bank account
                    InsertionSuccess = FillDataTable("EXECUTE [SPAddDetailAccount] @DetailAccountID = " & CBBankID.SelectedValue & ", @AccountTypeId = " & CBAccountTypeID.SelectedValue & ", @AccountNumber = " & AccountNumberTxt.Text & ", @Topic = " & ToNVarCharLiteral(TopicTxt.Text) & ", @TextKind3 = " & If(CBSpecification3.Checked, "True", "False") & ", @TextKind4 = " & If(CBSpecification4.Checked, "True", "False") & ", @RelatedDetailAccount2ID = " & RelatedID, False, True, True, 30, False, True)
                ElseIf CBParent.SelectedValue = DetailAccountsTopics.Cashes Then
                    'update the cash
                    InsertionSuccess = FillDataTable("EXECUTE [SPAddDetailAccount] @DetailAccountID = " & CBAccountTypeID.SelectedValue & ", @Topic = " & ToNVarCharLiteral(TopicTxt.Text) & ", @RelatedDetailAccount2ID = " & RelatedID, False, True, True, 30, False, True)
                ElseIf CBParent.SelectedValue = DetailAccountsTopics.Companies Then
                    ' For companies, the topic sent is built from fixed text, the True/False
                    ' states of boxes 2 and 1, and the linked ID.
                    InsertionSuccess = FillDataTable("exec [SPAddDetailAccount] @Topic = " & ToNVarCharLiteral("حقوقی" & If(CBSpecification2.Checked, "True", "False") & " سابقه حقیقی " & If(CBSpecification1.Checked, "True", "False") & "  سابقه حقیقی و حقوقی مرتبط با کارمند به شماره  " & RelatedID), False, True, True, 30, False, True)
                End If
            End If

            'save
            InsertionSuccess = FillDataTable("EXECUTE [SPAddDetailAccount] @Topic = " & ToNVarCharLiteral(TopicTxt.Text) & ", @DetailAccount1ID = " & LevelID & ", @ParentID = " & If(CBParent.SelectedValue Is DBNull.Value Or CBParent.SelectedValue Is Nothing, "NULL", CBParent.SelectedValue) & ", @LedgerID = " & If(CBLedgerID.SelectedValue Is DBNull.Value, "NULL", CBLedgerID.SelectedValue) & ", @RelatedID = " & If(RelatedID = 0, "NULL", RelatedID.ToString) & ", @Active = " & If(CBActive.Checked, "True", "False") & ", @Specifications = " & IIf(Specifications = 0, "NULL", Specifications) & ", @DetailAccount2ID = " & Me.DetailAccountIDTxt.Text, False, True, True, 30, False, True) AndAlso InsertionSuccess
        End If
        ' On the edit path the final SPAddDetailAccount call always runs, and its result is
        ' combined with AndAlso. Success therefore needs both that call and any earlier update
        ' call to succeed. On success DialogResult OK closes the dialog; on failure the dialog
        ' stays open and shows the default error message.
        If InsertionSuccess Then
            MsgBox("شناسه حساب در سرفصل اصلی ثبت گردید", Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRight + Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRtlReading, "پیام")
            DialogResult = DialogResult.OK
            Close()
        Else
            Dim qare As MsgBoxResult
            qare = MsgBox(myDefaultErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
        End If
    End Sub

    Private Sub SelectButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButt.Click
        ' Picking a related record only applies to level-2 accounts under customers, companies,
        ' staff, stuffs or warehouses. For other parents the button does nothing.
        If LevelID = 2 AndAlso (CBParent.SelectedValue = DetailAccountsTopics.Customers Or CBParent.SelectedValue = DetailAccountsTopics.Companies Or CBParent.SelectedValue = DetailAccountsTopics.Staff Or CBParent.SelectedValue = DetailAccountsTopics.Stuffs Or CBParent.SelectedValue = DetailAccountsTopics.Warehouses) Then
            ' The shared SelectCustomer form is closed before it is reconfigured and shown
            ' modally.
            SelectCustomer.Close()
            Dim RelatedDT As DataTable
            ' Companies show the verified customer topic. Stuffs come from the stuff view with
            ' their units merged in, and the phone, mobile and address columns are hidden.
            ' Customers, staff and warehouses all use the plain customer list.
            If CBParent.SelectedValue = DetailAccountsTopics.Companies Then
                SelectCustomer.theTypeID = SelectCustomer.TypeID.Company
                SelectCustomer.Text = "انتخاب شرکت"
                RelatedDT = FillDataTable("SELECT CustomerCode, [CustomerTopicVerified] AS [Topic], [NationalCode], [Phone], [Mobile], [TownCode], [Address1], [CheckCustomer], [RealCustomer] FROM tblCustomer ORDER BY CustomerCode", True, True, True, 30, False, True)
            ElseIf CBParent.SelectedValue = DetailAccountsTopics.Stuffs Then
                SelectCustomer.theTypeID = SelectCustomer.TypeID.Stuff
                SelectCustomer.Text = "انتخاب کالا"
                RelatedDT = FillDataTable("SELECT StuffID AS [CustomerCode], Topic, DescriptionKind1 AS [NationalCode], UnitID, UnitName, UnitOfMeasureID, Active FROM vwDB_OtherTable_005_tblStuff ORDER BY rwrownumber", True, True, True, 30, False, True)
                RelatedDT.Merge(FillDataTable("SELECT * FROM [vwDB_OtherTable_005_tblStuff_Unit_UnitOfMeasure] ORDER BY UnitID", True, True, True, 30, False, True))
                SelectCustomer.DGVCustomer.Columns(SelectCustomer.PhoneCol.Name).Visible = False
                SelectCustomer.DGVCustomer.Columns(SelectCustomer.MobileCol.Name).Visible = False
                SelectCustomer.DGVCustomer.Columns(SelectCustomer.AddressCol.Name).Visible = False
            Else
                SelectCustomer.theTypeID = SelectCustomer.TypeID.Customer
                RelatedDT = FillDataTable("SELECT CustomerCode, [Topic], [NationalCode], [Phone], [Mobile], [TownCode], [Address1], [CheckCustomer], [RealCustomer] FROM tblCustomer ORDER BY CustomerCode", True, True, True, 30, False, True)
            End If
            SelectCustomer.DGVCustomer.DataSource = RelatedDT
            SelectCustomer.AddButt.Visible = False
            If SelectCustomer.ShowDialog = DialogResult.OK Then
                ' Rejects a code already listed in vwCustomer under this parent type, and also a
                ' chosen row whose NationalCode is DBNull. Either case cancels and closes this
                ' whole dialog, not just the picker.
                RelatedDT = FillDataTable("select * from vwCustomer where CustomerTypeTopicMasterCode=" & CBParent.SelectedValue & " and CustomerCode=" & SelectCustomer.CustomerCode, True, True, True, 30, False, True)
                If RelatedDT.Rows.Count > 0 Or SelectCustomer.ro("NationalCode") Is DBNull.Value Then
                    If RelatedDT.Rows.Count > 0 Then
                        Dim qare As MsgBoxResult = MsgBox("این نام در قسمت مشتریان تکراری می باشد", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    Else
                        Dim qare As MsgBoxResult = MsgBox("کد ملی فراموش شده است، لطفا در قسمت اطلاعات مشتریان اصلاح فرمایید", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    End If
                    DialogResult = DialogResult.Cancel
                    Close()
                    Exit Sub
                Else
                    ' The combo list is reloaded from the same source as the picker, keeping only
                    ' the code, topic and national code columns.
                    If CBParent.SelectedValue = DetailAccountsTopics.Companies Then
                        RelatedDT = FillDataTable("SELECT CustomerCode, [CustomerTopicVerified] AS [Topic], [NationalCode] FROM tblCustomer ORDER BY CustomerCode", True, True, True, 30, False, True)
                    ElseIf CBParent.SelectedValue = DetailAccountsTopics.Stuffs Then
                        RelatedDT = FillDataTable("SELECT StuffID AS [CustomerCode], Topic, DescriptionKind1 AS [NationalCode] FROM vwDB_OtherTable_005_tblStuff ORDER BY rwrownumber", True, True, True, 30, False, True)
                        RelatedDT.Merge(FillDataTable("SELECT StuffID AS [CustomerCode], UnitID, UnitName FROM [vwDB_OtherTable_005_tblStuff_Unit_UnitOfMeasure] ORDER BY UnitID", True, True, True, 30, False, True))
                    Else
                        RelatedDT = FillDataTable("SELECT CustomerCode, [Topic], [NationalCode] FROM tblCustomer ORDER BY CustomerCode", True, True, True, 30, False, True)
                    End If


                    ' A placeholder row with topic "0" and a DBNull code is appended, so the combo
                    ' always has an entry whose value is DBNull. SaveButt reads that value as no
                    ' link.
                    Dim RowNewItem As DataRow = RelatedDT.NewRow
                    RowNewItem("Topic") = "0"
                    RowNewItem("CustomerCode") = DBNull.Value
                    RelatedDT.Rows.Add(RowNewItem)
                    CBRelatedID.DataSource = RelatedDT
                    CBRelatedID.DisplayMember = "Topic"
                    CBRelatedID.ValueMember = "CustomerCode"
                    ' Selects the picked code and copies its display text into TopicTxt, so the
                    ' topic defaults to the record's name but can still be edited.
                    CBRelatedID.SelectedValue = SelectCustomer.CustomerCode
                    TopicTxt.Text = CBRelatedID.Text
                    TopicTxt.ReadOnly = False
                End If
            Else
                ' Cancelling the picker also cancels and closes this dialog.
                DialogResult = DialogResult.Cancel
                Close()
            End If

        End If
    End Sub

    Private Sub AddEditButt_Click(ByVal sender As Button, ByVal e As EventArgs) Handles AddButt.Click, EditButt.Click
        ' Only level-2 customer, company and staff accounts can add or edit the linked customer.
        ' One handler serves both buttons and tells them apart by the sender's Name.
        If LevelID = 2 AndAlso (CBParent.SelectedValue = DetailAccountsTopics.Customers Or CBParent.SelectedValue = DetailAccountsTopics.Companies Or CBParent.SelectedValue = DetailAccountsTopics.Staff) Then
            AddCustomer.Close()
            If sender.Name = EditButt.Name Then
                ' Edit needs a selected code. The customer row is then fetched and passed to
                ' ClassBasicOperation.GetCurrentCustomer before AddCustomer is shown.
                If CBRelatedID.SelectedValue Is DBNull.Value OrElse CBRelatedID.SelectedValue Is Nothing Then
                    Dim Answer As MsgBoxResult = MsgBox("کدی انتخاب نشده است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    Exit Sub
                Else
                    Dim CustomerInformationDT As DataTable = FillDataTable("SELECT * FROM tblCustomer WHERE CustomerCode = " & CBRelatedID.SelectedValue, True, True, True, 30, False, True)
                    ClassBasicOperation.GetCurrentCustomer(CustomerInformationDT.Rows(0), "")
                End If
            End If


            ' AddCustomer is shown with its staff panel instead of the custom panel, and companies
            ' start with the legal-entity option checked.
            AddCustomer.Panel_Custom.Visible = False
            AddCustomer.PanelStaff.Visible = True
            If CBParent.SelectedValue = DetailAccountsTopics.Companies Then
                AddCustomer.RB_Legal.Checked = True
            End If


            Dim qare As DialogResult = AddCustomer.ShowDialog(Me)
            If qare = DialogResult.OK Then
                Dim RelatedDT As DataTable
                If CBParent.SelectedValue = DetailAccountsTopics.Companies Then
                    RelatedDT = FillDataTable("SELECT CustomerCode, [CustomerTopicVerified] AS [Topic], [NationalCode] FROM tblCustomer ORDER BY CustomerCode", True, True, True, 30, False, True)
                Else
                    RelatedDT = FillDataTable("SELECT CustomerCode, [Topic], [NationalCode] FROM tblCustomer ORDER BY CustomerCode", True, True, True, 30, False, True)
                End If
                ' After OK the list is rebuilt with the same placeholder row as in SelectButt. The
                ' code held by AddCustomer is selected, and its CB_PSP state is copied into
                ' CBSpecification2.
                Dim RowNewItem As DataRow = RelatedDT.NewRow
                RowNewItem("Topic") = "0"
                RowNewItem("CustomerCode") = DBNull.Value
                RelatedDT.Rows.Add(RowNewItem)
                CBRelatedID.DataSource = RelatedDT
                CBRelatedID.DisplayMember = "Topic"
                CBRelatedID.ValueMember = "CustomerCode"
                CBRelatedID.SelectedValue = AddCustomer.CustomerCode
                CBSpecification2.Checked = AddCustomer.CB_PSP.Checked
                TopicTxt.Text = CBRelatedID.Text
                TopicTxt.ReadOnly = False
            End If
        End If
    End Sub

    Private Sub NumericsTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles AccountNumberTxt.KeyPress
        ' Only numeric and control characters (such as Backspace) reach AccountNumberTxt.
        ' Char.IsNumber also admits non-ASCII numerals, while letters are blocked by both tests.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub NumericsTxt_TextChanged(sender As TextBox, e As EventArgs) Handles DetailAccountIDTxt.TextChanged
        ' Any edit that leaves DetailAccountIDTxt non-numeric, negative or containing a decimal
        ' point is reverted with Undo. An empty box counts as non-numeric, so deleting the last
        ' remaining character is also undone.
        If Not IsNumeric(sender.Text) Then
            sender.Undo()
        Else
            If CDbl(sender.Text) < 0 Then
                sender.Undo()
            Else
                If sender.Text.Contains(".") Then
                    sender.Undo()
                End If
            End If
        End If
    End Sub


    Private Sub CBRelatedID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBRelatedID.SelectedIndexChanged
        ' Keeps the topic in step with the chosen warehouse, since Load hides TopicTxt for
        ' warehouses.
        If CBParent.SelectedValue = DetailAccountsTopics.Warehouses Then
            TopicTxt.Text = CBRelatedID.Text
        End If
    End Sub

    ''' <summary>
    ''' Builds a Unicode SQL string literal by doubling single quotes, so O'Neil becomes N'O''Neil'.
    ''' Nothing becomes N''.
    ''' </summary>
    Private Shared Function ToNVarCharLiteral(ByVal Value As String) As String
        Return "N'" & If(Value, "").Replace("'", "''") & "'"
    End Function

End Class
End Namespace
