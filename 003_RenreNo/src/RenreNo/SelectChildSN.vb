' Dialog that assembles a grid of child SN entries for one parent SN and hands them back to its
' caller as a single tab-separated ChildSNs string. The caller fills the public fields before
' showing the form. The Load handler then chooses among several queries according to OnlyTran,
' New_Method, StuffID and the ID lists, and binds the result to DGVSNs. Cell clicks open helper
' forms to pick an SN from GetSNBalance, print a barcode or view movement history. Cell validation
' rejects SNs that GetSNBalance does not know or that repeat another row. The save button joins
' the grid's SN cells back into ChildSNs and returns DialogResult.OK.
Imports LanviRa

Namespace RenreNo
Public Class SelectChildSN
    Public StuffID As Integer
    Public ParentSN As String
    ''' <summary>
    ''' ChildSNs, BesIngreIDs and BesNumbers are tab-separated lists. BesIngreIDs and BesNumbers are
    ''' read in parallel by position, so the count at index k in BesNumbers belongs to the ID at
    ''' index k in BesIngreIDs.
    ''' </summary>
    Public ChildSNs, StuffName, BesIngreIDs, BesNumbers As String
    Public RecieveID, FactureID As Guid
    ''' <summary>
    ''' Set during Load to how many entries of BesIngreIDs were numeric.
    ''' </summary>
    Private BesCount As Integer
    Public OnlyTran As Boolean
    ''' <summary>
    ''' True sends Load through the branch that expands each received row into one grid row per
    ''' counted unit. False instead merges the ID rows into the table after the other queries.
    ''' </summary>
    Public New_Method As Boolean = True
    Public StoreID As Integer

    Public _Exit As Boolean
    Private Sub SelectChildSN_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub SelectChildSN_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, and turns Nothing into
    ''' an empty literal. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function
    Private Sub SelectChildSN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' KeyPreview lets the form see Escape before the focused grid or combo box, so the
            ' KeyDown handler can close it.
            Me.KeyPreview = True
            Dim sourTable As DataTable = GetDataTable_MODATATABLE("SELECT TblRecieves.* ,TblStuffs.PackID as Packing,TblStuffs.StuffID as StuffsStuffCoding, TblStuffs.PerName as PerName,  (Select Top(1) Unit From TblUnits Where ((TblStuffs.PackID = TblUnits.UnitID) or (TblUnits.UnitID=TblStuffs.PerPakID)) And TblStuffs.StuffID = TblUnits.StuffID) as Unit, ISNULL((SELECT TblFactures.FactureCode FROM TblFactures Where TblFactures.FactureID=TblRecieves.FactureID),'0') as FactureCode FROM TblRecieves,TblStuffs  WHERE (TblRecieves.[RecieveID] = '" & RecieveID.ToString & "') and TblStuffs.SN = '" & SqlText(ChildSNs) & "' And TblRecieves.StuffID=TblStuffs.StuffID Order by TblRecieves.[RecieveID] DESC", True, True, True, 30, False, True)

            ' With OnlyTran and no store selected, the form is view-only and nothing can be saved.
            If OnlyTran And StoreID = 0 Then SaveButt.Visible = False

            LoadComboSN()
            LbStuffName.Text = StuffName & "   :"
            CBParentSN.Text = ParentSN
            ' sourTable is an empty table that is not Nothing from here on. The later Is Nothing
            ' checks therefore take their Merge branch unless a query result assigned in between
            ' replaced it.
            sourTable = New DataTable
            If New_Method Then
                If Not BesIngreIDs Is Nothing AndAlso BesIngreIDs.Length > 0 Then
                    Dim queryStr As String = ""
                    Dim ji As Integer = 0
                    ' Entries of the two lists are matched only by index, so both strings must use
                    ' the same tab positions.
                    Dim BesIngreIDsSplits() = BesIngreIDs.Split(Chr(9))
                    Dim BesNumbersSplits() = BesNumbers.Split(Chr(9))
                    ' Builds an IN list from the numeric entries only. The look-ahead on the
                    ' remaining entries decides where the closing parenthesis goes. For example,
                    ' "12", "x", "15" gives " ( 12,  15)", and the non-numeric "x" is dropped.
                    For j = 0 To BesIngreIDsSplits.Count - 1
                        If (IsNumeric(BesIngreIDsSplits(j))) Then
                            If ji = 0 Then
                                queryStr = " ("
                            Else
                                queryStr &= ", "
                            End If
                            queryStr = queryStr & " " & BesIngreIDsSplits(j)
                            If Not BesIngreIDsSplits.Skip(j + 1).Any(Function(s) IsNumeric(s)) Then
                                queryStr = queryStr & ")"
                            End If
                            ji += 1
                        End If
                    Next
                    BesCount = ji
                    sourTable = GetDataTable_MODATATABLE("SELECT TblRecieves.* ,TblStuffs.PackID as Packing,TblStuffs.StuffID as StuffsStuffCoding, TblStuffs.PerName as StuffName,  (Select Top(1) Unit From TblUnits Where ((TblStuffs.PerPakID = TblUnits.UnitID) or (TblUnits.UnitID=TblStuffs.PackID)) And TblStuffs.StuffID = TblUnits.StuffID) as Unit, ISNULL((SELECT TblFactures.FactureCode FROM TblFactures  Where TblFactures.FactureID=TblRecieves.FactureID),'0') as FactureCode FROM TblRecieves,TblStuffs WHERE TblRecieves.StuffID=TblStuffs.StuffID And TblRecieves.RecieveID IN" & queryStr, True, True, True, 30, False, True)
                    If Not BesNumbers Is Nothing Then
                        Dim dg As New DataTable
                        dg.Columns.Add("StuffID", GetType(Integer))
                        dg.Columns.Add("StuffName")
                        dg.Columns.Add("SN")
                        dg.Columns.Add("PrintCol")

                        For jo = 0 To sourTable.Rows.Count - 1
                            ' Finds the list position whose text equals the row's StuffID divided
                            ' by 10. A row with StuffID 120 matches the entry "12", and that
                            ' position then selects the count in BesNumbers.
                            Dim indx As Integer = BesIngreIDsSplits.ToList.FindIndex(Function(x) x = sourTable.Rows(jo).Item("StuffID") / 10)
                            ' Adds one grid row per unit, using the absolute value of the count. A
                            ' count of "-3" therefore gives three identical rows, with the SN
                            ' column still holding the received row's SN.
                            For jh = 0 To Math.Abs(CInt(BesNumbersSplits(indx))) - 1
                                Dim row1 As DataRow = dg.NewRow
                                row1("StuffID") = sourTable.Rows(jo).Item("StuffID")
                                row1("StuffName") = sourTable.Rows(jo).Item("StuffName")
                                row1("SN") = sourTable.Rows(jo).Item("SN")
                                dg.Rows.Add(row1)
                            Next
                        Next


                        ' When child SNs were passed in, those SNs replace the copied ones, group
                        ' by group, using the SNs that GetSNBalance still reports for each
                        ' StuffID.
                        If Not ChildSNs Is Nothing AndAlso ChildSNs.Replace(vbTab, "") <> "" Then
                            Dim ary() = ChildSNs.Split(Chr(9))
                            For j = 0 To dg.Rows.Count - 1
                                ' Rows of one StuffID are filled together from the first of them.
                                If j > 0 AndAlso dg.Rows(j).Item("StuffID") = dg.Rows(j - 1).Item("StuffID") Then Continue For
                                ' Visual Basic names ignore case, so querySTr is the queryStr
                                ' declared above. It is rebuilt for each StuffID group and skips
                                ' empty entries of the tab list.
                                querySTr = " and SN in ("
                                For j0 = 0 To UBound(ary)
                                    If ary(j0) = "" Then Continue For
                                    If querySTr <> " and SN in (" Then
                                        querySTr &= ", "
                                    End If
                                    querySTr &= "'" & SqlText(ary(j0)) & "'"
                                Next
                                querySTr &= ")"
                                querySTr = querySTr.Replace("/", ")")

                                Dim snBalanceTable As DataTable = GetDataTable_MODATATABLE("select * from GetSNBalance where StuffID=" & dg.Rows(j).Item("StuffID") & querySTr, True, True, True, 30, False, True)
                                Dim GroupStuffID = dg.Rows(j).Item("StuffID")
                                ' Writes the returned SNs into consecutive rows of the same
                                ' StuffID and advances j with them. Filling stops at the end of
                                ' the grid or of the group, whichever comes first.
                                For jo = 0 To snBalanceTable.Rows.Count - 1
                                    If j > dg.Rows.Count - 1 OrElse dg.Rows(j).Item("StuffID") <> GroupStuffID Then Exit For
                                    dg.Rows(j).Item("SN") = snBalanceTable.Rows(jo).Item("SN")
                                    j += 1
                                Next
                                ' Steps j back so the For increment lands on the first row that
                                ' was not filled. Example: StuffIDs 120, 120, 120, 130 with two
                                ' balance rows for 120 fill rows 0 and 1 and leave j at 2. After
                                ' this line j is 1, and Next moves it to 2. Row 2 is then skipped
                                ' as part of the same group, and row 3 starts the 130 group.
                                If snBalanceTable.Rows.Count > 0 Then j -= 1
                            Next
                        End If
                        ' The expanded table is final, so Load returns here and skips the parent
                        ' lookup, the Matrix copy and the empty-grid check below.
                        DGVSNs.DataSource = dg
                        Exit Sub
                    Else
                        DGVSNs.DataSource = sourTable
                    End If
                End If
            End If

            ' For OnlyTran only stuff details are loaded; the table is looked up by StuffID
            ' divided by 10.
            If OnlyTran Then
                sourTable = GetDataTable_MODATATABLE("SELECT TblStuffs.PackID as Packing, TblStuffs.PerName as PerName,  (Select Top(1) Unit From TblUnits Where ((TblStuffs.PackID = TblUnits.UnitID) or (TblUnits.UnitID=TblStuffs.PerPakID)) And TblStuffs.StuffID = TblUnits.StuffID) as Unit FROM TblStuffs  WHERE TblStuffs.[StuffID] = " & StuffID / 10, True, True, True, 30, False, True)
            ElseIf StuffID Mod 10 = 1 Then
                If sourTable Is Nothing Then
                    sourTable = GetDataTable_MODATATABLE("SELECT * FROM TblLocalDocketsItems WHERE ISNULL(HaveSer,0)<>0 and TblLocalDocketsItems.[StuffID] = " & StuffID, True, True, True, 30, False, True)
                Else
                    sourTable.Merge(GetDataTable_MODATATABLE("SELECT * FROM TblLocalDocketsItems WHERE ISNULL(HaveSer,0)<>0 and TblLocalDocketsItems.[StuffID] = " & StuffID, True, True, True, 30, False, True))
                End If
            Else
                If sourTable Is Nothing Then
                    sourTable = GetDataTable_MODATATABLE("SELECT TblRecieves.* ,TblStuffs.PackID as Packing,TblStuffs.StuffID as StuffsStuffCoding, TblStuffs.PerName as PerName,  (Select Top(1) Unit From TblUnits Where ((TblStuffs.PerPakID = TblUnits.UnitID) or (TblUnits.UnitID=TblStuffs.PackID)) And TblStuffs.StuffID = TblUnits.StuffID) as Unit, ISNULL((SELECT TblFactures.FactureCode FROM TblFactures INNER JOIN TblInstallments ON TblFactures.FactureID = TblInstallments.FactureID WHERE TblInstallments.InstallmentID=TblRecieves.InstallmentID),'0') as FactureCode FROM TblRecieves,TblStuffs  WHERE TblStuffs.SN = '" & SqlText(ParentSN) & "' and (TblRecieves.[RecieveID] = '" & RecieveID.ToString & "')  And TblRecieves.StuffID=TblStuffs.StuffID Order by TblRecieves.[RecieveID] DESC", True, True, True, 30, False, True)
                    ' The PerAmo column is dropped only when this query creates the table. The
                    ' Merge branch keeps whatever columns the query returns.
                    sourTable.Columns.Remove("PerAmo")
                Else
                    sourTable.Merge(GetDataTable_MODATATABLE("SELECT TblRecieves.* ,TblStuffs.PackID as Packing,TblStuffs.StuffID as StuffsStuffCoding, TblStuffs.PerName as PerName,  (Select Top(1) Unit From TblUnits Where ((TblStuffs.PerPakID = TblUnits.UnitID) or (TblUnits.UnitID=TblStuffs.PackID)) And TblStuffs.StuffID = TblUnits.StuffID) as Unit, ISNULL((SELECT TblFactures.FactureCode FROM TblFactures INNER JOIN TblInstallments ON TblFactures.FactureID = TblInstallments.FactureID WHERE TblInstallments.InstallmentID=TblRecieves.InstallmentID),'0') as FactureCode FROM TblRecieves,TblStuffs  WHERE TblStuffs.SN = '" & SqlText(ParentSN) & "' and (TblRecieves.[RecieveID] = '" & RecieveID.ToString & "')  And TblRecieves.StuffID=TblStuffs.StuffID Order by TblRecieves.[RecieveID] DESC", True, True, True, 30, False, True))
                End If
                ' If neither path found rows, a wider query matches TblStuffs.StuffID against the
                ' text of RecieveID.
                If sourTable.Rows.Count = 0 Then
                    sourTable = GetDataTable_MODATATABLE("SELECT TblRecieves.* ,TblStuffs.StuffID as StuffsStuffCoding, TblStuffs.PerName as PerName, '0' as BegAmount,   '0' as OutAmount,'0' as Unit FROM TblRecieves,TblStuffs WHERE TblRecieves.StuffID=TblStuffs.StuffID AND TblStuffs.[StuffID] = '" & RecieveID.ToString & "'", True, True, True, 30, False, True)
                End If
            End If

            ' Same IN-list building as the New_Method branch, but the rows are merged into the
            ' table already loaded instead of being expanded per unit.
            If Not New_Method Then
                If Not BesIngreIDs Is Nothing AndAlso BesIngreIDs.Length > 0 Then
                    Dim queryStr As String = ""
                    Dim ji As Integer = 0
                    Dim BesIngreIDsSplits() = BesIngreIDs.Split(Chr(9))
                    For ii = 0 To BesIngreIDsSplits.Count - 1
                        If (IsNumeric(BesIngreIDsSplits(ii))) Then
                            If ji = 0 Then
                                queryStr = " ("
                            Else
                                queryStr &= ", "
                            End If
                            queryStr = queryStr & " " & BesIngreIDsSplits(ii)
                            If Not BesIngreIDsSplits.Skip(ii + 1).Any(Function(s) IsNumeric(s)) Then
                                queryStr = queryStr & ")"
                            End If
                            ji += 1
                        End If
                    Next
                    BesCount = ji
                    sourTable.Merge(GetDataTable_MODATATABLE("SELECT TblRecieves.* ,TblStuffs.PackID as Packing,TblStuffs.StuffID as StuffsStuffCoding, TblStuffs.PerName as PerName,  (Select Top(1) Unit From TblUnits Where ((TblStuffs.PackID = TblUnits.UnitID) or (TblUnits.UnitID=TblStuffs.PerPakID)) And TblStuffs.StuffID = TblUnits.StuffID) as Unit, ISNULL((SELECT TblFactures.FactureCode FROM TblFactures Where TblFactures.FactureID=TblRecieves.FactureID),'0') as FactureCode FROM TblRecieves,TblStuffs WHERE TblRecieves.StuffID=TblStuffs.StuffID And TblRecieves.RecieveID IN" & queryStr, True, True, True, 30, False, True))
                End If
            End If

            DGVSNs.DataSource = sourTable
            ' Without child SNs from the caller, they are read from the parent's ChildSNs column
            ' in TblStuffs. TblDeletedStuffs is tried when the parent is missing there or its
            ' ChildSNs is null.
            If ChildSNs Is Nothing OrElse ChildSNs.Replace(vbTab, "") = "" Then
                Dim sourTable0 As DataTable = GetDataTable_MODATATABLE("select * From TblStuffs Where SN='" & SqlText(ParentSN) & "'", True, True, True, 30, False, True)
                If sourTable0 Is Nothing OrElse sourTable0.Rows.Count = 0 OrElse TypeOf sourTable0.Rows(0).Item("ChildSNs") Is DBNull Then
                    sourTable0 = GetDataTable_MODATATABLE("select * From TblDeletedStuffs Where SN='" & SqlText(ParentSN) & "'", True, True, True, 30, False, True)
                End If
                If sourTable0.Rows.Count > 0 AndAlso Not TypeOf sourTable0.Rows(0).Item("ChildSNs") Is DBNull Then
                    ChildSNs = sourTable0.Rows(0).Item("ChildSNs")
                End If
            End If

            ' Stuffs whose Matrix equals ParentSN are the children recorded for this parent,
            ' ordered by SN.
            If Not ChildSNs Is Nothing AndAlso ChildSNs.Replace(vbTab, "") <> "" Then
                sourTable = GetDataTable_MODATATABLE("select * from TblStuffs where Matrix='" & SqlText(ParentSN) & "'  Order by SN", True, True, True, 30, False, True)
                If sourTable.Rows.Count = 0 Then
                    MsgBox("لا يوجد اسم رئيسى فى ذات الحركة لهذا الاسم " & vbCrLf & ParentSN & " !", MsgBoxStyle.Exclamation + vbOKOnly + MsgBoxStyle.MsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                Else
                    Dim Dgdd As DataTable = DGVSNs.DataSource
                    ' When the grid has more rows than there are Matrix children, each grid row
                    ' takes the SN of the first child with the same StuffID. Otherwise the child
                    ' list replaces the grid outright.
                    If Dgdd.Rows.Count > sourTable.Rows.Count Then
                        For j = 0 To Dgdd.Rows.Count - 1
                            If sourTable.Select("StuffID=" & Dgdd.Rows(j).Item("StuffID")).Length > 0 Then
                                Dgdd.Rows(j).Item("SN") = sourTable.Select("StuffID=" & Dgdd.Rows(j).Item("StuffID"))(0).Item("SN")
                            End If
                        Next
                        DGVSNs.DataSource = Dgdd
                    Else
                        DGVSNs.DataSource = sourTable
                    End If
                End If
            End If

            ' An empty grid after all branches warns the user and closes the form, so the caller
            ' gets no OK result.
            If DGVSNs.DataSource.Rows.Count = 0 Then
                MsgBox("لا يوجد اسم رئيسى فى ذات الحركة لهذا الاسم " & vbCrLf & ParentSN & " !", MsgBoxStyle.Exclamation + vbOKOnly + MsgBoxStyle.MsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                Me.Close()
            End If
        Catch ex As Exception
            ' Any failure during loading is logged, and the form stays open with whatever was
            ' bound before the failure.
            WriteToErrorLogCr(ex, True)
        End Try
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Dim qstr, qstri As String
        qstr = ""
        qstri = ""
        Dim SN0 As Boolean
        ' Joins the SNCol values in grid order. The tab is added whenever a later index exists, so
        ' with the new-row placeholder at the end, rows "A", "B" give "A", tab, "B", tab.
        For i As Integer = 0 To DGVSNs.RowCount - 1
            If DGVSNs.Rows(i).IsNewRow Then Continue For

            If DGVSNs.Rows(i).Cells("SNCol").Value Is DBNull.Value OrElse DGVSNs.Rows(i).Cells("SNCol").Value.ToString.Replace(vbTab, "") = "" Then
                SN0 = True
            End If
            qstr = qstr & DGVSNs.Rows(i).Cells("SNCol").Value
            If i < DGVSNs.RowCount - 1 Then
                qstr = qstr & vbTab
            End If
        Next
        ' Blank SN cells need the user's confirmation. Setting DialogResult closes the modal form,
        ' and the caller then reads ChildSNs.
        If Not SN0 OrElse MsgBox("يوجد أسماء فرعية شباب لم يتم كتابة اسم لها! هل تريد الاستمرار؟ ", MsgBoxStyle.Exclamation + vbYesNo + vbMsgBoxRtlReading, "تنبيه") = vbYes Then
            ChildSNs = qstr
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub CBParentSN_SelectedValueChanged(sender As ComboBox, e As EventArgs) Handles CBParentSN.SelectedValueChanged
        If sender.Text <> "" AndAlso Not TypeOf sender.SelectedValue Is DataRowView AndAlso sender.SelectedValue IsNot DBNull.Value Then
        End If
    End Sub

    Private Sub DGVSNs_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVSNs.CellClick

        If e.RowIndex > -1 Then
            ' Each cell click is routed by column. The print column prints the row's SN as a
            ' barcode, the SN column picks an SN from balance, and the name column shows movement
            ' history.
            If sender.Columns(e.ColumnIndex).Name = PrintCol.Name Then
                If sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(SNCol.Name).Value IsNot Nothing Then
                    SelectPrinterFr.Close()
                    SelectPrinterFr.PrinterName = PrinterName
                    ' Once the user ticks CBNotShow, NotShowPrint skips the printer dialog on
                    ' later clicks and reuses the saved PrinterName.
                    If NotShowPrint OrElse SelectPrinterFr.ShowDialog() = DialogResult.OK Then
                        If Not NotShowPrint Then NotShowPrint = SelectPrinterFr.CBNotShow.Checked
                        PrinterName = SelectPrinterFr.PrinterName
                        Dim BarcodeT As String = sender.Rows(e.RowIndex).Cells(SNCol.Name).Value
                        ' FormattedValue gives the displayed text of the StuffID cell, so the
                        ' label carries what the column shows rather than the raw ID.
                        Dim PerName As String = sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).FormattedValue
                        PrintBarcode.PrinterName = SelectPrinterFr.PrinterName
                        PrintBarcode.margins = New Printing.Margins(0, 0, 0, 0)
                        PrintBarcode.FastPrint = GsFastPrint
                        PrintBarcode.PerName = PerName
                        PrintBarcode.Barcode = BarcodeT
                        PrintBarcode.Print_Barcode()
                    End If
                Else
                    MsgBox("يجب إضافة متسلسل فرعى أولاً لطباعته", MsgBoxStyle.Exclamation + vbOKOnly + MsgBoxStyle.MsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = SNCol.Name Then
                StoreBalanceFr.Close()
                StoreBalanceFr.StuffID = sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value
                Dim sourTable As DataTable
                ' Without a store, or for OnlyTran, every SN balance for the StuffID is offered.
                ' Otherwise only balances joined to that store's docket items are offered, with
                ' QTY taken from PerAmo and PerPrice derived from it.
                If OnlyTran Or StoreID = 0 Then
                    sourTable = GetDataTable_MODATATABLE("select * from GetSNBalance where StuffID= " & sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value, True, True, True, 30, False, True)
                Else
                    sourTable = GetDataTable_MODATATABLE("select *, TblLocalDocketsItems.PerAmo as QTY, ISNULL(TblLocalDocketsItems.PerAmo,0)*.3 as PerPrice from GetSNBalance INNER JOIN TblLocalDocketsItems ON GetSNBalance.InstallmentsDetailID = TblLocalDocketsItems.InstallmentsDetailID where TblLocalDocketsItems.[StoreID] = " & StoreID & " and GetSNBalance.StuffID= " & sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value, True, True, True, 30, False, True)
                End If
                If sourTable.Rows.Count = 0 Then
                    ' The warning names the store number only when StoreID is positive.
                    MsgBox("لا توجد أسماء متسلسلة بطرازات مكررة" & If(StoreID > 0, vbCrLf & "فرع رقم:" & StoreID, "") & "   !", MsgBoxStyle.Exclamation + vbOKOnly + MsgBoxStyle.MsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                Else
                    StoreBalanceFr.DGV_SN.DataSource = sourTable
                    ' The chosen SN is written into the cell only when the picker returns OK with
                    ' a non-empty SN.
                    If StoreBalanceFr.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If StoreBalanceFr.SN <> "" Then sender.Rows(e.RowIndex).Cells(SNCol.Name).Value = StoreBalanceFr.SN
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = StuffNameCol.Name Then
                Dim sourTable As DataTable
                ' The row's SN cell text is matched against the StuffID column of GetInstSn444,
                ' and the movements are ordered by InDate.
                sourTable = GetDataTable_MODATATABLE("SELECT GetInstSn444.Details, GetInstSn444.TDate, GetInstSn444.InDate, GetInstSn444.PerName, GetInstSn444.PerAmo, GetInstSn444.BegAmount, GetInstSn444.OutAmount, GetInstSn444.StuffID as StuffsStuffCoding FROM GetInstSn444 where StuffID=  '" & SqlText(sender.Rows(e.RowIndex).Cells(SNCol.Name).Value.ToString) & "'    order by InDate", True, True, True, 30, False, True)

                If sourTable.Rows.Count > 0 Then
                    Dim querystr As String = ""
                    Dim Tot As Int64 = 0

                    For j = 0 To sourTable.Rows.Count - 1
                        If j > 0 Then querystr &= "طباعة"
                        querystr &= sourTable.Rows(j).Item("Details") & vbTab & " (" & (Convert.ToDecimal(sourTable.Rows(j).Item("PerAmo") * 1)).ToString("#,##0.000") & ")"
                        ' Tot accumulates PerAmo times BegAmount. It is an Int64, so each step's
                        ' sum is converted to a whole number; starting from 0, a product of 7.5
                        ' becomes 8.
                        Tot = Tot + sourTable.Rows(j).Item("PerAmo") * sourTable.Rows(j).Item("BegAmount")
                    Next

                    ' A label row carrying only Details and the BegAmount total is added below the
                    ' movements before they are shown in SelectStoreFr.
                    Dim totalRow As DataRow = sourTable.NewRow
                    totalRow.Item("Details") = "المجموع"
                    totalRow.Item("BegAmount") = Tot
                    sourTable.Rows.Add(totalRow)

                    SelectStoreFr.Close()
                    SelectStoreFr.DGVStore.DataSource = sourTable
                    Dim DialogResult As DialogResult = SelectStoreFr.ShowDialog
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid's default data-error dialog with a plain message of the exception text.
    ''' </summary>
    Private Sub DGVSNs_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVSNs.DataError
        MsgBox(e.Exception.Message)
    End Sub

    Private Sub DGVSNs_CellValidating(sender As DataGridView, e As DataGridViewCellValidatingEventArgs) Handles DGVSNs.CellValidating
        ' Only edits to the SN column of existing rows are checked; the new-row placeholder is
        ' ignored.
        If e.RowIndex > -1 AndAlso Not sender.Rows(e.RowIndex).IsNewRow AndAlso sender.Columns(e.ColumnIndex).Name = SNCol.Name Then
            If sender.Columns(e.ColumnIndex).Name = SNCol.Name Then
                ' The typed SN must already exist in GetSNBalance for the row's StuffID.
                ' CancelEdit throws away the typed value and restores the cell's previous value.
                Dim sourTable As DataTable = GetDataTable_MODATATABLE("select * from GetSNBalance where StuffID=" & sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value & " and  SN='" & CStr(e.FormattedValue).Replace("'", "''") & "'", True, True, True, 30, False, True)
                If sourTable.Rows.Count = 0 Then
                    MsgBox("يجب كتابة إسم مضاف مسبقاً أولاً", MsgBoxStyle.Exclamation + vbOKOnly + MsgBoxStyle.MsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                    sender.CancelEdit()
                Else
                    ' Compares the typed SN with the displayed SN of every other row, ignoring
                    ' blank rows, and cancels the edit on any repeat.
                    For i As Integer = 0 To sender.Rows.Count - 1
                        If i <> e.RowIndex AndAlso sender.Rows(i).Cells(e.ColumnIndex).FormattedValue <> "" _
                            AndAlso e.FormattedValue = sender.Rows(i).Cells(e.ColumnIndex).FormattedValue Then
                            MsgBox("رقم التسلسل مكرر",
                                   MsgBoxStyle.Exclamation + vbOKOnly + MsgBoxStyle.MsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                            Dim IsComplete = sender.CancelEdit()
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub DGVSNs_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVSNs.CellContentClick
    End Sub
End Class
End Namespace
