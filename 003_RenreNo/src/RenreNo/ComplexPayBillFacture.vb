Namespace RenreNo
''' <summary>
''' Dialog for splitting a facture total across payment rows in DGVPayBills. Confirming turns each
''' grid row into a Payment, checks that the rows add up to TPriceTxt, appends courier and tax
''' entries, then hands the list to CurrentFacture.Payments and ComplexSelection._Payment and sets
''' DialogResult to OK.
''' </summary>
Public Class ComplexPayBillFacture
    ''' <summary>
    ''' PayComplex_Click sets PayCardDone to True and PayCardErore to False on every confirm, before
    ''' any row is checked, so both keep those values even when the confirm is aborted by a
    ''' validation message.
    ''' </summary>
    Public Shared PayCardDone As Boolean
    Public Shared PayCardErore As Boolean
    ''' <summary>
    ''' Read by the confirm and validation logic. For 2, 3, 11, 12, 14 and 16 a Remain row needs no
    ''' account and takes the bank dialog path. For 1 and 4 the Amount validation warns when a
    ''' non-Installment row has no account.
    ''' </summary>
    Public FactureTypeID As Integer
    Dim unitPrice As Decimal
    ''' <summary>
    ''' Added as its own Payment (AccountID 1) after the balance check, so it is not part of the
    ''' grid sum that must equal TPriceTxt.
    ''' </summary>
    Public CourierCost As ULong
    ''' <summary>
    ''' When positive, it shows the three split buttons, seeds the first generated row in
    ''' Button2_Click and is appended on confirm as a Payment with AccountID 2.
    ''' </summary>
    Public AddedValueTax As ULong
    ''' <summary>
    ''' Shared list rebuilt at the start of each confirm. ComplexSelection receives this same list
    ''' instance, not a copy, so later changes to either are seen by both.
    ''' </summary>
    Public Shared _Payment As New List(Of Payment)
    Dim flagPreLoad As Boolean
    ''' <summary>
    ''' Holds the last account menu built in CellValidated, so it can be disposed when a newer menu
    ''' replaces it or when the form closes.
    ''' </summary>
    Dim cmsPayBillType As ContextMenuStrip
    ''' <summary>
    ''' While True, the next CellValidated call only resets it to False and returns. DataError sets
    ''' it so the cell that failed to parse skips validation, and CellClick clears it. Because it
    ''' starts True, the first CellValidated after loading is skipped unless a click came first.
    ''' </summary>
    Dim flagDontRunCellValidation As Boolean = True
    Private Sub ComplexPayBillFacture_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub ComplexPayBillFacture_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If cmsPayBillType IsNot Nothing Then cmsPayBillType.Dispose()
        cmsPayBillType = Nothing
    End Sub
    Private Sub ComplexPayBillFacture_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        flagPreLoad = True
        ' Lets the form's KeyDown see Escape even while the grid or another control has focus.
        Me.KeyPreview = True
        Dim dt As New DataTable
        Dim DcPayBillTypeID As DataColumn = dt.Columns.Add("PayBillTypeID", Type.GetType("System.Int64"))
        Dim DcName As DataColumn = dt.Columns.Add("Name")

        ' Types 3 and 4 are never offered in the type column; every other record is also filtered
        ' by its DocumentTypeID value.
        For n As Integer = 0 To PayBillTypeRecords.Length - 1
            If Not PayBillTypeRecords(n).DocumentTypeID Or PayBillTypeRecords(n).PayBillTypeID = 4 Or PayBillTypeRecords(n).PayBillTypeID = 3 Then
                Continue For
            End If
            Dim dr As DataRow = dt.NewRow()
            dr("PayBillTypeID") = PayBillTypeRecords(n).PayBillTypeID
            dr("Name") = PayBillTypeRecords(n).Name
            dt.Rows.Add(dr)
        Next
        ' Returning here leaves the pay type and account columns unbound, skips loading existing
        ' payments and leaves RemainTxt unset.
        If dt.Rows.Count = 0 Then
            MsgBox("نوع فاکتورهای مناسب برای این سند یافت نشد ! و یا اینکه شما دسترسی لازم کاربری را ندارید.", MsgBoxStyle.Exclamation, "توجه")
            Exit Sub
        End If
        PayBillTypeIDCol.DataSource = dt
        PayBillTypeIDCol.DisplayMember = "Name"
        PayBillTypeIDCol.ValueMember = "PayBillTypeID"
        ' The split buttons only make sense with a tax amount, since Button2_Click builds its
        ' first row from AddedValueTax.
        Dim Check As Boolean = AddedValueTax > 0
        Butt_Tax.Visible = Check
        Butt_Insurance7.Visible = Check
        Butt_Insurance16.Visible = Check
        ' Fixed pay type ids 0 to 3. Button2_Click writes PayTypeID 1, 2 and 3 into its rows, so
        ' those values must exist here for the combo cells to display them.
        dt = New DataTable
        Dim DcPayTypeID As DataColumn = dt.Columns.Add("PayTypeID", Type.GetType("System.Int64"))

        Dim DcName0 As DataColumn = dt.Columns.Add("Name")
        Dim dr0 As DataRow = dt.NewRow()
        dr0("PayTypeID") = 0
        dr0("Name") = "نقدی"
        dt.Rows.Add(dr0)

        Dim dr1 As DataRow = dt.NewRow()
        dr1("PayTypeID") = 1
        dr1("Name") = "چک"
        dt.Rows.Add(dr1)

        Dim dr2 As DataRow = dt.NewRow()
        dr2("PayTypeID") = 2
        dr2("Name") = "کارت خوان"
        dt.Rows.Add(dr2)

        Dim dr3 As DataRow = dt.NewRow()
        dr3("PayTypeID") = 3
        dr3("Name") = "بیمه 3% به روغن"
        dt.Rows.Add(dr3)

        Col_PayTypeID.DataSource = dt
        Col_PayTypeID.DisplayMember = "Name"
        Col_PayTypeID.ValueMember = "PayTypeID"

        ' Head accounts and sub accounts share one value space in the account column.
        dt = New DataTable
        dt.Columns.Add("AccountID", Type.GetType("System.Int64"))
        dt.Columns.Add("Name")

        For n As Integer = 0 To Accounts.Length - 1

            Dim dr As DataRow = dt.NewRow()
            ' Head accounts are keyed in thousands, e.g. head 12 is stored as 12000. The Remain
            ' dialog path reverses this with integer division, 12000 \ 1000 = 12, to preselect the
            ' bank.
            dr("AccountID") = Accounts(n).AccountID * 1000
            dr("Name") = Accounts(n).HeadName
            dt.Rows.Add(dr)

        Next

        For n As Integer = 0 To SubAccount.Length - 1
            Dim dr As DataRow = dt.NewRow()
            dr("AccountID") = SubAccount(n).AccountID
            dr("Name") = SubAccount(n).HeadName
            dt.Rows.Add(dr)

        Next

        ' A combo cell whose value is missing from its list raises DataError. Adding key 0 lets
        ' rows whose account is 0 display, such as Remain rows saved without a bank.
        ' PayComplex_Click treats 0 as no account for Cash and Check rows.
        dr0 = dt.NewRow()
        dr0("AccountID") = 0
        dr0("Name") = "دریافتنی"
        dt.Rows.Add(dr0)

        AccountIDCol.DataSource = dt
        AccountIDCol.DisplayMember = "Name"
        AccountIDCol.ValueMember = "AccountID"
        ' With no saved payments the grid stays unbound, and the remaining amount below equals the
        ' full total.
        If CurrentFacture.Payments IsNot Nothing Then


            dt = New DataTable
            dt.Columns.Add("Amount", Type.GetType("System.Int64"))

            Dim DcPayBillTypeID3 As DataColumn = dt.Columns.Add("PayBillTypeID", Type.GetType("System.Int64"))

            dt.Columns.Add("PayTypeID", Type.GetType("System.Int64"))

            Dim DcDueDate As DataColumn = dt.Columns.Add("DueDate", Type.GetType("System.Int64"))

            Dim DcAccountID As DataColumn = dt.Columns.Add("AccountID", Type.GetType("System.Int64"))
            dt.Columns.Add("RRN")

            Dim DcDescription As DataColumn = dt.Columns.Add("Description")
            Dim Del As DataColumn = dt.Columns.Add("Del")
            For n As Integer = 0 To CurrentFacture.Payments.Length - 1
                ' Accounts 1 and 2 are the courier and tax entries that PayComplex_Click appends
                ' itself. Skipping them keeps them out of the grid and the balance sum, so
                ' confirming again adds each back only once.
                If CurrentFacture.Payments(n).AccountID = 1 Or CurrentFacture.Payments(n).AccountID = 2 Then
                    Continue For
                End If
                Dim dr5 As DataRow = dt.NewRow()
                dr5("Amount") = CurrentFacture.Payments(n).Amount
                dr5("PayBillTypeID") = CurrentFacture.Payments(n).PayBillTypeID
                dr5("PayTypeID") = CurrentFacture.Payments(n).PayTypeID
                dr5("AccountID") = CurrentFacture.Payments(n).AccountID
                dr5("RRN") = CurrentFacture.Payments(n).RRN
                dr5("DueDate") = CurrentFacture.Payments(n).DueDate
                dr5("Description") = CurrentFacture.Payments(n).Description
                dt.Rows.Add(dr5)

            Next
            DGVPayBills.DataSource = dt
        End If

        Dim Width As Long
        For n As Integer = 0 To DGVPayBills.Rows.Count - 1
            If DGVPayBills.Rows(n).IsNewRow Then
                Continue For
            End If
            If DGVPayBills.Rows(n).Cells(AmountCol.Name).Value Is DBNull.Value OrElse DGVPayBills.Rows(n).Cells(AmountCol.Name).Value Is Nothing Then
                Continue For
            End If
            ' Amounts may carry thousands separators, so commas are stripped before CDbl. The
            ' result is added to a Long, so fractions are rounded away.
            Width += CDbl(DGVPayBills.Rows(n).Cells(AmountCol.Name).Value.ToString.Replace(",", ""))
        Next
        ' Example: total "1,500,000" with rows 1,000,000 and 200,000 shows "300,000". A remainder
        ' of zero formats as an empty string with "#,#".
        RemainTxt.Text = ((CDbl(TPriceTxt.Text.Replace(",", "")) - Width)).ToString("#,#")

    End Sub
    Private Sub PayComplex_Click(sender As Object, e As EventArgs) Handles PayComplex.Click
        Try
            ' A fresh list per attempt. If the confirm aborts, _Payment holds only the rows built
            ' so far, while CurrentFacture.Payments keeps its previous value.
            _Payment = New List(Of Payment)
            PayCardDone = True
            PayCardErore = False
            flagDontRunCellValidation = True
            flagDontRunCellValidation = False
            Dim Width As Long
            ' Each non-new row becomes one Payment chosen by its type column. Any failed check
            ' shows a message and returns without setting DialogResult, so the dialog stays open.
            For Each dr As DataGridViewRow In DGVPayBills.Rows
                If dr.Cells(PayBillTypeIDCol.Name).Value Is DBNull.Value Then
                    MsgBox("نوع فاکتور را انتخاب نمایید !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                    Exit Sub
                End If
                If dr.IsNewRow Then
                Else
                    ' Cash rows become PayBillTypeID 1. Empty cells fall back to 0, an empty RRN
                    ' or Nothing, and a Cash row must end up with a nonzero account.
                    If dr.Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Cash Then
                        Dim Payment As New Payment
                        Payment.PayBillTypeID = 1
                        Payment.PayTypeID = If(dr.Cells(Col_PayTypeID.Name).Value Is DBNull.Value, 0, dr.Cells(Col_PayTypeID.Name).Value)
                        Payment.Amount = dr.Cells(AmountCol.Name).Value
                        Payment.AccountID = If(dr.Cells(AccountIDCol.Name).Value Is DBNull.Value, 0, dr.Cells(AccountIDCol.Name).Value)
                        Payment.RRN = If(dr.Cells(RRNCol.Name).Value Is DBNull.Value, "", dr.Cells(RRNCol.Name).Value)
                        Payment.Description = If(dr.Cells(Col_Description.Name).Value Is DBNull.Value, Nothing, dr.Cells(Col_Description.Name).Value)
                        If Payment.AccountID = 0 Then
                            MsgBox("شما سطر حاوی چک نقدی برای این فاکتور نیافتید !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                            Exit Sub
                        End If
                        _Payment.Add(Payment)

                    ElseIf dr.Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Check Then
                        ' Check rows become PayBillTypeID 2, carry a DueDate and also require a
                        ' nonzero account.
                        Dim Payment As New Payment
                        Payment.PayBillTypeID = 2
                        Payment.PayTypeID = If(dr.Cells(Col_PayTypeID.Name).Value Is DBNull.Value, 0, dr.Cells(Col_PayTypeID.Name).Value)
                        Payment.Amount = dr.Cells(AmountCol.Name).Value
                        Payment.AccountID = If(dr.Cells(AccountIDCol.Name).Value Is DBNull.Value, 0, dr.Cells(AccountIDCol.Name).Value)
                        Payment.RRN = If(dr.Cells(RRNCol.Name).Value Is DBNull.Value, "", dr.Cells(RRNCol.Name).Value)
                        Payment.Description = If(dr.Cells(Col_Description.Name).Value Is DBNull.Value, Nothing, dr.Cells(Col_Description.Name).Value)
                        Payment.DueDate = If(dr.Cells(DueDateCol.Name).Value Is DBNull.Value, 0, dr.Cells(DueDateCol.Name).Value)
                        If Payment.AccountID = 0 Then
                            MsgBox("شما سطر حاوی چک برای این فاکتور نیافتید !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                            Exit Sub
                        End If
                        _Payment.Add(Payment)

                    ElseIf dr.Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Installment Then


                        ' Installment rows become PayBillTypeID 5. The account may stay 0, but a
                        ' DueDate is required.
                        Dim Payment As New Payment
                        Payment.AccountID = If(dr.Cells(AccountIDCol.Name).Value Is DBNull.Value, 0, dr.Cells(AccountIDCol.Name).Value)
                        Payment.RRN = If(dr.Cells(RRNCol.Name).Value Is DBNull.Value, "", dr.Cells(RRNCol.Name).Value)
                        Payment.PayBillTypeID = 5
                        Payment.PayTypeID = If(dr.Cells(Col_PayTypeID.Name).Value Is DBNull.Value, 0, dr.Cells(Col_PayTypeID.Name).Value)
                        Payment.DueDate = If(dr.Cells(DueDateCol.Name).Value Is DBNull.Value, 0, dr.Cells(DueDateCol.Name).Value)
                        Payment.Description = If(dr.Cells(Col_Description.Name).Value Is DBNull.Value, Nothing, dr.Cells(Col_Description.Name).Value)
                        Payment.Amount = dr.Cells(AmountCol.Name).Value
                        If Payment.DueDate = 0 Then
                            MsgBox("شما سطر حاوی موعد چک برای این فاکتور نیافتید !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                            Exit Sub
                        End If
                        _Payment.Add(Payment)
                    ElseIf dr.Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Remain Then
                        ' Remain rows become PayBillTypeID 6 and require a DueDate. An empty RRN
                        ' only asks for confirmation, and the account is required except for the
                        ' facture types listed below.
                        Dim Payment As New Payment
                        Payment.PayBillTypeID = 6
                        Payment.PayTypeID = If(dr.Cells(Col_PayTypeID.Name).Value Is DBNull.Value, 0, dr.Cells(Col_PayTypeID.Name).Value)
                        Payment.Amount = dr.Cells(AmountCol.Name).Value
                        Payment.RRN = If(dr.Cells(RRNCol.Name).Value Is DBNull.Value, "", dr.Cells(RRNCol.Name).Value)
                        Payment.DueDate = If(dr.Cells(DueDateCol.Name).Value Is DBNull.Value, 0, dr.Cells(DueDateCol.Name).Value)
                        Payment.Description = If(dr.Cells(Col_Description.Name).Value Is DBNull.Value, Nothing, dr.Cells(Col_Description.Name).Value)
                        Payment.AccountID = If(dr.Cells(AccountIDCol.Name).Value Is DBNull.Value, 0, dr.Cells(AccountIDCol.Name).Value)


                        If Payment.DueDate = 0 Then
                            MsgBox("شما سطر حاوی موعد چک برای این فاکتور نیافتید !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                            Exit Sub
                        End If
                        If Payment.RRN = "" Then
                            If MsgBox("توضیحاتی برای این قسط در نظر گرفته نشده است ! آیا میخواهید ادامه دهید ؟", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo, "توجه") = vbYes Then

                            Else
                                Exit Sub
                            End If
                        End If
                        If FactureTypeID = 2 Or FactureTypeID = 12 Or FactureTypeID = 3 Or FactureTypeID = 11 Or FactureTypeID = 14 Or FactureTypeID = 16 Then
                        Else
                            If Not Payment.AccountID > 0 Then
                                MsgBox("شما سطر حاوی مانده برای این فاکتور نیافتید !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                                Exit Sub
                            End If
                        End If

                        _Payment.Add(Payment)
                    End If
                    ' Every non-new row's amount counts toward the balance, whatever its type.
                    Width += dr.Cells(AmountCol.Name).Value
                End If


            Next
            ' The row sum must match the displayed total exactly once commas are removed. For a
            ' total of "2,000,000", rows 1,200,000 and 800,000 pass, while 1,999,999 fails.
            If Not Width = TPriceTxt.Text.Replace(",", "") Then
                MsgBox("فاکتور فاقد موازنه است !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                Exit Sub
            End If
            ' Added after the balance check, so the courier cost sits on top of the grid total
            ' rather than inside it.
            If CourierCost > 0 Then
                Dim Payment As New Payment
                Payment.PayBillTypeID = 1
                Payment.Amount = CourierCost
                Payment.AccountID = 1
                _Payment.Add(Payment)
            End If
            ' The tax entry borrows the PayBillTypeID of the first payment so far whose amount is
            ' at least the tax, or 0 if none is. Example: tax 90,000 with a Cash row of 50,000 and
            ' a Check row of 500,000 gives type 2. A courier entry can be picked too, since it was
            ' added first.
            If AddedValueTax > 0 Then
                Dim Payment As New Payment
                Payment.PayBillTypeID = 0
                For n1 As Integer = 0 To _Payment.Count - 1
                    If _Payment(n1).Amount >= AddedValueTax Then
                        Payment.PayBillTypeID = _Payment(n1).PayBillTypeID
                        Exit For
                    End If
                Next
                Payment.Amount = AddedValueTax
                Payment.RRN = ""
                Payment.AccountID = 2
                _Payment.Add(Payment)

            End If
            ' Dates are yyyymmdd integers, so numeric order is calendar order. List.Sort is not
            ' stable, so entries with equal DueDate may change their relative order.
            _Payment.Sort(Function(a As Payment, b As Payment) a.DueDate.CompareTo(b.DueDate))
            ' The facture gets an array snapshot, while ComplexSelection gets the list object
            ' itself.
            CurrentFacture.Payments = _Payment.ToArray
            ComplexSelection._Payment = _Payment
            ' For a form shown with ShowDialog, setting DialogResult closes it and returns OK to
            ' the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Any exception, including an invalid cast from an unexpected cell value, is reported
            ' and leaves DialogResult unset.
            ExceptionError(ex, True)
        End Try
    End Sub
    Private Sub DGVPayBills_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPayBills.CellClick
        ' A click re-enables CellValidated after a DataError suppressed it.
        flagDontRunCellValidation = False


        ' Header clicks have RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then

            If sender.Columns(e.ColumnIndex).Name = DelCol.Name Then

                ' The uncommitted new row cannot be removed, so clicks on its delete cell are
                ' ignored.
                If Not sender.Rows(e.RowIndex).IsNewRow Then
                    If MsgBox("آیا میخواهید سطر انتخاب شده حذف شود ؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه") = MsgBoxResult.Yes Then
                        sender.Rows.RemoveAt(e.RowIndex)

                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = DueDateCol.Name Then
                ' One PCImputFacture instance serves every picker in this form. Each use closes
                ' it, sets the properties it needs and then shows it modally.
                PCImputFacture.Close()
                PCImputFacture.NumberOnly = True
                PCImputFacture.Panel_Date.Visible = True
                PCImputFacture.Text = "درج تاریخ"
                PCImputFacture.InputLb.Text = "تاریخ"
                PCImputFacture.InputTxt.Visible = False
                PCImputFacture.InputTxt.TextAlign = HorizontalAlignment.Center
                ' Preloads the picker with the row's current date when it has one.
                If Not sender.Rows(e.RowIndex).Cells(DueDateCol.Name).Value Is Nothing AndAlso Not sender.Rows(e.RowIndex).Cells(DueDateCol.Name).Value Is DBNull.Value Then
                    PCImputFacture.Defualt_Date = sender.Rows(e.RowIndex).Cells(DueDateCol.Name).Value
                End If

                If PCImputFacture.ShowDialog() = DialogResult.OK Then
                    ' Stores the picked date as year*10000 + month*100 + day, e.g. year 1400,
                    ' month 3, day 9 gives 14000309. The combo texts are converted to numbers
                    ' implicitly.
                    sender.Rows(e.RowIndex).Cells(DueDateCol.Name).Value = CInt(PCImputFacture.CB_Initial_Year.Text * 10000 + PCImputFacture.CB_Initial_Month.Text * 100 + PCImputFacture.CB_Initial_Day.Text)
                End If
            End If
        End If
    End Sub
    Private Sub DGVPayBills_CellValidated(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPayBills.CellValidated

        Dim Width As Long
        Try
            ' Skips header rows and the single call that follows a DataError, resetting the flag
            ' so the next call runs.
            If e.RowIndex = -1 OrElse flagDontRunCellValidation = True Then
                flagDontRunCellValidation = False
                Exit Sub
            End If
            If sender.Columns(e.ColumnIndex).Name = PayBillTypeIDCol.Name Then


                ' A cleared type cell builds no menu.
                If sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value Is Nothing OrElse sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value Is DBNull.Value = True Then
                    Exit Sub
                End If
                ' A new menu per validation. The previous one is disposed first, so only one is
                ' alive at a time.
                Dim cms As New ContextMenuStrip
                If cmsPayBillType IsNot Nothing Then cmsPayBillType.Dispose()
                cmsPayBillType = cms
                cms.AutoClose = True
                Dim PayBillTypeMenuItem As ToolStripMenuItem
                Dim sender1 As Account()
                Dim cmbIndex As Integer


                ' Check rows offer sub accounts above 2 whose AccountTypeID is not 1, while Cash
                ' rows offer those whose type is 1. Ids 1 and 2 are left out because they are the
                ' courier and tax accounts.
                If sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Check Then
                    sender1 = SubAccount.ToList.FindAll(Function(ca3 As Account) (ca3.AccountID > 2 And Not ca3.AccountTypeID = 1)).ToArray
                    cmbIndex = PayBillTypeIDs.Check
                ElseIf sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Installment Then
                    cmbIndex = PayBillTypeIDs.Installment
                    PayBillTypeMenuItem = New ToolStripMenuItem()
                    PayBillTypeMenuItem.Name = cmbIndex
                    PayBillTypeMenuItem.Tag = {0, e.RowIndex}
                    DGVPayBills_PayBillTypeMenuItem1_Click(PayBillTypeMenuItem, Nothing)
                    Exit Sub
                ElseIf sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Cash Then
                    sender1 = SubAccount.ToList.FindAll(Function(ca3 As Account) (ca3.AccountID > 2 And ca3.AccountTypeID = 1)).ToArray
                    cmbIndex = PayBillTypeIDs.Cash
                ElseIf sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value = PayBillTypeIDs.Remain Then
                    cmbIndex = PayBillTypeIDs.Remain
                    ' For these facture types a Remain row goes straight to the handler with a
                    ' null EventArgs, which selects its bank-and-check dialog path. Otherwise the
                    ' user picks from sub accounts that have HasRemain set.
                    If FactureTypeID = 2 Or FactureTypeID = 12 Or FactureTypeID = 3 Or FactureTypeID = 11 Or FactureTypeID = 14 Or FactureTypeID = 16 Then
                        PayBillTypeMenuItem = New ToolStripMenuItem()
                        PayBillTypeMenuItem.Name = cmbIndex
                        PayBillTypeMenuItem.Tag = {0, e.RowIndex}
                        DGVPayBills_PayBillTypeMenuItem1_Click(PayBillTypeMenuItem, Nothing)
                        Exit Sub
                    Else
                        sender1 = SubAccount.ToList.FindAll(Function(ca3 As Account) ca3.HasRemain).ToArray
                    End If
                End If
                ' Each item carries the type id in Name, converted to text, and {AccountID, row}
                ' in Tag. DGVPayBills_PayBillTypeMenuItem1_Click reads them back in that order.
                For Each Payment As Account In sender1
                    Dim menu1 As ToolStripItem
                    menu1 = cms.Items.Add(Payment.HeadName)
                    menu1.Name = cmbIndex
                    menu1.Tag = {Payment.AccountID, e.RowIndex}
                    AddHandler menu1.Click, AddressOf DGVPayBills_PayBillTypeMenuItem1_Click
                Next
                ' The menu opens at the grid's top-left corner, not at the edited cell.
                cms.Show(sender, New Point(0, 0))

            ElseIf sender.Columns(e.ColumnIndex).Name = AmountCol.Name Then

                ' Recomputes the sum of all committed amounts, including the one just edited.
                For n As Integer = 0 To sender.Rows.Count - 1
                    If sender.Rows(n).IsNewRow OrElse sender.Rows(n).Cells(e.ColumnIndex).Value Is DBNull.Value OrElse sender.Rows(n).Cells(e.ColumnIndex).Value Is Nothing Then
                        Continue For
                    End If
                    Width += sender.Rows(n).Cells(e.ColumnIndex).Value.ToString.Replace(",", "")
                Next
                ' A sum above the total rejects the edit, e.g. total 1,000,000 with rows 600,000
                ' and 500,000 gives 1,100,000 and is cancelled.
                If Width > CDbl(TPriceTxt.Text.Replace(",", "")) Then
                    MsgBox("مقدار داده شده از مبلغ فاکتور بیشتر است ! شما از حد مجاز عبور کرده اید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                    sender.CancelEdit()
                ElseIf Not sender.Rows(e.RowIndex).IsNewRow AndAlso Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing AndAlso Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <= 0 Then
                    MsgBox("امکان درج مبلغ صفر در لیست پرداخنی وجود ندارد ! آیا میخواهید این سطر حذف شود ؟", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                    sender.CancelEdit()
                ElseIf Not sender.Rows(e.RowIndex).IsNewRow AndAlso (sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value Is DBNull.Value Or sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value Is Nothing) Then
                    MsgBox("امکان تغییر مبلغ سطری که نوع فاکتور را ندارد وجود ندارد !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                ElseIf Not sender.Rows(e.RowIndex).IsNewRow AndAlso (FactureTypeID = 4 Or FactureTypeID = 1) AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeIDCol.Name).Value <> PayBillTypeIDs.Installment AndAlso
                        (sender.Rows(e.RowIndex).Cells(AccountIDCol.Name).Value Is DBNull.Value OrElse sender.Rows(e.RowIndex).Cells(AccountIDCol.Name).Value Is Nothing) Then
                    MsgBox("این ردیف شامل کد تفصیلی موعد نیست !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                Else
                    ' Only reached when every check passes. Example: total 1,000,000 with amounts
                    ' summing to 750,000 shows "250,000".
                    RemainTxt.Text = (CDbl(TPriceTxt.Text.Replace(",", "")) - Width).ToString("#,#")
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = Col_Description.Name AndAlso Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing AndAlso Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Contains(",") Then
                ' Commas typed into a description are removed when the cell is left.
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(",", "")
            End If
        Catch ex As Exception
            ExceptionError(ex, True)
        End Try

    End Sub
    Private Sub DGVPayBills_CellValidating(sender As DataGridView, e As DataGridViewCellValidatingEventArgs) Handles DGVPayBills.CellValidating

        If e.RowIndex = -1 Then
            Exit Sub
        End If
        ' Amount and DueDate must be numeric once commas are removed. Otherwise the edit reverts,
        ' but e.Cancel stays False, so focus still moves on.
        If sender.Columns(e.ColumnIndex).Name = AmountCol.Name Or sender.Columns(e.ColumnIndex).Name = DueDateCol.Name Then
            If Not IsNumeric(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString.Replace(",", "")) Then
                sender.CancelEdit()
            End If
        ElseIf sender.Columns(e.ColumnIndex).Name = PayBillTypeIDCol.Name Then
            ' The type cannot change while RRN holds text: a changed type selection is reverted
            ' until RRN is cleared.
            If sender.Rows(e.RowIndex).Cells(RRNCol.Name).FormattedValue IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(RRNCol.Name).FormattedValue IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(RRNCol.Name).FormattedValue <> "" AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue <> sender.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue Then
                MsgBox("برای تغییر نوع فاکتور ابتدا توضیحات را پاک کنید !", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه")
                sender.CancelEdit()
            End If
        End If
    End Sub
    ''' <summary>
    ''' All three buttons replace the whole grid with a generated split: a tax row with PayTypeID 1,
    ''' an optional insurance row, then a remainder row, all of type Installment. Earlier rows are
    ''' discarded, and RemainTxt is not recomputed here.
    ''' </summary>
    Private Sub Button2_Click(sender As Button, e As EventArgs) Handles Butt_Tax.Click, Butt_Insurance7.Click, Butt_Insurance16.Click
        Dim dt As New DataTable
        Dim DcAmount As DataColumn = dt.Columns.Add("Amount", Type.GetType("System.Int64"))
        Dim DcPayBillTypeID As DataColumn = dt.Columns.Add("PayBillTypeID", Type.GetType("System.Int64"))
        Dim DcPayTypeID As DataColumn = dt.Columns.Add("PayTypeID", Type.GetType("System.Int64"))
        Dim DcDueDate As DataColumn = dt.Columns.Add("DueDate", Type.GetType("System.Int64"))
        Dim DcAccountID As DataColumn = dt.Columns.Add("AccountID", Type.GetType("System.Int64"))
        dt.Columns.Add("RRN")
        Dim DcDescription As DataColumn = dt.Columns.Add("Description")
        Dim DcDel As DataColumn = dt.Columns.Add("Del")
        Dim etot As ULong = 0
        Dim dr0 As DataRow
        ' The displayed total with separators removed. The generated rows must add up to it, so
        ' the confirm's balance check passes.
        Dim etots As ULong = CULng(TPriceTxt.Text.Replace(",", ""))
        dt.Rows.Clear()
        dr0 = dt.NewRow()
        dr0("Amount") = AddedValueTax
        dr0("PayBillTypeID") = PayBillTypeIDs.Installment
        dr0("PayTypeID") = 1
        etot += dr0("Amount")
        dt.Rows.Add(dr0)
        If sender.Name = Butt_Insurance7.Name Then

            dr0 = dt.NewRow()
            ' 7.8 percent of ten times the tax, integer-divided by 100. Tax 90,000 gives
            ' 90,000*10*7.8 = 7,020,000, and \ 100 gives 70,200.
            dr0("Amount") = AddedValueTax * 10 * 7.8 \ 100
            dr0("PayBillTypeID") = PayBillTypeIDs.Installment
            dr0("PayTypeID") = 2
            etot += dr0("Amount")
            dt.Rows.Add(dr0)
        ElseIf sender.Name = Butt_Insurance16.Name Then
            dr0 = dt.NewRow()
            ' Same scheme at 16.67 percent. Tax 90,000 gives 15,003,000 \ 100 = 150,030.
            dr0("Amount") = AddedValueTax * 10 * 16.67 \ 100
            dr0("PayBillTypeID") = PayBillTypeIDs.Installment
            dr0("PayTypeID") = 3
            etot += dr0("Amount")
            dt.Rows.Add(dr0)
        End If
        dr0 = dt.NewRow()
        ' Remainder of the total. Total 1,000,000 with tax 90,000 and the 7.8 percent row gives
        ' 1,000,000 - 90,000 - 70,200 = 839,800. This row gets no PayTypeID.
        dr0("Amount") = etots - etot

        dr0("PayBillTypeID") = PayBillTypeIDs.Installment
        dt.Rows.Add(dr0)
        ' The generated rows have no DueDate, so confirming is refused until each one gets a date
        ' through the type menu or the date cell.
        DGVPayBills.DataSource = dt

    End Sub
    Private Sub DGVPayBills_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVPayBills.DataError
        ' Shows the parse or format error raised by the grid.
        MsgBox(e.Exception.Message)
        If e.ColumnIndex > -1 Then
            ' Makes the following CellValidated skip its checks for the cell that failed to
            ' convert.
            flagDontRunCellValidation = True
        End If
    End Sub
    ''' <summary>
    ''' Called by account menu items and directly from CellValidated. A null e marks the direct
    ''' call, which matters only on the Remain branch.
    ''' </summary>
    Private Sub DGVPayBills_PayBillTypeMenuItem1_Click(sender As ToolStripMenuItem, e As EventArgs)
        Dim rowIndex As Integer = sender.Tag(1)
        Dim accountID As Integer = sender.Tag(0)
        Dim payBillTypeID As Integer = sender.Name
        If payBillTypeID = PayBillTypeIDs.Remain Then
            If e Is Nothing Then
                PCImputFacture.Close()
                PCImputFacture.NumberOnly = True
                PCImputFacture.Panel_Date.Visible = True
                ' With this permit the Remain dialog also offers a bank list, and the chosen bank
                ' replaces the row's account. Without it, the account written below stays 0.
                If Permits.Order_Purchase = True Then
                    PCImputFacture.CBBankID.Visible = True
                    PCImputFacture.CBBankID.DataSource = Banks
                    PCImputFacture.CBBankID.DisplayMember = "Name"
                    PCImputFacture.CBBankID.ValueMember = "AccountID"
                    If Not DGVPayBills.Rows(rowIndex).Cells(AccountIDCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(AccountIDCol.Name).Value Is DBNull.Value Then

                        PCImputFacture.CBBankID.SelectedValue = DGVPayBills.Rows(rowIndex).Cells(AccountIDCol.Name).Value \ 1000
                    End If
                End If
                PCImputFacture.LbBankID.Visible = True
                PCImputFacture.Text = "درج تاریخ چک"
                PCImputFacture.InputLb.Text = "شماره چک"
                PCImputFacture.InputTxt.MaxLength = 11
                PCImputFacture.InputTxt.TextAlign = HorizontalAlignment.Center
                If Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is DBNull.Value Then
                    PCImputFacture.Defualt_Date = DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value
                End If
                If Not DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value Is DBNull.Value Then
                    ' On this direct path the whole RRN is offered as the default check number,
                    ' unlike the menu path, which uses only the text after a tab.
                    PCImputFacture.Defualt_Txt = DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value
                End If
                ' OK writes the date and the typed check number. Cancel returns before any account
                ' is written.
                If PCImputFacture.ShowDialog() = DialogResult.OK Then
                    DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value = CInt(PCImputFacture.CB_Initial_Year.Text * 10000 + PCImputFacture.CB_Initial_Month.Text * 100 + PCImputFacture.CB_Initial_Day.Text)
                    DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value = PCImputFacture.InputTxt.Text

                    If Permits.Order_Purchase = True Then
                        ' The chosen bank is scaled back to the head-account key, e.g. bank 9
                        ' becomes 9000. Without this permit, accountID stays 0.
                        accountID = PCImputFacture.CBBankID.SelectedValue * 1000
                    End If
                Else
                    Exit Sub
                End If
            Else
                ' Menu path: the account comes from the clicked item's Tag, and the dialog only
                ' collects the date and check number.
                PCImputFacture.Close()
                PCImputFacture.NumberOnly = True
                PCImputFacture.Panel_Date.Visible = True
                PCImputFacture.Text = "درج تاریخ چک"
                PCImputFacture.InputLb.Text = "شماره چک"
                PCImputFacture.InputTxt.MaxLength = 11
                PCImputFacture.InputTxt.TextAlign = HorizontalAlignment.Center
                If Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is DBNull.Value Then
                    PCImputFacture.Defualt_Date = DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value
                End If
                ' Only an RRN containing a tab preloads the text, and then only its second
                ' tab-separated field.
                If Not DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value Is DBNull.Value AndAlso DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value.ToString.Split(vbTab).Length > 1 Then
                    PCImputFacture.Defualt_Txt = DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value.ToString.Split(vbTab)(1)
                End If
                If PCImputFacture.ShowDialog() = DialogResult.OK Then
                    DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value = CInt(PCImputFacture.CB_Initial_Year.Text * 10000 + PCImputFacture.CB_Initial_Month.Text * 100 + PCImputFacture.CB_Initial_Day.Text)
                    DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value = PCImputFacture.InputTxt.Text
                Else
                    Exit Sub
                End If
            End If
        ElseIf payBillTypeID = PayBillTypeIDs.Installment Then
            ' Installment rows only get a date. The account is never written for them here.
            PCImputFacture.Close()

            PCImputFacture.NumberOnly = True
            PCImputFacture.Panel_Date.Visible = True
            PCImputFacture.Text = "درج تاریخ"
            PCImputFacture.InputLb.Text = "تاریخ"
            PCImputFacture.InputTxt.Visible = False
            PCImputFacture.InputTxt.TextAlign = HorizontalAlignment.Center
            If Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is DBNull.Value Then
                PCImputFacture.Defualt_Date = DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value
            End If
            If PCImputFacture.ShowDialog() = DialogResult.OK Then
                DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value = CInt(PCImputFacture.CB_Initial_Year.Text * 10000 + PCImputFacture.CB_Initial_Month.Text * 100 + PCImputFacture.CB_Initial_Day.Text)
            Else
                Exit Sub
            End If

        ElseIf payBillTypeID = PayBillTypeIDs.Check Then
            ' Check rows collect a date and a document number and keep the account taken from the
            ' menu.
            PCImputFacture.Close()
            PCImputFacture.NumberOnly = True
            PCImputFacture.Panel_Date.Visible = True
            PCImputFacture.Text = "درج تاریخ سند"
            PCImputFacture.InputLb.Text = "شماره سند"
            PCImputFacture.InputTxt.MaxLength = 11
            PCImputFacture.InputTxt.TextAlign = HorizontalAlignment.Center
            If Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value Is DBNull.Value Then
                PCImputFacture.Defualt_Date = DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value
            End If
            If Not DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value Is Nothing AndAlso Not DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value Is DBNull.Value Then
                If Not DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value = "" AndAlso DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value.ToString.Split(vbTab).Length > 1 Then
                    PCImputFacture.Defualt_Txt = DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value.ToString.Split(vbTab)(1)

                End If

            End If
            If PCImputFacture.ShowDialog() = DialogResult.OK Then
                DGVPayBills.Rows(rowIndex).Cells(DueDateCol.Name).Value = CInt(PCImputFacture.CB_Initial_Year.Text * 10000 + PCImputFacture.CB_Initial_Month.Text * 100 + PCImputFacture.CB_Initial_Day.Text)
                DGVPayBills.Rows(rowIndex).Cells(RRNCol.Name).Value = PCImputFacture.InputTxt.Text
            Else
                Exit Sub
            End If
        End If
        ' Cash rows get their account without any dialog. For Check and Remain this line is
        ' reached only after the dialog returned OK.
        If payBillTypeID = PayBillTypeIDs.Cash Or payBillTypeID = PayBillTypeIDs.Check Or payBillTypeID = PayBillTypeIDs.Remain Then
            DGVPayBills.Rows(rowIndex).Cells(AccountIDCol.Name).Value = accountID
        End If

    End Sub
End Class
End Namespace
