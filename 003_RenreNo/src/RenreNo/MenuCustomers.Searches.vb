' Runs the customer form's searches. One click handler serves six buttons and picks a branch from
' the clicked control's name. Each branch builds a SQL command string from the form's text boxes,
' combo boxes and numeric controls, runs it through A.GetDataTable and binds the resulting
' DataTable to that button's grid. Text typed into the search boxes goes through SqlText before it
' is placed inside a quoted literal. Some branches record LastCommand, LastSearchButtonName and
' IsReport, fields shared with the rest of the partial class. The report branch treats A.TodayDate
' as a yyyymmdd integer to derive month ranges, and can merge one query per month into a single
' table.
Imports CalraRel
Imports System.ComponentModel
Imports NorberiaUtils

Namespace RenreNo
Partial Public Class MenuCustomers

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a single-quoted SQL literal, so
    ''' O'Brien becomes O''Brien. Convert.ToString turns Nothing into an empty string, so a null
    ''' value yields an empty literal instead of an exception.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Branches are tested in order with Contains on the sender's name, so the first name that
    ''' matches wins. Any exception from any branch ends in the shared Catch at the bottom.
    ''' </summary>
    Private Sub SearchCustomerButt_Click(sender As Object, e As EventArgs) Handles SearchCustomerButt.Click, SearchCourierButt.Click, SearchBestCustomerButt.Click, SearchBoneCodeButt.Click, SearchCompanyCustomerButt.Click, SearchCustomerReport.Click
        Try
            If sender.Name.Contains(SearchCompanyCustomerButt.Name) Then


                Dim CompanySearchTextSender = SearchCompanyTxt

                ' A NUD_MaxNumber of 0 means no row limit. Any other value inserts a TOP clause,
                ' so 50 gives " TOP (50) ". The search text is wrapped in % on both sides, so it
                ' matches anywhere in the field.
                Dim Companies As DataTable = A.GetDataTable(CustomerSerialCMD & If(NUD_MaxNumber.Value = 0, "", " TOP (" & NUD_MaxNumber.Value & ") ") & AddressAndAdvanced & " LIKE N'%" & SqlText(CompanySearchTextSender.Text) & "%'", True, True, True, 30UI, False, True)
                DGVCompanyCustomer.DataSource = Companies
                Return
            ElseIf sender.Name.Contains(SearchCourierButt.Name) Then
                Dim CourierSearchTextSender = SearchCourierTxt

                ' Matches the courier text exactly against the customer code, or as a substring of
                ' the name, family and introducer name and family fields. This branch never
                ' applies the TOP limit.
                Dim Couriers As DataTable = A.GetDataTable(CustomerSerialCMD & "Dbo.Customer.Code=N'" & SqlText(CourierSearchTextSender.Text) & "'" & " OR Name LIKE " & "N'%" & SqlText(CourierSearchTextSender.Text) & "%'" & " OR Family LIKE " & "N'%" & SqlText(CourierSearchTextSender.Text) & "%'" & " OR INTroduceName LIKE " & "N'%" & SqlText(CourierSearchTextSender.Text) & "%'" & " OR INTroduceFamily LIKE " & "N'%" & SqlText(CourierSearchTextSender.Text) & "%'", True, True, True, 30UI, False, True)

                DGVCourier.DataSource = Couriers
                Return
            ElseIf sender.Name.Contains(SearchCustomerButt.Name) And Not sender.Name.Contains(SearchCustomerReport.Name) Then

                ' Remembers which button ran the last search. From the next line on, sender refers
                ' to the search text box, so the Name test further down checks that box's name.
                LastSearchButtonName = sender.Name
                sender = SearchCustomerTxt
                Dim MydetailedDate2 As Integer
                ' Joins year, month and day as strings and converts the result to an Integer. The
                ' Text fallback is used when nothing is selected. Month and day must already carry
                ' a leading zero to keep yyyymmdd ordering. Text that does not form a number
                ' throws, and the outer Catch reports it.
                Dim MydetailedDate1 As Integer = If(CBIYear.SelectedItem, CBIYear.Text) & If(CBIMonth.SelectedItem, CBIMonth.Text) & If(CBIDay.SelectedItem, CBIDay.Text)
                MydetailedDate2 = If(CBDYear.SelectedItem, CBDYear.Text) & If(CBDMonth.SelectedItem, CBDMonth.Text) & If(CBDDay.SelectedItem, CBDDay.Text)
                Dim PostShopIdStr As String = ""
                Dim CityIdstr As String = ""
                ' A company chosen in the combo takes priority. The text filter is built only when
                ' no integer company value is selected and the text still holds something once
                ' Cns.Code is removed.
                If CBCompany1.Text <> "" AndAlso TypeOf CBCompany1.SelectedValue Is Integer Then
                    PostShopIdStr = Cns.And1 & CBCompany1.SelectedValue
                ElseIf SearchCustomerTxt.Text.Replace(Cns.Code, "") <> "" Then
                    ' The search text is repeated into each part of the filter. One copy first has
                    ' A.Cns.Courier replaced by A.Cns.Code, so the courier form of a code also
                    ' matches.
                    PostShopIdStr = Cns.And2 & SqlText(SearchCustomerTxt.Text) & Cns.And3 & SqlText(SearchCustomerTxt.Text.Replace(A.Cns.Courier, A.Cns.Code)) & Cns.And4 & SqlText(SearchCustomerTxt.Text) & Cns.And5 & SqlText(SearchCustomerTxt.Text) & Cns.And6 & SqlText(SearchCustomerTxt.Text) & Cns.And7 & SqlText(SearchCustomerTxt.Text) & Cns.And8 & SqlText(SearchCustomerTxt.Text) & A.Cns.And9
                End If
                ' The date range is always built, but only the first command variant below uses
                ' it.
                CityIdstr = Cns.And10 & MydetailedDate1 & Cns.And19 & MydetailedDate2

                If sender.Name.Contains(SearchCustomerReport.Name) Then
                    LastCommand = CustomerSerialCMD & If(NUD_MaxNumber.Value = 0, "", " TOP (" & NUD_MaxNumber.Value & ") ") & Cns.And11 & A.CompanyId & Cns.And12 & CityIdstr & "" & PostShopIdStr & Cns.And20 & 99
                ElseIf Me.CB_Staff.Visible AndAlso Me.CB_Staff.Checked Then
                    ' Integer division by 100 drops the day digits of A.TodayDate, leaving year
                    ' and month. This staff variant ignores the TOP limit.
                    LastCommand = CustomerSerialCMD & Cns.And11 & A.TodayDate \ 100 & Cns.And19 & PostShopIdStr & Cns.And20 & 3
                Else
                    LastCommand = CustomerSerialCMD & If(NUD_MaxNumber.Value = 0, "", " TOP (" & NUD_MaxNumber.Value & ") ") & Cns.And13 & PostShopIdStr & ""
                End If
                Dim t As DataTable = A.GetDataTable(LastCommand, True, True, True, 30UI, False, True)
                IsReport = False
                DGVCustomer.DataSource = t
                ' Binding a new DataSource drops the grid's sort, so the column and direction last
                ' chosen by a header click are applied again.
                If ColumnHeaderMouseClickSortedCol IsNot Nothing Then
                    DGVCustomer.Sort(DGVCustomer.Columns(ColumnHeaderMouseClickSortedCol.Name), If(ColumnHeaderMouseClickSortedOrder = SortOrder.Ascending, ListSortDirection.Ascending, ListSortDirection.Descending))
                End If

            ElseIf sender.name.Equals(SearchCustomerReport.Name) Then
                DGVCustomerReport.Columns(CountBuyReport.Name).HeaderText = ""
                DGVCustomerReport.Columns(CountBuy1Col.Name).Visible = RBPassived.Checked
                DGVCustomerReport.Columns(CountBuy2Col.Name).Visible = RBPassived.Checked
                DGVCustomerReport.Columns(TotalBuy1Col.Name).Visible = RBPassived.Checked
                DGVCustomerReport.Columns(TotalBuy2Col.Name).Visible = RBPassived.Checked
                DGVCustomerReport.Columns(CountBuyReport.Name).HeaderCell.Style.Font = New Font("", 12, FontStyle.Regular)
                ' Counts back NUDNumberTimeInterval months from the current month. The result can
                ' be zero or negative, which the next block folds into the previous years.
                Dim StartMonth As Integer = Convert.ToInt32((A.TodayDate Mod 10000) \ 100 - NUDNumberTimeInterval.Value * 1)
                Dim StartYear As Integer = A.TodayDate \ 10000
                ' VB's \ truncates toward zero. For example, month 3 minus 5 gives -2, -2 \ 12 is
                ' 0, so YearShift is -1. The year drops by one and the month becomes 10. A result
                ' of exactly 0 becomes month 12 of the previous year.
                If StartMonth <= 0 Then
                    Dim YearShift As Integer = StartMonth \ 12 - 1
                    StartYear = StartYear + YearShift
                    StartMonth = StartMonth - YearShift * 12
                End If
                Dim FromDate As Integer = CInt(StartYear & StartMonth.ToString("") & (A.TodayDate Mod 100).ToString(""))
                Dim ToDate As Integer = A.TodayDate
                Dim ToMonth As Integer = (A.TodayDate Mod 10000) \ 100
                Dim ToYear As Integer = A.TodayDate \ 10000
                If ToMonth < 0 Then
                    ToYear = ToYear + (ToMonth \ 12 - 1)
                    ToMonth = ToMonth - (ToMonth \ 12) * 12
                End If
                Dim ReportTable As New DataTable
                Dim DateClause As String
                ' Monthly breakdown. The first query returns the base rows for the whole span, and
                ' the loop then adds one column per month to that table.
                If RBReport.Checked Then
                    ToDate = A.TodayDate
                    FromDate = CInt(StartYear & StartMonth.ToString("") & "")
                    DateClause = " AND (dbo.Customer.LastBuydate_M between '" & FromDate & "' AND '" & ToDate
                    DateClause &= "')"
                    DGVCustomerReport.Columns(TotalBuyColReport.Name).HeaderText = ""
                    LastCommand = "" & A.CompanyId & "" & DateClause & ""
                    ReportTable = A.GetDataTable(LastCommand, True, True, True, 30UI, False, True)
                    ' The loop variable is Decimal because the numeric control's Value is Decimal.
                    ' For a given Interval, the window runs from Interval + 1 months back to
                    ' Interval months back. The first pass, at -1, starts at the current month, so
                    ' there are NUDNumberTimeInterval + 1 passes.
                    For Interval As Decimal = -1 To NUDNumberTimeInterval.Value - 1
                        StartMonth = Convert.ToInt32((A.TodayDate Mod 10000) \ 100 - (Interval + 1) * 1)
                        StartYear = A.TodayDate \ 10000
                        If Not StartMonth > 0 Then
                            Dim YearShift As Integer = StartMonth \ 12 - 1
                            StartYear = StartYear + YearShift
                            StartMonth = StartMonth - YearShift * 12
                        End If
                        ToMonth = Convert.ToInt32((A.TodayDate Mod 10000) \ 100 - Interval * 1)
                        ToYear = A.TodayDate \ 10000
                        If Not ToMonth > 0 Then
                            Dim YearShift As Integer = ToMonth \ 12 - 1
                            ToYear = ToYear + YearShift
                            ToMonth = ToMonth - YearShift * 12
                        End If
                        FromDate = CInt(StartYear & StartMonth.ToString("") & "")
                        ToDate = CInt(ToYear & ToMonth.ToString("") & "")
                        DateClause = " AND (dbo.Customer.LastBuydate_M between '" & FromDate & "" & ToDate
                        DateClause &= "')"
                        LastCommand = "" & A.CompanyId & "" & DateClause & ""
                        Dim MonthTable As DataTable = A.GetDataTable(LastCommand, True, True, True, 30UI, False, True)
                        ' The column name joins the start month's name, the Cns.Cds separator and
                        ' two characters of FromDate. With a four-digit year, Substring(2, 2)
                        ' gives the year's last two digits.
                        Dim MonthColumn As String = A.MonthNames(StartMonth - 1) & Cns.Cds & FromDate.ToString().Substring(2, 2)
                        ReportTable.Columns.Add(MonthColumn, Type.GetType(""))
                        ' Copies each month's value into the base row with the same key. The inner
                        ' loop stops at the first match. Base rows with no match keep a null in
                        ' that month's column. The cost grows with base rows times month rows.
                        For RowIndex As Integer = 0 To ReportTable.Rows.Count - 1
                            For Each MonthRow As DataRow In MonthTable.Rows
                                If MonthRow("") = ReportTable.Rows(RowIndex)("") Then
                                    ReportTable.Rows(RowIndex)(MonthColumn) = Convert.ToInt64(MonthRow(""))
                                    Exit For
                                End If
                            Next
                        Next
                    Next
                Else
                    ' A MinBuyTxt that is not a whole number leaves MinBuy at 0 without any
                    ' message.
                    Dim MinBuy As Integer = 0
                    Try
                        MinBuy = CInt(MinBuyTxt.Text)
                    Catch MinBuyEx As Exception
                    End Try
                    ' At least one minimum, order count or purchase amount, must be positive.
                    ' Otherwise the user is warned and the grid is left untouched.
                    If NUDMinOrder.Value <= 0 AndAlso Not MinBuy > 0 Then
                        MsgBox("", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading, "")
                        Return
                    End If
                    ' Compares two back-to-back windows of NUDNumberTimeInterval months each. With
                    ' 2 months and a current month of 5, the current window runs from month 3 to 5
                    ' and the previous one from month 1 to 3.
                    If RBPassived.Checked Then
                        DGVCustomerReport.Columns(CountBuyReport.Name).HeaderCell.Style.Font = New Font("", 14, FontStyle.Regular)
                        DGVCustomerReport.Columns(TotalBuyColReport.Name).HeaderText = ""
                        DGVCustomerReport.Columns(CountBuyReport.Name).HeaderText = ""
                        ' FromDate and ToDate must be built here, before StartMonth, StartYear,
                        ' ToMonth and ToYear are reused below for the previous window.
                        FromDate = CInt(StartYear & StartMonth.ToString("") & (A.TodayDate Mod 100).ToString(""))
                        ToDate = CInt(ToYear & ToMonth.ToString("") & (A.TodayDate Mod 100).ToString(""))
                        StartMonth = Convert.ToInt32((A.TodayDate Mod 10000) \ 100 - NUDNumberTimeInterval.Value * 2)
                        StartYear = A.TodayDate \ 10000
                        If Not StartMonth > 0 Then
                            Dim YearShift As Integer = StartMonth \ 12 - 1
                            StartYear = StartYear + YearShift
                            StartMonth = StartMonth - YearShift * 12
                        End If
                        ToMonth = Convert.ToInt32((A.TodayDate Mod 10000) \ 100 - NUDNumberTimeInterval.Value * 1)
                        ToYear = A.TodayDate \ 10000
                        If Not ToMonth > 0 Then
                            Dim YearShift As Integer = ToMonth \ 12 - 1
                            ToYear = ToYear + YearShift
                            ToMonth = ToMonth - YearShift * 12
                        End If
                        Dim PrevFromDate As Integer = CInt(StartYear & StartMonth.ToString("") & (A.TodayDate Mod 100).ToString(""))
                        Dim PrevToDate As Integer = CInt(ToYear & ToMonth.ToString("") & (A.TodayDate Mod 100).ToString(""))
                        Dim MinFilter As String = ""
                        ' Both minimums can apply together. The purchase filter is appended after
                        ' the order-count filter.
                        If NUDMinOrder.Value > 0 Or MinBuy > 0 Then
                            MinFilter = ""
                            If NUDMinOrder.Value > 0 Then MinFilter = MinFilter & "" & NUDMinOrder.Value & "" & NUDMinOrder.Value
                            If MinBuy > 0 Then
                                If MinFilter <> "" Then MinFilter &= ""
                                MinFilter = MinFilter & "" & A.CompanyId & "" & MinBuy & "" & A.CompanyId & "" & MinBuy
                            End If
                        End If
                        LastCommand = "" & A.CompanyId & "" & A.CompanyId & "" & A.CompanyId & "" & PrevFromDate & "" & PrevToDate & "" & FromDate & "" & ToDate & "" & MinFilter & ""
                        ReportTable = A.GetDataTable(LastCommand, True, True, True, 30UI, False, True)
                    Else
                        DGVCustomerReport.Columns(TotalBuyColReport.Name).HeaderText = ""
                        FromDate = CInt(StartYear & StartMonth.ToString("") & (A.TodayDate Mod 100).ToString(""))
                        ToDate = CInt(ToYear & ToMonth.ToString("") & (A.TodayDate Mod 100).ToString(""))
                        DateClause = " AND (dbo.Customer.LastBuydate_M between '" & FromDate & "" & ToDate
                        DateClause &= "')"
                        Dim MinClause As String = ""
                        Dim CompareOperator As String
                        ' RBActive picks the comparison operator. The order-count minimum takes
                        ' precedence, and the purchase minimum is used only when no order count is
                        ' set.
                        If RBActive.Checked Then
                            CompareOperator = ""
                        Else
                            CompareOperator = ""
                        End If
                        If NUDMinOrder.Value > 0 Then
                            MinClause = "" & CompareOperator & NUDMinOrder.Value
                        ElseIf MinBuy > 0 Then
                            MinClause = "" & A.CompanyId & CompareOperator & MinBuy
                        End If
                        LastCommand = "" & A.CompanyId & "" & DateClause & "" & MinClause & ""
                        ReportTable = A.GetDataTable(LastCommand, True, True, True, 30UI, False, True)
                    End If
                End If
                DGVCustomerReport.DataSource = ReportTable
                ' The month columns added above carry Cns.Cds in their names, which become their
                ' header text when the grid generates its columns. This makes those columns
                ' read-only.
                For i As Integer = 0 To DGVCustomerReport.Columns.Count - 1
                    If DGVCustomerReport.Columns.Item(i).HeaderText.Contains(Cns.Cds) Then
                        DGVCustomerReport.Columns.Item(i).ReadOnly = True
                    End If
                Next
            ElseIf sender.name.Equals(SearchBestCustomerButt.Name) Then
                LastSearchButtonName = sender.Name
                ' Unlike the plain customer search, these dates use only the selected combo items
                ' and have no typed-text fallback.
                Dim MydetailedDate1 As Integer = CBIYear.SelectedItem & CBIMonth.SelectedItem & CBIDay.SelectedItem
                Dim MydetailedDate2 As Integer = CBDYear.SelectedItem & CBDMonth.SelectedItem & CBDDay.SelectedItem
                Dim CityIdStr As String = " AND (dbo.Customer.LastBuydate_M between '" & MydetailedDate1 & "' AND '" & MydetailedDate2
                If CBCompany1.Text <> "" AndAlso TypeOf CBCompany1.SelectedValue Is Integer Then
                    CityIdStr &= "" & CBCompany1.SelectedValue
                End If
                If Not CB_InternetOrder.Checked Then
                    CityIdStr = CityIdStr & "" & 3
                End If
                ' Closes the clause opened above. The optional company and internet-order pieces
                ' are therefore appended before this closing text.
                CityIdStr &= "')"
                ' The search text is matched as a substring of the father name, code, family, name
                ' and introducer fields. The code copy has A.Cns.Courier replaced by A.Cns.Code.
                CityIdStr = CityIdStr & " and((Dbo.Customer.Fathername LIKE N'%" & SqlText(SearchCustomerTxt.Text) & "%')" & " OR (Dbo.Customer.Code LIKE N'%" & SqlText(SearchCustomerTxt.Text.Replace(A.Cns.Courier, A.Cns.Code)) & "%')" & " OR (Dbo.Customer.Family LIKE N'%" & SqlText(SearchCustomerTxt.Text) & "%')" & " OR (Dbo.Customer.Name LIKE  N'%" & SqlText(SearchCustomerTxt.Text) & "%')" & " OR (Dbo.Customer.INTroduceFamily LIKE N'%" & SqlText(SearchCustomerTxt.Text) & "%')" & " OR (Dbo.Customer.INTroduceName LIKE  N'%" & SqlText(SearchCustomerTxt.Text) & "%'))"
                LastCommand = CustomerSerialCMD & If(NUD_MaxNumber.Value = 0, "", " TOP (" & NUD_MaxNumber.Value & ") ") & " AND (Dbo.Customer.Postshop_Gpids IN (" & A.CompanyId & "))" & CityIdStr & ""
                Dim CustomereportsDataTable As DataTable = A.GetDataTable(LastCommand, True, True, True, 30UI, False, True)
                IsReport = False
                DGVCustomer.DataSource = CustomereportsDataTable
                ' This branch alone switches the total-purchase column on in the customer grid.
                DGVCustomer.Columns(TotalBuyCol.Name).Visible = True
            ElseIf sender.Name.Contains(SearchBoneCodeButt.Name) Then
                Dim CustomerserashTextSender = SearchBoneCodeTxt
                ' Resets the total first, so it shows 0 when the connection check fails or the sum
                ' query returns nothing.
                TBuyPriceTxt.Text = 0

                If ConnectionStatuesCheck Then

                    Dim CmdBone As DataTable

                    ' The used-codes checkbox chooses the base command. The company, search text
                    ' and code-prefix filters are the same in both cases.
                    If CBUsedBone.Checked Then
                        CmdBone = A.GetDataTable(Cns.UsedBoneSerialCMD & A.CompanyId & A.Cns.And & CBCompany.SelectedValue & Cns.And & SqlText(CustomerserashTextSender.Text) & Cns.AndL & SqlText(CustomerserashTextSender.Text.Replace(A.Cns.CF13, A.Cns.CD)) & A.Cns.And16 & "Dbo.BoneCode.Customer_Code LIKE N'%" & SqlText(CustomerserashTextSender.Text) & "%'", True, True, True, 30UI, False, True)

                    Else
                        CmdBone = A.GetDataTable(A.Cns.SelectBoneCode & A.CompanyId & A.Cns.And & CBCompany.SelectedValue & Cns.And & SqlText(CustomerserashTextSender.Text) & Cns.AndL & SqlText(CustomerserashTextSender.Text.Replace(A.Cns.CF13, A.Cns.CD)) & A.Cns.And16 & "Dbo.BoneCode.Customer_Code LIKE N'%" & SqlText(CustomerserashTextSender.Text) & "%'", True, True, True, 30UI, False, True)
                    End If
                    DGVBoneCode.DataSource = CmdBone
                    ' A second query over the same filters fills the total box. Its first cell is
                    ' divided by A.CompanyId. A quotient of 1000 or more is rounded to an unsigned
                    ' whole number and formatted with Cns.FF. Smaller quotients are shown as they
                    ' are.
                    CmdBone = A.GetDataTable(Cns.UsedBoneGroupSerialCMD & A.Cns.And & CBCompany.SelectedValue & Cns.And & SqlText(CustomerserashTextSender.Text) & Cns.AndL & SqlText(CustomerserashTextSender.Text.Replace(A.Cns.CF13, A.Cns.CD)) & A.Cns.And16 & "Dbo.BoneCode.Customer_Code LIKE N'%" & SqlText(CustomerserashTextSender.Text) & "%'" & A.Cns.AFPNKBCode, True, True, True, 30UI, False, True)
                    If CmdBone IsNot Nothing AndAlso CmdBone.Rows.Count > 0 Then
                        If CmdBone.Rows(0).Item(0) IsNot DBNull.Value Then
                            If CmdBone.Rows(0).Item(0) / A.CompanyId >= 1000 Then
                                TBuyPriceTxt.Text = Convert.ToUInt64(CmdBone.Rows(0).Item(0) / A.CompanyId).ToString(Cns.FF)
                            Else
                                TBuyPriceTxt.Text = CmdBone.Rows(0).Item(0) / A.CompanyId
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Every failure in any branch is logged and shown to the user through this one call.
            A.ErrorToLogAndUser(ex, True)
        End Try


    End Sub
End Class
End Namespace
