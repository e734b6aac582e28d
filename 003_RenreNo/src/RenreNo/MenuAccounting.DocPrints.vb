' Builds printable accounting reports from the document grid and the accounting table. There are
' four kinds: a general ledger split by account, and per-document cover, series and journal
' listings. All four share one click handler, which branches on the name of the clicked button.
' The year and month combos become numeric period codes that bound the report queries, and for the
' ledger the document-number boxes add a further filter. Each report becomes a list of DataTables,
' one per account or per grid row, with matching header-text arrays on a LanviRa.PrintDocs
' instance. The cover and journal reports can first write those tables to a CSV file before the
' final PrintDocs call renders them.
Namespace RenreNo
    Partial Public Class MenuAccounting
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' One handler serves all four print buttons, and the report type is chosen later by
        ''' comparing sender.Name with each button's Name. Every exit before the final PrintDocs
        ''' call (bad range, empty grid, cancelled column chooser) prints nothing.
        ''' </summary>
        Private Sub PrintButtJournal_Doc_Click(sender As Button, e As EventArgs) Handles PrintButtLedger_Doc.Click, PrintButtCover_Doc.Click, PrintButtSeries_Doc.Click, PrintButtJournal_Doc.Click
            ' An empty month combo means the whole span of its items: the first item is the start
            ' and the last item is the end. The items must convert to Integer.
            Dim FirstMonth As Integer = If(CB_Final_Month_Doc.Text = "", CB_Final_Month_Doc.Items(0), CB_Final_Month_Doc.SelectedItem)
            Dim LastMonth As Integer = If(CB_Final_Month_Doc.Text = "", CB_Final_Month_Doc.Items(CB_Final_Month_Doc.Items.Count - 1), CB_Final_Month_Doc.SelectedItem)

            ' Period codes are year*10000 + month*100 + day, where a negative month belongs to the
            ' previous year because CInt(True) is -1 in VB. Example: year 2, month 3 gives 20300;
            ' year 2, month -12 gives (2-1)*10000 + 1200 = 11200.
            Dim FirstDayCRC As Integer = (CB_Final_Year_Doc.SelectedItem + CInt(FirstMonth < 0)) * 10000 + Math.Abs(FirstMonth) * 100 + 0
            ' The end code uses day 32 and the start code uses day 0, so the inclusive >= / <=
            ' filters take in every day of both boundary months. Example: year 2, month 5 gives
            ' 20532.
            Dim LastDayCRC As Integer = (CB_Final_Year_Doc.SelectedItem + CInt(LastMonth < 0)) * 10000 + Math.Abs(LastMonth) * 100 + 32

            ' This can only trigger when the start month code lands after the end month code, for
            ' example when the combo's first item orders after its last. Equal months always pass,
            ' since day 0 < day 32.
            If FirstDayCRC > LastDayCRC Then
                MsgBox("تهیه سند امکان پذیر نمی باشد.", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question, "پیغام")
                Exit Sub
            End If
            ' An empty box counts as 0, meaning no bound on that side. Non-numeric text fails the
            ' implicit String-to-Integer conversion with an exception.
            Dim FirstNumb As Integer = If(Txt_DocNo_I_Doc.Text = "", 0, Txt_DocNo_I_Doc.Text)
            Dim LastNumb As Integer = If(Txt_DocNo_F_Doc.Text = "", 0, Txt_DocNo_F_Doc.Text)

            ' The fragment starts with " AND" so it can be appended straight after an existing
            ' WHERE clause. It is used only by the ledger queries.
            Dim DocCondition As String

            If FirstNumb = 0 And LastNumb = 0 Then
                DocCondition = ""
            ElseIf FirstNumb = 0 Then
                DocCondition = " AND [DocNo]<" + LastNumb.ToString + ""
            ElseIf LastNumb = 0 Then
                DocCondition = " AND [DocNo]<" + FirstNumb.ToString + ""
            Else
                ' With both numbers given the range is inclusive, e.g. 5 and 9 select document
                ' numbers 5 through 9.
                DocCondition = " And [DocNo]>=" + FirstNumb.ToString + " AND [DocNo]<=" + LastNumb.ToString + ""
            End If

            ' PrintDoc collects the title text, per-table header texts and footer names that the
            ' final PrintDocs call renders.
            Dim PrintDoc As New LanviRa.PrintDocs
            PrintDoc.TitleRowCount = 1

            Dim DT_Print As New List(Of DataTable)
            Dim DTable_Print As DataTable
            ' SegLine and Col_Names are passed together to PrintDocs. Both the defaults and the
            ' ledger override keep one SegLine entry per column name.
            Dim SegLine As Integer() = {7, 10, 60, 20, 20}
            Dim Col_Names As String() = {"ثبت", "شماره", "عنوان حسابها", "حوزه پخش", "تفصیل شناور"}

            ' The grid must have rows for every report type, including the ledger, which otherwise
            ' reads only the database. Later code relies on this, e.g. the cover CSV export reads
            ' DT_Print(0) without a count check.
            If DGVDoc_Doc.Rows.Count = 0 Then
                MsgBox("داده ای جهت چاپ وجود ندارد", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question, "خطا در خواندن اطلاعات")
                Exit Sub
            End If

            ' Ledger branch: one printed table per account, each holding that account's rows in
            ' the period followed by a totals row.
            If sender.Name = PrintButtLedger_Doc.Name Then

                SegLine = {7, 12, 10, 50, 20, 20}
                Col_Names = {"شماره ردیف", "تاریخ سند", "شماره", "عنوان حسابها", "حوزه پخش", "تفصیل شناور"}

                Dim NameList As New List(Of String)
                Dim ValueListDigit As New List(Of String)

                ' Distinct account names ordered by Subject_ID drive the ledger loop. Accounts are
                ' printed in that order.
                Dim DTAccount As DataTable = SQLQuery_Acc("SELECT DISTINCT [Name],[Subject_ID] FROM " + TBName_Acc_CRC + " Where [Name] is not null Order by [Subject_ID] ASC", True, True, True, 30UI, False, True)
                ' The licence text, when present, prefixes the centred title of every report type.
                If AccountingLicence.Licence IsNot Nothing Then
                    PrintDoc.PrintTextCenter = AccountingLicence.Licence + " "
                End If

                ' The ledger title shows the period codes minus one, e.g. a start code of 20300 is
                ' printed as 20299.
                If FirstNumb = 0 And LastNumb = 0 Then
                    PrintDoc.PrintTextCenter += "دفتر کل از " + (FirstDayCRC - 1).ToString("0") + " تا " + (LastDayCRC - 1).ToString("0")
                ElseIf FirstNumb = 0 Then
                    PrintDoc.PrintTextCenter += "دفتر کل " + " از اول تا شماره سند : " + LastNumb.ToString + " "
                ElseIf LastNumb = 0 Then
                    PrintDoc.PrintTextCenter += "دفتر کل " + " از اول تا شماره سند : " + FirstNumb.ToString + " "
                Else
                    PrintDoc.PrintTextCenter += "دفتر کل " + " از شماره سند : " + FirstNumb.ToString + " تا " + LastNumb.ToString + " "
                End If

                Dim Seg As String = SpecialC
                Dim Seg2 As String = SegDescription

                ' Tbl_MainPrint is a shared column-chooser dialog. It is given three parallel
                ' lists (names, checked flags, display indexes) and they are read back only when
                ' the user confirms.
                Tbl_MainPrint.Close()
                Dim Col_D As New List(Of String)
                Dim Col_Detaild_Values As New List(Of Byte)
                Dim Col_Detaild_Check As New List(Of Boolean)

                Col_Detaild_Values.Add(0)
                Col_Detaild_Values.Add(1)
                Col_Detaild_Values.Add(2)
                Col_Detaild_Values.Add(3)
                Col_Detaild_Check.Add(False)
                Col_Detaild_Check.Add(True)
                Col_Detaild_Check.Add(True)
                Col_Detaild_Check.Add(True)
                Col_D.Add(Cl_Date)
                Col_D.Add(Cl_DocNumb)
                Col_D.Add(Cl_PeriodNumb)
                Col_D.Add("عنوان حسابها")

                Tbl_MainPrint.Col_Name = Col_D
                Tbl_MainPrint.Col_Values = Col_Detaild_Check
                Tbl_MainPrint.Col_DisplayIndexes = Col_Detaild_Values

                ' Cancelling the chooser aborts the whole print.
                If Tbl_MainPrint.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Col_D = Tbl_MainPrint.Col_Name
                    Col_Detaild_Check = Tbl_MainPrint.Col_Values
                    Col_Detaild_Values = Tbl_MainPrint.Col_DisplayIndexes
                Else
                    Exit Sub
                End If
                ' Seg and Seg2 are rebuilt from the four check flags. Each chosen name is joined
                ' with "], [" and a closing bracket is added at the end, so the query's leading
                ' "[" completes a bracketed column list. Example: only flags 1 and 2 checked gives
                ' Seg = Cl_Waypart_Title + "], [" + Cl_Customer_Title + "] ".
                Seg = ""
                Seg2 = ""
                If Col_Detaild_Check(0) Then Seg = SpecialC : Seg2 = Cl_Account

                If Col_Detaild_Check(1) Then
                    If Seg <> "" Then Seg += "], ["
                    If Seg2 <> "" Then Seg2 += "], ["
                    Seg += Cl_Waypart_Title : Seg2 += Cl_Waypart
                End If

                If Col_Detaild_Check(2) Then
                    If Seg <> "" Then Seg += "], ["
                    If Seg2 <> "" Then Seg2 += "], ["
                    Seg += Cl_Customer_Title : Seg2 += Cl_Customer

                End If

                If Col_Detaild_Check(3) Then
                    ' If no earlier column was chosen, SegDescription keeps Seg from being empty,
                    ' so the select list still has a column there.
                    If Seg = "" Then Seg = SegDescription
                    If Seg2 <> "" Then Seg2 += "], ["
                    Seg2 += SegDescription
                End If
                Seg += "] "
                Seg2 += "]"

                ' The loop runs once per account. Values from DTAccount are embedded as SQL
                ' literals with single quotes doubled.
                Dim RowCounts As Integer = DTAccount.Rows.Count - 1
                For I As Integer = 0 To RowCounts
                    DTable_Print = SQLQuery_Acc("SELECT [" + Cl_Date + "], [" + Cl_PeriodNumb + "], [" + Cl_DocNumb + "], [" + Seg + ", " + Seg2 + " FROM " + TBName_Acc_CRC + "  WHERE [" + Cl_Account + "] is not null" + DocCondition + " AND [" + Cl_Account + "]='" & DTAccount.Rows(I)("Name").ToString.Replace("'", "''") & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Order by [" + Cl_PeriodNumb + "] ASC", True, True, True, 30UI, False, True)

                    ' Accounts with no rows in the period or document range are skipped entirely.
                    ' This keeps DT_Print, NameList and ValueListDigit the same length, so header
                    ' index i matches table i.
                    If DTable_Print.Rows.Count = 0 Then Continue For
                    ' A second query adds one totals row of summed debit and credit columns with
                    ' an empty date. DataTable.Merge appends it after the detail rows.
                    DTable_Print.Merge(SQLQuery_Acc("SELECT '' AS [" + Cl_Date + "], SUM([" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + "  WHERE [" + Cl_Account + "] is not null" + DocCondition + " AND [" + Cl_Account + "]='" & DTAccount.Rows(I)("Name").ToString.Replace("'", "''") & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC, True, True, True, 30UI, False, True))
                    DT_Print.Add(DTable_Print)
                    ' This header text is shown for the matching table. It holds the account name
                    ' and its Subject_ID.
                    NameList.Add("  اسم حساب:  " & DTAccount.Rows(I)("Name") & "   کد حساب:  " & DTAccount.Rows(I)("Subject_ID"))
                    ' The selected year is appended after a fixed text prefix. The same prefix is
                    ' used for the non-cover document reports.
                    ValueListDigit.Add("   سال 139" & CB_Final_Year_Doc.SelectedItem)

                Next
                ' The ledger prints with DocinOnePage False, while the cover report sets it True.
                ' Series and journal leave the PrintDocs default.
                PrintDoc.DocinOnePage = False
                PrintDoc.PrintTextLeft_ = ValueListDigit.ToArray
                PrintDoc.PrintTextRight_ = NameList.ToArray
            Else

                ' One header slot per grid row, so index R below always addresses the header of
                ' the table built for grid row R.
                ReDim PrintDoc.PrintTextRight_(DGVDoc_Doc.Rows.Count - 1)
                ReDim PrintDoc.PrintTextLeft_(DGVDoc_Doc.Rows.Count - 1)
                ReDim PrintDoc.PrintFooterRight_(DGVDoc_Doc.Rows.Count - 1)

                If AccountingLicence.Licence IsNot Nothing Then
                    PrintDoc.PrintTextCenter = AccountingLicence.Licence + " "
                End If
                ' CountIPs is a running row total across documents. The journal uses it so that
                ' NO_Col numbering continues from one document to the next instead of restarting.
                Dim CountIPs As Integer = 0

                Dim FirstCondition As String = ""
                Dim SecondCondition As String = ""
                Dim CountPage_Condition As String = ""
                Dim Top_Condition As String = ""
                Dim CountDoc As String = ""
                Dim AllDocuments_Query As DataTable = Nothing

                ' The cover report asks for columns through the same chooser as the ledger. From
                ' the four flags it builds two bracketed select lists plus two comma lists
                ' (CountPage_Condition and Top_Condition) that are written into the CSV export.
                If sender.Name = PrintButtCover_Doc.Name Then
                    Tbl_MainPrint.Close()
                    Dim Col_D As New List(Of String)
                    Dim Col_Detaild_Values As New List(Of Byte)
                    Dim Col_Detaild_Check As New List(Of Boolean)

                    Col_Detaild_Values.Add(0)
                    Col_Detaild_Values.Add(1)
                    Col_Detaild_Values.Add(2)
                    Col_Detaild_Values.Add(3)
                    Col_Detaild_Check.Add(True)
                    Col_Detaild_Check.Add(True)
                    Col_Detaild_Check.Add(True)
                    Col_Detaild_Check.Add(True)
                    Col_D.Add(Cl_Date)
                    Col_D.Add(Cl_DocNumb)
                    Col_D.Add(Cl_PeriodNumb)
                    Col_D.Add("عنوان حسابها")
                    Col_D.Add("شماره ردیف")
                    Col_D.Add(SegAgg)

                    Tbl_MainPrint.Col_Name = Col_D
                    Tbl_MainPrint.Col_Values = Col_Detaild_Check
                    Tbl_MainPrint.Col_DisplayIndexes = Col_Detaild_Values

                    ' Cancelling the cover column chooser also aborts printing.
                    If Tbl_MainPrint.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Col_D = Tbl_MainPrint.Col_Name
                        Col_Detaild_Check = Tbl_MainPrint.Col_Values
                        Col_Detaild_Values = Tbl_MainPrint.Col_DisplayIndexes
                    Else
                        Exit Sub
                    End If

                    FirstCondition = ""
                    SecondCondition = ""
                    If Col_Detaild_Check(0) Then
                        FirstCondition = SpecialC : SecondCondition = Cl_Account
                        CountPage_Condition = RegDateH
                        Top_Condition = RegDateH
                    End If
                    ' Each chosen option appends "], [" only when an earlier name exists. This is
                    ' the same joining rule as in the ledger, so the first chosen name never gets
                    ' a leading separator.
                    If Col_Detaild_Check(1) Then
                        If FirstCondition <> "" Then
                            FirstCondition += "], ["
                            CountPage_Condition += ","
                            CountDoc += "], ["
                        End If
                        If SecondCondition <> "" Then
                            SecondCondition += "], ["
                            Top_Condition += ","
                            CountDoc += "], ["
                        End If
                        FirstCondition += Cl_Waypart_Title : SecondCondition += Cl_Waypart
                        CountPage_Condition += Cl_DocNumb
                        Top_Condition += Cl_DocNumb
                    End If
                    If Col_Detaild_Check(2) Then
                        If FirstCondition <> "" Then
                            FirstCondition += "], ["
                            CountPage_Condition += ","
                            CountDoc += "], ["
                        End If
                        If SecondCondition <> "" Then
                            SecondCondition += "], ["
                            Top_Condition += ","
                            CountDoc += "], ["
                        End If
                        FirstCondition += Cl_Customer_Title : SecondCondition += Cl_Customer
                        CountPage_Condition += Cl_PeriodNumb
                        Top_Condition += Cl_PeriodNumb
                    End If
                    If Col_Detaild_Check(3) Then
                        ' With no earlier column chosen, FirstCondition falls back to
                        ' SegDescription so the first select list is never empty.
                        If FirstCondition = "" Then FirstCondition = SegDescription
                        If SecondCondition <> "" Then
                            SecondCondition += "], ["
                            Top_Condition += ","
                            CountDoc += "], ["
                        End If
                        SecondCondition += SegDescription
                        Top_Condition += SegDescription
                    End If
                    FirstCondition += "] "
                    SecondCondition += "]"
                End If

                Dim IsCover As Boolean = True

                ' Each report type fetches the whole period in one pass, grouped by document
                ' number and account, and then merges per-document totals. The per-grid-row tables
                ' below are cut from this single result.
                If IsCover Then
                    If sender.Name = PrintButtCover_Doc.Name Then
                        ' Cover: per-document, per-account sums with the chosen columns, followed
                        ' by one merged totals row per document number.
                        AllDocuments_Query = SQLQuery_Acc("SELECT [" + Cl_DocNumb + "], [" + FirstCondition + ", " + SecondCondition + ", [" + TBName_Acc_CRC + "].[" + Cl_Account + "] AS [" + SegDescription + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "]", True, True, True, 30UI, False, True)
                        AllDocuments_Query.Merge(SQLQuery_Acc("SELECT [" + Cl_DocNumb + "],  SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + Cl_DocNumb + "]", True, True, True, 30UI, False, True))
                    ElseIf sender.Name = PrintButtSeries_Doc.Name Then
                        ' Series: per-document, per-account sums, then a CountNumber-tagged copy
                        ' and a per-document totals row merged in.
                        AllDocuments_Query = SQLQuery_Acc("SELECT [" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "] AS [" + SegDescription + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "]", True, True, True, 30UI, False, True)
                        AllDocuments_Query.Merge(SQLQuery_Acc("SELECT " & AllDocuments_Query.Rows.Count & " AS [" + CountNumber + "], [" + Cl_DocNumb + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "]", True, True, True, 30UI, False, True))
                        AllDocuments_Query.Merge(SQLQuery_Acc("SELECT [" + Cl_DocNumb + "],  SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + Cl_DocNumb + "]", True, True, True, 30UI, False, True))
                    ElseIf sender.Name = PrintButtJournal_Doc.Name Then
                        Dim CountDoc_DOc As String = "un.[" + Cl_DocNumb + "]"
                        Dim CountPage_Condition_DOc As String = "" + Cl_CRC_Table + ".[" + Cl_DocNumb + "]"
                        Dim Top_Condition_DOc As String = ""

                        ' Journal: per-document, per-account sums ordered by CountNumber and by
                        ' debit minus credit. A second query adds rows carrying NO_Col and a third
                        ' adds per-document totals.
                        AllDocuments_Query = SQLQuery_Acc("SELECT " & CountIPs & " AS [" + CountNumber + "], " + CountDoc_DOc + CountPage_Condition_DOc + " AS [" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "] AS [" + SegDescription + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY " + Top_Condition_DOc + "[" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "] Order by [" + CountNumber + "] ASC, ([" + Cl_BedCRC + "]-[" + Cl_BesCRC + "]) ASC", True, True, True, 30UI, False, True)
                        AllDocuments_Query.Merge(SQLQuery_Acc("SELECT " & (AllDocuments_Query.Rows.Count + CountIPs) & " AS [" + CountNumber + "], " & AllDocuments_Query.Rows.Count & " AS [" + NO_Col + "], " + CountDoc_DOc + CountPage_Condition_DOc + " AS [" + Cl_DocNumb + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY " + Top_Condition_DOc + "[" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "] Order by [" + CountNumber + "] ASC, ([" + Cl_BedCRC + "]-[" + Cl_BesCRC + "]) ASC", True, True, True, 30UI, False, True))
                        AllDocuments_Query.Merge(SQLQuery_Acc("SELECT [" + Cl_DocNumb + "],  SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + Cl_DocNumb + "]", True, True, True, 30UI, False, True))
                    End If
                End If

                Dim CountTable As Integer = DGVDoc_Doc.Rows.Count - 1

                For R As Integer = 0 To CountTable
                    If IsCover Then
                        ' DataTable.Select filters the shared result to this row's document
                        ' number. CopyToDataTable throws InvalidOperationException when nothing
                        ' matches, so each document number shown in the grid needs rows in the
                        ' period.
                        DTable_Print = AllDocuments_Query.Select("[" + Cl_DocNumb + "] = " & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value).CopyToDataTable()
                        If sender.Name = PrintButtCover_Doc.Name Then

                        ElseIf sender.Name = PrintButtSeries_Doc.Name Then
                            ' Series renumbers every row but the last as 1..n-1 in the
                            ' document-number column. The last row keeps its value.
                            For I As Integer = 0 To DTable_Print.Rows.Count - 2
                                DTable_Print.Rows(I)(Cl_DocNumb) = I + 1
                            Next
                        ElseIf sender.Name = PrintButtJournal_Doc.Name Then
                            ' Journal numbers all rows but the last locally (1..n-1) and globally
                            ' in NO_Col, continuing from CountIPs. The last row gets NO_Col =
                            ' CountIPs + n. Example: the first document has 4 rows, so NO_Col is
                            ' 1, 2, 3 and 4; the next document then starts at 5.
                            For I As Integer = 0 To DTable_Print.Rows.Count - 2
                                DTable_Print.Rows(I)(Cl_DocNumb) = I + 1
                                DTable_Print.Rows(I)(NO_Col) = CountIPs + I + 1
                            Next
                            DTable_Print.Rows(DTable_Print.Rows.Count - 1)(NO_Col) = CountIPs + DTable_Print.Rows.Count
                        End If
                        ' Advancing CountIPs by this table's row count is what makes the next
                        ' document's NO_Col numbering continue.
                        CountIPs += DTable_Print.Rows.Count
                        DTable_Print.Columns.Remove(Cl_DescDoc)
                    Else

                        If sender.Name = PrintButtCover_Doc.Name Then
                            DTable_Print = SQLQuery_Acc("SELECT [" + FirstCondition + ", " + SecondCondition + ", [" + TBName_Acc_CRC + "].[" + Cl_Account + "] AS [" + SegDescription + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + TBName_Acc_CRC + "].[" + Cl_Account + "]", True, True, True, 30UI, False, True)
                            DTable_Print.Merge(SQLQuery_Acc("SELECT SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC, True, True, True, 30UI, False, True))
                        ElseIf sender.Name = PrintButtSeries_Doc.Name Then
                            DTable_Print = SQLQuery_Acc("SELECT [" + TBName_Acc_CRC + "].[" + Cl_Account + "] AS [" + SegDescription + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + TBName_Acc_CRC + "].[" + Cl_Account + "]", True, True, True, 30UI, False, True)
                            DTable_Print.Merge(SQLQuery_Acc("SELECT " & DTable_Print.Rows.Count & " AS [" + CountNumber + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY [" + TBName_Acc_CRC + "].[" + Cl_Account + "]", True, True, True, 30UI, False, True))
                            DTable_Print.Merge(SQLQuery_Acc("SELECT SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC, True, True, True, 30UI, False, True))
                        ElseIf sender.Name = PrintButtJournal_Doc.Name Then
                            Dim CountDoc_DOc As String = "un.[" + Cl_DocNumb + "]"
                            Dim CountPage_Condition_DOc As String = "" + Cl_CRC_Table + ".[" + Cl_DocNumb + "]"
                            Dim Top_Condition_DOc As String = ""

                            DTable_Print = SQLQuery_Acc("SELECT " & CountIPs & " AS [" + CountNumber + "], " + CountDoc_DOc + CountPage_Condition_DOc + " AS [" + Cl_DocNumb + "], [" + TBName_Acc_CRC + "].[" + Cl_Account + "] AS [" + SegDescription + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY " & Top_Condition_DOc & "[" + TBName_Acc_CRC + "].[" + Cl_Account + "] Order by [" + CountNumber + "] ASC, ([" + Cl_BedCRC + "]-[" + Cl_BesCRC + "]) ASC", True, True, True, 30UI, False, True)
                            DTable_Print.Merge(SQLQuery_Acc("SELECT " & (DTable_Print.Rows.Count + CountIPs) & " AS [" + CountNumber + "], " & DTable_Print.Rows.Count & " AS [" + NO_Col + "], " + CountDoc_DOc + CountPage_Condition_DOc + " AS [" + Cl_DocNumb + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC & " Group BY " & Top_Condition_DOc & "[" + TBName_Acc_CRC + "].[" + Cl_Account + "] Order by [" + CountNumber + "] ASC, ([" + Cl_BedCRC + "]-[" + Cl_BesCRC + "]) ASC", True, True, True, 30UI, False, True))
                            DTable_Print.Merge(SQLQuery_Acc("SELECT " & (DTable_Print.Rows.Count + CountIPs) & " AS [" + CountNumber + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BedCRC + "]) AS [" + Cl_BedCRC + "], SUM([" + TBName_Acc_CRC + "].[" + Cl_BesCRC + "]) AS [" + Cl_BesCRC + "] FROM " + TBName_Acc_CRC + ", " + Cl_CRC_Table + "  WHERE [" + Cl_DocNumb + "]='" & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & "' AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]>=" & FirstDayCRC & " AND [" + TBName_Acc_CRC + "].[" + Cl_PeriodNumb + "]<=" & LastDayCRC, True, True, True, 30UI, False, True))
                            CountIPs += DTable_Print.Rows.Count

                        End If
                    End If

                    DT_Print.Add(DTable_Print)
                    ' Right-hand header per document: its number and its formatted registration
                    ' date taken from grid row R.
                    PrintDoc.PrintTextRight_(R) = Cl_DocNumb + " : " & DGVDoc_Doc.Rows(R).Cells(DocumentNumberCol_Doc.Name).Value & vbCrLf & Cl_Date + " : " & DGVDoc_Doc.Rows(R).Cells(RegDateCol_Doc.Name).FormattedValue
                    ' The left header starts as Nothing, and VB's &= treats Nothing as an empty
                    ' string, so the first append needs no initialisation.
                    If sender.Name <> PrintButtCover_Doc.Name Then PrintDoc.PrintTextLeft_(R) &= "   سال 139" & CB_Final_Year_Doc.SelectedItem

                    ' The reference number is appended only when the grid cell holds a value.
                    If DGVDoc_Doc.Rows(R).Cells(ReffNumberCol_Doc.Name).Value IsNot DBNull.Value Then PrintDoc.PrintTextLeft_(R) &= " مرجع: " & DGVDoc_Doc.Rows(R).Cells(ReffNumberCol_Doc.Name).Value

                    ' AndAlso short-circuits, so a DBNull description is never compared with "".
                    ' Empty descriptions add nothing to the header.
                    If DGVDoc_Doc.Rows(R).Cells(DescriptionCol_Doc.Name).Value IsNot DBNull.Value _
                        AndAlso DGVDoc_Doc.Rows(R).Cells(DescriptionCol_Doc.Name).Value <> "" Then
                        PrintDoc.PrintTextRight_(R) &= "  شرح سند: " & DGVDoc_Doc.Rows(R).Cells(DescriptionCol_Doc.Name).Value
                    End If

                Next

                ' The cover report prints all documents on one page and asks for two footer names.
                ' The preparer defaults to Final_User and its text box is read-only; the approver
                ' starts empty.
                If sender.Name = PrintButtCover_Doc.Name Then
                    PrintDoc.DocinOnePage = True
                    Tbl_Text.Close()
                    Tbl_Text.Text = "ثبت نام تنظیم کننده"
                    Tbl_Text.InputLb.Text = "نام تنظیم کننده لیست دفتر روزنامه را وارد کنید:"
                    Tbl_Text.InputTxt.MaxLength = 20
                    Tbl_Text.Defualt_Txt = Final_User
                    Tbl_Text.InputTxt.ReadOnly = True
                    Tbl_Text.EnterActive = True
                    Tbl_Text.InputTxt.TextAlign = HorizontalAlignment.Center

                    ' Cancelling either name dialog leaves that footer name unset but does not
                    ' stop printing.
                    If Tbl_Text.ShowDialog = Windows.Forms.DialogResult.OK Then
                        PrintDoc.Regulator = Tbl_Text.InputTxt.Text
                    End If
                    Tbl_Text.Close()
                    Tbl_Text.Text = "ثبت نام تایید کننده"
                    Tbl_Text.InputLb.Text = "نام تایید کننده لیست دفتر روزنامه را وارد کنید:"
                    Tbl_Text.InputTxt.MaxLength = 20
                    Tbl_Text.Defualt_Txt = ""
                    Tbl_Text.EnterActive = True
                    Tbl_Text.InputTxt.TextAlign = HorizontalAlignment.Center

                    If Tbl_Text.ShowDialog = Windows.Forms.DialogResult.OK Then
                        PrintDoc.Verifier = Tbl_Text.InputTxt.Text
                    End If
                    PrintDoc.Exeed_Number_FontSize = 2

                    ' Optional CSV export of the cover tables. It writes a title line, then for
                    ' each document a description line, a header line and one line per data row.
                    If MsgBox("آیا مایلید اطلاعات به صورت اکسل (CSV) استخراج شوند؟ ", MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading, "ذخیره فایل") = MsgBoxResult.Yes Then
                        'export to CSV
                        Dim SaveFile As New SaveFileDialog
                        SaveFile.Filter = "Comma seperate values (*.CSV)|*.CSV"
                        If SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Try
                                ' Encoding.Unicode writes UTF-16 with a byte-order mark. False
                                ' overwrites any existing file.
                                Dim Excel As New IO.StreamWriter(SaveFile.FileName, False, System.Text.Encoding.Unicode)
                                ' The grid is hosted on a hidden form so it gets a binding
                                ' context, which makes assigning DataSource build its columns and
                                ' rows. It is used only to read formatted cell values.
                                Dim Dgv As New DataGridView
                                Dim tempform As New Form
                                tempform = New Form
                                tempform.Controls.Add(Dgv)
                                Dim Line As String = ""
                                Dim cellText As String

                                ' The report title is written with CompanyName, the account-code
                                ' label and all spaces removed.
                                Excel.WriteLine("عنوان گزارش :" + PrintDoc.PrintTextCenter.Replace(CompanyName, "").Replace("   کد حساب:  ", "").Replace(" ", ""))

                                Line = ""

                                ' The first table is bound once before the loop so the column
                                ' count is known. Each iteration then rebinds to table I.
                                Dgv.DataSource = DT_Print(0)
                                For I As Integer = 0 To DT_Print.Count - 1
                                    ' This assumes DT_Print(I) belongs to grid row I, which holds
                                    ' here because the cover branch adds exactly one table per
                                    ' grid row.
                                    Excel.WriteLine("فاکتور: " & DGVDoc_Doc.Rows(I).Cells(DescriptionCol_Doc.Name).Value)

                                    For CC As Integer = 0 To Dgv.Columns.Count - 1
                                        If Dgv.Columns(CC).Visible = True Then
                                            cellText = Dgv.Columns(CC).HeaderText
                                            ' The Replace chain is order-sensitive: each Replace
                                            ' sees the output of the earlier ones, so reordering
                                            ' or adding a pair can rename a header twice.
                                            Line += cellText.Replace("نام", "عنوان حسابها").Replace(Cl_DocNumb, "ردیف").Replace(RegDateH, "حوزه پخش").Replace("مشتری", "تفصیل شناور").Replace(Cl_Name, "شماره ردیف").Replace(Cl_Account, SegAgg).Replace("کد", Cl_DocNumb).Replace("بدهکار", Cl_Date).Replace(NO_Col, Cl_BedCRC_).Replace(Cl_Date, Cl_BesCRC_).Replace(Cl_BesCRC, Cl_Remaind_).Replace(Cl_BedCRC, Cl_PeriodNumb).Replace(Cl_SubjectID, Cl_Date).Replace("Subject_ID", Cl_DocNumb)
                                            If Not CC = Dgv.Columns.Count - 1 Then Line += ","
                                        End If
                                    Next
                                    Line = "<<<|" + CountPage_Condition + "," + Top_Condition + ">>>"
                                    Excel.WriteLine(Line)
                                    Dgv.DataSource = DT_Print(I)
                                    Line = ""

                                    For Rr As Integer = 0 To Dgv.Rows.Count - 1

                                        ' The placeholder row for new input is skipped so it never
                                        ' becomes an empty CSV line.
                                        If Dgv.Rows(Rr).IsNewRow Then Continue For
                                        ' Each data line starts with the grid row's document
                                        ' number, reference and formatted date, followed by the
                                        ' visible table cells.
                                        Line &= DGVDoc_Doc.Rows(I).Cells(DocumentNumberCol_Doc.Name).Value & ","
                                        Line &= DGVDoc_Doc.Rows(I).Cells(ReffNumberCol_Doc.Name).Value & ","
                                        Line &= DGVDoc_Doc.Rows(I).Cells(RegDateCol_Doc.Name).FormattedValue & ","

                                        For CC As Integer = 0 To Dgv.Columns.Count - 1
                                            If Dgv.Columns(CC).Visible = True Then
                                                If Not TypeOf Dgv.Item(CC, Rr).Value Is DBNull Then
                                                    Try
                                                        If Dgv.Item(CC, Rr).FormattedValue IsNot DBNull.Value AndAlso Dgv.Item(CC, Rr).FormattedValue.ToString <> "" Then
                                                            ' Commas inside a value are replaced with "~" so
                                                            ' that they do not split the CSV columns.
                                                            cellText = Dgv.Item(CC, Rr).FormattedValue.ToString.Replace(", ", "").Replace(",", "~").Replace(Chr(13), ",").Replace(Chr(10), "~")
                                                        End If

                                                    Catch ex As Exception
                                                        ' A failing cell is logged and the export continues
                                                        ' with the remaining cells.
                                                        modEventLog.ShowException(ex, True)
                                                    End Try
                                                Else
                                                    cellText = ""
                                                End If
                                                Line += cellText
                                                If Not CC = Dgv.Columns.Count - 1 Then Line += ","
                                            End If

                                        Next

                                        Excel.WriteLine(Line)
                                        Line = ""
                                    Next

                                Next
                                ' The footer lines hold the names collected by the two dialogs
                                ' above. They are empty if either dialog was cancelled.
                                Excel.WriteLine("نام تنظیم کننده : " + PrintDoc.Regulator)

                                Excel.WriteLine("نام تایید کننده : " + PrintDoc.Verifier)

                                ' The writer must be closed before the file is opened below,
                                ' otherwise the buffered text is not yet flushed to disk.
                                Excel.Close()

                                Dim DialogR As New MsgBoxResult
                                DialogR = MsgBox("اطلاعات اکسل با موفقیت ذخیره شد. آیا مایلید آن را در نرم افزار مربوطه نمایش دهید؟", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ذخیره فایل")

                                ' Process.Start opens the saved file with whatever program is
                                ' associated with the .CSV extension.
                                Dim WithBeginEnd As Process = Process.Start(SaveFile.FileName)

                            Catch ex As Exception
                                ' A message containing this word is replaced with a shorter "file
                                ' not available" message before it is shown.
                                If ex.Message.Contains("سیستم") Then
                                    ex = New Exception("فایل فعلا در دسترس نمی باشد")
                                End If

                                Dim DialogR As New MsgBoxResult
                                ShowException(ex, False)
                                DialogR = MsgBox("اتصال با فایل اکسل یافت نشد . " + vbCrLf + ex.ToString, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا در خواندن اطلاعات")
                            End Try
                        End If
                    End If

                ElseIf sender.Name = PrintButtJournal_Doc.Name Then
                    ' The export runs only when at least one table exists, because the header row
                    ' is taken from DT_Print(0).
                    If DT_Print.Count > 0 Then
                        If MsgBox("آیا مایلید اطلاعات به صورت اکسل (CSV) استخراج شوند؟ ", MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading, "ذخیره فایل") = MsgBoxResult.Yes Then
                            'export to CSV
                            Dim SaveFile As New SaveFileDialog
                            SaveFile.Filter = "Comma seperate values (*.CSV)|*.CSV"
                            If SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                                Try
                                    Dim Excel As New IO.StreamWriter(SaveFile.FileName, False, System.Text.Encoding.Unicode)
                                    Dim Dgv As New DataGridView
                                    Dim tempform As New Form
                                    tempform = New Form
                                    tempform.Controls.Add(Dgv)
                                    Dim Line As String = ""
                                    Dim cellText As String
                                    Dgv.DataSource = DT_Print(0)
                                    For CC As Integer = 0 To Dgv.Columns.Count - 1
                                        ' The column whose DataPropertyName is this literal is
                                        ' left out of both the header and every data line, so the
                                        ' columns stay aligned.
                                        If Dgv.Columns(CC).Visible = True AndAlso Dgv.Columns(CC).DataPropertyName <> "نام" Then
                                            cellText = Dgv.Columns(CC).HeaderText
                                            Line += cellText.Replace("نام", "عنوان حسابها").Replace(Cl_DocNumb, "ردیف").Replace(RegDateH, "حوزه پخش").Replace("مشتری", "تفصیل شناور").Replace(Cl_Name, "شماره ردیف").Replace(Cl_Account, SegAgg).Replace("کد", Cl_DocNumb).Replace("بدهکار", Cl_Date).Replace(NO_Col, Cl_BedCRC_).Replace(Cl_Date, Cl_BesCRC_).Replace(Cl_BesCRC, Cl_Remaind_).Replace(Cl_BedCRC, Cl_PeriodNumb).Replace(Cl_SubjectID, Cl_Date).Replace("Subject_ID", Cl_DocNumb)
                                            If Not CC = Dgv.Columns.Count - 1 Then Line += ","
                                        End If

                                    Next
                                    ' The journal export writes a single header line, then every
                                    ' table's rows one after another with no per-document
                                    ' separator.
                                    Excel.WriteLine(Line)
                                    For I As Integer = 0 To DT_Print.Count - 1

                                        Dgv.DataSource = DT_Print(I)
                                        Line = ""

                                        For Rr As Integer = 0 To Dgv.Rows.Count - 1

                                            If Dgv.Rows(Rr).IsNewRow Then Continue For
                                            For CC As Integer = 0 To Dgv.Columns.Count - 1
                                                If Dgv.Columns(CC).Visible = True AndAlso Dgv.Columns(CC).DataPropertyName <> "نام" Then
                                                    If Not TypeOf Dgv.Item(CC, Rr).Value Is DBNull Then
                                                        Try
                                                            ' The date column is written as a plain integer via
                                                            ' CInt(...).ToString("0") instead of its grid
                                                            ' formatting.
                                                            If Dgv.Columns(CC).DataPropertyName = Cl_Date Then
                                                                If Not Dgv.Item(CC, Rr).FormattedValue Is DBNull.Value Then
                                                                    cellText = CInt(Dgv.Item(CC, Rr).Value).ToString("0")
                                                                End If
                                                            Else
                                                                ' Line breaks and commas inside a value become "~"
                                                                ' so that each record stays on one CSV line and in
                                                                ' its column.
                                                                If Dgv.Item(CC, Rr).FormattedValue IsNot DBNull.Value AndAlso Dgv.Item(CC, Rr).FormattedValue.ToString <> "" Then cellText = Dgv.Item(CC, Rr).FormattedValue.ToString.Replace(", ", "").Replace(Chr(10), "~").Replace(Chr(13), "~").Replace(",", "~")

                                                            End If
                                                        Catch ex As Exception
                                                            modEventLog.ShowException(ex, True)
                                                        End Try

                                                    Else
                                                        cellText = ""
                                                    End If
                                                    Line += cellText
                                                    If Not CC = Dgv.Columns.Count - 1 Then Line += ","
                                                End If
                                            Next
                                            Excel.WriteLine(Line)
                                            Line = ""

                                        Next
                                    Next

                                    Excel.Close()

                                    Dim DialogR As New MsgBoxResult
                                    DialogR = MsgBox("اطلاعات اکسل با موفقیت ذخیره شد. آیا مایلید آن را در نرم افزار مربوطه نمایش دهید؟", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ذخیره فایل")

                                    Dim WithBeginEnd As Process = Process.Start(SaveFile.FileName)
                                Catch ex As Exception
                                    If ex.Message.Contains("سیستم") Then
                                        ex = New Exception("فایل فعلا در دسترس نمی باشد")
                                    End If

                                    ShowException(ex, False)
                                    MsgBox("اتصال با فایل اکسل یافت نشد . " + vbCrLf + ex.ToString, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا در خواندن اطلاعات")

                                End Try
                            End If
                        End If
                        ' After the export, helper columns are dropped from every journal table so
                        ' they do not print. Cl_SubjectID is removed only when present. A failure
                        ' is logged and printing still goes ahead.
                        Try
                            For I As Integer = 0 To DT_Print.Count - 1
                                DT_Print(I).Columns.Remove("کد")
                                DT_Print(I).Columns.Remove(NO_Col)
                                DT_Print(I).Columns.Remove(Cl_Date)
                                DT_Print(I).Columns.Remove(Cl_Account)
                                DT_Print(I).Columns.Remove(Cl_Name)
                                DT_Print(I).Columns.Remove(Cl_BedCRC)
                                DT_Print(I).Columns.Remove(Cl_BesCRC)
                                DT_Print(I).Columns.Remove("بدهکار")
                                DT_Print(I).Columns.Remove("بستانکار")

                                If DT_Print(I).Columns.Contains(Cl_SubjectID) Then DT_Print(I).Columns.Remove(Cl_SubjectID)
                            Next
                        Catch ex As Exception
                            modEventLog.ShowException(ex, True)
                        Finally
                            FileClose(1)
                        End Try
                    End If
                End If

            End If

            ' Every report ends here. PrintDocs receives the tables, column names and SegLine
            ' values, plus the header and cell styles copied from FinalLoad.DGVDoc.
            PrintDoc.PrintDocs(DT_Print.ToArray, Col_Names.ToArray, SegLine.ToArray, FinalLoad.DGVDoc.ColumnHeadersDefaultCellStyle, FinalLoad.DGVDoc.DefaultCellStyle)

        End Sub

    End Class
End Namespace
