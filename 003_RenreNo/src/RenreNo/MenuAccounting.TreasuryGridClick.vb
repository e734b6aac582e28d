' Responds to clicks on the treasury grid by branching on the clicked column's name and acting on
' the clicked row's cells. Depending on the column, it opens the order form, reruns the treasury
' search for an invoice number, shows a history popup, edits dates through the shared input box,
' hands edits to the save handler, confirms deletions, opens the document-registration form for
' one or several rows, or prints the row as a landscape voucher. Most branches first test flag
' cells on the row (document, pay bill, treasury type, status, deposit/withdrawal) and stop with
' an error box when those flags lock the row. Branches that change data finish by calling
' Butt_SearchTreasury_Click so the grid is searched again. SerialNumberSql turns typed serial text
' into a numeric literal for the bank queries.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Imports RenreNo.MenuAccounting
Imports LanviRa
Imports LanviRa.PrintDGVCopy
Imports OnBarcode.Barcode
Imports SergeUtils
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Although named for content clicks, this is wired to CellClick, so it runs for a click
    ''' anywhere in a cell. The sender is typed as DataGridView, which lets every branch read the
    ''' clicked row through sender.Rows(e.RowIndex). At most one column branch runs per click.
    ''' </summary>
    Private Sub DGV_Treasury_CellContentClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV_Treasury.CellClick

        ' A row or column index of -1 means a header cell was clicked. Header clicks are ignored
        ' because every branch below reads cells of a data row.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            ' Branches are matched by comparing the clicked column's Name with each designer
            ' column's Name. Renaming a designer column therefore changes which branch runs.
            Dim theColumn = sender.Columns(e.ColumnIndex)
            If theColumn.Name = FactureNumberColTreasury.Name Then
                ' The shared SelectedOrder form is closed before its OrderID and type are changed,
                ' so the ShowDialog below opens it modally with the new values.
                SelectedOrder.Close()
                ' The order to open is taken from the facture ID column of the same row, not from
                ' the clicked facture number cell.
                SelectedOrder.OrderID = sender.Rows(e.RowIndex).Cells(FactureIDColTreasury.Name).Value
                ' The payable radio button selects purchase factures; any other state, receivable
                ' included, selects sales orders.
                If RBPayable.Checked Then
                    SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Purchase
                Else
                    SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Order
                End If
                SelectedOrder.ShowDialog()
            ElseIf sender.Columns(e.ColumnIndex).Name = Col_InvoiceNumberTreasury.Name Then
                ' Clicking an empty invoice number does nothing. A filled one becomes a search
                ' criterion.
                Dim theCell As DataGridViewCell
                theCell = sender.Rows(e.RowIndex).Cells(Col_InvoiceNumberTreasury.Name)
                If theCell.Value Is DBNull.Value Then

                Else
                    ' The invoice number is copied into the search box. The aggregate and
                    ' official-number filters are cleared so that they do not narrow the results,
                    ' and the search handler is then called directly with no event arguments.
                    Txt_InvoiceNumber.Text = sender.Rows(e.RowIndex).Cells(Col_InvoiceNumberTreasury.Name).Value
                    CB_Aggregate_Treasury.Checked = False
                    CB_OfficialNumber_Treasury.Checked = False
                    Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = TreasuryStatusIDCol.Name Then


            ElseIf sender.Columns(e.ColumnIndex).Name = Col_CustomerName_Treasury.Name Then
                Dim theCell As DataGridViewCell
                ' The customer-name branch depends on whether the row has a treasury ID. Rows
                ' without one only move the account filter to that customer; rows with one show
                ' their history.
                theCell = sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name)
                If theCell.Value Is DBNull.Value Then
                    ' Assigning SelectedValue may raise the combo's selection-change handlers.
                    ' DoEvents lets pending window messages be processed before the aggregate
                    ' checkbox is cleared.
                    CBDetailAccountFacture_Treasury.SelectedValue = sender.Rows(e.RowIndex).Cells(CustomerIDCol.Name).Value
                    Application.DoEvents()
                    CB_Aggregate_Treasury.Checked = False

                Else

                    ' The treasury ID is concatenated into the SQL text, and the history comes
                    ' back newest first because of the descending Record_Date order.
                    Dim HistoryQuery As String = "Select  * from Accounting_TreasuryHistory_Tbl where Treasury_ID = " & sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value.ToString & " order by Record_Date desc"
                    Dim DT As DataTable = ExecuteQuery(HistoryQuery, True, True, True, 30, False, True)
                    ' An empty history shows nothing. The popup is only built when at least one
                    ' history row exists.
                    If DT.Rows.Count > 0 Then
                        ' UCList is given the history table, and its generic column slots are
                        ' relabelled for this use.
                        Dim theinputBoxList As New UCList(DT)
                        ' The Topic slot is headed "History" and takes the date-time style set up
                        ' below. The Duration slot is headed "Type" and is made visible.
                        theinputBoxList.DGV.Columns(theinputBoxList.Col_Topic.Name).HeaderText = "History"
                        theinputBoxList.DGV.Columns(theinputBoxList.Col_Duration.Name).HeaderText = "Type"
                        Dim TheStyle As New DataGridViewCellStyle
                        ' The Topic column shows date and time. For example, a value of 5 July
                        ' 2023 14:30 appears as 23/07/05 14:30.
                        TheStyle.Format = "yy/MM/dd HH:mm"
                        Dim TheStyle1 As New DataGridViewCellStyle
                        ' "N0" shows the amount with group separators and no decimals; for
                        ' example, 1500000 becomes 1,500,000 under a culture that uses commas.
                        TheStyle1.Format = "N0"

                        theinputBoxList.DGV.Columns(theinputBoxList.Col_Topic.Name).DefaultCellStyle = TheStyle
                        theinputBoxList.DGV.Columns(theinputBoxList.Col_Type.Name).DefaultCellStyle = TheStyle1

                        theinputBoxList.DGV.Columns(theinputBoxList.Col_Type.Name).HeaderText = "Amount"
                        theinputBoxList.DGV.Columns(theinputBoxList.Col_Date.Name).HeaderText = "Record Date"
                        theinputBoxList.DGV.Columns(theinputBoxList.Col_Duration.Name).Visible = True
                        ' The popup is anchored at the bottom-left of the treasury grid. The list
                        ' is resized after Show, so the final size is 500 by 400 whatever size the
                        ' popup first used.
                        Dim theinputBoxListPopup As New Popup(theinputBoxList, sender, Popup.ePlacement.BottomLeft, 0)
                        theinputBoxListPopup.Show()
                        theinputBoxList.Size = New Size(500, 400)

                    End If

                End If

            ElseIf sender.Columns(e.ColumnIndex).Name = Col_ReceivedDate_Treasury.Name Then
                ' A row with a facture ID is checked for posted accounting documents before its
                ' received date may change. Rows without one skip straight to the date prompt.
                If sender.Rows(e.RowIndex).Cells(FactureIDColTreasury.Name).Value Is DBNull.Value Then

                Else
                    ' The query joins the ledger entries, their document headers and the
                    ' document-account lines, and it keeps entries whose Reference equals this
                    ' facture ID.
                    Dim PostedDocQuery As String = "Select  SanadHesab.ID from Accounting_Hesab_Tbl" & _
                                       "  INNER JOIN Accounting_Sanad_Tbl on Accounting_Sanad_Tbl.ID = Accounting_Hesab_Tbl.Sanad_ID" & _
                                       "  INNER JOIN Accounting_SanadHesab_Tbl SanadHesab on SanadHesab.Sanad_ID = Accounting_Sanad_Tbl.ID" & _
                                       "   where Accounting_Hesab_Tbl.Reference = " & sender.Rows(e.RowIndex).Cells(FactureIDColTreasury.Name).Value.ToString & ""

                    Dim DT As DataTable = ExecuteQuery(PostedDocQuery, True, True, True, 30, False, True)
                    ' The date prompt is blocked only when the facture is already posted and the
                    ' row has no invoice number. In every other case the prompt opens.
                    If DT.Rows.Count > 0 AndAlso sender.Rows(e.RowIndex).Cells(Col_InvoiceNumberTreasury.Name).Value Is DBNull.Value Then
                        Dim Mes = MsgBox("برای پرداخت باید شماره فاكتور وارد شده باشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                        Exit Sub
                    End If
                End If
                ' theInputBox is a shared form. It is closed and reconfigured on each use, and
                ' here it is set up as a date-only prompt.
                theInputBox.Close()
                theInputBox.NumberOnly = True
                theInputBox.Panel_Date.Visible = True
                ' The title and label follow the credit or cheque radio button. If neither is
                ' checked, whatever text remains from an earlier use stays.
                If RB_Credit.Checked Then
                    theInputBox.Text = "اسناد يرانه"
                    theInputBox.InputLb.Text = "مبلغ اسناد يرانه"
                ElseIf RB_Cheque.Checked Then
                    theInputBox.Text = "اسناد چك"
                    theInputBox.InputLb.Text = "تاریخ اسناد چک"
                End If
                ' The text input is hidden, so only the date panel is used in this branch.
                theInputBox.InputTxt.Visible = False

                theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                ' An existing received date is offered as the default. Otherwise the box keeps
                ' whatever default it already holds.
                If Not sender.Rows(e.RowIndex).Cells(Col_ReceivedDate_Treasury.Name).Value Is DBNull.Value Then
                    theInputBox.Defualt_Date = sender.Rows(e.RowIndex).Cells(Col_ReceivedDate_Treasury.Name).Value
                End If
                If theInputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The picked date is packed as yyyymmdd. For example, year 1402, month 7 and
                    ' day 5 give 1402*10000 + 7*100 + 5 = 14020705. The combo texts are converted
                    ' to numbers implicitly.
                    Dim d As Integer = theInputBox.CB_Initial_Year.Text * 10000 + theInputBox.CB_Initial_Month.Text * 100 + theInputBox.CB_Initial_Day.Text
                    ' The date is stored as text and the current user is stamped as recorder. This
                    ' branch only changes grid cells and does not call the database.
                    sender.Rows(e.RowIndex).Cells(Col_ReceivedDate_Treasury.Name).Value = d.ToString
                    sender.Rows(e.RowIndex).Cells(Col_RecorderID_.Name).Value = Current_User.UserID
                Else
                    ' Cancelling the prompt leaves both cells unchanged.
                    Exit Sub

                End If

            ElseIf sender.Columns(e.ColumnIndex).Name = EditColTreasury.Name Then

                ' Edit is refused in one case only: the row has no Col_TreasuryID_ value, its
                ' deposit/withdrawal flag is true, and its credit/debit flag is true. In every
                ' other case the treasury ID goes to the save handler.
                If sender.Rows(e.RowIndex).Cells(Col_TreasuryID_.Name).Value Is DBNull.Value Then
                    ' The DBNull test is placed before CBool, and AndAlso skips the conversion
                    ' when the cell is empty.
                    If Not sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value Is DBNull.Value AndAlso CBool(sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value) Then
                        If sender.Rows(e.RowIndex).Cells(CreditDebitCol.Name).Value Then

                            ' The error box tells the user that the row is locked by its documents
                            ' and stops the edit.
                            Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")


                        Else
                            ' The save handler receives the record through the button's Tag. It
                            ' must be set before Butt_Save_Treasury_Click is called directly.
                            Butt_Save_Treasury.Tag = sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value

                            Butt_Save_Treasury_Click(Butt_Save_Treasury, Nothing)

                        End If


                    Else
                        ' Rows whose deposit/withdrawal flag is empty or false are edited through
                        ' the same save path.
                        Butt_Save_Treasury.Tag = sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value

                        Butt_Save_Treasury_Click(Butt_Save_Treasury, Nothing)

                    End If

                Else
                    ' Rows that have a Col_TreasuryID_ value are always passed to the save
                    ' handler.
                    Butt_Save_Treasury.Tag = sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value

                    Butt_Save_Treasury_Click(Butt_Save_Treasury, Nothing)

                End If

            ElseIf sender.Columns(e.ColumnIndex).Name = DelColTreasury.Name Then
                ' This is the same locking condition as the refused edit case, tested before the
                ' user is asked to confirm the deletion.
                If sender.Rows(e.RowIndex).Cells(Col_TreasuryID_.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value IsNot DBNull.Value AndAlso CBool(sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value) AndAlso sender.Rows(e.RowIndex).Cells(CreditDebitCol.Name).Value Then
                    MsgBox("اين سطر مستندی است. براي حذف اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                ElseIf MsgBox("Are you sure you want to delete record?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار") = MsgBoxResult.Yes Then
                    ' A row with its document flag set is refused even after confirmation.
                    If sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value Then
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    ElseIf sender.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value Is DBNull.Value Then
                        ' Each call passes the row's treasury ID through ExecuteQuery as a
                        ' non-select call.
                        ExecuteQuery("" & sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value.ToString & "", False, True, True, 30, False, True)
                        ExecuteQuery("" & sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value.ToString & "", False, True, True, 30, False, True)
                        ' The calls for the linked treasury ID run only when Col_TreasuryID_ holds
                        ' a value.
                        If Not sender.Rows(e.RowIndex).Cells(Col_TreasuryID_.Name).Value Is DBNull.Value Then
                            ExecuteQuery("" & sender.Rows(e.RowIndex).Cells(Col_TreasuryID_.Name).Value.ToString & "", False, True, True, 30, False, True)
                            ExecuteQuery("" & sender.Rows(e.RowIndex).Cells(Col_TreasuryID_.Name).Value.ToString & "", False, True, True, 30, False, True)
                        End If
                        ' The search is rerun so that the grid reflects the deletion.
                        Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
                    Else
                        MsgBox("", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    End If
                End If

            ElseIf sender.Columns(e.ColumnIndex).Name = DocRegColTreasurySecond.Name Then
                ' A row without a treasury ID cannot open the document form from this column, so
                ' the branch returns silently.
                If sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value Is DBNull.Value Then
                    Exit Sub
                End If

                ' Each Select Case True block holds a single guard and acts as an If. Any guard
                ' that holds shows the locked-row error box and exits before AddDocs is touched.
                Select Case True
                    Case sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value = True
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select

                Select Case True
                    ' Cash and bank rows that already belong to a pay bill are locked.
                    Case sender.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value IsNot DBNull.Value AndAlso (sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Cash Or sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Bank)
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select
                Select Case True
                    ' A credit row with a pay bill is locked while its status is not Spent and it
                    ' has no account ID.
                    Case sender.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value IsNot DBNull.Value _
                        AndAlso sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Credit _
                        AndAlso sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value <> TreasuryStatus.Spent _
                        AndAlso sender.Rows(e.RowIndex).Cells(AccountIDCol.Name).Value Is DBNull.Value
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select
                Select Case True
                    ' A cashed row is locked when the deposited-amount column is shown but empty
                    ' and the row is not documented yet.
                    Case sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value IsNot DBNull.Value _
            AndAlso (sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value = TreasuryStatus.cashed _
                     AndAlso sender.Columns(Col_DepositedAmount_Treasury.Name).Visible _
            AndAlso sender.Rows(e.RowIndex).Cells(Col_DepositedAmount_Treasury.Name).Value Is DBNull.Value _
                     AndAlso (sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value Is DBNull.Value _
                     OrElse sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value = False))
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub

                End Select
                Select Case True
                    ' A deposit or withdrawal row without a linked treasury ID is locked.
                    Case sender.Rows(e.RowIndex).Cells(Col_TreasuryID_.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select


                ' After all the guards, only the cashed, returned and vitiated statuses may open
                ' the document form. Any other status is refused.
                If Not (sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value = TreasuryStatus.cashed _
                    Or sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value = TreasuryStatus.Returned _
                    Or sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value = TreasuryStatus.Vitiate) Then
                    Dim Mes = MsgBox("اين سطر مستندی است. براي حذف اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                    Exit Sub
                End If

                ' AddDocs is a shared form. It is closed, set to draft mode with its close button
                ' hidden, and given the clicked row's treasury ID, registration date and the row
                ' itself.
                AddDocs.Close()
                AddDocs.Butt_Close.Visible = False
                AddDocs.Draft = True
                AddDocs.theDocument.Number = -13
                AddDocs.PayBill_ID = sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value
                AddDocs.Facture_Date = sender.Rows(e.RowIndex).Cells(RegDateColTreasury.Name).Value

                AddDocs.Selected_Rows = {sender.Rows(e.RowIndex)}
                ' A credit row needs a deposited amount. If that amount is missing, the message
                ' appears, but the branch stops only when the deposited-amount column is visible.
                If sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Credit Then
                    If sender.Rows(e.RowIndex).Cells(Col_DepositedAmount_Treasury.Name).Value Is DBNull.Value Then
                        Dim Mes = MsgBox("مقداري براي سپرده‌ای شدن وارد نشده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                        If sender.Columns(Col_DepositedAmount_Treasury.Name).Visible Then
                            Exit Sub
                        End If

                    Else
                        ' A deposited amount that differs from the row amount needs a Yes answer
                        ' to continue, and any other answer stops the branch.
                        If sender.Rows(e.RowIndex).Cells(Col_DepositedAmount_Treasury.Name).Value <> sender.Rows(e.RowIndex).Cells(AmountColTreasury.Name).Value Then
                            If MsgBox("آیا مایل به تغییر مقدار سپرده به اسناد هستید ؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار") = MsgBoxResult.Yes Then
                            Else
                                Exit Sub
                            End If

                        End If


                    End If
                End If

                ' The original amount is saved before it is overwritten, so a cancelled dialog can
                ' restore it. The cell value is converted to ULong.
                Dim TheAmount As ULong = sender.Rows(e.RowIndex).Cells(AmountColTreasury.Name).Value
                ' While deposited amounts are shown, each selected row's amount cell takes its
                ' deposited amount, so AddDocs reads the deposited figure as the row amount.
                If sender.Columns(Col_DepositedAmount_Treasury.Name).Visible Then

                    For kol = 0 To AddDocs.Selected_Rows.Count - 1
                        AddDocs.Selected_Rows(kol).Cells(AmountColTreasury.Name).Value = AddDocs.Selected_Rows(kol).Cells(Col_DepositedAmount_Treasury.Name).Value
                    Next

                End If
                AddDocs.Butt_Close.Visible = False

                ' Accepting the dialog reruns the search. Cancelling writes the saved amount back
                ' into the clicked row.
                If AddDocs.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)

                Else
                    sender.Rows(e.RowIndex).Cells(AmountColTreasury.Name).Value = TheAmount
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = DocRegColTreasury.Name Then
                ' The primary document column repeats most of the guards above. Its credit guard
                ' is narrower, and it has no final status whitelist.
                If sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value = True Then
                    Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                    Exit Sub
                End If
                Select Case True
                    Case sender.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value IsNot DBNull.Value AndAlso (sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Cash Or sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Bank)
                        Dim Mes = MsgBox("اين سطر مستندی است. براي حذف اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select
                Select Case True
                    ' Unlike the second column, a credit row is not locked here when its
                    ' pre-received or fund flag is set. Only rows where both flags are empty or
                    ' false are refused.
                    Case sender.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value IsNot DBNull.Value _
                        AndAlso sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Credit _
                        AndAlso sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value <> TreasuryStatus.Spent _
                        AndAlso sender.Rows(e.RowIndex).Cells(AccountIDCol.Name).Value Is DBNull.Value _
                        AndAlso (sender.Rows(e.RowIndex).Cells(Col_Prereceived.Name).Value Is DBNull.Value OrElse Not sender.Rows(e.RowIndex).Cells(Col_Prereceived.Name).Value) _
         AndAlso (sender.Rows(e.RowIndex).Cells(Col_Fund.Name).Value Is DBNull.Value OrElse Not sender.Rows(e.RowIndex).Cells(Col_Fund.Name).Value)
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select
                Select Case True
                    Case sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value IsNot DBNull.Value _
            AndAlso (sender.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value = TreasuryStatus.cashed _
                     AndAlso sender.Columns(Col_DepositedAmount_Treasury.Name).Visible _
            AndAlso sender.Rows(e.RowIndex).Cells(Col_DepositedAmount_Treasury.Name).Value Is DBNull.Value _
                     AndAlso (sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value Is DBNull.Value _
                     OrElse sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value = False))
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub

                End Select
                Select Case True
                    Case sender.Rows(e.RowIndex).Cells(Col_TreasuryID_.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_DepositWithdrawal.Name).Value
                        Dim Mes = MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select
                ' The form setup matches the branch above. Rows are chosen differently, depending
                ' on whether the clicked row has a treasury ID.
                AddDocs.Close()
                AddDocs.Butt_Close.Visible = False
                AddDocs.Draft = True
                AddDocs.theDocument.Number = -13
                ' A clicked row without a treasury ID means "use every checked row": each row
                ' whose selection checkbox is true is collected.
                If sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value Is DBNull.Value Then
                    Dim TheList = New List(Of DataGridViewRow)
                    For kol = 0 To sender.RowCount - 1
                        If sender.Rows(kol).Cells(Col_Sel.Name).Value IsNot DBNull.Value AndAlso sender.Rows(kol).Cells(Col_Sel.Name).Value Then
                            ' Every checked row's due date must fall inside the period. For
                            ' example, Initial_YearMonth 140207 and Final_YearMonth 140209 give
                            ' the range 14020700 to 14020932. The +32 covers any day of the final
                            ' month, so 14020915 passes and 14021001 stops the whole loop.
                            If sender.Rows(kol).Cells(DueDateCol.Name).Value < Initial_YearMonth * 100 OrElse sender.Rows(kol).Cells(DueDateCol.Name).Value > Final_YearMonth * 100 + 32 Then
                                Dim Mes = MsgBox("اسناد انتخاب شده باید در یک بازه باشند", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                                Exit Sub
                            Else
                                If sender.Rows(kol).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Credit Then
                                    ' In the multi-row path a missing deposited amount only shows
                                    ' a message. Collection continues, and the row is still added.
                                    If sender.Rows(kol).Cells(Col_DepositedAmount_Treasury.Name).Value Is DBNull.Value Then
                                        Dim Mes = MsgBox("مقداري براي سپرده‌ای شدن وارد نشده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                                    Else
                                        If sender.Rows(kol).Cells(Col_DepositedAmount_Treasury.Name).Value <> sender.Rows(kol).Cells(AmountColTreasury.Name).Value Then
                                            If MsgBox("آیا مایل به تغییر مقدار سپرده به اسناد هستید ؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار") = MsgBoxResult.Yes Then
                                            Else
                                                Exit Sub
                                            End If

                                        End If


                                    End If
                                End If

                                ' The first collected row's treasury ID becomes
                                ' AddDocs.Facture_ID. Facture_Date is not assigned in this path.
                                If TheList.Count = 0 Then
                                    AddDocs.Facture_ID = sender.Rows(kol).Cells(TreasuryIDCol.Name).Value
                                End If
                                TheList.Add(sender.Rows(kol))

                            End If
                        End If
                    Next
                    ' If no row was checked, an error box appears and nothing opens.
                    If TheList.Count = 0 Then
                        Dim Mes = MsgBox("ردیفی انتخاب نشده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                    End If
                    AddDocs.Selected_Rows = TheList.ToArray

                Else

                    ' With a treasury ID, only the clicked row is sent, with its ID as Facture_ID
                    ' and its registration date.
                    AddDocs.Facture_ID = sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value
                    AddDocs.Facture_Date = sender.Rows(e.RowIndex).Cells(RegDateColTreasury.Name).Value

                    AddDocs.Selected_Rows = {sender.Rows(e.RowIndex)}
                    If sender.Rows(e.RowIndex).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Credit Then
                        If sender.Rows(e.RowIndex).Cells(Col_DepositedAmount_Treasury.Name).Value Is DBNull.Value Then
                            ' A missing deposited amount only warns here, whereas the second
                            ' document column can stop at this point.
                            Dim Mes = MsgBox("مقداري براي سپرده‌ای شدن وارد نشده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Else
                            If sender.Rows(e.RowIndex).Cells(Col_DepositedAmount_Treasury.Name).Value <> sender.Rows(e.RowIndex).Cells(AmountColTreasury.Name).Value Then
                                If MsgBox("آیا مایل به تغییر مقدار سپرده به اسناد هستید ؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار") = MsgBoxResult.Yes Then
                                Else
                                    Exit Sub
                                End If

                            End If


                        End If
                    End If

                End If
                ' The clicked row's amount and the amount of every selected row are captured here,
                ' so the cancel branch can restore any amount replaced below.
                Dim TheAmount As ULong = sender.Rows(e.RowIndex).Cells(AmountColTreasury.Name).Value
                ' One slot is kept per selected row, so the cancel path can put every row's amount
                ' back. This works even when several rows had deposited amounts copied in.
                Dim TheAmounts(AddDocs.Selected_Rows.Count - 1) As Object
                For kol = 0 To AddDocs.Selected_Rows.Count - 1
                    TheAmounts(kol) = AddDocs.Selected_Rows(kol).Cells(AmountColTreasury.Name).Value
                Next
                If sender.Columns(Col_DepositedAmount_Treasury.Name).Visible Then

                    ' While deposited amounts are shown, each selected credit row must have one,
                    ' and a missing value stops the branch before the dialog opens. Non-credit
                    ' rows keep their own amounts.
                    For kol = 0 To AddDocs.Selected_Rows.Count - 1
                        ' The type test reads row kol, so deposited amounts are copied only into
                        ' credit rows.
                        If AddDocs.Selected_Rows(kol).Cells(Col_TreasuryTypeID.Name).Value = TreasuryTpe.Credit Then
                            If AddDocs.Selected_Rows(kol).Cells(Col_DepositedAmount_Treasury.Name).Value Is DBNull.Value Then
                                MsgBox("این ردیف مقدار سپرده‌ی وارد نشده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                                Exit Sub
                            End If
                            AddDocs.Selected_Rows(kol).Cells(AmountColTreasury.Name).Value = AddDocs.Selected_Rows(kol).Cells(Col_DepositedAmount_Treasury.Name).Value
                        End If
                    Next

                End If
                AddDocs.Butt_Close.Visible = False
                ' AddDocs is told which tab of this form was active when it was opened.
                AddDocs.Parent_Tab = TabControl1.SelectedTab
                If AddDocs.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
                Else
                    ' On cancel the selected rows get their saved amounts back first, and then the
                    ' clicked row gets its own. This also covers a clicked row that was not itself
                    ' selected.
                    For kol = 0 To AddDocs.Selected_Rows.Count - 1
                        AddDocs.Selected_Rows(kol).Cells(AmountColTreasury.Name).Value = TheAmounts(kol)
                    Next
                    sender.Rows(e.RowIndex).Cells(AmountColTreasury.Name).Value = TheAmount
                End If

            ElseIf sender.Columns(e.ColumnIndex).Name = PrintColTreasury.Name Then
                ' Printing needs a treasury ID, because only grid rows with the same ID are
                ' printed.
                If sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value Is DBNull.Value Then
                    Exit Sub
                End If
                ' The voucher printer is built with the section and title strings. Company logo
                ' and facture images are then attached for the page header.
                Dim DocPrint As New PrintDGVCopy("قسمت مالی/سند خزانه", "قسمت مالی/سند خزانه", "80")
                DocPrint.Logo = Company_Info.Logo
                DocPrint.Facture_Ima = Company_Info.Facture_Image
                DocPrint.Facture_Ima_Off = Company_Info.Facture_Image_Official

                DocPrint.PrintTitle = "سند پرداخت / دریافت"
                DocPrint.PrintTextCenter = Nothing
                ' The right header shows the tracking code prefixed by its label when the row has
                ' one, and is empty otherwise.
                DocPrint.PrintTextRight = "" & If(sender.Rows(e.RowIndex).Cells(TrackingCodeCol.Name).Value IsNot DBNull.Value, "کد: " & sender.Rows(e.RowIndex).Cells(TrackingCodeCol.Name).Value, "") & ""
                ' The left header prints the registration date, and the due date when present.
                ' Both are yyyymmdd integers split by the mask; for example, 14020705 prints as
                ' "1402/07/05".
                DocPrint.PrintTextLeft = "تاریخ: " & CInt(sender.Rows(e.RowIndex).Cells(RegDateColTreasury.Name).Value).ToString("####/##/##") & If(sender.Rows(e.RowIndex).Cells(DueDateCol.Name).Value IsNot DBNull.Value, "      تاریخ انجام: " & CInt(sender.Rows(e.RowIndex).Cells(DueDateCol.Name).Value).ToString("####/##/##"), "")

                DocPrint.PrintTextCenter_ = Nothing
                DocPrint.PrintTextRight_ = Nothing
                DocPrint.PrintTextLeft_ = Nothing


                DocPrint.PrintFooterCenter = ""
                DocPrint.PrintFooterRight = ""
                DocPrint.PrintFooterLeft = ""

                DocPrint.PrintFooter = Nothing

                ' The print grid copies the treasury grid's row header visibility and cell styles,
                ' so the printout is styled like the screen.
                Dim PrintDGV As New DataGridView
                PrintDGV.RowHeadersVisible = DGV_Treasury.RowHeadersVisible
                PrintDGV.RowsDefaultCellStyle = DGV_Treasury.RowsDefaultCellStyle
                PrintDGV.ColumnHeadersDefaultCellStyle = DGV_Treasury.ColumnHeadersDefaultCellStyle
                PrintDGV.RowTemplate = DGV_Treasury.RowTemplate
                PrintDGV.DefaultCellStyle = DGV_Treasury.DefaultCellStyle

                PrintDGV.AlternatingRowsDefaultCellStyle = DGV_Treasury.AlternatingRowsDefaultCellStyle


                ' The print grid is placed on a form that is never shown. That form is disposed in
                ' the Finally block below, which also disposes the grid as its child control,
                ' whether printing succeeds or throws.
                Dim PrintForm As Form
                PrintForm = New Form
                PrintForm.Controls.Add(PrintDGV)
                Dim PrintDT As New DataTable
                For Each Col As DataGridViewColumn In DGV_Treasury.Columns
                    ' Narrow columns (20 pixels or less), hidden columns and the listed action,
                    ' picture, status and ID columns are left out. Every other column is added
                    ' both to the print grid and, by DataPropertyName, to the print table.
                    If Col.Width <= 20 Or Not Col.Visible Or Col.DataPropertyName = "Checkbox" Or Col.DataPropertyName = "ReceivedDate" Or Col.DataPropertyName = "ReceivedLogo" Or Col.DataPropertyName = "TreasuryTypeEnglish" Or Col.DataPropertyName = "TreasuryType" Or Col.DataPropertyName = "TreasuryPicture" Or Col.DataPropertyName = "TreasuryPictureEngDate" _
                        Or Col.DataPropertyName = "AnnotateNotify" Or Col.DataPropertyName = "Type" Or Col.DataPropertyName = "Edit" Or Col.DataPropertyName = "StatusName" Or Col.DataPropertyName = "ID" Or Col.DataPropertyName = "StausEnglish" Or Col.DataPropertyName = "Doc" Or Col.DataPropertyName = "DocReg" Then
                    Else

                        Dim ColIndex = PrintDGV.Columns.Add(Col.Name, Col.HeaderText)
                        PrintDGV.Columns(Col.Name).DataPropertyName = Col.DataPropertyName
                        PrintDGV.Columns(Col.Name).Width = DGV_Treasury.Columns(Col.Name).Width
                        PrintDGV.Columns(Col.Name).DefaultCellStyle = Col.DefaultCellStyle
                        ' Each print table column is named after the grid column's
                        ' DataPropertyName. The row-copy loop matches on that name.
                        Dim theDataColumn = PrintDT.Columns.Add(Col.DataPropertyName)

                    End If

                Next
                ' Every grid row carrying the clicked row's treasury ID is copied, so a record
                ' that spans several grid rows prints all of them.
                For Each TheRow As DataGridViewRow In DGV_Treasury.Rows
                    If TheRow.Cells(TreasuryIDCol.Name).Value IsNot DBNull.Value AndAlso TheRow.Cells(TreasuryIDCol.Name).Value = sender.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value Then
                        Dim Newrow = PrintDT.NewRow
                        For Each Col As DataGridViewColumn In DGV_Treasury.Columns
                            ' Grid columns that were left out of the print table are skipped.
                            If Not Newrow.Table.Columns.Contains(Col.DataPropertyName) Then
                            ElseIf Col.DataPropertyName = "AmountFormat" Then
                                ' Amounts are printed with group separators, and negatives are
                                ' shown in parentheses. For example, -1500000 first becomes
                                ' "-1,500,000" and then "(1,500,000)". The minus test reads the
                                ' raw cell text.
                                Newrow(Col.DataPropertyName) = Convert.ToInt64(TheRow.Cells(Col.Name).Value).ToString("N0")
                                If TheRow.Cells(Col.Name).Value.ToString.Contains("-") Then
                                    Newrow(Col.DataPropertyName) = "(" & Newrow(Col.DataPropertyName).Replace("-", "") & ")"
                                End If

                            ElseIf Newrow.Table.Columns.Contains("Type") AndAlso Col.DataPropertyName = "Name" AndAlso TheRow.Cells(Col.Name).Value.ToString.Split("-").Length > 1 Then
                                Newrow(Col.DataPropertyName) = TheRow.Cells(Col.Name).Value

                            ElseIf Col.DataPropertyName = "AccountPersonCode" Or Col.DataPropertyName = "AccountName" Or Col.DataPropertyName = "Cheque_No" Or Col.DataPropertyName = "Batch_No" Or Col.DataPropertyName = "ID" Or Col.DataPropertyName = "BankID" Or Col.DataPropertyName = "Account" Then
                                If Col.DataPropertyName = "Account" Then
                                    ' The Account column prints its raw value, a dash, then its
                                    ' formatted value. For example, a raw value of 12 displayed as
                                    ' "Cash" prints as "12-Cash".
                                    Newrow(Col.DataPropertyName) = TheRow.Cells(Col.Name).Value & "-" & TheRow.Cells(Col.Name).FormattedValue
                                Else
                                    Newrow(Col.DataPropertyName) = TheRow.Cells(Col.Name).FormattedValue
                                End If
                            ElseIf Col.DataPropertyName = "RegDate" Then
                                ' RegDate is a yyyymmdd integer, so the mask splits it, for
                                ' example 14020705 prints as "1402/07/05".
                                Newrow(Col.DataPropertyName) = CInt(TheRow.Cells(Col.Name).Value).ToString("####/##/##")
                            Else
                                ' All other columns copy the raw cell value unchanged.
                                Newrow(Col.DataPropertyName) = TheRow.Cells(Col.Name).Value
                            End If
                        Next
                        PrintDT.Rows.Add(Newrow)

                    End If

                Next
                Try
                    Dim PrintDV As New DataView(PrintDT)
                    ' Removing the handler before adding it leaves exactly one DataError
                    ' subscription on the print grid.
                    RemoveHandler PrintDGV.DataError, AddressOf DGV_DataError
                    AddHandler PrintDGV.DataError, AddressOf DGV_DataError
                    ' The print grid is bound to the print table. The names added to the grid's
                    ' DataPropertyName match the table's columns, so each column binds to its own
                    ' data.
                    PrintDGV.DataSource = PrintDT
                    Dim BlankRow As DataRow = PrintDT.NewRow


                    DocPrint.AutoHeight = True
                    ' Page settings are created fresh for each print and forced to landscape. Fast
                    ' printing follows the form's FastPrinting setting.
                    DocPrint.FastPrint = FastPrinting
                    DocPrint.ColumnCount = PrintDT.Columns.Count - 1
                    DocPrint._PrintPageSetting = New Printing.PageSettings
                    DocPrint._PrintPageSetting.Landscape = True

                    DocPrint.PrintTheDataGridView(PrintDGV, Nothing)

                Catch ex As Exception
                    ' Any exception from binding or printing is reported through ErrorBox instead
                    ' of escaping the click handler.
                    ErrorBox(ex, True)
                Finally
                    PrintForm.Dispose()
                End Try

            ElseIf sender.Columns(e.ColumnIndex).Name = Col_Transform.Name Then
                ' The transform column is refused for rows already documented, or whose facture is
                ' documented, because changing the type needs those documents removed first.
                If sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(DocColTreasury.Name).Value Then
                    MsgBox("اين سطر مستندی است. براي ويرايش اسناد به مستندات آن مراجعه فرماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                    Exit Sub
                End If
                Select Case True
                    Case sender.Rows(e.RowIndex).Cells(DocFactureColTreasury.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(DocFactureColTreasury.Name).Value
                        Dim Mes = MsgBox("اين سطر مستندی است. براي تغيير نوع بايد مستندات آن را پاک نماييد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                        Exit Sub
                End Select

                ' The prompt opens only when the row has a pay bill ID that is neither DBNull nor
                ' Nothing. Other rows do nothing.
                If DGV_Treasury.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value IsNot DBNull.Value AndAlso Not DGV_Treasury.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value Is Nothing Then
                    ' The shared input box is reset and shows the date panel, the text box and the
                    ' bank combo together.
                    theInputBox.Close()
                    theInputBox.NumberOnly = True
                    theInputBox.Panel_Date.Visible = True
                    theInputBox.CBBankID.Visible = True

                    ' Payable mode lists accounts whose RecNo begins with 103, keyed by ID.
                    ' Otherwise the combo lists the banks table, keyed by BankID.
                    If RBPayable.Checked Then
                        Dim Dv = New DataView(DT_Accounts)
                        Dv.RowFilter = "RecNo LIKE '103%'"
                        theInputBox.CBBankID.DataSource = Dv
                        theInputBox.CBBankID.DisplayMember = "Name"
                        theInputBox.CBBankID.ValueMember = "ID"
                    Else

                        theInputBox.CBBankID.DataSource = DT_Banks
                        theInputBox.CBBankID.DisplayMember = "Name"
                        theInputBox.CBBankID.ValueMember = "BankID"
                    End If

                    ' The row's current bank is preselected only in receivable mode.
                    If RBRecievable.Checked Then
                        If DGV_Treasury.Rows(e.RowIndex).Cells(BankIDColTraesury.Name).Value IsNot Nothing AndAlso Not DGV_Treasury.Rows(e.RowIndex).Cells(BankIDColTraesury.Name).Value Is DBNull.Value Then
                            theInputBox.CBBankID.SelectedValue = DGV_Treasury.Rows(e.RowIndex).Cells(BankIDColTraesury.Name).Value

                        End If
                    End If

                    theInputBox.LbBankID.Visible = True
                    theInputBox.Text = "اسناد چك"
                    ' The label asks for a cheque number in payable mode and a bank receipt number
                    ' otherwise. The MaxLength below limits the entry to 11 characters.
                    If RBPayable.Checked Then
                        theInputBox.InputLb.Text = "شماره چک"

                    Else
                        theInputBox.InputLb.Text = "شماره رسید بانک"
                    End If
                    theInputBox.InputTxt.MaxLength = 11


                    theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                    ' The row's due date and tracking code, when present, become the prompt's
                    ' defaults, so reopening shows the current values.
                    If DGV_Treasury.Rows(e.RowIndex).Cells(DueDateCol.Name).Value IsNot Nothing AndAlso Not DGV_Treasury.Rows(e.RowIndex).Cells(DueDateCol.Name).Value Is DBNull.Value Then
                        theInputBox.Defualt_Date = DGV_Treasury.Rows(e.RowIndex).Cells(DueDateCol.Name).Value
                    End If

                    If DGV_Treasury.Rows(e.RowIndex).Cells(TrackingCodeCol.Name).Value IsNot Nothing AndAlso Not DGV_Treasury.Rows(e.RowIndex).Cells(TrackingCodeCol.Name).Value Is DBNull.Value Then
                        theInputBox.Defualt_Txt = DGV_Treasury.Rows(e.RowIndex).Cells(TrackingCodeCol.Name).Value
                    End If

                    If theInputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The date is packed as yyyymmdd in the same way as the received date
                        ' above, but here it is stored in the due date cell as an integer, not as
                        ' text.
                        Dim d As Integer = theInputBox.CB_Initial_Year.Text * 10000 + theInputBox.CB_Initial_Month.Text * 100 + theInputBox.CB_Initial_Day.Text
                        DGV_Treasury.Rows(e.RowIndex).Cells(DueDateCol.Name).Value = d
                        ' The due date, tracking code and bank cells are updated in the grid
                        ' before the database lookups run. These cells are also updated in every
                        ' mode.
                        DGV_Treasury.Rows(e.RowIndex).Cells(TrackingCodeCol.Name).Value = theInputBox.InputTxt.Text
                        If RBPayable.Checked Then
                            DGV_Treasury.Rows(e.RowIndex).Cells(BankIDColTraesury.Name).Value = theInputBox.CBBankID.SelectedValue
                            ' The typed number passes through SerialNumberSql, so only a plain
                            ' digit string, or NULL, is put into the query text. The result of the
                            ' lookup decides which branch runs next.
                            If ExecuteQuery("Select * from Accounting_TreasuryHistory_Tbl where TreasuryStatusID = " & 1 & " AND Treasury_ID = " & d & " AND Comments = " & theInputBox.CBBankID.SelectedValue & " AND SearialNumber = " & SerialNumberSql(theInputBox.InputTxt.Text) & " AND PayBillID = " & DGV_Treasury.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value.ToString & "", False, True, True, 30, False, True) Then
                                If ExecuteQuery("" & 6 & "" & d & "" & theInputBox.CBBankID.SelectedValue & "" & SerialNumberSql(theInputBox.InputTxt.Text) & "" & DGV_Treasury.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value.ToString & "", False, True, True, 30, False, True) Then
                                    MsgBox("چک قبلا استفاده شده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "اخطار")

                                Else
                                    Dim Mes = MsgBox("متغیر شد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                                End If
                                ' Both outcomes of the inner call rerun the search, so the grid is
                                ' refreshed from the search after the message.
                                Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)

                            Else
                                MsgBox("متغیر شد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")

                            End If

                        Else
                            ' The receivable path writes the chosen bank into the row, and then
                            ' runs the same sequence of lookups, messages and search.
                            DGV_Treasury.Rows(e.RowIndex).Cells(BankIDColTraesury.Name).Value = theInputBox.CBBankID.SelectedValue
                            If ExecuteQuery("Select * from Accounting_TreasuryHistory_Tbl where TreasuryStatusID = " & 1 & " AND Treasury_ID = " & d & "" & theInputBox.CBBankID.SelectedValue & " AND SearialNumber = " & SerialNumberSql(theInputBox.InputTxt.Text) & " AND PayBillID = " & DGV_Treasury.Rows(e.RowIndex).Cells(TreasuryIDCol.Name).Value.ToString & "", False, True, True, 30, False, True) Then
                                If ExecuteQuery("" & 6 & "" & d & "" & theInputBox.CBBankID.SelectedValue * 1000 & "" & SerialNumberSql(theInputBox.InputTxt.Text) & "" & DGV_Treasury.Rows(e.RowIndex).Cells(PayBillIDCol.Name).Value.ToString & "", False, True, True, 30, False, True) Then
                                    Dim Mes = MsgBox("چک قبلا استفاده شده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "اخطار")
                                Else
                                    Dim Mes = MsgBox("متغیر شد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                End If
                                Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
                            Else
                                Dim Mes = MsgBox("متغیر شد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                            End If

                        End If

                    Else
                        ' Cancelling the prompt leaves the row's cells as they were.
                        Exit Sub
                    End If

                End If

            End If


        End If


    End Sub

    ''' <summary>
    ''' Converts typed serial text into a numeric literal for SQL text. Input is trimmed, then
    ''' parsed with NumberStyles.None under the invariant culture, which accepts digits only, with
    ''' no sign, separators or inner spaces. For example, " 00123 " gives "123", while "12a", "-5",
    ''' Nothing or a value above Long.MaxValue give "NULL". Because only the formatted Long or the
    ''' word NULL is returned, no other user text reaches the query.
    ''' </summary>
    Private Shared Function SerialNumberSql(value As String) As String
        Dim number As Long
        ' Trim runs before parsing because NumberStyles.None also rejects surrounding whitespace.
        If value IsNot Nothing AndAlso Long.TryParse(value.Trim(), Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, number) Then
            Return number.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        ' Every failed parse falls through to NULL, including empty text and values too large for
        ' a Long.
        Return "NULL"
    End Function

End Class
End Namespace
