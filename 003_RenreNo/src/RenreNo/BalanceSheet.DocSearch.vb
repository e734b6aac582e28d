Imports RenreNo.A
Imports System.Runtime.InteropServices
Imports LanviRa.PrintController
Imports RenreNo.Printing
Imports OnBarcode.Barcode
Imports System.Data.SqlClient
Namespace RenreNo
Partial Public Class BalanceSheet
    '#############################################################################################################################################
#Region "Search"
    Sub SearchButt_Click(sender As Button, e As EventArgs) Handles SearchDocButt.Click
        Dim TotalCredit As Long
        Dim TotalDebit As Long
        Dim TotalOpeningCredit As Long
        Dim TotalOpeningDebit As Long
        Dim RunningBalance As Long
        Try
            If CheckDate = False Then Return

            Me.Cursor = Cursors.WaitCursor

            If sender.Name = SearchDocButt.Name Then
                ' Jalali Date to integer
                Dim InitialDate As Integer = (CDbl(CB_Initial_Year.Text) - If(CDbl(CB_Initial_Month.Text) < 0, 1, 0)) * 10000 +
                              Math.Abs(CInt(CB_Initial_Month.Text)) * 100 + CDbl(CB_Initial_Day.Text)
                Dim FinalDate As Integer = (CDbl(CB_Final_Year.Text) - If(CDbl(CB_Final_Month.Text) < 0, 1, 0)) * 10000 +
                            Math.Abs(CInt(CB_Final_Month.Text)) * 100 + CDbl(CB_Final_Day.Text)

                '<<<------------------------------------------------------------------------------------------------------------
                '<<<------------------------------------------------------------------------------
                '<<<------------------------------------------------
                Dim _OpeningAccountID As List(Of Guid) = New List(Of Guid)
                Dim openingAccounts As DataTable = QF.FillDataTableWithSQL("" & AppData.CurrentCompany.AccountSettings.OpeningAccountCode &
                                                               "" & InitialDate & " AND " & FinalDate, True, True, True, 30, False, True)
                Dim _AccountCode As String = ""
                '<<<------------------------------------------------------------------------------
                For i1 As Integer = 0 To openingAccounts.Rows.Count - 1
                    _OpeningAccountID.Add(CType(openingAccounts.Rows(i1)(1), Guid))
                    If i1 = 0 Then
                        _AccountCode += " AND"
                    Else
                        _AccountCode += " OR"
                    End If
                    _AccountCode += " Docitems.AccountID = '" & _OpeningAccountID(i1).ToString & "'"
                    If i1 = openingAccounts.Rows.Count - 1 Then
                        _AccountCode += ")"
                    End If
                Next

                If _AccountCode = "" Then
                    _AccountCode += " AND (Docitems.AccountID = 'A06523FC-305A-40AE-9AB7-3D1DFF890B40')"
                End If

                Dim AccountCriteria As String = ""
                If CB_IAccount.Checked = False Then
                    AccountCriteria &= " AND Docitems.AccountID = " & AppData.CurrentCompany.AccountSettings.OpeningAccountCode
                End If

                If CB_TempAccount.Checked = False Then
                    Dim TAccountDataTable As DataTable = QF.FillDataTableWithSQL("" & AppData.CurrentCompany.AccountSettings.OpeningAccountCode &
                                                                                 " And DocItems.AccountID <> " & AppData.CurrentCompany.AccountSettings.ClosingAccountCode,
                                                                                 True, True, True, 30, False, True)
                    Dim TAccountCriteria As String = ""
                    '<<<------------------------------------------------------------------------------
                    For Each TAccount As DataRow In TAccountDataTable.Rows
                        If TAccountCriteria = "" Then
                            TAccountCriteria += "(DocItems.AccountID = '" & TAccount("DocItems.AccountID").ToString & "'"
                        Else
                            If Not TAccount("DocItems.AccountID") Is DBNull.Value Then
                                TAccountCriteria += " OR DocItems.AccountID = '" & TAccount("DocItems.AccountID").ToString & "'"
                            End If
                        End If
                    Next
                    If AccountCriteria <> "" Then
                        AccountCriteria += " OR"
                    End If

                    If TAccountCriteria = "" Then
                        AccountCriteria &= " AND Docitems.AccountID = " & AppData.CurrentCompany.AccountSettings.Cost_BenefitAccountCode
                    Else
                        AccountCriteria &= " AND (Docitems.AccountID = " & AppData.CurrentCompany.AccountSettings.Cost_BenefitAccountCode & "" & TAccountCriteria & ")"
                    End If
                End If

                If CB_FAccount.Checked = False Then
                    If AccountCriteria <> "" Then
                        AccountCriteria += " OR"
                    End If
                    AccountCriteria &= " AND Docitems.AccountID = " & AppData.CurrentCompany.AccountSettings.ClosingAccountCode
                End If

                If AccountCriteria <> "" Then
                    AccountCriteria = " AND (" & AccountCriteria & ")"
                End If

                Dim VALTETECFillSql As String = "" & AccountCriteria & ""

                Dim AppendQuery As Boolean = True
                If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not (DocumentNumberTxt.Text.Contains("-") Or DocumentNumberTxt.Text.Contains(","))) Then
                    VALTETECFillSql = "" & AccountCriteria & ""
                    AppendQuery = False
                ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not (DocumentNumberTxt.Text.Contains("-") Or DocumentNumberTxt.Text.Contains(","))) Then
                    VALTETECFillSql = "" & AccountCriteria & ""
                    AppendQuery = False
                Else
                    VALTETECFillSql = "" & AccountCriteria & ""
                    AppendQuery = True
                End If

                Dim SelectString As String = ""
                Dim GroupString As String = ""
                Dim OrderString As String = ""
                Dim HavingString As String = ""
                Dim WhereString As String = "(IssueDate BETWEEN " & InitialDate & " AND " & FinalDate

                If (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not (DocumentNumberTxt.Text.Contains("-") Or DocumentNumberTxt.Text.Contains(","))) Then
                Else
                    If CBParentDetail.SelectedValue IsNot Nothing AndAlso CBParentDetail.Text <> "" Then
                        If AppendQuery Then
                            WhereString &= "" & CBParentDetail.SelectedValue & "" & CBParentDetail.SelectedValue & ")"
                        Else
                            WhereString &= "" & CBParentDetail.SelectedValue
                        End If
                    End If
                End If

                If CBDetailAccounts1.SelectedValue IsNot Nothing AndAlso CBDetailAccounts1.Text <> "" Then
                    WhereString &= "" & CBDetailAccounts1.SelectedValue & "" & CBDetailAccounts1.SelectedValue & ")"
                    _AccountCode += ""
                    GroupString += ""
                End If
                If CBDetailAccounts2.SelectedValue IsNot Nothing AndAlso CBDetailAccounts2.Text <> "" Then
                    WhereString &= "" & CBDetailAccounts2.SelectedValue & "" & CBDetailAccounts2.SelectedValue & ")"
                End If
                If RBArticle.Checked AndAlso CBDetailAccounts1.SelectedValue Is Nothing AndAlso CBDetailAccounts2.SelectedValue Is Nothing AndAlso CBDetailAccounts1.Text = "" Then
                    WhereString += ""
                End If
                If CBParentParentCode.SelectedValue IsNot Nothing AndAlso CBParentParentCode.Text <> "" Then
                    WhereString &= "" & CBParentParentCode.SelectedValue
                End If
                If CBParentCode.SelectedValue IsNot Nothing AndAlso CBParentCode.Text <> "" Then
                    WhereString &= "" & CBParentCode.SelectedValue
                End If
                If CBLedger.SelectedValue IsNot Nothing AndAlso CBLedger.Text <> "" Then
                    WhereString &= "" & CBLedger.SelectedValue
                End If

                Dim DocNumberColumn As String
                If LbDocNum.Tag IsNot Nothing AndAlso LbDocNum.Tag = 1 Then
                    DocNumberColumn = ""
                Else
                    DocNumberColumn = ""
                End If

                If DocumentNumberTxt.Visible AndAlso DocumentNumberTxt.Text.Contains("-") Then
                    WhereString = WhereString & "" & DocNumberColumn & "" & CLng(DocumentNumberTxt.Text.Split("-"c)(0)) & "" & DocNumberColumn & "" & CLng(DocumentNumberTxt.Text.Split("-"c)(1)) & ")"
                ElseIf DocumentNumberTxt.Visible AndAlso DocumentNumberTxt.Text.Contains(",") Then
                    Dim DocumentLengthString As String = ""
                    For i2 As Integer = 0 To DocumentNumberTxt.Text.Split(","c).Length - 1
                        If i2 > 0 Then
                            DocumentLengthString += " OR"
                        End If
                        DocumentLengthString = DocumentLengthString & "" & DocNumberColumn & "" & CLng(DocumentNumberTxt.Text.Split(","c)(i2))
                    Next
                    WhereString = WhereString & "" & DocumentLengthString & ")"
                ElseIf DocumentNumberTxt.Visible AndAlso DocumentNumberTxt.Text.Replace("", "") <> "" Then
                    WhereString = WhereString & "" & DocNumberColumn & "" & CLng(DocumentNumberTxt.Text)
                End If

                If Txt_DocDes.Text IsNot Nothing AndAlso Txt_DocDes.Text.Replace("", "") <> "" Then
                    WhereString = WhereString & "" & Txt_DocDes.Text.Replace("", "").Replace("", "").Replace("'", "''") & "" &
                                  Txt_DocDes.Text.Replace("", "").Replace("", "").Replace("'", "''") & "" & Txt_DocDes.Text.Replace("'", "''") & "" & Txt_DocDes.Text.Replace("'", "''") & "" & Txt_DocDes.Text.Replace("'", "''") & ""
                End If

                If CB_Manual.Checked Then
                    Dim EmptyGuid As String = New Guid().ToString
                    WhereString = WhereString & "" & EmptyGuid & "" & EmptyGuid & "" & EmptyGuid & "" & EmptyGuid & "'"
                End If

                If FilterColumnName IsNot Nothing AndAlso FilterColumnName <> "" AndAlso FilterValue IsNot Nothing AndAlso FilterValue <> "" Then
                    If FilterColumnName = "" Then
                        WhereString = WhereString & "" & FilterValue & ""
                    ElseIf FilterColumnName = "" Then
                        If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            WhereString = WhereString & "" & FilterValue & ""
                        ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            WhereString = WhereString & "" & FilterValue & ""
                        Else
                            WhereString = WhereString & "" & FilterValue & ""
                        End If
                    ElseIf FilterColumnName = "" Then
                        If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        Else
                            WhereString = WhereString & "" & FilterValue & "'"
                        End If
                    ElseIf FilterColumnName = "" Then
                        If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        Else
                            WhereString = WhereString & "" & FilterValue & "'"
                        End If
                    ElseIf FilterColumnName = "" Then
                        If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            WhereString = WhereString & "" & FilterValue & ""
                        ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            WhereString = WhereString & "" & FilterValue & ""
                        Else
                            WhereString = WhereString & "" & FilterValue & ""
                        End If
                    ElseIf FilterColumnName = "" Then
                        WhereString = WhereString & "" & FilterValue & "'"
                    ElseIf FilterColumnName = "" Then
                        WhereString = WhereString & "" & FilterValue & "'"
                    ElseIf FilterColumnName = "" Or FilterColumnName = "" Then
                        WhereString = WhereString & "" & FilterValue & "" & FilterValue & ""
                    ElseIf FilterColumnName = "" Then
                        If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        Else
                            WhereString = WhereString & "" & FilterValue & "'"
                        End If
                    ElseIf FilterColumnName = "" Then
                        If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("")) Then
                            HavingString = HavingString & "" & FilterValue & "'"
                        Else
                            WhereString = WhereString & "" & FilterValue & "'"
                        End If
                    End If
                End If

                If RB_Balance.Checked Then
                    SearchDocButt.Tag = Nothing
                ElseIf RB_ProfitandLoss.Checked Then
                    WhereString += ""
                End If

                DGVDoc.Columns(TopicCol2.Name).HeaderText = ""
                If RBTotalTotally.Checked Then
                    _AccountCode += ""
                    VALTETECFillSql += ""
                ElseIf RBTotalBalance.Checked Then
                    _AccountCode += ""
                    VALTETECFillSql += ""
                ElseIf RBLedger.Checked Then
                    _AccountCode += ""
                    VALTETECFillSql += ""
                    DGVDoc.Columns(TopicCol2.Name).HeaderText = ""
                ElseIf RBDetail.Checked Then
                    If RBDetail1.Checked Then
                        _AccountCode += ""
                        VALTETECFillSql += ""
                        WhereString += ""
                    ElseIf RBDetail2.Checked Then
                        _AccountCode += ""
                        VALTETECFillSql += ""
                        WhereString += ""
                    Else
                        _AccountCode += ""
                        VALTETECFillSql += ""
                    End If
                    DGVDoc.Columns(TopicCol2.Name).HeaderText = ""
                Else
                    VALTETECFillSql += ""
                    DGVDoc.Columns(TopicCol2.Name).HeaderText = ""
                End If

                Dim SubQuery As String = "" & _AccountCode & ""
                SubQuery = SubQuery & "" & _AccountCode & ""

                If RBDetail.Checked And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                    GroupString = "" & GroupString
                    OrderString = ""
                    SelectString = "" & SubQuery & ""
                ElseIf (RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBLedger.Checked) And Not (DocumentNumberTxt.Text <> "" And Not DocumentNumberTxt.Text.Contains("-")) Then
                    GroupString = "" & GroupString
                    OrderString = ""
                    SelectString = "" & SubQuery & ""
                Else
                    GroupString = ""
                    OrderString = ""
                    SelectString = ""
                End If

                Dim CurrentTable As DataTable
                If TypeOf DGVDoc.DataSource Is DataView Then
                    Dim CurrentView As DataView = DGVDoc.DataSource
                    CurrentTable = CurrentView.ToTable()
                Else
                    CurrentTable = DGVDoc.DataSource
                End If
                If CurrentTable IsNot Nothing AndAlso CurrentTable.Rows.Count > 0 Then
                    DGVDoc.DataSource = New DataRow() {CurrentTable.Rows(0)}.CopyToDataTable()
                End If

                DGVDoc.Columns(BalanceOnlineCol.Name).Visible = RBArticle.Checked AndAlso
                    (Not (CBDetailAccounts1.SelectedValue Is Nothing OrElse CBDetailAccounts1.SelectedValue Is DBNull.Value) OrElse
                     Not (CBDetailAccounts2.SelectedValue Is Nothing OrElse CBDetailAccounts2.SelectedValue Is DBNull.Value) OrElse
                     Not (CBLedger.SelectedValue Is Nothing OrElse CBLedger.SelectedValue Is DBNull.Value))
                If DGVDoc.Columns(DescriptionCol2.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(DescriptionCol2.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(RegDateCol2.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(RegDateCol2.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(DetailAccountIDCol2.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(DetailAccountIDCol2.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(DetailAccountID1Col2.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(DetailAccountID1Col2.Name).Visible = RBArticle.Checked
                If Not UserAccess.HasPermission("") Then
                    DGVDoc.Columns(EditCol_Doc.Name).HeaderText = ""
                    DGVDoc.Columns(EditCol_Doc.Name).ToolTipText = ""
                    EditCol_Doc.Text = ""
                End If
                If DGVDoc.Columns(EditCol_Doc.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(EditCol_Doc.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(RecorderIDCol.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(RecorderIDCol.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(ReffNumberCol.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(ReffNumberCol.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(DocumentNumberCol2.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(DocumentNumberCol2.Name).Visible = RBArticle.Checked
                DGVDoc.Columns(Col_Opening_Credit.Name).Visible = CB_SixCol.Checked AndAlso (RBDetail.Checked Or RBLedger.Checked Or RBTotalBalance.Checked Or RBTotalTotally.Checked)
                DGVDoc.Columns(Col_Opening_Debit.Name).Visible = CB_SixCol.Checked AndAlso (RBDetail.Checked Or RBLedger.Checked Or RBTotalBalance.Checked Or RBTotalTotally.Checked)
                DGVDoc.Columns(BalanceDebitCol.Name).Visible = RBLedger.Checked Or RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBDetail.Checked
                DGVDoc.Columns(BalanceCreditCol.Name).Visible = RBLedger.Checked Or RBTotalBalance.Checked Or RBTotalTotally.Checked Or RBDetail.Checked
                If DGVDoc.Columns(DetailAccountIDCol2.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(DetailAccountIDCol2.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(DetailAccountID1Col2.Name).Visible <> RBArticle.Checked Then DGVDoc.Columns(DetailAccountID1Col2.Name).Visible = RBArticle.Checked
                If DGVDoc.Columns(DebitCol2.Name).Width <> 120 Then DGVDoc.Columns(DebitCol2.Name).Width = 120
                If DGVDoc.Columns(CreditCol2.Name).Width <> 120 Then DGVDoc.Columns(CreditCol2.Name).Width = 120
                If DGVDoc.Columns(BalanceDebitCol.Name).Width <> 120 Then DGVDoc.Columns(BalanceDebitCol.Name).Width = 120
                If DGVDoc.Columns(BalanceCreditCol.Name).Width <> 120 Then DGVDoc.Columns(BalanceCreditCol.Name).Width = 120

                '<<------------------------------------------------------------------------------------------------------
                Dim FullQuery As String = ""
                Dim ResultTable As DataTable
                If RB_ProfitandLoss.Checked Or RB_Balance.Checked Then
                    ResultTable = QF.FillDataTableWithSQL("" & SelectString & "" & VALTETECFillSql & "" & WhereString & GroupString & HavingString & OrderString, True, True, True, 30, False, True)
                    FullQuery = "" & SelectString & "" & VALTETECFillSql & "" & WhereString & GroupString & HavingString & OrderString
                Else
                    Me.Cursor = Cursors.Default
                    Return
                End If

                If ResultTable Is Nothing Then
                    Me.Cursor = Cursors.Default
                    MsgBox(QF.LastErrorMessage, MsgBoxStyle.Exclamation, "")
                    Return
                End If

                For i3 As Integer = ResultTable.Rows.Count - 1 To 0 Step -1
                    If (ResultTable.Rows(i3)("") Is DBNull.Value OrElse ResultTable.Rows(i3)("") = 0) AndAlso
                       (ResultTable.Rows(i3)("") Is DBNull.Value OrElse ResultTable.Rows(i3)("") = 0) AndAlso
                       (ResultTable.Rows(i3)("") Is DBNull.Value OrElse ResultTable.Rows(i3)("") = 0) AndAlso
                       (ResultTable.Rows(i3)("") Is DBNull.Value OrElse ResultTable.Rows(i3)("") = 0) Then
                        Dim QueryException As New Exception(FullQuery)
                        QueryException.Source = ""
                        QF.LogError(QueryException, False)
                        MsgBox("", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "")
                    End If
                Next

                If DGVDoc.Columns(BalanceOnlineCol.Name).Visible Then
                    For i4 As Integer = 0 To ResultTable.Rows.Count - 1
                        If Not ResultTable.Rows(i4)("") Is DBNull.Value Then
                            RunningBalance += ResultTable.Rows(i4)("")
                        End If
                        If Not ResultTable.Rows(i4)("") Is DBNull.Value Then
                            RunningBalance -= ResultTable.Rows(i4)("")
                        End If
                        If Not RunningBalance < 0 Then
                            ResultTable.Rows(i4)("") = RunningBalance.ToString
                        Else
                            ResultTable.Rows(i4)("") = RunningBalance.ToString
                        End If
                    Next
                End If

                DGVDoc.DataSource = ResultTable
                For i5 As Integer = 0 To DGVDoc.RowCount - 1
                    If DGVDoc.Rows(i5).Cells(DebitCol2.Name).Value Is DBNull.Value Then DGVDoc.Rows(i5).Cells(DebitCol2.Name).Value = 0
                    If DGVDoc.Rows(i5).Cells(CreditCol2.Name).Value Is DBNull.Value Then DGVDoc.Rows(i5).Cells(CreditCol2.Name).Value = 0
                    If DGVDoc.Rows(i5).Cells(Col_Opening_Debit.Name).Value Is DBNull.Value Then DGVDoc.Rows(i5).Cells(Col_Opening_Debit.Name).Value = 0
                    If DGVDoc.Rows(i5).Cells(Col_Opening_Credit.Name).Value Is DBNull.Value Then DGVDoc.Rows(i5).Cells(Col_Opening_Credit.Name).Value = 0
                    TotalDebit += DGVDoc.Rows(i5).Cells(DebitCol2.Name).Value
                    TotalCredit += DGVDoc.Rows(i5).Cells(CreditCol2.Name).Value
                    TotalOpeningDebit += DGVDoc.Rows(i5).Cells(Col_Opening_Debit.Name).Value
                    TotalOpeningCredit += DGVDoc.Rows(i5).Cells(Col_Opening_Credit.Name).Value
                Next

                TotalDebitTxt.Text = TotalDebit.ToString("")
                TotalCreditTxt.Text = TotalCredit.ToString("")
                Dim Balance As Long = TotalCredit - TotalDebit
                BalanceDebitTxt.Text = If(Balance >= 0, "", (-Balance).ToString(""))
                BalanceCreditTxt.Text = If(Balance > 0, Balance.ToString(""), "")
                Dim OpeningBalance As Long = TotalOpeningCredit - TotalOpeningDebit
                Txt_OpeningDebit.Text = If(OpeningBalance >= 0, "", (-OpeningBalance).ToString(""))
                Txt_OpeningCredit.Text = If(OpeningBalance > 0, OpeningBalance.ToString(""), "")

                If RBTotalTotally.Checked Then
                    If SortColumnNames(0) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(SortColumnNames(0)), SortDirections(0))
                ElseIf RBTotalBalance.Checked Then
                    If SortColumnNames(1) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(SortColumnNames(1)), SortDirections(1))
                ElseIf RBLedger.Checked Then
                    If SortColumnNames(2) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(SortColumnNames(2)), SortDirections(2))
                ElseIf RBDetail.Checked Then
                    If SortColumnNames(3) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(SortColumnNames(3)), SortDirections(3))
                ElseIf RBArticle.Checked Then
                    If SortColumnNames(4) IsNot Nothing Then DGVDoc.Sort(DGVDoc.Columns(SortColumnNames(4)), SortDirections(4))
                End If
            End If

            LB_Search.Visible = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            QF.LogError(ex, True)
        End Try
    End Sub
#End Region
End Class
End Namespace
