' Lets the user step between vouchers with TYPE 70978, check a voucher's salary-type lines, and
' save a voucher by moving its lines into DocAccount_Temp. The Next/Previous handler moves
' theDocument to an adjacent voucher number. It then fills the header controls, the sorted line
' grid and the archive grid from it. The save handler first checks whether the chosen ledger is
' already used by another voucher. If the user confirms, it copies the voucher's non-salary lines
' into DocAccount_Temp before deleting them from DocAccount. All handlers share theDocument and
' build their SQL through GetDT.
Imports CalraRel
Namespace RenreNo
Partial Public Class AddDocs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the save handler's duplicate-use checks read these values, and each goes into the SQL
    ''' text as a plain number.
    ''' </summary>
    Dim LedgerID, TypeID, Credit As Integer

    ''' <summary>
    ''' One handler serves both buttons and tells them apart by the sender's Name. If the sender
    ''' matches neither name, result stays Nothing and the not-found message shows with i = 0.
    ''' </summary>
    Private Sub NexDocButt_Click(ByVal sender As Button, ByVal e As System.EventArgs) Handles NexDocButt.Click, PreDocButt.Click
        Dim result As DataTable
        Dim FinalYearMonth As Integer = BranchID
        Dim i As Integer
        'next
        If CType(sender, Button).Name = NexDocButt.Name Then
            i = theDocument.Number + 1
            ' Integer division drops the last four digits, e.g. 14020315 \ 10000 = 1402, so
            ' RegDate is compared with that shortened value.
            result = GetDT("Select * From Documents where TYPE=70978 and Number=" & i & " and RegDate>=" & theDocument.RegDate \ 10000, True, True, True, 30UI, False, True)
            'Pre
        ElseIf CType(sender, Button).Name = PreDocButt.Name Then
            ' Number 0 stops here, so stepping back never asks for a negative number; Number 1
            ' still looks up voucher 0.
            If theDocument.Number < 1 Then Exit Sub
            i = theDocument.Number - 1
            result = GetDT("Select * From Documents where TYPE=70978 and Number=" & i & " and RegDate>=" & theDocument.RegDate \ 10000, True, True, True, 30UI, False, True)
        End If
        ' On a miss, theDocument and the header fields keep the current voucher, so the archive
        ' query below reloads that same voucher.
        If result Is Nothing OrElse result.Rows.Count <= 0 Then
            MsgBox("شماره سند<" & i & "> یافت نشد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "جستجوی سند")
        Else
            theDocument.Number = i
            theDocument.ID = result.Rows(0)("ID")
            DocumentNumberTxt.Text = result.Rows(0)("Number")
            ' Y_M_D is split below as year*10000 + month*100 + day.
            FinalYearMonth = result.Rows(0)("Y_M_D")
            DesTxt.Text = If(result.Rows(0)("Des") Is DBNull.Value, "", result.Rows(0)("Des"))
            Dim SortString As String = "Number"
            If CBSort.Checked Then SortString = "Debtor"
            ' SortKey aliases either Number or Debtor, so one Sort expression serves both choices.
            ' The iif turns a voucher number of 0 into empty text.
            result = GetDT("Select a." & SortString & " as SortKey,iif(d.number=0,'',d.number) as Number,a.Price," & _
                        "a.Pricing,a.des,ct.CostCenter_Type,cts.CostCenterID," & _
                        "ctd.Name as CostName,cts.ID as DetailID,c.Code & '-' & c.Name as Ledgers,a.Debtor ,a.Number as DocAccNumber,a.ID,d.Number as DocNumber," & _
                        "ISNULL(fi.ID, 0) as FourthLevelRowID, ISNULL(fi.Name, '') as FourthLevel " & _
                        "From DocAccount AS a " & _
                        "LEFT join CostCenterType as ct on ct.id=a.CostCenterTypeID " & _
                        "LEFT join CostCenterTypeDetail as cts on cts.id=a.CostCenterDetailID " & _
                        "LEFT join Documents as d on d.ID=a.DocNumber " & _
                        "LEFT join Company as c on c.ID=d.Acc " & _
                        "LEFT join Company_Type as ctd on ctd.id=a.CostCenterID " & _
                         "LEFT join Company as fi on fi.id=a.FourthLevelRowID " & _
                        "where d.TYPE=70978 and d.Number=" & theDocument.Number & " and RegDate>=" & theDocument.RegDate \ 10000, True, True, True, 30UI, False, True)
            ' The grid shows the table's DefaultView, so setting the sort here orders the rows it
            ' displays.
            result.DefaultView.Sort = "SortKey"
            DGVDoc.DataSource = result
            ' For example, 14020315 gives day "15", month "03" (140203 Mod 100) and year 1402.
            CBDay.Text = (FinalYearMonth Mod 100).ToString("00")
            CBMonth.Text = ((FinalYearMonth \ 100) Mod 100).ToString("00")
            CBYear.Text = FinalYearMonth \ 10000
        End If
        'ارشيو اسناد
        result = GetDT("Select y_m_d AS 'Year Month Day',Number,Construction.Namefamily AS 'Operator' ,ID From Documents,Construction where TYPE=70978 and Number=" & theDocument.Number & " and RegDate>=" & theDocument.RegDate \ 10000 & " and Documents.UID=Construction.Code", True, True, True, 30UI, False, True)
        ' The archive grid and tab caption use the number of the voucher on screen.
        DGV_DocArchives.DataSource = result
        AddDoc.TabControl_Docs.SelectedTab.Text = "ویرایش سند" & " شماره " & theDocument.Number
    End Sub

    Private Sub VerifyButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerifyButt.Click
        If MsgBox("آيا اطمينان به تاييد سند مورد نظر را داريد؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید سند") = MsgBoxResult.Yes Then
            ' Counts this voucher's lines whose AccountType equals the Salary setting within the
            ' current BranchID. DocNumber is matched as quoted text against theDocument.ID.
            Dim result As DataTable = (GetDT("SELECT Count(AccountType) as Salary From DocAccount where AccountType=" & My.Settings.Salary & " and BranchID=" & BranchID & " and DocNumber='" & theDocument.ID.ToString & "'", True, True, True, 30UI, False, True))
            ' A COUNT query returns one row, so this branch is taken only when the table comes
            ' back with no rows.
            If result.Rows.Count = 0 Then
                Dim MR As MsgBoxResult = MsgBox("سرفصل <<----------->> تنظیم نشده", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title_Level1)
            Else
                ' Zero salary-type lines blocks verification. Any other count shows the success
                ' message, and the handler itself writes nothing.
                If result.Rows(0)(0) = 0 Then
                    MsgBox("ردیف های سند صحیح تنظیم نشده،", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title_Level1)
                    Exit Sub
                End If
                Dim MR As MsgBoxResult = MsgBox("سند با موفقیت بروز شد", MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title_Level1)
            End If
        End If
    End Sub

#Region "Try Save Dock"
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelButt.Click
        ' For example, Initial_YearMonth 140201 and Final_YearMonth 140212 give Y_M_D >= 14020100
        ' and < 14021232, which covers days up to 31 of the final month.
        Dim DateFilter As String = " and d.Y_M_D>=" & AddDoc.Initial_YearMonth * 100 & " and d.Y_M_D<" & AddDoc.Final_YearMonth * 100 + 32
        ' Every matching row is compared, so another voucher in the month using the ledger stops
        ' the save.
        Dim result As DataTable = GetDT("Select d.Number,d.Y_M_D From DocAccount as a,Documents as d where a.DocNumber=d.ID and a.LedgeCode=" & LedgerID & " and (d.Y_M_D\100)=" & AddDoc.Final_YearMonth, True, True, True, 30UI, False, True)
        Dim TempCleared As Boolean
        Dim LedgerValue, TypeValue As Integer
        Dim LedgerInGrid As Boolean
        ' If month rows exist and all of them carry this voucher's number, the later checks are
        ' skipped and the save goes straight to confirmation.
        If result.Rows.Count > 0 Then
            For Each row As DataRow In result.Rows
                If row("Number") <> theDocument.Number Then
                    Dim MR As MsgBoxResult = MsgBox("سرفصل انتخاب شده در سال " & row("Y_M_D") \ 10000 & " در سند شماره " & row(0) & " ثبت شده است." & Chr(13) & Chr(10) & "امکان ذخیره این سند وجود ندارد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید سند")
                    Exit Sub
                End If
            Next
        Else
            ' Only the first matching row is compared. TypeValue takes its column 0, which is the
            ' voucher Number.
            result = GetDT("Select d.Number,d.Y_M_D From DocAccount as a,Documents as d where a.DocNumber=d.ID and a.LedgeCode=" & TypeID & DateFilter, True, True, True, 30UI, False, True)
            If result.Rows.Count > 0 Then
                TypeValue = result.Rows(0)(0)
                If result.Rows(0)("Number") <> theDocument.Number Then
                    Dim MR As MsgBoxResult = MsgBox("سرفصل انتخاب شده در سند شماره " & result.Rows(0)(0) & " ثبت شده است." & Chr(13) & Chr(10) & "امکان ذخیره این سند وجود ندارد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید سند")
                    Exit Sub
                End If
            Else
                ' Skips the new-row placeholder and DBNull cells. The scan stops at the first grid
                ' line whose ledger equals TypeID.
                For i As Integer = 0 To DGVDoc.RowCount - 1
                    If DGVDoc.Rows(i).IsNewRow Then
                        Continue For
                    End If
                    If DGVDoc.Rows(i).Cells(LedgerIDCol.Name).Value IsNot DBNull.Value AndAlso DGVDoc.Rows(i).Cells(LedgerIDCol.Name).Value = TypeID Then
                        LedgerInGrid = True
                        Exit For
                    End If
                Next
                ' If no line in the date range uses LedgerID, LedgerValue stays 0.
                result = GetDT("Select a.ID From DocAccount as a,Documents as d where a.DocNumber=d.ID and a.LedgeCode=" & LedgerID & DateFilter, True, True, True, 30UI, False, True)
                If result.Rows.Count > 0 Then LedgerValue = result.Rows(0)(0)
                If Not LedgerInGrid Then
                    ' TypeValue is set only in the branch above, so on this path it is still 0.
                    ' The d.Number>0 condition leaves out voucher 0.
                    result = GetDT("Select d.Number,d.Y_M_D From DocAccount as a,Documents as d where a.DocNumber=d.ID and a.ID=" & LedgerValue & " and a.CostCenterID=" & TypeValue & " and a.Credit=" & Credit & DateFilter & " and d.Number>0", True, True, True, 30UI, False, True)
                    If result.Rows.Count > 0 Then
                        If result.Rows(0)("Number") <> theDocument.Number Then
                            Dim MR As MsgBoxResult = MsgBox("ردیف انتخاب شده در سند شماره " & result.Rows(0)(0) & " ثبت شده است." & Chr(13) & Chr(10) & "امکان ذخیره این سند وجود ندارد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید سند")
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        If MsgBox("از ذخیره سند مطمئن هستید؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید سند") = MsgBoxResult.Yes Then
            'checkTemp
            TempCleared = GetDT("DELETE FROM DocAccount_Temp WHERE [DocNumber]='" & theDocument.ID.ToString & "'", False, True, True, 30UI, False, True)

            'Try Insert 
            Dim Inserted As Object = GetDT("INSERT INTO DocAccount_Temp SELECT * FROM DocAccount WHERE AccountType<>" & My.Settings.Salary & " and DocNumber='" & theDocument.ID.ToString & "'", False, True, True, 30UI, False, True)
            ' The copy must succeed before anything is deleted. If it fails, the lines stay in
            ' DocAccount and the form stays open.
            If Inserted Is Nothing OrElse Not CBool(Inserted) Then Exit Sub
            ' Uses the same filter as the insert, so exactly the copied lines are removed and
            ' salary-type lines stay in DocAccount.
            GetDT("DELETE FROM DocAccount WHERE AccountType<>" & My.Settings.Salary & " and DocNumber='" & theDocument.ID.ToString & "'", False, True, True, 30UI, False, True)

            MsgBox("سند شماره" & DocumentNumberTxt.Text & " با موفقیت ذخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title_Level1)
            ' The caller sees OK only after the lines have been moved.
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub
#End Region
End Class
End Namespace
