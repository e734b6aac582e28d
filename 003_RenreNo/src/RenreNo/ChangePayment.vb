' Lets the user edit how a facture's total is split into payment rows, then resubmit them. On load
' the form fills three combo-box lookup tables and reads the facture's existing rows into
' DGVPayBills. It shows the total and the remainder, and locks parts of the grid when documents
' are already registered. Grid events then check each edit: CellValidating rejects bad text, and
' CellValidated re-sums amounts or, once a pay bill type is set, shows an account menu or a prompt
' through ContextStripClickItem, which writes the choice back into the row. Any row already marked
' received closes the form, and PayComplex_Click checks every row and the exact total, fills
' defaults, submits the table and re-reads the stored rows to confirm.
Namespace RenreNo
''' <summary>
''' The caller sets the public fields before showing the form, because the Load handler reads them
''' to pick the source table, the total, the lock rules and which buttons appear.
''' </summary>
Public Class ChangePayment
    ''' <summary>
    ''' Key of the facture. It is used in the load and recheck queries and is stamped into the
    ''' FactureID column of edited and submitted rows.
    ''' </summary>
    Public FactureID As Guid
    ''' <summary>
    ''' True reads rows from PayBill and offers the bank choice and insurance buttons. False reads
    ''' FactureSell_PayBill and hides the insurance buttons.
    ''' </summary>
    Public Order_Purchase As Boolean
    Public FactureTypeID As Integer
    ''' <summary>
    ''' Facture total. Load shows it in TPriceTxt with group separators, and later checks read that
    ''' text back with the commas stripped, so the text box holds the value every check compares
    ''' against.
    ''' </summary>
    Public TAmount As Int64
    ''' <summary>
    ''' When True the pay bill type column is read only and new rows get the first type found in the
    ''' loaded rows. If the loaded rows use more than one distinct type, the whole grid is locked as
    ''' with Reg_Doc_Treasury.
    ''' </summary>
    Public Reg_Doc_Facture As Boolean = False
    ''' <summary>
    ''' When True, Load locks the grid: no added or deleted rows, type and amount read only, and the
    ''' delete column and tax buttons hidden.
    ''' </summary>
    Public Reg_Doc_Treasury As Boolean = False
    Public Official As Boolean
    ''' <summary>
    ''' One-shot skip flag for DGVPayBills_CellValidated: while it is True, the next validated event
    ''' only resets it to False. It starts True, DataError sets it True after wiping a bad cell, and
    ''' CellClick sets it False so the validation after a click runs.
    ''' </summary>
    Dim CheckBool As Boolean = True
    ''' <summary>
    ''' Tax amount. A value above zero shows the tax buttons, and Tax_Butt_Click puts it in the
    ''' first generated row.
    ''' </summary>
    Public Added_Tax As Int64
    ''' <summary>
    ''' Distinct PayBillTypeID values of the loaded rows, in first-seen order. Its count decides the
    ''' lock in Load, and its first item seeds rows the user adds.
    ''' </summary>
    Dim PayBillTypeID_List As New List(Of Integer)
    ''' <summary>
    ''' Passed through to Submit_Change_Payment.
    ''' </summary>
    Dim Reg_NewRow_Changed As Boolean = False
    ''' <summary>
    ''' Escape closes the form. This only fires because Load sets KeyPreview, so keys reach the form
    ''' before the focused grid cell.
    ''' </summary>
    Private Sub ChangePayment_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the lookup tables before binding the rows, so the combo-box columns can resolve the
    ''' stored IDs, and then totals the rows and applies the lock rules. The lock block has to run
    ''' after the type list is collected, because it reads the list's count.
    ''' </summary>
    Private Sub ChangePayment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.KeyPreview = True

        Dim DTBoxValue As New DataTable
        ' Type lookup: the value column is PayBillTypeID and the display column is titled by
        ' DT_PayBillTypeID.Col_Title. The same title column name is reused for every lookup table
        ' in this method.
        Dim DTBillType As DataColumn = DTBoxValue.Columns.Add("PayBillTypeID", System.Type.GetType("System.Boolean"))
        Dim DTFactureID As DataColumn = DTBoxValue.Columns.Add(DT_PayBillTypeID.Col_Title)

        ' The tax and insurance buttons only appear when there is tax to split. The insurance
        ' buttons are hidden again below for sales and under the lock.
        Butt_Tax.Visible = Added_Tax > 0
        Butt_Insurance7.Visible = Added_Tax > 0
        Butt_Insurance16.Visible = Added_Tax > 0

        For I = 0 To PayBillTypeID_Array.Length - 1
            ' Only income types are offered, and IDs 4, 0 and 3 are left out even when they are
            ' marked income.
            If Not PayBillTypeID_Array(I).IsIncome Or PayBillTypeID_Array(I).ID = 4 Or PayBillTypeID_Array(I).ID = 0 Or PayBillTypeID_Array(I).ID = 3 Then Continue For
            Dim NewRow As DataRow = DTBoxValue.NewRow
            NewRow("PayBillTypeID") = PayBillTypeID_Array(I).ID
            NewRow(DT_PayBillTypeID.Col_Title) = PayBillTypeID_Array(I).Name
            DTBoxValue.Rows.Add(NewRow)
        Next
        ' With no offerable type the grid could not be edited, so the form warns and returns
        ' Cancel. Setting DialogResult closes a form shown modally.
        If DTBoxValue.Rows.Count = 0 Then
            MsgBox(T_CanNot_Edit_PayBill_Transfer, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        Me.PayBillTypeIDCol.DataSource = DTBoxValue
        Me.PayBillTypeIDCol.DisplayMember = DT_PayBillTypeID.Col_Title
        Me.PayBillTypeIDCol.ValueMember = "PayBillTypeID"

        ' Pay type lookup with four fixed values, 0 to 3. Tax_Butt_Click uses the same values when
        ' it builds rows.
        DTBoxValue = New DataTable
        Dim NewRow1 As DataRow
        Dim DTPayTypeIDCol As DataColumn = DTBoxValue.Columns.Add("PayTypeID", System.Type.GetType("System.Boolean"))
        Dim DTPayTypeTitleCol As DataColumn = DTBoxValue.Columns.Add(DT_PayBillTypeID.Col_Title)

        NewRow1 = DTBoxValue.NewRow
        NewRow1("PayTypeID") = 0
        NewRow1(DT_PayBillTypeID.Col_Title) = T_Pay_TransferCard
        DTBoxValue.Rows.Add(NewRow1)
        NewRow1 = DTBoxValue.NewRow
        NewRow1("PayTypeID") = 1
        NewRow1(DT_PayBillTypeID.Col_Title) = T_Pay_Cheque
        DTBoxValue.Rows.Add(NewRow1)
        NewRow1 = DTBoxValue.NewRow
        NewRow1("PayTypeID") = 2
        NewRow1(DT_PayBillTypeID.Col_Title) = T_Pay_Cash
        DTBoxValue.Rows.Add(NewRow1)
        NewRow1 = DTBoxValue.NewRow
        NewRow1("PayTypeID") = 3
        NewRow1(DT_PayBillTypeID.Col_Title) = "سهم کارگزین 16/67"
        DTBoxValue.Rows.Add(NewRow1)

        Me.Col_PayTypeID.DataSource = DTBoxValue
        Me.Col_PayTypeID.DisplayMember = DT_PayBillTypeID.Col_Title
        Me.Col_PayTypeID.ValueMember = "PayTypeID"

        Dim NewRow2 As DataRow
        DTBoxValue = New DataTable
        ' Account lookup. Income account IDs are stored multiplied by 1000 and outcome IDs as they
        ' are, so one column holds both. ContextStripClickItem divides by 1000 to get the bank and
        ' multiplies back; income account 7 is stored as 7000, and 7000 \ 1000 gives 7 again.
        Dim col_ID As DataColumn = DTBoxValue.Columns.Add("AccountID", System.Type.GetType("System.Boolean"))
        DTBoxValue.Columns.Add(DT_PayBillTypeID.Col_Title)
        For I = 0 To Income_Account.Length - 1
            NewRow2 = DTBoxValue.NewRow
            NewRow2("AccountID") = Income_Account(I).ID * 1000
            NewRow2(DT_PayBillTypeID.Col_Title) = Income_Account(I).Name
            DTBoxValue.Rows.Add(NewRow2)
        Next
        For I = 0 To Outcome_Account.Length - 1
            NewRow2 = DTBoxValue.NewRow
            NewRow2("AccountID") = Outcome_Account(I).ID
            NewRow2(DT_PayBillTypeID.Col_Title) = Outcome_Account(I).Name
            DTBoxValue.Rows.Add(NewRow2)
        Next
        ' ID 0 displays MultiAccounts_Txt. PayComplex_Click writes 0 into empty account cells, so
        ' such rows still resolve to a display entry.
        NewRow2 = DTBoxValue.NewRow
        NewRow2("AccountID") = 0
        NewRow2(DT_PayBillTypeID.Col_Title) = MultiAccounts_Txt
        DTBoxValue.Rows.Add(NewRow2)

        Me.AccountIDCol.DataSource = DTBoxValue
        Me.AccountIDCol.DisplayMember = DT_PayBillTypeID.Col_Title
        Me.AccountIDCol.ValueMember = "AccountID"

        ' Purchases and sales keep their payment rows in different tables. The bound DataTable
        ' returned here is the one PayComplex_Click later submits with its row states.
        If Order_Purchase Then
            DTBoxValue = GetData_Permit("SELECT *  FROM PayBill WHERE (FactureID ='" + FactureID.ToString + "')", True, True, True, 30UI, False, True)
        Else
            Butt_Insurance7.Visible = False
            Butt_Insurance16.Visible = False
            DTBoxValue = GetData_Permit("SELECT *  FROM FactureSell_PayBill WHERE (FactureID ='" + FactureID.ToString + "')", True, True, True, 30UI, False, True)
        End If
        DGVPayBills.DataSource = DTBoxValue

        Dim GhabCol As Int64 = 0
        Dim TarazFlag As Boolean = False

        ' One pass gathers three things: the sum of the amounts, the distinct types, and whether
        ' any row is still unreceived (received is null or False).
        For x As Integer = 0 To DTBoxValue.Rows.Count - 1
            GhabCol += DTBoxValue.Rows(x).Item(AmountCol.DataPropertyName)

            If Me.PayBillTypeID_List.FindIndex(Function(c) c = DTBoxValue.Rows(x).Item("PayBillTypeID")) = -1 Then
                Me.PayBillTypeID_List.Add(DTBoxValue.Rows(x).Item("PayBillTypeID"))
            End If

            If (DTBoxValue.Rows(x).Item(Col_Received.DataPropertyName) Is DBNull.Value) _
                    OrElse Not DTBoxValue.Rows(x).Item(Col_Received.DataPropertyName) Then TarazFlag = True

        Next x

        ' The complete button stays only when some row can still change. When every row is
        ' received, or when there are no rows at all, it is hidden.
        If TarazFlag = False Then PayComplex.Visible = False

        Me.TPriceTxt.Text = TAmount.ToString("N0")
        ' The remainder is the total minus the loaded amounts. For example, a total of 500,000
        ' with rows of 200,000 and 100,000 shows 200,000.
        Me.RemainTxt.Text = (TAmount - GhabCol).ToString("N0")
        ' Everything is locked if the treasury document exists, or if the facture document exists
        ' and the rows use more than one type. A single type under a facture document only gets
        ' the read-only type column below.
        If Reg_Doc_Treasury Or (Me.PayBillTypeID_List.Count > 1 And Reg_Doc_Facture) Then
            Me.DGVPayBills.AllowUserToAddRows = False
            Me.DGVPayBills.AllowUserToDeleteRows = False
            Me.DGVPayBills.Columns.Item(Me.PayBillTypeIDCol.Name).ReadOnly = True
            ' DisplayStyle Nothing removes the drop-down button, so the read-only type column
            ' reads as plain text.
            TryCast(Me.DGVPayBills.Columns.Item(Me.PayBillTypeIDCol.Name), DataGridViewComboBoxColumn).DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
            Me.DGVPayBills.Columns.Item(Me.AmountCol.Name).ReadOnly = True
            Me.DGVPayBills.Columns.Item(Me.DelCol.Name).Visible = False
            Butt_Tax.Visible = False
            Butt_Insurance7.Visible = False
            Butt_Insurance16.Visible = False
        End If
        If Reg_Doc_Facture Then
            Me.DGVPayBills.Columns.Item(Me.PayBillTypeIDCol.Name).ReadOnly = True
            TryCast(Me.DGVPayBills.Columns.Item(Me.PayBillTypeIDCol.Name), DataGridViewComboBoxColumn).DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        End If
    End Sub
    ''' <summary>
    ''' Writes a choice into one row. It runs either from an account menu item (e is set) or
    ''' directly from CellValidated with e Nothing and an item built in code. Tag(0) holds the
    ''' account ID, Tag(1) the grid row index, and Name the pay bill type as text. Types 6, 5 and 2
    ''' first open the shared Payment.InputBox, and cancelling it returns before the account is
    ''' written.
    ''' </summary>
    Private Sub ContextStripClickItem(sender As ToolStripMenuItem, e As EventArgs)
        Dim rowIndex As Integer = CInt(sender.Tag(1))
        Dim AccountID As Integer = CInt(sender.Tag(0))
        Dim PayBillTypeID As Integer = CInt(sender.Name)
        Dim temp As New Payment
        Dim Code As String = Nothing

        ' Type 6 has two prompt forms. The direct call (e Nothing) asks for a due date and a
        ' number and, for purchases, a bank. The menu call asks for a due date and the client
        ' text.
        If PayBillTypeID = 6 Then
            If e Is Nothing Then
                ' InputBox is one shared instance, so it is closed and each setting this prompt
                ' relies on is set again before it is shown.
                Payment.InputBox.Close()
                Payment.InputBox.NumberOnly = True
                Payment.InputBox.Panel_Date.Visible = True
                If Order_Purchase Then
                    Payment.InputBox.LbBankID.Visible = True
                    Payment.InputBox.CBBankID.Visible = True
                    Payment.InputBox.CBBankID.DataSource = DTBank
                    Payment.InputBox.CBBankID.DisplayMember = DT_PayBillTypeID.Col_Title
                    Payment.InputBox.CBBankID.ValueMember = DT_Bank.Col_ID
                    ' Preselects the bank from the row's account. Stored income accounts are
                    ' ID*1000, so \ 1000 recovers the bank ID.
                    If Me.DGVPayBills.Rows(rowIndex).Cells(Me.AccountIDCol.Name).Value IsNot Nothing AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.AccountIDCol.Name).Value IsNot DBNull.Value Then Payment.InputBox.CBBankID.SelectedValue = Me.DGVPayBills.Rows(rowIndex).Cells(Me.AccountIDCol.Name).Value \ 1000
                End If
                Payment.InputBox.Text = Txt_Doc_Change_Pay_Info_Edit
                Payment.InputBox.InputLb.Text = Txt_Due_Date + " :"
                Payment.InputBox.InputTxt.MaxLength = 11
                Payment.InputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                If Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot Nothing AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot DBNull.Value Then Payment.InputBox.Defualt_Date = CInt(Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value)
                If Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value IsNot Nothing AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value IsNot DBNull.Value Then Payment.InputBox.Defualt_Txt = CStr(Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value)
                If Payment.InputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Due dates are packed as Year*10000 + Month*100 + Day from the three combo
                    ' texts, which gives month and day two digits each. Year 1, month 2, day 3
                    ' packs to 10203.
                    Dim Due_Date As Integer = Payment.InputBox.CB_Initial_Year.Text * 10000 + Payment.InputBox.CB_Initial_Month.Text * 100 + Payment.InputBox.CB_Initial_Day.Text
                    Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value = Due_Date
                    Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value = Payment.InputBox.InputTxt.Text
                    ' The chosen bank replaces the menu's account ID, scaled back by 1000 to match
                    ' the account lookup.
                    If Order_Purchase Then AccountID = Payment.InputBox.CBBankID.SelectedValue * 1000
                Else
                    Exit Sub
                End If
            Else
                Payment.InputBox.Close()
                Payment.InputBox.NumberOnly = True
                Payment.InputBox.Panel_Date.Visible = True
                Payment.InputBox.Text = Txt_Doc_Change_Pay_Info_Edit
                Payment.InputBox.InputLb.Text = Txt_Doc_Change_Pay_Info_Edit_Client_Txt
                Payment.InputBox.InputTxt.MaxLength = 11
                Payment.InputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                If Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot Nothing AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot DBNull.Value Then Payment.InputBox.Defualt_Date = CInt(Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value)
                ' RRN may hold two tab-separated parts. The prompt is prefilled with the part
                ' after the first tab, or with the whole value when there is no tab.
                If Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value IsNot Nothing AndAlso Not Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value Is DBNull.Value AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value.ToString.Split(CChar(vbTab)).Length > 1 Then Payment.InputBox.Defualt_Txt = Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value.ToString.Split(CChar(vbTab))(1) Else If Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value IsNot Nothing AndAlso Not Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value Is DBNull.Value AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value.ToString.Split(CChar(vbTab)).Length = 1 Then Payment.InputBox.Defualt_Txt = CStr(Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value)
                If Payment.InputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim Due_Date As Integer = Payment.InputBox.CB_Initial_Year.Text * 10000 + Payment.InputBox.CB_Initial_Month.Text * 100 + Payment.InputBox.CB_Initial_Day.Text
                    Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value = Due_Date
                    Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value = Payment.InputBox.InputTxt.Text
                Else
                    Exit Sub
                End If
            End If
        ElseIf PayBillTypeID = 5 Then
            Payment.InputBox.Close()
            Payment.InputBox.NumberOnly = True
            Payment.InputBox.Panel_Date.Visible = True
            Payment.InputBox.Text = Txt_Doc_Change_Pay_Info_Edit
            Payment.InputBox.InputLb.Text = Txt_Doc_Change_Pay_Info_Edit_Due_Date_Txt
            Payment.InputBox.InputTxt.Visible = False
            Payment.InputBox.InputTxt.TextAlign = HorizontalAlignment.Center
            If Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot Nothing AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot DBNull.Value Then Payment.InputBox.Defualt_Date = CInt(Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value)
            ' Type 5 only prompts while the due date is still empty. With a date already set,
            ' AndAlso skips the dialog and the Else branch returns, leaving the row unchanged.
            If Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value Is DBNull.Value AndAlso Payment.InputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Due_Date As Integer = Payment.InputBox.CB_Initial_Year.Text * 10000 + Payment.InputBox.CB_Initial_Month.Text * 100 + Payment.InputBox.CB_Initial_Day.Text
                Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value = Due_Date
            Else
                Exit Sub
            End If
        ElseIf PayBillTypeID = 2 Then
            Payment.InputBox.Close()
            Payment.InputBox.NumberOnly = True
            Payment.InputBox.Panel_Date.Visible = True
            Payment.InputBox.Text = Txt_Doc_Change_Pay_Info_Edit
            Payment.InputBox.InputLb.Text = Txt_Doc_Change_Pay_Info_Edit_Access_Date_Txt
            Payment.InputBox.InputTxt.MaxLength = 11
            Payment.InputBox.InputTxt.TextAlign = HorizontalAlignment.Center
            If Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot Nothing AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value IsNot DBNull.Value Then Payment.InputBox.Defualt_Date = CInt(Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value)
            ' Prefills the prompt with the text after the first tab of a non-empty RRN.
            If Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value IsNot Nothing AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value IsNot DBNull.Value AndAlso Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value <> "" Then Payment.InputBox.Defualt_Txt = Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value.ToString.Split(CChar(vbTab))(1)
            If Payment.InputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Due_Date As Integer = Payment.InputBox.CB_Initial_Year.Text * 10000 + Payment.InputBox.CB_Initial_Month.Text * 100 + Payment.InputBox.CB_Initial_Day.Text
                Me.DGVPayBills.Rows(rowIndex).Cells(Me.DueDateCol.Name).Value = Due_Date
                Me.DGVPayBills.Rows(rowIndex).Cells(Me.RRNCol.Name).Value = Payment.InputBox.InputTxt.Text
            Else
                Exit Sub
            End If
        End If


        ' Only types 1, 2 and 6 carry an account. AccountID is the menu item's account ID. When the
        ' method is called directly, Tag(0) is 0, so AccountID stays 0 unless the purchase bank choice
        ' replaced it. Cancelling any prompt above exits first, so the old account stays.
        If PayBillTypeID = 1 Or PayBillTypeID = 2 Or PayBillTypeID = 6 Then Me.DGVPayBills.Rows(rowIndex).Cells(Me.AccountIDCol.Name).Value = AccountID

    End Sub

    ''' <summary>
    ''' Entering any cell of a row already marked received shows a warning and closes the form, so
    ''' editing stops as soon as such a row is reached.
    ''' </summary>
    Private Sub DGVPayBills_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGVPayBills.CellEnter
        If sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value Then
            MsgBox(Txt_Doc_Change_Pay_Info, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
            Me.Close()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Header clicks (row -1) are ignored. A click clears CheckBool so the next CellValidated
    ''' performs its checks.
    ''' </summary>
    Private Sub DGVPayBills_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPayBills.CellClick

        If e.RowIndex > -1 Then
            CheckBool = False
            If sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot DBNull.Value AndAlso CBool(sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value) Then
                MsgBox(Txt_Doc_Change_Pay_Info, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                Me.Close()
                Exit Sub
            ElseIf sender.Columns.Item(e.ColumnIndex).Name = DelCol.Name Then
                ' The uncommitted new row cannot be removed, so it is skipped. Other rows are
                ' removed only after the user answers Yes.
                If Not sender.Rows(e.RowIndex).IsNewRow AndAlso MsgBox(Txt_Change_Delete, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle) = MsgBoxResult.Yes Then
                    sender.Rows.RemoveAt(e.RowIndex)
                End If
            ElseIf sender.Columns.Item(e.ColumnIndex).Name = DueDateCol.Name Then
                ' The due date cell is edited through the date prompt instead of by typing.
                ' Cancelling the prompt keeps the old value.
                Payment.InputBox.Close()
                Payment.InputBox.NumberOnly = True
                Payment.InputBox.Panel_Date.Visible = True
                Payment.InputBox.Text = Txt_Doc_Change_Pay_Info_Edit
                Payment.InputBox.InputLb.Text = Txt_Doc_Change_Pay_Info_Edit_Due_Date_Txt
                Payment.InputBox.InputTxt.Visible = False
                Payment.InputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                If sender.Rows(e.RowIndex).Cells(Me.DueDateCol.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(Me.DueDateCol.Name).Value IsNot DBNull.Value Then Payment.InputBox.Defualt_Date = CInt(sender.Rows(e.RowIndex).Cells(Me.DueDateCol.Name).Value)
                If Payment.InputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim Due_Date As Integer = Payment.InputBox.CB_Initial_Year.Text * 10000 + Payment.InputBox.CB_Initial_Month.Text * 100 + Payment.InputBox.CB_Initial_Day.Text
                    Me.DGVPayBills.Rows(e.RowIndex).Cells(Me.DueDateCol.Name).Value = Due_Date
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Raised when a cell value does not fit its column, such as an account ID with no entry in the
    ''' account lookup. The account column gets its own message, and other columns get a generic one
    ''' with the exception text. The cell is reset to DBNull and CheckBool is set, so the
    ''' CellValidated that follows skips its checks on the wiped value.
    ''' </summary>
    Private Sub DGVPayBills_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVPayBills.DataError
        If e.ColumnIndex > -1 Then
            If sender.Columns.Item(e.ColumnIndex).Name = AccountIDCol.Name Then
                MsgBox(Txt_Change_Account & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & Txt_Change_Account_Choose_One_Only, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
            Else
                MsgBox(sender.Columns.Item(e.ColumnIndex).Name & Txt_Change_Account & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & Txt_Change_Account & e.Exception.Message)
            End If
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            CheckBool = True
        End If
    End Sub
    ''' <summary>
    ''' Runs after a cell is committed and does the row-level work: an account or date choice after
    ''' a type is set, a total re-check after an amount, and comma removal in descriptions. Errors
    ''' are logged through SaveVBExceptions instead of escaping the grid event.
    ''' </summary>
    Private Sub DGVPayBills_CellValidated(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPayBills.CellValidated
        Try
            If CheckBool Then
                CheckBool = False
                Exit Sub
            Else
                If sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot DBNull.Value AndAlso CBool(sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value) Then
                    MsgBox(Txt_Doc_Change_Pay_Info, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Me.Close()
                    Exit Sub
                ElseIf sender.Columns.Item(e.ColumnIndex).Name = PayBillTypeIDCol.Name Then
                    If sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value IsNot DBNull.Value Then
                        ' The menu lists the accounts valid for the type, and picking one calls
                        ' ContextStripClickItem with that account and this row. Types that need no
                        ' account list call it directly instead and return.
                        Dim MenuParent As New ContextMenuStrip With {.AutoClose = True}
                        Dim i As Account_Array()
                        Dim indexPayBill As Integer
                        If sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeID_Cheque_Payment Then
                            ' Cheque payments list outcome accounts with an ID above 2 outside
                            ' group 1, under menu type 2.
                            i = Outcome_Account.ToList.FindAll(Function(x) x.ID > 2 And Not x.AccountGroupID = 1).ToArray
                            indexPayBill = 2
                        ElseIf sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeID_Move Then
                            indexPayBill = 5
                            Dim temp As New ToolStripMenuItem
                            temp.Name = indexPayBill
                            temp.Tag = New Integer() {0, e.RowIndex}
                            ContextStripClickItem(temp, Nothing)
                            Exit Sub
                        ElseIf sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeID_Client_Open Then
                            ' Open client payments list outcome accounts with an ID above 2 inside
                            ' group 1, under type 1.
                            i = Outcome_Account.ToList.FindAll(Function(x) x.ID > 2 And x.AccountGroupID = 1).ToArray
                            indexPayBill = 1
                        ElseIf sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeID_Client_Check Then
                            indexPayBill = 6
                            ' For these Official_Order values the client cheque needs no account
                            ' choice and goes straight to the type 6 date and number prompt.
                            ' Otherwise the accounts marked IsOther are listed.
                            If Official_Order = 2 Or Official_Order = 12 Or Official_Order = 3 Or Official_Order = 11 Or Official_Order = 14 Or Official_Order = 16 Then
                                Dim temp As New ToolStripMenuItem
                                temp.Name = indexPayBill
                                temp.Tag = New Integer() {0, e.RowIndex}
                                ContextStripClickItem(temp, Nothing)
                                Exit Sub
                            Else
                                i = Outcome_Account.ToList.FindAll(Function(x) x.IsOther).ToArray
                            End If
                        End If
                        For Each item As Account_Array In i
                            Dim accountItem As ToolStripItem = MenuParent.Items.Add(item.Name)
                            accountItem.Name = indexPayBill
                            accountItem.Tag = New Integer() {item.ID, e.RowIndex}
                            AddHandler accountItem.Click, AddressOf ContextStripClickItem
                        Next
                        ' The menu shows at the grid's top-left corner, and AutoClose dismisses it
                        ' when focus leaves.
                        MenuParent.Show(sender, New Point(0, 0))
                    End If
                ElseIf sender.Columns.Item(e.ColumnIndex).Name = AmountCol.Name Then
                    ' Re-sums every committed amount in the column, with commas stripped, so the
                    ' check sees the grid as a whole and not just this cell.
                    Dim temp As Int64 = 0

                    For x As Integer = 0 To sender.Rows.Count - 1
                        If sender.Rows(x).IsNewRow _
                            OrElse sender.Rows(x).Cells(e.ColumnIndex).Value Is DBNull.Value _
                            OrElse sender.Rows(x).Cells(e.ColumnIndex).Value Is Nothing Then Continue For

                        temp += CType(sender.Rows(x).Cells(e.ColumnIndex).Value.ToString.Replace(",", ""), Double)
                    Next

                    ' The total check comes first. For example, a total of 500,000 with rows of
                    ' 300,000 and 250,000 sums to 550,000 and cancels the edit. Non-positive
                    ' amounts also cancel. A missing type or a missing account only warns, and the
                    ' remainder updates only when none of these applies.
                    If temp > Me.TPriceTxt.Text.Replace(",", "") Then
                        MsgBox(T_Amount_Exceed, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                        sender.CancelEdit()
                    ElseIf Not sender.Rows(e.RowIndex).IsNewRow AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <= 0 Then
                        MsgBox(Txt_Bill_Value_Procceing, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                        sender.CancelEdit()
                    ElseIf Not sender.Rows(e.RowIndex).IsNewRow AndAlso (sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value Is DBNull.Value OrElse sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value Is Nothing) Then
                        MsgBox(Txt_No_PayBillType, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    ElseIf Not sender.Rows(e.RowIndex).IsNewRow AndAlso (Official_Order = 4 Or Official_Order = 1) AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value <> PayBillTypeID_Move AndAlso (sender.Rows(e.RowIndex).Cells(AccountIDCol.Name).Value Is DBNull.Value OrElse sender.Rows(e.RowIndex).Cells(AccountIDCol.Name).Value Is Nothing) Then
                        MsgBox(Txt_Change_Account_Error, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Else
                        Me.RemainTxt.Text = (CDbl(Me.TPriceTxt.Text.Replace(",", "")) - temp).ToString("N0")
                    End If
                    ' FactureID is stamped on the row whichever branch ran, so rows added in the
                    ' grid carry the key.
                    sender.Rows(e.RowIndex).Cells(Col_FactureID.Name).Value = FactureID
                ElseIf sender.Columns.Item(e.ColumnIndex).Name = Col_Description.Name Then
                    If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Contains(",") Then sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(",", "")
                End If
            End If
        Catch ex As Exception
            SaveVBExceptions(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Checks the typed text before it is committed. CancelEdit restores the previous value instead
    ''' of keeping the bad one.
    ''' </summary>
    Private Sub DGVPayBills_CellValidating(sender As DataGridView, e As DataGridViewCellValidatingEventArgs) Handles DGVPayBills.CellValidating
        If e.RowIndex = -1 Then Exit Sub
        If sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value IsNot DBNull.Value AndAlso CBool(sender.Rows(e.RowIndex).Cells(Col_Received.Name).Value) Then
            MsgBox(Txt_Doc_Change_Pay_Info, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
            Me.Close()
            Exit Sub
        ElseIf sender.Columns.Item(e.ColumnIndex).Name = AmountCol.Name Or sender.Columns.Item(e.ColumnIndex).Name = DueDateCol.Name Then
            If IsNumeric(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString.Replace(",", "")) = False Then
                sender.CancelEdit()
            End If
        ElseIf sender.Columns.Item(e.ColumnIndex).Name = AmountCol.Name Then
            If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue > Me.TPriceTxt.Text.Replace(",", "") Then
                MsgBox(T_Amount_Exceed, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                sender.CancelEdit()
            ElseIf sender.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue < 0 Then
                MsgBox(Txt_Bill_Value_Procceing, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                sender.CancelEdit()
            End If
        ElseIf sender.Columns.Item(e.ColumnIndex).Name = PayBillTypeIDCol.Name Then
            ' Once a row has a non-empty RRN, its type may no longer change: an edited type that
            ' differs from the shown one is rejected and restored.
            If sender.Rows(e.RowIndex).Cells(RRNCol.Name).FormattedValue IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(RRNCol.Name).FormattedValue IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(RRNCol.Name).FormattedValue <> "" AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue <> sender.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue Then
                MsgBox(Txt_PayBill_PayMent_Not_Correct, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                sender.CancelEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Final check and save, in this order: refuse if a received row was changed, apply the per-row
    ''' type rules, require the exact total, fill defaults, then submit and check the row count.
    ''' Every failed check returns before anything is submitted.
    ''' </summary>
    Private Sub PayComplex_Click(sender As Object, e As EventArgs) Handles PayComplex.Click
        Dim ebeFee As Int64 = 0
        Dim temp As DataTable = DGVPayBills.DataSource
        For x As Integer = 0 To temp.Rows.Count - 1
            ' Deleted rows are skipped because their current values cannot be read. A received row
            ' in any state other than Unchanged closes the form.
            If temp.Rows(x).RowState <> DataRowState.Deleted AndAlso (temp.Rows(x).Item(Col_Received.DataPropertyName) IsNot DBNull.Value) AndAlso CBool(temp.Rows(x).Item(Col_Received.DataPropertyName)) AndAlso temp.Rows(x).RowState <> DataRowState.Unchanged Then
                MsgBox(Txt_Doc_Change_Pay_Info, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                Me.Close()
                Exit Sub
            End If
        Next
        For Each x As DataGridViewRow In Me.DGVPayBills.Rows
            ' A row without a type stops the save.
            If x.Cells(Me.PayBillTypeIDCol.Name).Value Is DBNull.Value Then
                MsgBox(Txt_Doc_Change_Pay_PayBillTypeID, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                Exit Sub
            ElseIf x.IsNewRow Then
                Continue For
            ElseIf x.Cells(Me.PayBillTypeIDCol.Name).Value = PayBillTypeID_Client_Open Then
                ' These Payment objects only gather the row's cells, with DBNull mapped to 0 or an
                ' empty string, for the check right after. They are not used beyond that check.
                Dim openPayment As New Payment With {
                    .PayBillTypeID = 1,
                    .PayTypeID = If(x.Cells(Me.Col_PayTypeID.Name).Value Is DBNull.Value, 0, x.Cells(Me.Col_PayTypeID.Name).Value),
                    .Amount = x.Cells(Me.AmountCol.Name).Value,
                    .AccountID = If(x.Cells(Me.AccountIDCol.Name).Value Is DBNull.Value, 0, x.Cells(Me.AccountIDCol.Name).Value),
                    .RRN = If(x.Cells(Me.RRNCol.Name).Value Is DBNull.Value, "", x.Cells(Me.RRNCol.Name).Value),
                    .Description = If(x.Cells(Me.Col_Description.Name).Value Is DBNull.Value, Nothing, x.Cells(Me.Col_Description.Name).Value)
                }
                ' An open client payment needs an account.
                If openPayment.AccountID = 0 Then
                    MsgBox(Txt_Doc_Change_Pay_AccountID_Empty, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Exit Sub
                End If

            ElseIf x.Cells(Me.PayBillTypeIDCol.Name).Value = PayBillTypeID_Cheque_Payment Then
                Dim chequePayment As New Payment With {
                    .PayBillTypeID = 2,
                    .PayTypeID = If(x.Cells(Me.Col_PayTypeID.Name).Value Is DBNull.Value, 0, x.Cells(Me.Col_PayTypeID.Name).Value),
                    .Amount = x.Cells(Me.AmountCol.Name).Value,
                    .AccountID = If(x.Cells(Me.AccountIDCol.Name).Value Is DBNull.Value, 0, x.Cells(Me.AccountIDCol.Name).Value),
                    .RRN = If(x.Cells(Me.RRNCol.Name).Value Is DBNull.Value, "", x.Cells(Me.RRNCol.Name).Value),
                    .Description = If(x.Cells(Me.Col_Description.Name).Value Is DBNull.Value, Nothing, x.Cells(Me.Col_Description.Name).Value),
                    .DueDate = If(x.Cells(Me.DueDateCol.Name).Value Is DBNull.Value, 0, x.Cells(Me.DueDateCol.Name).Value)
                }
                ' A cheque payment needs an account.
                If chequePayment.AccountID = 0 Then
                    MsgBox(Txt_Doc_Change_Pay_Chk_DueDate_Type, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Exit Sub
                End If
            ElseIf x.Cells(Me.PayBillTypeIDCol.Name).Value = PayBillTypeID_Move Then
                Dim movePayment As New Payment With {
                    .AccountID = If(x.Cells(Me.AccountIDCol.Name).Value Is DBNull.Value, 0, x.Cells(Me.AccountIDCol.Name).Value),
                    .RRN = If(x.Cells(Me.RRNCol.Name).Value Is DBNull.Value, "", x.Cells(Me.RRNCol.Name).Value),
                    .PayBillTypeID = 5,
                    .PayTypeID = If(x.Cells(Me.Col_PayTypeID.Name).Value Is DBNull.Value, 0, x.Cells(Me.Col_PayTypeID.Name).Value),
                    .DueDate = If(x.Cells(Me.DueDateCol.Name).Value Is DBNull.Value, 0, x.Cells(Me.DueDateCol.Name).Value),
                    .Description = If(x.Cells(Me.Col_Description.Name).Value Is DBNull.Value, Nothing, x.Cells(Me.Col_Description.Name).Value),
                    .Amount = x.Cells(Me.AmountCol.Name).Value
                }
                ' A move needs a due date.
                If movePayment.DueDate = 0 Then
                    MsgBox(Txt_Doc_Change_Pay_Chk_DueDate_Type, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Exit Sub
                End If
            ElseIf x.Cells(Me.PayBillTypeIDCol.Name).Value = PayBillTypeID_Client_Check Then
                Dim Temp7 As String = ""
                Dim clientChequePayment As New Payment With {
                    .PayBillTypeID = 6,
                    .PayTypeID = If(x.Cells(Me.Col_PayTypeID.Name).Value Is DBNull.Value, 0, x.Cells(Me.Col_PayTypeID.Name).Value),
                    .Amount = x.Cells(Me.AmountCol.Name).Value,
                    .RRN = If(x.Cells(Me.RRNCol.Name).Value Is DBNull.Value, "", x.Cells(Me.RRNCol.Name).Value),
                    .DueDate = If(x.Cells(Me.DueDateCol.Name).Value Is DBNull.Value, 0, x.Cells(Me.DueDateCol.Name).Value),
                    .Description = If(x.Cells(Me.Col_Description.Name).Value Is DBNull.Value, Nothing, x.Cells(Me.Col_Description.Name).Value),
                    .AccountID = If(x.Cells(Me.AccountIDCol.Name).Value Is DBNull.Value, 0, x.Cells(Me.AccountIDCol.Name).Value)
                }
                ' A client cheque needs a due date and an RRN. It also needs an account, unless
                ' Official_Order is one of the values that skip the account menu in CellValidated.
                If clientChequePayment.DueDate = 0 Then
                    MsgBox(Txt_Doc_Change_Pay_Chk_DueDate_Type, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Exit Sub
                ElseIf clientChequePayment.RRN = "" Then
                    MsgBox(Txt_Change_Account_Error, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Exit Sub
                ElseIf Not (Official_Order = 2 Or Official_Order = 12 Or Official_Order = 3 Or Official_Order = 11 Or Official_Order = 14 Or Official_Order = 16) AndAlso Not (clientChequePayment.AccountID > 0) Then
                    MsgBox(Txt_Change_Account_Error, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                    Exit Sub
                End If
            End If

            ' Each row that passed its type check adds its amount, because a failed check has
            ' already returned.
            ebeFee += x.Cells(AmountCol.Name).Value
        Next
        ' The amounts must equal the total exactly. For example, a total of 500,000 against rows
        ' summing to 499,000 stops the save.
        If ebeFee <> Me.TPriceTxt.Text.Replace(",", "") Then
            MsgBox(T_Amount_Equal_PayBill, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
            Exit Sub
        End If

        For x As Integer = 0 To Me.DGVPayBills.Rows.Count - 1
            ' Only rows not yet received get defaults: the key, account 0, an empty RRN and detail
            ' account 0, so those fields are not sent as DBNull.
            If Not Me.DGVPayBills.Rows(x).IsNewRow AndAlso (Me.DGVPayBills.Rows(x).Cells(Me.Col_Received.Name).Value Is DBNull.Value OrElse Not Me.DGVPayBills.Rows(x).Cells(Me.Col_Received.Name).Value)

                Me.DGVPayBills.Rows(x).Cells(Me.Col_FactureID.Name).Value = FactureID
                If Me.DGVPayBills.Rows(x).Cells(Me.AccountIDCol.Name).Value Is DBNull.Value Then Me.DGVPayBills.Rows(x).Cells(Me.AccountIDCol.Name).Value = 0
                If Me.DGVPayBills.Rows(x).Cells(Me.RRNCol.Name).Value Is DBNull.Value Then Me.DGVPayBills.Rows(x).Cells(Me.RRNCol.Name).Value = ""
                If Me.DGVPayBills.Rows(x).Cells(Me.Col_DetailAccountID.Name).Value Is DBNull.Value Then Me.DGVPayBills.Rows(x).Cells(Me.Col_DetailAccountID.Name).Value = 0
            End If
        Next
        ' DoEvents lets pending grid messages run before the table is handed on.
        Application.DoEvents()

        Dim PaymentResult As Boolean = False

        If Order_Purchase Then
            ' Submit_Change_Payment receives the bound DataTable with its row states, the
            ' completion text, the Reg_NewRow_Changed flag and a log caption.
            PaymentResult = Submit_Change_Payment(Me.DGVPayBills.DataSource, T_Complete_DB_Edit, Reg_NewRow_Changed, T_Log_DB_CHANGE + MsgBoxTitle)
        Else
            PaymentResult = Submit_Change_Payment(Me.DGVPayBills.DataSource, T_Complete_DB_Edit, Reg_NewRow_Changed, T_Log_DB_CHANGE + MsgBoxTitle)
        End If
        If PaymentResult Then
            ' After saving, the stored rows are read back and their count is compared with the
            ' bound table's row count. Only a match closes the form with OK.
            temp = GetData_Permit("SELECT * FROM PayBill WHERE (FactureID = '" + FactureID.ToString + "')", True, True, True, 30UI, False, True)
            If temp.Rows.Count <> Me.DGVPayBills.DataSource.Rows.Count Then
                MsgBox(T_Error_PayBill, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
            Else
                Dim result As MsgBoxResult = MsgBox(T_complete_pay_bill, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox(T_Error_PayBill, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, MsgBoxTitle)
        End If

    End Sub
    ''' <summary>
    ''' Replaces all rows with a generated split, all of type Move. First comes the tax row
    ''' (PayTypeID 1), then for the insurance buttons an extra row (PayTypeID 2 or 3), and last a
    ''' row with the rest of the total (PayTypeID 0). The rows therefore add up to TAmount.
    ''' </summary>
    Private Sub Tax_Butt_Click(sender As Button, e As EventArgs) Handles Butt_Tax.Click, Butt_Insurance7.Click, Butt_Insurance16.Click
        Dim SumPriceFactor As ULong = 0
        ' Removes rows from the second-to-last down to index 0, keeping the trailing new-row
        ' placeholder. Going backwards keeps the remaining indices valid while rows are removed.
        For i = Me.DGVPayBills.RowCount - 2 To 0 Step -1
            Me.DGVPayBills.Rows.RemoveAt(i)
        Next

        Dim DT As DataTable = Me.DGVPayBills.DataSource
        Dim NewRow As DataRow

        NewRow = DT.NewRow
        NewRow("FactureID") = FactureID
        NewRow("Amount") = Added_Tax
        NewRow("PayBillTypeID") = PayBillTypeID_Move
        NewRow("PayTypeID") = 1
        SumPriceFactor += NewRow("Amount")
        DT.Rows.Add(NewRow)

        If sender.Name = Butt_Insurance7.Name Then
            NewRow = DT.NewRow
            NewRow("FactureID") = FactureID
            ' Worked example with Added_Tax 1,000: 1000*10*7.8 = 78,000, and \ 100 gives 780.
            NewRow("Amount") = (Added_Tax * 10 * 7.8) \ 100
            NewRow("PayBillTypeID") = PayBillTypeID_Move
            NewRow("PayTypeID") = 2
            SumPriceFactor += NewRow("Amount")
            DT.Rows.Add(NewRow)
        ElseIf sender.Name = Butt_Insurance16.Name Then
            NewRow = DT.NewRow
            NewRow("FactureID") = FactureID
            ' Same shape with 16.67: 1000*10*16.67 = 166,700, and \ 100 gives 1,667.
            NewRow("Amount") = (Added_Tax * 10 * 16.67) \ 100
            NewRow("PayBillTypeID") = PayBillTypeID_Move
            NewRow("PayTypeID") = 3
            SumPriceFactor += NewRow("Amount")
            DT.Rows.Add(NewRow)
        End If

        NewRow = DT.NewRow
        NewRow("FactureID") = FactureID
        ' The remainder row takes the rest. With TAmount 100,000, tax 1,000 and the 780 row, it
        ' gets 98,220.
        NewRow("Amount") = TAmount - SumPriceFactor
        NewRow("PayBillTypeID") = PayBillTypeID_Move
        NewRow("PayTypeID") = 0
        DT.Rows.Add(NewRow)
        Me.DGVPayBills.DataSource = DT
    End Sub
    ''' <summary>
    ''' When the type column is read only, a row the user adds gets the first loaded type. The new
    ''' data row sits at RowCount - 2 because the grid keeps its empty placeholder as the last row.
    ''' </summary>
    Private Sub DGVPayBills_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DGVPayBills.UserAddedRow
        If Reg_Doc_Facture Then
            Me.DGVPayBills.Rows(Me.DGVPayBills.RowCount - 2).Cells(Me.PayBillTypeIDCol.Name).Value = PayBillTypeID_List(0)
        End If
    End Sub
End Class
End Namespace
