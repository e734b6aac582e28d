' Validates and saves one accounting document that is edited in this form. The header comes from
' the year, month and day combos and the description box, and the lines come from the DGVDoc grid
' and the DataTable bound to it. SaveButt_Click runs its checks in a fixed order and returns at
' the first failure with a message: header fields, each grid row, debit/credit balance over both
' grid and table, entries dated after the fiscal year, and repeated document numbers. Only after
' that does it insert or update the header row in Doc_Tbl, settle the draft rows listed in
' theDocument.IDs, and write the grid's rows through UpdateTable in a loop of up to five attempts.
' Form state such as theDocument, Draft, Complex, PayBill_ID, Facture_ID and the debtor, creditor
' and closing ledger numbers is read here and partly updated.
Namespace RenreNo
Partial Public Class AddDocs
    Inherits Form

    ''' <summary>
    ''' Every check before the header write shows a message and exits without touching Doc_Tbl. Once
    ''' writing starts, failures are handled by the retry loop at the end or by the Catch block.
    ''' </summary>
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Try
            ' Thousands separators are removed before the numeric test, so "1,250" passes while
            ' text such as "12a" is rejected.
            If Not IsNumeric(DocumentNumberTxt.Text.Replace(",", "")) Then
                MsgBox("فیلد شماره سند باید عدد باشد", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            End If
            ' A document that has no number yet (Number zero or below) must show zero in both
            ' balance boxes. For example, a remainder of 500 debit and 0 credit blocks the save.
            ' Documents that already have a number skip this check.
            If theDocument.Number <= 0 AndAlso Not (Val(BalanceDebitTxt.Text.Replace(",", "")) = 0 And Val(BalanceCreditTxt.Text.Replace(",", "")) = 0) Then
                Dim Result As MsgBoxResult = MsgBox("بدهکار و بستانکار سند برابر نیستند", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            End If
            ' Applies only while the day combo is visible. A year with (year - 999) Mod 4 other
            ' than 0 rejects day 30 of month 12. For 1402 the remainder is 403 Mod 4 = 3, so day
            ' 30 is refused. For 1403 it is 404 Mod 4 = 0, so day 30 is allowed.
            If CBDay.Visible AndAlso (CInt(CBYear.SelectedItem) - 999) Mod 4 <> 0 AndAlso CInt(CBMonth.Text) = 12 AndAlso CInt(CBDay.Text) > 29 Then
                Dim Result As MsgBoxResult = MsgBox("در سال کبیسه، حداکثر روز 30 اسفند است.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "")
                Exit Sub
            End If
            ' Months 7 to 12 allow at most 30 days. Months 1 to 6 are not capped here, so day 31
            ' passes for month 6.
            If CBDay.Visible AndAlso CInt(CBMonth.Text) > 6 AndAlso CInt(CBDay.Text) > 30 Then
                Dim Result As MsgBoxResult = MsgBox("حداکثر روز برای ماه در نیمه دوم سال 30 روز است", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "")
                Exit Sub
            End If
            ' Apostrophes are removed before the emptiness test, so a description made only of
            ' apostrophes counts as empty.
            If DesTxt.Text Is Nothing OrElse DesTxt.Text.Replace("'", "") = "" Then
                Dim Result As MsgBoxResult = MsgBox("توضیحات سند نمی تواند خالی باشد", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "")
                Exit Sub
            ElseIf CInt(CBYear.Text & CBMonth.Text) > CurrentCompany.Final_Setting.Final_YearMonth Or CInt(CBYear.Text & CBMonth.Text) < CurrentCompany.Final_Setting.Initial_YearMonth Then
                ' Reached when the year and month texts, joined and parsed, fall outside the
                ' fiscal bounds. For example, "1402" and "05" give 140205, which must lie between
                ' Initial_YearMonth and Final_YearMonth.
                Dim Result As MsgBoxResult = MsgBox("سند دارای تاریخی خارج از سال مالی جاری است", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "")
                Exit Sub
            End If
            ' Long totals of the filled grid rows. The same sums are computed again later from the
            ' bound table.
            Dim SumD As Long
            Dim SumC As Long
            ' First pass over the visible grid rows. It skips the new-row placeholder, fills
            ' defaults into empty cells, accumulates totals and validates each row in turn.
            For rw As Integer = 0 To DGVDoc.RowCount - 1
                If DGVDoc.Rows(rw).IsNewRow Then Continue For
                ' DBNull amounts are written back as 0 so that the additions and numeric checks
                ' below see a number.
                If DGVDoc.Rows(rw).Cells(DebitCol.Name).Value Is DBNull.Value Then DGVDoc.Rows(rw).Cells(DebitCol.Name).Value = 0
                If DGVDoc.Rows(rw).Cells(CreditCol.Name).Value Is DBNull.Value Then DGVDoc.Rows(rw).Cells(CreditCol.Name).Value = 0
                ' When the document is not Complex, an empty bill-ID cell receives PayBill_ID.
                ' Only when PayBill_ID is Nothing does an empty facture cell receive Facture_ID.
                ' Cells that already hold a value keep it.
                If Not Complex AndAlso PayBill_ID <> Nothing AndAlso DGVDoc.Rows(rw).Cells(PayBillIDCol.Name).Value Is DBNull.Value Then
                    DGVDoc.Rows(rw).Cells(PayBillIDCol.Name).Value = PayBill_ID
                ElseIf Not Complex AndAlso Facture_ID <> Nothing AndAlso DGVDoc.Rows(rw).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                    DGVDoc.Rows(rw).Cells(FactureIDCol.Name).Value = Facture_ID
                End If
                ' When theDocument has a list of row IDs, every filled row is tied to the current
                ' document ID.
                If Not theDocument.IDs Is Nothing Then DGVDoc.Rows(rw).Cells(DocumentIDCol.Name).Value = theDocument.ID
                ' Sums are added before the row is validated. A failing row stops the whole save,
                ' so the partial total is never used.
                SumD += DGVDoc.Rows(rw).Cells(DebitCol.Name).Value
                SumC += DGVDoc.Rows(rw).Cells(CreditCol.Name).Value
                ' The first failing row is painted yellow and the save stops there. Rows after it
                ' are not examined in this pass.
                If DGVDoc.Rows(rw).Cells(LedgerIDCol.Name).Value Is DBNull.Value Then
                    Dim Result As MsgBoxResult = MsgBox("حساب دفتر کل ردیف مشخص نشده است.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                    Exit Sub
                ElseIf DGVDoc.Rows(rw).Cells(DebitCol.Name) Is DBNull.Value Or DGVDoc.Rows(rw).Cells(CreditCol.Name) Is DBNull.Value Then
                    Dim Result As MsgBoxResult = MsgBox("مقدار بدهکار یا بستانکار ردیف مشخص نشده است.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                    Exit Sub
                ElseIf Not IsNumeric(DGVDoc.Rows(rw).Cells(DebitCol.Name).Value.ToString.Replace(",", "")) Then
                    MsgBox("طول ردیف در فیلد بدهکار عدد نمی باشد", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                    Exit Sub
                ElseIf Not IsNumeric(DGVDoc.Rows(rw).Cells(CreditCol.Name).Value.ToString.Replace(",", "")) Then
                    Dim Result As MsgBoxResult = MsgBox("طول ردیف در فیلد بستانکار عدد نمی باشد", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                    Exit Sub
                ElseIf DGVDoc.Rows(rw).Cells(CreditCol.Name).Value.ToString.Replace(",", "") = 0 AndAlso DGVDoc.Rows(rw).Cells(DebitCol.Name).Value.ToString.Replace(",", "") = 0 Then
                    Dim Result As MsgBoxResult = MsgBox("سند با بدهکار صفر و بستانکار صفر نمی تواند ثبت شود", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                    Exit Sub
                ElseIf DGVDoc.Rows(rw).Cells(DescriptionCol.Name).Value Is DBNull.Value OrElse DGVDoc.Rows(rw).Cells(DescriptionCol.Name).Value.ToString.Replace(",", "") = "" Then
                    Dim Result As MsgBoxResult = MsgBox("توضیحات ردیف خالی می باشد ", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                    Exit Sub
                ElseIf DGVDoc.Rows(rw).Cells(DescriptionCol.Name).Value.ToString.Length > 250 Then
                    Dim Result As MsgBoxResult = MsgBox("حداکثر کاراکتر در فیلد توضیحات 250 کاراکتر است و ردیف از این مقدار تجاوز کرده است.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                    Exit Sub
                Else
                    ' Locates the row's ledger in AllLedgers by ID. An ID that is not in the list
                    ' gives -1, and the detail test is skipped.
                    Dim IndexLedger As Integer = AllLedgers.ToList.FindIndex(Function(L As Ledger) L.ID = DGVDoc.Rows(rw).Cells(LedgerIDCol.Name).Value)
                    ' A ledger flagged HasDetail needs at least one of the two detail-account
                    ' cells set to a non-zero value. A row is rejected when both cells are DBNull
                    ' or 0.
                    If IndexLedger > -1 AndAlso AllLedgers(IndexLedger).HasDetail AndAlso ((DGVDoc.Rows(rw).Cells(DetailAccountID1Col.Name).Value Is DBNull.Value OrElse DGVDoc.Rows(rw).Cells(DetailAccountID1Col.Name).Value = 0) And (DGVDoc.Rows(rw).Cells(DetailAccountIDCol.Name).Value Is DBNull.Value OrElse DGVDoc.Rows(rw).Cells(DetailAccountIDCol.Name).Value = 0)) Then
                        Dim Result As MsgBoxResult = MsgBox("تفصیلی حساب دفتر کل « " & AllLedgers(IndexLedger).Name & " » انتخاب نشده است  !", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                        DGVDoc.Rows(rw).DefaultCellStyle.BackColor = Color.Yellow
                        Exit Sub
                    End If
                End If

            Next
            ' Both the summed rows and the two total boxes must balance. The boxes are compared as
            ' text after removing commas, so "1,000" and "1000" match.
            If SumC <> SumD Or TotalDebitTxt.Text.Replace(",", "") <> TotalCreditTxt.Text.Replace(",", "") Then
                Dim Result As MsgBoxResult = MsgBox("بدهکار و بستانکار سند برابر نیستند", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            ElseIf theDocument.Number <= 0 AndAlso (SumC = 0 Or SumD = 0) Then
                MsgBox("سند با بدهکار صفر و بستانکار صفر نمی تواند ثبت شود", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            End If
            ' Second pass over the DataTable behind the grid. It skips rows marked Deleted, which
            ' the grid no longer shows but the table keeps until it is written back.
            Dim thisDgvDoc_Table As DataTable = DGVDoc.DataSource
            SumD = 0
            SumC = 0
            Dim CloseIsCandE As Boolean = False
            For rw As Integer = 0 To thisDgvDoc_Table.Rows.Count - 1
                If thisDgvDoc_Table.Rows(rw).RowState <> DataRowState.Deleted Then
                    SumD += thisDgvDoc_Table.Rows(rw)(DebitCol.DataPropertyName)
                    SumC += thisDgvDoc_Table.Rows(rw)(CreditCol.DataPropertyName)
                    ' A ledger ID whose first digit is 4 or 5 sets CloseIsCandE, which switches on
                    ' the closing-ledger checks below. For example, 41010000 sets it and 21010000
                    ' does not.
                    If thisDgvDoc_Table.Rows(rw)(LedgerIDCol.DataPropertyName).ToString.Substring(0, 1) = 4 Or thisDgvDoc_Table.Rows(rw)(LedgerIDCol.DataPropertyName).ToString.Substring(0, 1) = 5 Then
                        CloseIsCandE = True
                    End If
                End If
            Next
            ' The table totals must balance in the same way as the grid totals above.
            If SumC <> SumD Then
                Dim Result As MsgBoxResult = MsgBox("بدهکار و بستانکار سند برابر نیستند", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            ElseIf theDocument.Number <= 0 AndAlso (SumC = 0 Or SumD = 0) Then
                Dim Result As MsgBoxResult = MsgBox("سند با بدهکار صفر و بستانکار صفر نمی تواند ثبت شود", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            End If
            ' Builds a RegDate range for the fiscal year with a leading " AND " so it can be
            ' appended to WHERE clauses. For Initial_YearMonth 140201 and Final_YearMonth 140212
            ' it reads " AND RegDate >= 14020100 And RegDate <= 14021232".
            Dim Condition As String = " AND RegDate >= " & (CurrentCompany.Final_Setting.Initial_YearMonth * 100) & " And RegDate <= " & ((CurrentCompany.Final_Setting.Final_YearMonth * 100) + 32)
            ' Any debtor-ledger entry whose RegDate / 100 exceeds Final_YearMonth, that is, one
            ' dated in a month after the fiscal year, blocks the save. The message shows RegDate \
            ' 10000 and the stored date.
            Dim dtDocNumberInClose As DataTable = Query("SELECT RegDate FROM Doc_Tbl WHERE LedgerID=" & debtornumber & " AND RegDate / 100 > " & CurrentCompany.Final_Setting.Final_YearMonth, True, True, True, 30, False, True)
            If dtDocNumberInClose.Rows.Count > 0 Then
                Dim Result As MsgBoxResult = MsgBox("شماره سندی با این مشخصات بین تاریخ اول سال و امروز ثبت شده است" & vbNewLine & "شماره سند : " & (dtDocNumberInClose.Rows(0)(Doc_Tbl.RegDate) \ 10000) & " - " & dtDocNumberInClose.Rows(0)(0) & Chr(13) & Chr(10), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            End If
            ' The creditor ledger gets the same test. Its message adds one to RegDate \ 10000 when
            ' RegDate Mod 10000 exceeds 100; for 14030215 that remainder is 215, so 1404 is shown.
            dtDocNumberInClose = Query("SELECT RegDate FROM Doc_Tbl WHERE LedgerID=" & creditornumber & " AND RegDate / 100 > " & CurrentCompany.Final_Setting.Final_YearMonth, True, True, True, 30, False, True)
            If dtDocNumberInClose.Rows.Count > 0 Then
                Dim Result As MsgBoxResult = MsgBox("شماره سندی با این مشخصات بین تاریخ اول سال و امروز ثبت شده است" & vbNewLine & "شماره سند : " & If(((dtDocNumberInClose.Rows(0)(Doc_Tbl.RegDate) Mod 10000) > 100), ((dtDocNumberInClose.Rows(0)(Doc_Tbl.RegDate) \ 10000) + 1), ((dtDocNumberInClose.Rows(0)(Doc_Tbl.RegDate) \ 10000))) & " - " & dtDocNumberInClose.Rows(0)(0) & Chr(13) & Chr(10), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            End If
            ' The closing-ledger lookup always runs, but it blocks the save only when CloseIsCandE
            ' was set in the table pass.
            dtDocNumberInClose = Query("SELECT RegDate FROM Doc_Tbl WHERE LedgerID=" & closingnumber & " AND RegDate / 100 > " & CurrentCompany.Final_Setting.Final_YearMonth, True, True, True, 30, False, True)
            If CloseIsCandE AndAlso dtDocNumberInClose.Rows.Count > 0 Then
                Dim Result As MsgBoxResult = MsgBox("شماره سندی با این مشخصات بین تاریخ اول سال و امروز ثبت شده است" & vbNewLine & "شماره سند : " & If(((dtDocNumberInClose.Rows(0)(Doc_Tbl.RegDate) Mod 10000) > 100), ((dtDocNumberInClose.Rows(0)(Doc_Tbl.RegDate) \ 10000) + 1), ((dtDocNumberInClose.Rows(0)(Doc_Tbl.RegDate) \ 10000))) & " - " & dtDocNumberInClose.Rows(0)(0) & Chr(13) & Chr(10), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Exit Sub
            End If
            ' Scans the grid until the first row on the creditor ledger (FoundCreditor) or the
            ' first row whose ledger's first digit differs from the closing ledger's first digit
            ' (SumC_IsOne becomes False). Rows with an empty ledger are passed over.
            Dim SumC_IsOne As Boolean = True
            Dim FoundCreditor As Boolean
            ' First digit of closingnumber. Each row's ledger is compared against it by its own
            ' first digit.
            Dim asdID As Integer = CInt(closingnumber.ToString.Substring(0, 1))
            For rw As Integer = 0 To DGVDoc.RowCount - 1
                If DGVDoc.Rows(rw).IsNewRow Then Continue For
                If DGVDoc.Rows(rw).Cells(LedgerIDCol.Name).Value IsNot DBNull.Value AndAlso DGVDoc.Rows(rw).Cells(LedgerIDCol.Name).Value = creditornumber Then
                    FoundCreditor = True
                    Exit For
                ElseIf DGVDoc.Rows(rw).Cells(LedgerIDCol.Name).Value IsNot DBNull.Value AndAlso DGVDoc.Rows(rw).Cells(LedgerIDCol.Name).Value.ToString.Substring(0, 1) <> asdID Then
                    SumC_IsOne = False
                    Exit For
                End If
            Next
            Dim dtFoundNumber As DataTable
            Dim IsbookMultTimes As Integer
            Dim CreditMulttimeNumber As Integer
            ' Finds fiscal-year entries on the debtor ledger whose (Num2, ID2) pair occurs exactly
            ' twice in Doc_Tbl. The first such Num becomes IsbookMultTimes, which stays 0 when
            ' nothing is found.
            dtFoundNumber = Query("Select Doc_Tbl.Num, Doc_Tbl.ID From Doc_Tbl Left JOIN (SELECT count(ID) As c, Num2,ID2 FROM Doc_Tbl GROUP BY Num2, ID2) AS doc1 ON Doc_Tbl.ID2 = doc1.ID2 AND Doc_Tbl.Num2 = doc1.Num2 WHERE doc1.c = 2 And Doc_Tbl.LedgerID =" & debtornumber & Condition, True, True, True, 30, False, True)
            If dtFoundNumber.Rows.Count > 0 Then IsbookMultTimes = CInt(dtFoundNumber.Rows(0)(0))
            ' The same lookup is done on the creditor ledger. The save is refused as a repeated
            ' number when the first match carries a different number than this document.
            dtFoundNumber = Query("Select Doc_Tbl.Num, Doc_Tbl.ID From Doc_Tbl Left JOIN (SELECT count(ID) As c, Num2,ID2 FROM Doc_Tbl GROUP BY Num2, ID2) AS doc1 ON Doc_Tbl.ID2 = doc1.ID2 AND Doc_Tbl.Num2 = doc1.Num2 WHERE doc1.c = 2 And Doc_Tbl.LedgerID =" & creditornumber & Condition, True, True, True, 30, False, True)
            If dtFoundNumber.Rows.Count > 0 Then
                CreditMulttimeNumber = CInt(dtFoundNumber.Rows(0)(0))
                If CreditMulttimeNumber <> theDocument.Number Then
                    Dim Result As MsgBoxResult = MsgBox("شماره سند تکراری : " & dtFoundNumber.Rows(0)(0) & Chr(13) & Chr(10), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    Exit Sub
                End If
            End If
            ' Runs only when a first-digit 4 or 5 ledger is present, the rows do not all share the
            ' closing ledger's first digit, and no creditor row was found. In that case it looks
            ' for another paired entry numbered IsbookMultTimes that is not on the closing ledger.
            If (CloseIsCandE AndAlso Not SumC_IsOne) And Not FoundCreditor Then
                Dim dtFoundValueNumber As DataTable = Query("Select Doc_Tbl.Num, Doc_Tbl.ID From Doc_Tbl Left JOIN (SELECT count(ID) As c, Num2,ID2 FROM Doc_Tbl GROUP BY Num2, ID2) AS doc1 ON Doc_Tbl.ID2 = doc1.ID2 AND Doc_Tbl.Num2 = doc1.Num2 WHERE doc1.c = 2 And Doc_Tbl.Num =" & IsbookMultTimes & " AND Doc_Tbl.Num <> " & CreditMulttimeNumber & " AND Doc_Tbl.LedgerID <> " & closingnumber & Condition, True, True, True, 30, False, True)
                If dtFoundValueNumber.Rows.Count > 0 Then
                    ' Under integer division, LedgerID / 100000000 gives the leading digit of a
                    ' nine-digit ledger ID; for example, 412345678 gives 4. That digit is matched
                    ' against closingnumber's first digit.
                    Dim dtPreThisTypeDoc As DataTable = Query("Select * From Doc_Tbl WHERE ID ='" & dtFoundValueNumber.Rows(0)(Doc_Tbl.ID).ToString & "' AND LedgerID / 100000000 = " & closingnumber.ToString.Substring(0, 1), True, True, True, 30, False, True)
                    ' A match belonging to another document number is reported and stops the save.
                    If dtPreThisTypeDoc.Rows.Count > 0 AndAlso dtFoundValueNumber.Rows(0)(Doc_Tbl.Num) <> theDocument.Number Then
                        Dim Result As MsgBoxResult = MsgBox("شماره سند نامتعارف : " & dtFoundValueNumber.Rows(0)(0) & Chr(13) & Chr(10), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                        Exit Sub
                    End If
                End If
            End If
            ' isRestored means the header write succeeded and permits the row write below.
            ' isFindAWarning means the form closes without a row write. isInserted marks a header
            ' created in this call.
            Dim isRestored As Boolean = False
            Dim isFindAWarning As Boolean = False
            Dim isSaved As Boolean
            Dim isInserted As Boolean = False
            ' Moving the current cell onto the new-row placeholder ends editing of the previous
            ' row, so its pending values reach the bound table before it is written.
            If Not DGVDoc.CurrentRow Is Nothing Then
                Dim rw As Integer = 1
                DGVDoc.SuspendLayout()
                DGVDoc.CurrentCell = DGVDoc.Rows(DGVDoc.NewRowIndex).Cells(0)
                DGVDoc.ResumeLayout()
            End If
            ' A new document, or a call made with the restore button as sender, inserts a header
            ' row. Otherwise the existing header is updated.
            If theDocument.Number <= 0 Or sender.Name = Butt_Restore.Name Then
                ' When no row is filled, nothing is inserted and isRestored stays False, so the
                ' row-write loop below does not write.
                If (DGVDoc.RowCount = 1 AndAlso DGVDoc.Rows(0).IsNewRow) Or DGVDoc.RowCount = 0 Then
                    Dim Result As MsgBoxResult = MsgBox("سندی ذخیره نمی شود، حداقل یک ردیف از سند را پر کنید", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                ElseIf ((DGVDoc.RowCount = 2 AndAlso DGVDoc.Rows(1).IsNewRow) Or DGVDoc.RowCount = 1) AndAlso (DGVDoc.Rows(0).Cells(DebitCol.Name).Value = 0 And DGVDoc.Rows(0).Cells(CreditCol.Name).Value = 0) Then
                    Dim Result As MsgBoxResult = MsgBox("با ثبت این پارامتر سند با بدهکار صفر و بستانکار صفر ذخیره می شود.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                Else
                    Dim theDataTable As DataTable
                    If sender.Name = Butt_Restore.Name Then
                        ' A restore inserts the header under theDocument's own ID, Number and
                        ' ReffrenceNumber instead of generating new ones.
                        theDataTable = Query("Insert Into Doc_Tbl (ID,RegDate,Rank,Description,Num,Num2,ID2,Draft) SELECT '" & theDocument.ID.ToString & "'," & CLng(CBYear.Text & CBMonth.Text & CBDay.Text) & "," & SellerID & ",'" & DesTxt.Text.Replace("'", "''") & "'," & theDocument.Number & "," & theDocument.ReffrenceNumber & "," & bookLedger.ID & "," & If(Draft, 1, "0"), True, True, True, 30, False, True)
                    Else
                        ' A new header takes the next number in the fiscal year through
                        ' COALESCE(MAX(Num), 0) + 1: 58 when the highest is 57, and 1 for an empty
                        ' year. Replace removes the leading " AND " from Condition but keeps the
                        ' mixed-case " And " inside it.
                        theDataTable = Query("Insert Into Doc_Tbl (RegDate,Rank,Description,ID2,Draft,Num) SELECT " & CLng(CBYear.Text & CBMonth.Text & CBDay.Text) & "," & SellerID & ",'" & DesTxt.Text.Replace("'", "''") & "'," & bookLedger.ID & "," & If(Draft, 1, "0") & ", COALESCE(MAX(Num), 0) + 1 FROM Doc_Tbl WHERE " & Condition.Replace(" AND ", ""), True, True, True, 30, False, True)
                    End If
                    ' ID, Num and RegDate are read from the first row of the table that Query
                    ' returns and copied into theDocument.
                    theDocument.ID = theDataTable.Rows(0)(Doc_Tbl.ID)
                    theDocument.Number = theDataTable.Rows(0)(Doc_Tbl.Num)
                    theDocument.RegDate = theDataTable.Rows(0)(Doc_Tbl.RegDate)
                    For rw As Integer = 0 To DGVDoc.RowCount - 1
                        If DGVDoc.Rows(rw).IsNewRow Then Continue For
                        ' Every filled row is tied to the new header ID, and the number box shows
                        ' the assigned number.
                        DGVDoc.Rows(rw).Cells(DocumentIDCol.Name).Value = theDataTable.Rows(0)(Doc_Tbl.ID)
                        DocumentNumberTxt.Text = theDataTable.Rows(0)(Doc_Tbl.Num)
                    Next
                    isRestored = True
                    isInserted = True
                End If
                ' isSaved is set for every outcome of the insert branch, including the two refusal
                ' messages above.
                isSaved = True
            Else
                If (DGVDoc.RowCount = 1 AndAlso DGVDoc.Rows(0).IsNewRow) Or DGVDoc.RowCount = 0 Then
                    ' With no filled rows, only a user allowed "Validating Doc" is offered the
                    ' option of deleting the document.
                    If Not IsAllowed("Validating Doc") Then
                        MsgBox("سندی ذخیره نمی شود، حداقل یک ردیف از سند را پر کنید", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                    ElseIf MsgBox("(بدون توجیه) : سندی ذخیره نمی شود، حداقل یک ردیف از سند را پر کنید ! " & vbNewLine & " آیا مایل به حذف این سند هستید؟ ", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "") = vbYes Then
                        ' A successful draft delete counts as restored. isFindAWarning then closes
                        ' the form below and skips the row-write loop.
                        isRestored = Query("DELETE FROM Doc_Tbl WHERE Draft > 0 AND ID='" & theDocument.ID.ToString & "'", False, True, True, 30, False, True)
                        isFindAWarning = True
                    End If
                Else
                    ' Rewrites the existing header's draft flag, date, description and ID2.
                    ' isRestored takes the success flag that Query returns for this update.
                    isRestored = Query("Update Doc_Tbl SET Draft = " & If(Draft, 1, "0") & ", RegDate = " & CLng(CBYear.Text & CBMonth.Text & CBDay.Text) & ",Description='" & DesTxt.Text.Replace("'", "''") & "',ID2=" & bookLedger.ID & " Where ID='" & theDocument.ID.ToString & "'", False, True, True, 30, False, True)
                    For rw As Integer = 0 To DGVDoc.RowCount - 1
                        DGVDoc.Rows(rw).Cells(DocumentIDCol.Name).Value = theDocument.ID
                    Next
                End If
            End If
            ' ControlHasBeenChanged stays True if an exception leaves the method, because the
            ' reset at the end is reached only after the loop exits normally.
            ControlHasBeenChanged = True
            Dim theRowsOfDoc As String = ""
            ' For two IDs a and b, the first filter reads (ID='a' OR ID='b'), and every listed row
            ' has Draft cleared.
            If Not theDocument.IDs Is Nothing Then
                theRowsOfDoc = "("
                For itr As Integer = 0 To theDocument.IDs.Length - 1
                    theRowsOfDoc = theRowsOfDoc & "ID='" & theDocument.IDs(itr).ToString & "'"
                    If itr < theDocument.IDs.Length - 1 Then theRowsOfDoc &= " OR "
                Next
                theRowsOfDoc &= ")"
                If Query("UPDATE Doc_Tbl SET Draft = 0 WHERE " & theRowsOfDoc, False, True, True, 30, False, True) Then
                    isSaved = True
                End If
                ' The second filter leaves out the current document ID. When that is the only
                ' entry, the filter stays "()" and the delete is skipped.
                theRowsOfDoc = "("
                For itr2 As Integer = 0 To theDocument.IDs.Length - 1
                    If theDocument.IDs(itr2) = theDocument.ID Then Continue For
                    If theRowsOfDoc <> "(" Then theRowsOfDoc &= " OR "
                    theRowsOfDoc = theRowsOfDoc & "ID='" & theDocument.IDs(itr2).ToString & "'"
                Next
                theRowsOfDoc &= ")"
                If theRowsOfDoc <> "()" AndAlso Query("DELETE FROM Doc_Tbl WHERE Draft > 0 AND " & theRowsOfDoc, False, True, True, 30, False, True) Then
                    isSaved = True
                End If
            Else
                ' Without an ID list, a non-draft save removes only this document's draft rows.
                If Draft OrElse Query("DELETE FROM Doc_Tbl WHERE Draft > 0 AND ID='" & theDocument.ID.ToString & "'", False, True, True, 30, False, True) Then
                    isSaved = True
                End If
            End If
            ' Reached only after the empty-document delete. The form closes with OK, and the loop
            ' below does not run.
            If isFindAWarning Then
                MsgBox("شماره سند : " & DocumentNumberTxt.Text & vbNewLine & "شماره سند موقت است. پس از ثبت دائم خواهد بود.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.Question, "")
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If
            ' Counts attempts in the loop. The fifth failure falls through to the reporting
            ' branches.
            Dim tryDelDoc As Integer = 0
            Do While Not isFindAWarning
                ' Each pass writes the grid's table through UpdateTable, scoped to this DocumentID
                ' and passing isSaved. It then reads back this document's rows ordered by RegDate.
                If isRestored AndAlso UpdateTable(DGVDoc.DataSource, "DocumentID='" & theDocument.ID.ToString & "'", isSaved, "Doc_Tbl") Then
                    Dim dtMustBeDeleted As DataTable = Query("SELECT Val, Description, ID, Num, RegDate FROM Doc_Tbl WHERE ID='" & theDocument.ID.ToString & "' ORDER BY RegDate", True, True, True, 30, False, True)
                    ' Reading back no rows counts as a failed attempt. Continue Do re-runs the
                    ' write, and only the fifth empty result gives up.
                    If dtMustBeDeleted.Rows.Count = 0 Then
                        tryDelDoc += 1
                        If tryDelDoc < 5 Then Continue Do
                        Dim DeleteResult As Object = Query("DELETE FROM Doc_Tbl WHERE Draft > 0 AND ID='" & theDocument.ID.ToString & "'", False, True, True, 30, False, True)
                        Query("Delete From Doc_Tbl WHERE ID='" & theDocument.ID.ToString & "' AND Draft > 0", False, True, True, 30, False, True)
                        Dim DeleteResult2 As Object = Query("Delete From Doc_Tbl WHERE Draft > 0 AND ID='" & theDocument.ID.ToString & "'", False, True, True, 30, False, True)
                        Dim Result As MsgBoxResult = MsgBox("اشکالی در فرایند ذخیره کردن سند به وجود آمده. این سند بدون ایجاد رکورد ذخیره شده است. " & vbNewLine & ", آیا مایل به حذف این داده ها از فایل پشتیبان مربوط به خود هستید؟", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                        Dim Result2 As MsgBoxResult = MsgBox("شماره سند : " & DocumentNumberTxt.Text & vbNewLine & " قابلیت ذخیره کردن سند نمی باشد. لطفا با مدیر گروه خود ارتباط برقرار کنید.", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                        ' Creates the log in the process's current directory if it is absent, then
                        ' appends one line per failure. For example, IDs a and b, number 58 and
                        ' date 14020509 give "a,b", a tab, 58, a tab, 14020509.
                        If Not IO.File.Exists("MyError.txt") Then IO.File.Create("MyError.txt").Close()
                        IO.File.AppendAllText("MyError.txt", If(theDocument.IDs Is Nothing, "", String.Join(",", theDocument.IDs.Select(Function(x) x.ToString))) & vbTab & theDocument.Number & vbTab & theDocument.RegDate & vbNewLine)
                    ElseIf dtMustBeDeleted.Rows(0)(0) = 0 Then
                        Dim Result As MsgBoxResult = MsgBox("شماره سند : " & DocumentNumberTxt.Text & vbNewLine & " برای ثبت نیاز به کنترل مجدد دارد. در صورتی که پیغام تکرار شد با مدیر گروه خود تماس حاصل فرمایید.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                        DialogResult = Windows.Forms.DialogResult.OK
                        Close()
                    Else
                        ' Any other value reloads this document's rows numbered by Val (descending
                        ' when CBSort is checked), binds them to the grid, and throws so that the
                        ' Catch block reports it.
                        Dim Result As MsgBoxResult = MsgBox("سند مانده حساب دائم از قبیل ثبت شده است.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                        Dim UnionCondition As String = "Val"
                        If CBSort.Checked Then UnionCondition = "Val DESC"
                        dtMustBeDeleted = Query("SELECT Description, Num, ID, RegDate, Val, ROW_NUMBER() OVER (ORDER BY " & UnionCondition & ") AS RowNum FROM Doc_Tbl WHERE ID='" & theDocument.ID.ToString & "'", True, True, True, 30, False, True)
                        dtMustBeDeleted.DefaultView.Sort = "Val"
                        DGVDoc.DataSource = dtMustBeDeleted
                        Throw New Exception(theDocument.ID.ToString & "سند مانده حساب دائم از قبیل ثبت شده است.")
                    End If
                Else
                    ' A failed UpdateTable, or a header write that did not succeed, also counts as
                    ' an attempt. After five attempts the failure is reported and logged.
                    tryDelDoc += 1
                    If tryDelDoc < 5 Then Continue Do
                    If theDocument.Number <= 0 Then
                        Dim result2 As Object = Query("Select Num From Doc_Tbl WHERE Num=" & CLng(DocumentNumberTxt.Text.Replace(",", "")) & Condition, True, True, True, 30, False, True)
                    Else
                        Dim Result As MsgBoxResult = MsgBox("شماره سند : " & DocumentNumberTxt.Text & vbNewLine & " قابلیت ذخیره کردن سند نمی باشد. لطفا با مدیر گروه خود ارتباط برقرار کنید.", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                        ' A header inserted during this call is removed again, so that no header
                        ' remains without its rows.
                        If isInserted Then Query("Delete From Doc_Tbl WHERE ID='" & theDocument.ID.ToString & "'", False, True, True, 30, False, True)
                    End If
                    ' The message includes LastError so the user sees the reason recorded for the
                    ' failed write.
                    Dim ResultError As MsgBoxResult = MsgBox("اشکال در ذخیره کردن سند قابل پیگیری است." & vbNewLine & LastError, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                    If Not IO.File.Exists("MyError.txt") Then
                        Dim fileCreated As IO.FileStream = IO.File.Create("MyError.txt")
                        fileCreated.Close()
                    End If
                    IO.File.AppendAllText("MyError.txt", If(theDocument.IDs Is Nothing, "", String.Join(",", theDocument.IDs.Select(Function(x) x.ToString))) & vbTab & theDocument.Number & vbTab & theDocument.RegDate & vbNewLine)
                End If
                ' Any path that does not Continue ends the loop after one outcome.
                Exit Do
            Loop
            ControlHasBeenChanged = False
        Catch ex As Exception
            ' Tags the exception with this handler's name and hands it to ShowMe. Any throw above,
            ' including the deliberate one, ends up here.
            ex.Source = "SaveButt_Click"
            ShowMe(ex, True)
        End Try
    End Sub


End Class
End Namespace
