' Runs the document search of the accounting form and wires a combo box in the treasury grid. The
' search click builds a filter from the selected year and month range, the account-layer combos,
' the draft flag, a document-number pattern and description text. It fetches rows through
' MyQuery.GetDataTable, binds them to DGVDoc_Doc and fills the debit, credit and balance totals.
' DocNumberLiteral turns each typed document number into a numeric or quoted literal before it
' goes into the filter. The result grid's columns are reset on every search, and the edit column
' is removed and re-added with a caption that depends on the year and on CheckVerify.
Imports Newtonsoft.Json
Imports TaxCollectData.Library
Imports System.Security.Permissions
Imports System.Globalization
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

    ''' <summary>
    ''' Acts only for column 10 while RBRecievable is checked. Both handlers are removed before one
    ''' is added, so a combo control reused across edits never carries duplicate
    ''' SelectionChangeCommitted subscriptions or the accounting variant.
    ''' </summary>
    Private Sub DGV_Treasury_EditingControlShowing(sender As DataGridView, e As DataGridViewEditingControlShowingEventArgs) Handles DGV_Treasury.EditingControlShowing
        If DGV_Treasury.CurrentCell.ColumnIndex = 10 Then
            If RBRecievable.Checked Then
                Dim comboBox As ComboBox = CType(e.Control, ComboBox)
                If comboBox IsNot Nothing Then
                    RemoveHandler comboBox.SelectionChangeCommitted, AddressOf DGV_Treasury_SelectionChangeCommittedAccounting
                    RemoveHandler comboBox.SelectionChangeCommitted, AddressOf DGV_Treasury_SelectionChangeCommitted
                    AddHandler comboBox.SelectionChangeCommitted, AddressOf DGV_Treasury_SelectionChangeCommitted
                End If
            End If
        End If
    End Sub

#Region "SearchDoc"
    Public Sub SearchDocButt_Doc_Click(sender As System.Object, e As System.EventArgs) Handles SearchDocButt_Doc.Click
        Dim query_Base As String
        Dim query_Flag As Boolean
        query_Base = RegDate_Col
        query_Flag = True
        query_Base = RegDate_Col
        query_Flag = True
        Dim query_StrQuery As String = ""
        Dim query_ExtArg As String = ""
        If DocumentNumberTxt_Doc.Text IsNot Nothing Then
            If DocumentNumberTxt_Doc.Text.Replace(vbCr & vbLf, "") <> "" Then
                ' Clearing the month makes a typed document number search the whole year, because
                ' an empty month text selects the first and last month items below.
                CB_Final_Month_Doc.Text = ""
            End If
        End If
        Dim intCurrentMonth As Int32 = If(CB_Final_Month_Doc.Text = "", CB_Final_Month_Doc.Items.Item(0), CB_Final_Month_Doc.SelectedItem)
        Dim endMonth As Int32 = If(CB_Final_Month_Doc.Text = "", CB_Final_Month_Doc.Items.Item(CB_Final_Month_Doc.Items.Count - 1), CB_Final_Month_Doc.SelectedItem)
        ' A date is encoded as yyyymmdd; a negative month item counts against the previous year.
        ' Year 1402 and month 3 give 14020300 to 14020332, and month -12 gives 14011200. Day 00
        ' and day 32 bound every real day of the month.
        Dim beginDateInNumber As Int32 = ((CB_Final_Year_Doc.SelectedItem + If(intCurrentMonth < 0, -1, 0)) * 10000) + (Math.Abs(intCurrentMonth) * 100) + 0
        Dim endDateInNumber As Int32 = ((CB_Final_Year_Doc.SelectedItem + If(endMonth < 0, -1, 0)) * 10000) + (Math.Abs(endMonth) * 100) + 32

        Dim query_Addition As String = "DT >= " & CStr(beginDateInNumber) & " and DT <= " & CStr(endDateInNumber)

        If CBParentDetail_Doc.SelectedValue IsNot Nothing AndAlso CBParentDetail_Doc.SelectedValue IsNot DBNull.Value AndAlso CBParentDetail_Doc.Text <> "" Then
            If query_Flag Then
                query_Addition &= " and (" & Layer1_Col & "=" & CBParentDetail_Doc.SelectedValue & " and " & query_Base & "=" & CBParentDetail_Doc.SelectedValue & ")"
            Else
                query_Addition &= " and " & query_Base & "=" & CBParentDetail_Doc.SelectedValue
            End If
        End If
        If CBDetailAccounts1_Doc.SelectedValue IsNot Nothing AndAlso CBDetailAccounts1_Doc.Text <> "" Then
            query_Addition &= " and (" & Layer2_Col & "=" & CBDetailAccounts1_Doc.SelectedValue & " and " & query_Base & "=" & CBDetailAccounts1_Doc.SelectedValue & ")"
        End If
        If CBDetailAccounts2_Doc.SelectedValue IsNot Nothing AndAlso CBDetailAccounts2_Doc.Text <> "" Then
            query_Addition &= " and (" & Layer2_Col & "=" & CBDetailAccounts2_Doc.SelectedValue & " and " & query_Base & "=" & CBDetailAccounts2_Doc.SelectedValue & ")"
        End If
        ' Applies when neither detail combo has a value and the first one shows MenuAll. SQL LIKE
        ' '%' matches any non-null Layer2 value, so only rows with a Layer2 entry remain.
        If CBDetailAccounts1_Doc.SelectedValue Is Nothing AndAlso CBDetailAccounts2_Doc.SelectedValue Is Nothing AndAlso CBDetailAccounts1_Doc.Text = MenuAll Then
            query_Addition &= " and " & Layer2_Col & " like '%'"
        End If
        If CBParentParentCode_Doc.SelectedValue IsNot Nothing AndAlso CBParentParentCode_Doc.Text <> "" Then
            query_Addition &= " and " & Layer0_Col & "=" & CBParentParentCode_Doc.SelectedValue
        End If
        If CBParentCode_Doc.SelectedValue IsNot Nothing AndAlso CBParentCode_Doc.Text <> "" Then
            query_Addition &= " and " & Parent_Col & "=" & CBParentCode_Doc.SelectedValue
        End If
        If CBLedger_Doc.SelectedValue IsNot Nothing AndAlso CBLedger_Doc.Text <> "" Then
            query_Addition &= " and " & Ledger_Col & "=" & CBLedger_Doc.SelectedValue
        End If
        If CB_Draft.Checked Then query_Addition &= " and " & IsDraft_col & " = 0"

        Dim strRecorder As String
        ' A Tag of 1 on the label switches the number search to the recorder ID column; otherwise
        ' the creator ID column is used.
        If (LbDocNum_Doc.Tag IsNot Nothing AndAlso LbDocNum_Doc.Tag = 1) Then
            strRecorder = RecorderID_col
        Else
            strRecorder = CreatorIDCol

        End If

        ' Three input forms are accepted: "a - b" as a range, "a, b, c" as a list, or a single
        ' value. For example, "10 - 20" splits on "-" into "10 " and " 20", which DocNumberLiteral
        ' trims into the range 10 to 20. The range and list forms also require ReadOnlyCol = '1'.
        If DocumentNumberTxt_Doc.Visible = True AndAlso DocumentNumberTxt_Doc.Text.Contains(" - ") Then
            query_Addition &= " and " & ReadOnlyCol & "='1' and (" & strRecorder & ">=" & DocNumberLiteral(DocumentNumberTxt_Doc.Text.Split("-")(0)) & " and " & strRecorder & "<=" & DocNumberLiteral(DocumentNumberTxt_Doc.Text.Split("-")(1)) & ")"
        ElseIf DocumentNumberTxt_Doc.Visible = True AndAlso DocumentNumberTxt_Doc.Text.Contains(", ") Then

            Dim strinnnn As String = ""

            ' Each comma piece becomes an equality joined with "or", so "5, 7" yields " col=5 or
            ' col=7" inside one parenthesised group.
            For i = 0 To DocumentNumberTxt_Doc.Text.Split(",").Length - 1
                If i > 0 Then
                    strinnnn &= " or "
                End If
                strinnnn = strinnnn & " " & strRecorder & "=" & DocNumberLiteral(DocumentNumberTxt_Doc.Text.Split(",")(i))
            Next
            query_Addition = query_Addition & " and " & ReadOnlyCol & "='1' and ( " & strinnnn & ")"
        ElseIf DocumentNumberTxt_Doc.Visible = True AndAlso DocumentNumberTxt_Doc.Text.Replace(vbCr & vbLf, "") <> "" Then
            query_Addition &= " and " & strRecorder & "=" & DocNumberLiteral(DocumentNumberTxt_Doc.Text)
        End If

        If Txt_DocDes_Doc.Text IsNot Nothing AndAlso Txt_DocDes_Doc.Text.Replace(vbCr & vbLf, "") <> "" Then
            ' Single quotes are doubled so the text stays inside the LIKE literals.
            Dim descText As String = Txt_DocDes_Doc.Text.Replace("'", "''")
            query_Addition &= " and (" & DescriptionCol.DataPropertyName & " like '%" & descText & "%' or " & DescriptionCol.DataPropertyName & " like '%" & descText & "%'"
            ' Numeric text is also matched against both mode columns and as an exact Id, which
            ' finds a document by its row id.
            If IsNumeric(Txt_DocDes_Doc.Text) Then
                query_Addition &= " or " & DModeCol & " like '%" & descText & "%' or " & DBillModeCol & " like '%" & descText & "%' or " & IdCol & "=" & descText
            End If
            query_Addition &= ")"
        End If

        ' The select list becomes the registration-date column followed by every column.
        query_Base &= ", *"
        DGVDoc_Doc.Columns(TopicCol_Doc.Name).HeaderText = LineHesab_Ex_Col
        query_ExtArg = FastQVersionCol_Doc
        query_StrQuery = IdCol & " > -1"

        DGVDoc_Doc.Columns(BalanceOnlineCol_Doc.Name).Visible = False
        DGVDoc_Doc.Columns(DescriptionCol_Doc.Name).Visible = True
        DGVDoc_Doc.Columns(RegDateCol_Doc.Name).Visible = True
        DGVDoc_Doc.Columns(DetailAccountIDCol_Doc.Name).Visible = False
        DGVDoc_Doc.Columns(DetailAccountID1Col_Doc.Name).Visible = False
        ' SelectedDate is yyyymmdd, so dividing by 10000 gives its year; for example, 14020515
        ' gives 1402. Only the current year gets the verification-dependent caption and a visible
        ' verify column.
        If CB_Final_Year_Doc.SelectedItem = Math.Floor(SelectedDate / 10000) Then
            If DGVDoc_Doc.Columns.Contains(EditCol_Doc_Doc.Name) Then
                ' The column is removed and then added again so that it lands at the end with the
                ' caption set just below.
                DGVDoc_Doc.Columns.Remove(EditCol_Doc_Doc.Name)
            End If
            EditCol_Doc_Doc.DisplayIndex = 20
            If Not CheckVerify(ST_VERIFY_MAIN_1) Then
                EditCol_Doc_Doc.Text = ST_EDIT
                Dim slLastIndex As Integer = DGVDoc_Doc.Columns.Add(EditCol_Doc_Doc)
                DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).HeaderText = ST_EDIT
                DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).ToolTipText = ST_EDIT
            Else
                EditCol_Doc_Doc.Text = ST_OPERATION
                Dim slLastIndex As Integer = DGVDoc_Doc.Columns.Add(EditCol_Doc_Doc)
                DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).HeaderText = ST_OPERATION
                DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).ToolTipText = ST_OPERATION
            End If
            If CheckVerify(ST_VERIFY_MAIN_0) AndAlso Not VerifyCol_Doc.Name = "" Then
                If DGVDoc_Doc.Columns.Contains(VerifyCol_Doc.Name) Then
                    DGVDoc_Doc.Columns(VerifyCol_Doc.Name).Visible = True
                End If
            End If
        Else
            If DGVDoc_Doc.Columns.Contains(EditCol_Doc_Doc.Name) Then
                DGVDoc_Doc.Columns.Remove(EditCol_Doc_Doc.Name)
            End If
            EditCol_Doc_Doc.Text = ST_EDIT
            EditCol_Doc_Doc.DisplayIndex = 20
            Dim slLastIndex As Integer = DGVDoc_Doc.Columns.Add(EditCol_Doc_Doc)
            DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).HeaderText = ST_EDIT
            DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).ToolTipText = ST_EDIT
            ' For other years the edit column always reads ST_EDIT and the verify column is
            ' hidden.
            DGVDoc_Doc.Columns(VerifyCol_Doc.Name).Visible = False
        End If
        DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).Visible = True

        DGVDoc_Doc.Columns(RecorderIDCol_Doc.Name).Visible = True
        DGVDoc_Doc.Columns(ReffNumberCol_Doc.Name).Visible = True
        DGVDoc_Doc.Columns(DocumentNumberCol_Doc.Name).Visible = True

        DGVDoc_Doc.Columns(BalanceDebitCol_Doc.Name).Visible = False
        DGVDoc_Doc.Columns(BalanceCreditCol_Doc.Name).Visible = False

        DGVDoc_Doc.Columns(DetailAccountIDCol_Doc.Name).Visible = False
        DGVDoc_Doc.Columns(DetailAccountID1Col_Doc.Name).Visible = False

        DGVDoc_Doc.Columns(TopicCol_Doc.Name).Visible = True
        DGVDoc_Doc.Columns(DebitCol_Doc.Name).Width = 120
        DGVDoc_Doc.Columns(CreditCol_Doc.Name).Width = 120
        DGVDoc_Doc.Columns(BalanceDebitCol_Doc.Name).Width = 120
        DGVDoc_Doc.Columns(BalanceCreditCol_Doc.Name).Width = 120
        Dim checkIAD As String = ""
        Dim accumulateDebit As Long, accumulateCredit As Long, accumulateBalance As Long
        DGVDoc_Doc.Columns(TopicCol_Doc.Name).Visible = False
        ' Rows are ordered by IdCol_Versioned. A Nothing result means the query failed, and
        ' MyQuery.Q_Err_Msg is shown instead of binding.
        Dim Line As DataTable = MyQuery.GetDataTable("Select " & query_Base & " From " & ST_BALANCE_RECORDER & " Where " & query_Addition & " Order By " & IdCol_Versioned, True, True, True, 30UI, False, True)

        If Line Is Nothing Then
            Me.Cursor = Cursors.Default
            MsgBox(MyQuery.Q_Err_Msg, MsgBoxStyle.Exclamation, Q_Err_Caption)
        Else
            ' Each row whose debit, credit, name and line id are all null or zero produces a
            ' message and an exception report. The row itself stays in the table.
            For k = Line.Rows.Count - 1 To 0 Step -1
                If (Line.Rows(k)(DebitCol) Is DBNull.Value OrElse Line.Rows(k)(DebitCol) = 0) _
                    AndAlso (Line.Rows(k)(CreditCol) Is DBNull.Value OrElse Line.Rows(k)(CreditCol) = 0) _
                    AndAlso (Line.Rows(k)(NameCol) Is DBNull.Value OrElse Line.Rows(k)(NameCol) = 0) _
                AndAlso (Line.Rows(k)(LineHesabIDCol_Doc) Is DBNull.Value OrElse Line.Rows(k)(LineHesabIDCol_Doc) = 0) Then
                    Dim mgRes20 As MsgBoxResult = MsgBox(checkIAD, MsgBoxStyle.OkOnly)
                    Dim ex20 As New Exception(checkIAD)
                    MyQuery.ReportException(ex20, True)
                End If
            Next

            ' Computes a running balance in row order, adding debits and subtracting credits.
            ' Debits of 100 and then a credit of 30 give 100 and then 70 in BalanceFastCol.
            If DGVDoc_Doc.Columns(BalanceOnlineCol_Doc.Name).Visible Then
                For k = 0 To Line.Rows.Count - 1
                    If Not Line.Rows(k)(DebitCol) Is DBNull.Value Then accumulateBalance += Line.Rows(k)(DebitCol)
                    If Not Line.Rows(k)(CreditCol) Is DBNull.Value Then accumulateBalance -= Line.Rows(k)(CreditCol)
                    If accumulateBalance < 0 Then
                        Line.Rows(k)(BalanceFastCol) = accumulateBalance.ToString
                    Else
                        Line.Rows(k)(BalanceFastCol) = accumulateBalance.ToString
                    End If
                Next
            End If
            DGVDoc_Doc.DataSource = Line
            ' Null amounts are written back as 0 so the grid shows zero and the Long sums can add
            ' them.
            For i As Int32 = 0 To DGVDoc_Doc.RowCount - 1
                If DGVDoc_Doc.Rows(i).Cells(DebitCol_Doc.Name).Value Is DBNull.Value Then DGVDoc_Doc.Rows(i).Cells(DebitCol_Doc.Name).Value = 0
                If DGVDoc_Doc.Rows(i).Cells(CreditCol_Doc.Name).Value Is DBNull.Value Then DGVDoc_Doc.Rows(i).Cells(CreditCol_Doc.Name).Value = 0

                accumulateDebit += DGVDoc_Doc.Rows(i).Cells(DebitCol_Doc.Name).Value
                accumulateCredit += DGVDoc_Doc.Rows(i).Cells(CreditCol_Doc.Name).Value
            Next
            TotalDebitTxt_Doc.Text = accumulateDebit.ToString("#,0")
            TotalCreditTxt_Doc.Text = accumulateCredit.ToString("#,0")
            Dim tmpBalance As Long
            ' The net is credit minus debit. A negative net shows its magnitude in the debit box,
            ' a positive net goes to the credit box, and zero leaves both at "0". Debit 500 and
            ' credit 300 give -200, so the debit box shows 200.
            tmpBalance = accumulateCredit - accumulateDebit
            BalanceDebitTxt_Doc.Text = If(tmpBalance >= 0, "0", (-tmpBalance).ToString("#,0"))
            BalanceCreditTxt_Doc.Text = If(tmpBalance > 0, tmpBalance.ToString("#,0"), "0")
            ' Rebinding DataSource drops any grid sort, so the sort stored in slot 5 is applied
            ' again.
            If sortAct(5) IsNot Nothing Then
                DGVDoc_Doc.Sort(DGVDoc_Doc.Columns(sortAct(5)), sortActOrder(5))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Trims the text and treats Nothing as empty. Text that parses as an integer in the invariant
    ''' culture is returned bare, so " 42 " becomes 42. Any other text is quoted with its single
    ''' quotes doubled, so A'1 becomes 'A''1'.
    ''' </summary>
    Private Shared Function DocNumberLiteral(text As String) As String
        Dim value As String = If(text, "").Trim()
        Dim number As Long
        If Long.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, number) Then
            Return number.ToString(CultureInfo.InvariantCulture)
        End If
        Return "'" & value.Replace("'", "''") & "'"
    End Function
#End Region

End Class
End Namespace
