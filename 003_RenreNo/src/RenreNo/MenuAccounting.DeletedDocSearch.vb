' Runs a filtered search of accounting document rows from the document tab's controls and shows
' the results in DGVDoc_Doc with debit, credit and balance totals. The click handler turns the
' month, year, account combo boxes, document number and description boxes into SQL fragments on
' the alias almost, then appends them to ConnSubQuery and date text from ChristianDate before
' GDataTable2 runs the query. It then sets up the grid columns, binds the returned table, sums its
' amounts into the total text boxes and reapplies a saved sort.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

Imports Microsoft.VisualBasic.PowerPacks
Imports CalraRel
Imports LanviRa
Imports NorberiaUtils
Imports TaxCollectData.Library
Imports System.ComponentModel

Imports System.ServiceModel
Imports System.ServiceModel.Description

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column names of saved grid sorts, paired by index with GridSortDirections; this search reads
    ''' slot 5 only.
    ''' </summary>
    Private GridSortColumns As String()
    Private GridSortDirections As ListSortDirection()

#Region "DOCUMENTS-MODULE"

    ''' <summary>
    ''' Builds the filter string from the form's controls, runs the query and fills DGVDoc_Doc and
    ''' the total boxes.
    ''' </summary>
    Public Sub SearchDelDocButt_Doc_Click(sender As Object, e As EventArgs) Handles SearchDelDocButt_Doc.Click
        Dim strSQL As String
        Dim DatesStr As String
        Dim PurchaseType As Boolean
        DatesStr = ChristianDate(480662)

        PurchaseType = True

        DatesStr = ChristianDate(481714)
        PurchaseType = True

        Dim strMessage As String = "", strCaption As String = ""

        ' A document number clears the month choice, so the date range below widens to every
        ' listed month.
        If DocumentNumberTxt_Doc.Text IsNot Nothing AndAlso
           DocumentNumberTxt_Doc.Text.Replace(NAME_KEY, "") <> "" Then
            CB_Final_Month_Doc.Text = ""
        End If
        If CB_Final_Month_Doc.Text.Replace(NAME_KEY, "") <> "" Then
        End If

        ' An empty month box falls back to the first and last month items, so the range covers the
        ' whole list; otherwise start and end are the same selected month.
        Dim intStart As Integer = If(CB_Final_Month_Doc.Text = "", CB_Final_Month_Doc.Items(0), CB_Final_Month_Doc.SelectedItem)
        Dim intEnd As Integer = If(CB_Final_Month_Doc.Text = "", CB_Final_Month_Doc.Items(CB_Final_Month_Doc.Items.Count - 1), CB_Final_Month_Doc.SelectedItem)
        ' Dates are compared as year*10000 + month*100 + day. A negative month takes one off the
        ' year and uses its absolute value: year 10 with month 3 gives 100300 to 100332, and month
        ' -3 gives 90300. Day 0 and day 32 bound every day of the month.
        Dim intYearForSearchStart As Integer = (CB_Final_Year_Doc.SelectedItem + If(intStart < 0, -1, 0)) * 10000 + Abs(intStart) * 100 + 0
        Dim intYearForSearchEnd As Integer = (CB_Final_Year_Doc.SelectedItem + If(intEnd < 0, -1, 0)) * 10000 + Abs(intEnd) * 100 + 32
        strSQL = "AND almost.RegDate Between " & intYearForSearchStart & " AND " & intYearForSearchEnd

        If CBParentDetail_Doc.SelectedValue IsNot Nothing AndAlso
           CBParentDetail_Doc.Text <> "" Then
            ' PurchaseType is set to True above, so the BLedger subquery is the one used here.
            If PurchaseType = True Then
                strSQL += "AND almost.AccountID  IN (SELECT DISTINCT BLedger.LedgerID FROM BLedger WHERE BLedger.ParentDetail=" & CBParentDetail_Doc.SelectedValue & "AND BLedger.DetailAccounts1=" & CBParentDetail_Doc.SelectedValue & ") "
            Else
                strSQL += "AND almost.AccountID  IN (SELECT DISTINCT RLedger.LedgerID FROM RLedger WHERE RLedger.ParentDetail=" & CBParentDetail_Doc.SelectedValue
            End If
        End If
        If CBDetailAccounts1_Doc.SelectedValue IsNot Nothing AndAlso
            CBDetailAccounts1_Doc.Text <> "" Then
            strSQL += "AND almost.AccountID IN (SELECT DISTINCT LedgerID FROM BLedger WHERE BLedger.DetailAccounts1=" & CBDetailAccounts1_Doc.SelectedValue & ") "
        End If
        If CBDetailAccounts2_Doc.SelectedValue IsNot Nothing AndAlso
            CBDetailAccounts2_Doc.Text <> "" Then
            strSQL += "AND almost.AccountID IN (SELECT DISTINCT LedgerID FROM BLedger WHERE BLedger.DetailAccounts1=" & CBDetailAccounts2_Doc.SelectedValue & "AND BLedger.DetailAccounts2=" & CBDetailAccounts2_Doc.SelectedValue & ") "
        End If

        ' If neither detail account box has a selected value but the first one shows CommandsTxt,
        ' only rows with a positive RecordID are kept.
        If (CBDetailAccounts1_Doc.SelectedValue Is Nothing AndAlso CBDetailAccounts2_Doc.SelectedValue Is Nothing) AndAlso CBDetailAccounts1_Doc.Text = CommandsTxt Then
            strSQL += "AND almost.RecordID >0 "
        End If

        If CBParentParentCode_Doc.SelectedValue IsNot Nothing AndAlso
            CBParentParentCode_Doc.Text <> "" Then
            strSQL += "AND almost.BuyLedger1=" & CBParentParentCode_Doc.SelectedValue
        End If
        If CBParentCode_Doc.SelectedValue IsNot Nothing AndAlso
            CBParentCode_Doc.Text <> "" Then
            strSQL += "AND almost.SideCode=" & CBParentCode_Doc.SelectedValue
        End If
        If CBLedger_Doc.SelectedValue IsNot Nothing AndAlso
            CBLedger_Doc.Text <> "" Then
            strSQL += "AND almost.LedgerNumber=" & CBLedger_Doc.SelectedValue
        End If

        Dim DocForDeleteSetting As String
        ' A Tag of 1 on LbDocNum_Doc makes the number filters match DocumentID; any other Tag
        ' matches RecordID.
        If LbDocNum_Doc.Tag IsNot Nothing AndAlso LbDocNum_Doc.Tag = 1 Then
            DocForDeleteSetting = "DocumentID"
        Else
            DocForDeleteSetting = "RecordID"
        End If
        ' "5-9" gives an inclusive range from 5 to 9. "3,7" gives (=3) OR (=7). A single value
        ' gives equality. Val reads each piece's leading number and turns text with no number into
        ' 0.
        If DocumentNumberTxt_Doc.Visible AndAlso DocumentNumberTxt_Doc.Text.Contains("-") Then
            strSQL += "AND (almost." & DocForDeleteSetting & ">=" & Val(DocumentNumberTxt_Doc.Text.Split("-")(0)) & " AND " & "almost." & DocForDeleteSetting & "<=" & Val(DocumentNumberTxt_Doc.Text.Split("-")(1)) & ") "
        ElseIf DocumentNumberTxt_Doc.Visible AndAlso DocumentNumberTxt_Doc.Text.Contains(",") Then
            Dim strSearchNoForDocDelete As String = ""
            For intdocdocCount0 As Integer = 0 To DocumentNumberTxt_Doc.Text.Split(",").Length - 1 Step 1
                If intdocdocCount0 > 0 Then strSearchNoForDocDelete += " OR "
                strSearchNoForDocDelete += "(almost." & DocForDeleteSetting & "=" & Val(DocumentNumberTxt_Doc.Text.Split(",")(intdocdocCount0)) & ")"
            Next
            strSQL += "AND (" & strSearchNoForDocDelete & ") "
        ElseIf DocumentNumberTxt_Doc.Visible AndAlso DocumentNumberTxt_Doc.Text.Replace(NAME_KEY, "") <> "" Then
            strSQL += " AND " & "almost." & DocForDeleteSetting & "=" & Val(DocumentNumberTxt_Doc.Text)
        End If
        If Txt_DocDes_Doc.Text IsNot Nothing AndAlso
           Txt_DocDes_Doc.Text.Replace(NAME_KEY, "") <> "" Then
            ' Single quotes are doubled so the text stays inside the LIKE literal, for example a'b
            ' becomes a''b.
            Dim DocDesSearch As String = Txt_DocDes_Doc.Text.Replace("'", "''")
            strSQL += "AND (almost.Description LIKE '%" & DocDesSearch & "%' OR almost.Description LIKE '%" & DocDesSearch & "%'"
            ' Numeric search text also matches DetailAccountID, DetailAccountID1 and AccountID
            ' exactly.
            If IsNumeric(Txt_DocDes_Doc.Text) Then
                strSQL += " OR almost.DetailAccountID=" & Txt_DocDes_Doc.Text & " OR almost.DetailAccountID1=" & Txt_DocDes_Doc.Text & " OR almost.AccountID=" & Txt_DocDes_Doc.Text
            End If
            strSQL += ") "
        End If

        DatesStr &= ChristianDate(127669)

        DGVDoc_Doc.Columns(TopicCol_Doc.Name).HeaderText = "LedgerID"
        strCaption = "LedgerID"
        strMessage = "DocumentID"

        DGVDoc_Doc.Columns(BalanceOnlineCol_Doc.Name).Visible = False

        DGVDoc_Doc.Columns(DescriptionCol_Doc.Name).Visible = True
        DGVDoc_Doc.Columns(RegDateCol_Doc.Name).Visible = True
        DGVDoc_Doc.Columns(DetailAccountIDCol_Doc.Name).Visible = False
        DGVDoc_Doc.Columns(DetailAccountID1Col_Doc.Name).Visible = False

        ' The edit column is removed before being added again, so it is in the grid once, at
        ' display index 20, with the EditSign caption.
        If DGVDoc_Doc.Columns.Contains(EditCol_Doc_Doc.Name) Then DGVDoc_Doc.Columns.Remove(EditCol_Doc_Doc.Name)
        EditCol_Doc_Doc.Text = EditSign
        EditCol_Doc_Doc.DisplayIndex = 20
        DGVDoc_Doc.Columns.Add(EditCol_Doc_Doc)
        DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).HeaderText = EditSign
        DGVDoc_Doc.Columns(EditCol_Doc_Doc.Name).ToolTipText = EditSign
        DGVDoc_Doc.Columns(VerifyCol_Doc.Name).Visible = False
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
        ' strMessage is cleared here, so the message shown for the rows checked below is empty.
        strMessage = ""
        DGVDoc_Doc.Columns(TopicCol_Doc.Name).Visible = False

        Dim DocumentsDataViewReports As DataTable


        ' The whole query is ConnSubQuery, the date text, the closing ") AS almost", the filters
        ' and one more ChristianDate piece, so every filter must refer to the alias almost.
        DocumentsDataViewReports = GDataTable2(ConnSubQuery & DatesStr & ") AS almost " & strSQL & ChristianDate(484990), True, True, True, 30UI, False, True)

        ' Nothing from GDataTable2 means the query failed: the cursor is reset, a message is
        ' shown, and the grid and totals keep their old values.
        If DocumentsDataViewReports Is Nothing Then
            Me.Cursor = Cursors.Default
            Dim Mresult = MsgBox(ErrorMsgMab, vbExclamation, "UserExistError")
            Exit Sub
        End If

        For intDocumentRow As Integer = DocumentsDataViewReports.Rows.Count - 1 To 0 Step -1
            ' A row is flagged when debit, credit, DetailAccountID and DetailAccountID1 are each
            ' null or zero; a null DetailAccountID1 counts as zero.
            If (DocumentsDataViewReports.Rows(intDocumentRow)("DebitAmount") Is DBNull.Value OrElse DocumentsDataViewReports.Rows(intDocumentRow)("DebitAmount") = 0) AndAlso (DocumentsDataViewReports.Rows(intDocumentRow)("CreditAmount") Is DBNull.Value OrElse DocumentsDataViewReports.Rows(intDocumentRow)("CreditAmount") = 0) AndAlso (DocumentsDataViewReports.Rows(intDocumentRow)("DetailAccountID") Is DBNull.Value OrElse DocumentsDataViewReports.Rows(intDocumentRow)("DetailAccountID") = 0) AndAlso (If(DocumentsDataViewReports.Rows(intDocumentRow)("DetailAccountID1") IsNot DBNull.Value, DocumentsDataViewReports.Rows(intDocumentRow)("DetailAccountID1") = 0, True)) Then
                MsgBox(strMessage, vbOKOnly)
                ShowErrorMessage(New Exception(strMessage), True)
            End If
        Next
        Dim BalAmountInt As Long
        ' Keeps a running balance in row order: debit adds and credit subtracts. Debit 100, then a
        ' row with credit 30, gives balances 100 and 70.
        If DGVDoc_Doc.Columns(BalanceOnlineCol_Doc.Name).Visible = True Then
            For intDocumentRow As Integer = 0 To DocumentsDataViewReports.Rows.Count - 1 Step 1
                If DocumentsDataViewReports.Rows(intDocumentRow)("DebitAmount") IsNot DBNull.Value Then BalAmountInt += DocumentsDataViewReports.Rows(intDocumentRow)("DebitAmount")
                If DocumentsDataViewReports.Rows(intDocumentRow)("CreditAmount") IsNot DBNull.Value Then BalAmountInt -= DocumentsDataViewReports.Rows(intDocumentRow)("CreditAmount")
                If BalAmountInt >= 0 Then
                    DocumentsDataViewReports.Rows(intDocumentRow)("Balance") = BalAmountInt.ToString()
                Else
                    DocumentsDataViewReports.Rows(intDocumentRow)("Balance") = BalAmountInt.ToString()
                End If
            Next
        End If

        DGVDoc_Doc.DataSource = DocumentsDataViewReports

        Dim DebitINT As Long
        Dim CreditINT As Long
        ' Null debit and credit cells are set to 0 in the grid first, so they show as 0 and the
        ' Long sums can add every row.
        For intDocumentRow As Integer = 0 To DGVDoc_Doc.RowCount - 1 Step 1
            If DGVDoc_Doc.Rows(intDocumentRow).Cells(DebitCol_Doc.Name).Value Is DBNull.Value Then
                DGVDoc_Doc.Rows(intDocumentRow).Cells(DebitCol_Doc.Name).Value = 0
            End If
            If DGVDoc_Doc.Rows(intDocumentRow).Cells(CreditCol_Doc.Name).Value Is DBNull.Value Then
                DGVDoc_Doc.Rows(intDocumentRow).Cells(CreditCol_Doc.Name).Value = 0
            End If
            DebitINT += DGVDoc_Doc.Rows(intDocumentRow).Cells(DebitCol_Doc.Name).Value
            CreditINT += DGVDoc_Doc.Rows(intDocumentRow).Cells(CreditCol_Doc.Name).Value
        Next
        TotalDebitTxt_Doc.Text = DebitINT.ToString(FNt)
        TotalCreditTxt_Doc.Text = CreditINT.ToString(FNt)
        ' A positive result is a credit balance and a negative one a debit balance. Debit 500 and
        ' credit 200 give -300, so the debit box shows 300 and the credit box shows NoSign.
        Dim BalAmount As Long = CreditINT - DebitINT
        BalanceDebitTxt_Doc.Text = If(BalAmount < 0, (-BalAmount).ToString(FNt), NoSign)
        BalanceCreditTxt_Doc.Text = If(BalAmount > 0, BalAmount.ToString(FNt), NoSign)

        ' Reapplies the sort saved in slot 5, so rebinding the data does not lose the user's
        ' column order.
        If GridSortColumns(5) IsNot Nothing Then DGVDoc_Doc.Sort(DGVDoc_Doc.Columns(GridSortColumns(5)), GridSortDirections(5))
    End Sub

#End Region
End Class
End Namespace
