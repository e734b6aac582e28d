' Reconciles the inventory grid against a stock-count Excel file and runs the goods-receipt grid
' for the warehousing form. The import reads an .xls workbook through Jet OLE DB and takes the
' first sheet that has both a serial header and a quantity header. It matches each grid row to
' that sheet by serial, writes the counted quantity into the grid's table and computes the
' difference from system stock. The receipt-grid handlers write a user-and-time log into the
' description cell, show or hide columns by user permissions and store state, and check history
' before a row may be deleted.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Math
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits Form

    Private Sub Butt_ImportInventory_Click(sender As Object, e As EventArgs) Handles Butt_ImportInventory.Click
        Dim OFD As New OpenFileDialog
        OFD.Filter = "Excel files (*.xls)|*.xls"
        OFD.FilterIndex = 1
        OFD.RestoreDirectory = True

        If (OFD.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Dim DT As New DataTable
            Dim ColSN As String
            Dim ColRealQuantity As String
            ' HDR=Yes makes the first row of each sheet the column names, so the header lookups
            ' below match on that row's text.
            Dim Conn As New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" + OFD.FileName + ";Extended Properties=""Excel 8.0;HDR=Yes""")

            Try
                Conn.Open()
            Catch ex As Exception
                MsgBox("فایل انتخاب شده فاقد ساختار استاندارد است، خواهشمند است مجدد تلاش نمایید.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                Exit Sub
            End Try

            ' The restrictions array asks only for objects of type TABLE, which for Jet's Excel
            ' driver are the sheets and named ranges; names ending in an underscore are skipped.
            For Each dr As DataRow In Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"}).Rows
                Dim sheet As String = dr("table_name").ToString
                If sheet.EndsWith("_") Then Continue For

                Try
                    Dim Adp As New OleDbDataAdapter("SELECT * FROM [" + sheet + "]", Conn)
                    ' DT and the header names are cleared before each sheet, so only the current
                    ' sheet is in it.
                    DT.Reset()
                    ColSN = Nothing
                    ColRealQuantity = Nothing
                    Dim RowNum As Integer = Adp.Fill(DT)

                    ' Each header is tried in a fixed order and the first match wins, so a sheet
                    ' with several serial-like headers uses the earliest one listed here.
                    If DT.Columns.Contains("سریال") Then
                        ColSN = "سریال"
                    ElseIf DT.Columns.Contains("SN") Then
                        ColSN = "SN"
                    ElseIf DT.Columns.Contains("اسکن شده") Then
                        ColSN = "اسکن شده"
                    End If

                    If DT.Columns.Contains("تعداد") Then
                        ColRealQuantity = "تعداد"
                    ElseIf DT.Columns.Contains("موجودی") Then
                        ColRealQuantity = "موجودی"
                    ElseIf DT.Columns.Contains("تعداد واقعی") Then
                        ColRealQuantity = "تعداد واقعی"
                    End If

                    ' The first sheet that has both columns ends the loop. If no sheet qualifies,
                    ' DT and the two names are left from the last sheet read, and the checks below
                    ' reject the import.
                    If (ColSN IsNot Nothing And ColRealQuantity IsNot Nothing) Then
                        Dim f As MsgBoxResult = MsgBox(DT.Rows.Count, 0)
                        Exit For
                    End If
                Catch ex As Exception
                    MsgBox("فایل انتخاب شده فاقد ساختار استاندارد است، خواهشمند است مجدد تلاش نمایید.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    Conn.Close()
                    Exit Sub
                End Try
            Next
            Conn.Close()

            ' A missing serial column or a missing quantity column stops the import here, before
            ' the grid's table is changed.
            If ColSN Is Nothing Then
                Dim d As MsgBoxResult = MsgBox("ستون سریال در فایل ارسالی وجود ندارد، لطفا واقعی یا واقع شده در نظر گرفته شود، و سپس تلاش نمائید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                Exit Sub
            ElseIf ColRealQuantity Is Nothing Then
                Dim d As MsgBoxResult = MsgBox("ستون تعداد در فایل ارسالی وجود ندارد، در این صورت تعداد موجود برابر صفر در نظر گرفته خواهد شد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                Exit Sub
            End If

            ' The grid must be bound to a DataTable that has SN, real-stock, system-stock and
            ' difference columns, because the loop writes straight into those rows.
            Dim ShowedDT As DataTable = CType(DGV_Inventory.DataSource, Data.DataTable)

            For Num As Integer = 0 To ShowedDT.Rows.Count() - 1
                Dim Findedrow As Boolean = False

                ' Every grid row scans the whole sheet, so the cost is grid rows times file rows.
                ' Rows with an empty serial are skipped, and the first file row with a matching
                ' serial wins, so later duplicates are ignored.
                For Row As Integer = 0 To DT.Rows.Count() - 1
                    If DT.Rows(Row)(ColSN) Is DBNull.Value Then
                        Continue For
                    End If

                    ' The comparison is late-bound on two Object values, so a numeric serial in
                    ' Excel can still match a text SN in the grid.
                    If ShowedDT.Rows(Num)("SN") = DT.Rows(Row)(ColSN) Then
                        ShowedDT.Rows(Num)("موجودی واقعی") = DT.Rows(Row)(ColRealQuantity)
                        Findedrow = True
                        Exit For
                    End If
                Next

                ' A serial that is in the grid but not in the file, or has an empty quantity,
                ' counts as a real stock of 0.
                If Not (Findedrow) OrElse ShowedDT.Rows(Num)("موجودی واقعی") Is DBNull.Value Then
                    ShowedDT.Rows(Num)("موجودی واقعی") = 0
                End If

                ' An empty system stock is set to 0 so the subtraction below never works on
                ' DBNull.
                If (ShowedDT.Rows(Num)("موجودی سیستم")) Is DBNull.Value Then
                    ShowedDT.Rows(Num)("موجودی سیستم") = 0
                End If

                ' The difference is real minus system. For example, real 3 and system 5 give -2,
                ' and 1500 against 200 gives "1,300". Because the format uses only "#" digits, a
                ' difference of exactly 0 is written as an empty string.
                ShowedDT.Rows(Num)("اختلاف") = CInt(ShowedDT.Rows(Num)("موجودی واقعی") - ShowedDT.Rows(Num)("موجودی سیستم")).ToString("#,##")
            Next

            DGV_Inventory.Columns(RealQuantityCol.Name).HeaderText = "تعداد واقعی"
            DGV_Inventory.Columns(Col_ShelfCode.Name).HeaderText = "قفسه"
            ' The same table is bound again after the headers are renamed, so the grid is redrawn
            ' with the new values.
            DGV_Inventory.DataSource = ShowedDT
            DGV_Inventory.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The search text and column are kept in form fields only for the duration of the
    ''' GoodGroup_CheckedChanged call. Doubled single quotes are collapsed and "[" is removed before
    ''' use, and both fields are cleared again afterwards.
    ''' </summary>
    Private Sub SearchGrid(txt_Search As String, Col As String)
        SearchComboIndex = Col
        SearchComboTxt = txt_Search.Replace("''", "'").Replace("[", "")
        If SearchGridName = DGVRecieveGood.Name Then
            GoodGroup_CheckedChanged(Search, Nothing)
        End If
        SearchComboTxt = Nothing
        SearchComboIndex = Nothing
    End Sub

    Private Sub DGVRecieveGood_CellValueChanged(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVRecieveGood.CellValueChanged
        ' Starting suppresses the logging while the form is still loading. Each branch writes into
        ' DesCol, which is neither watched column, so the write raises this event again without
        ' looping.
        If Not Starting Then
            If sender.Columns(e.ColumnIndex).Name = Col_StatusID.Name Then
                Dim DiraStar As DataGridViewCell = DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name)
                Dim Rowstar As Object

                ' A null or whitespace-only description gets no "، " separator, so the first log
                ' entry starts the cell cleanly; later entries are appended after the existing
                ' text.
                If DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value Is DBNull.Value OrElse Not (DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value.Replace(" ", "") <> "") Then
                    Rowstar = ""
                Else
                    Rowstar = DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value & "، "
                End If

                ' The entry is the user name, the server date as yyyy/MM/dd, the server time as
                ' HH:mm, then the status as the grid displays it (FormattedValue), not its stored
                ' ID.
                DiraStar.Value = Rowstar & Current_User.UserName & " " & ServerDate.ToString("yyyy/MM/dd") & " " & ServerTime.ToString("HH:mm") & ": " & DGVRecieveGood.Rows(e.RowIndex).Cells(Col_StatusID.Name).FormattedValue

            ElseIf sender.Columns(e.ColumnIndex).Name = Col_SelectedBespokenIDs.Name Then
                Dim DiraStar As DataGridViewCell = DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name)
                Dim Rowstar As Object

                If DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value IsNot DBNull.Value AndAlso DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value.Replace(" ", "") <> "" Then
                    Rowstar = DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value & "، "
                Else
                    Rowstar = ""
                End If

                ' A change to the reservation column appends an entry in the same user-date-time
                ' form, ending with a fixed reservation-change text.
                DiraStar.Value = Rowstar & Current_User.UserName & " " & ServerDate.ToString("yyyy/MM/dd") & " " & ServerTime.ToString("HH:mm") & ": تغییر رزرو"
            End If
        End If
    End Sub

    Private Sub DGVRecieveGood_DataSourceChanged(sender As DataGridView, e As EventArgs) Handles DGVRecieveGood.DataSourceChanged
        'show hide columns
        If Not Current_User_Permissions Is Nothing Then
            ' Each column's header text is looked up in HeaderList. The same index then selects
            ' the visibility flag in Current_User_Permissions and the position in
            ' DisplayIndexList. Unknown headers, and headers containing "()", are always hidden.
            For Index As Integer = 0 To DGVRecieveGood.Columns.Count - 1
                Dim HeaderIndex As Integer = HeaderList.FindIndex(Function(DgvHeader) DgvHeader = DGVRecieveGood.Columns(Index).HeaderText)

                If HeaderIndex = -1 Or DGVRecieveGood.Columns(Index).HeaderText.Contains("()") Then
                    DGVRecieveGood.Columns(Index).Visible = False
                Else
                    DGVRecieveGood.Columns(Index).Visible = Current_User_Permissions(HeaderIndex)
                    DGVRecieveGood.Columns(Index).DisplayIndex = DisplayIndexList(HeaderIndex)
                End If
            Next
        End If

        ' Hide and show based on selected GoodGroup
        If GoodGroup.Checked Then
            DGVRecieveGood.Columns(StoreCol.Name).Visible = Not GoodGroup.Checked
            DGVRecieveGood.Columns(DateCol.Name).Visible = Not GoodGroup.Checked
            DGVRecieveGood.Columns(TimeCol.Name).Visible = Not GoodGroup.Checked
        Else
            If Not CBSN.Checked Then
                DGVRecieveGood.Columns(SNCol.Name).Visible = False
                DGVRecieveGood.Columns(Col_ChildSNs.Name).Visible = False
            End If
        End If

        ' hide voker column
        If Not StoreStateShowHideColumn Then
            Dim StoreRows As DataRow()
            ' DTStore is filtered on its Active text, using the store chosen in CBStoreReport when
            ' there is one. If no row matches, the six reservation and status columns are hidden.
            If CBStoreReport.SelectedValue Is Nothing Then
                StoreRows = DTStore.Select("Active = 'True'")
            Else
                StoreRows = DTStore.Select("Active = '" & CBStoreReport.SelectedValue & "'")
            End If
            Dim StoreState As Boolean = StoreRows.Length > 0
            If Not StoreState Then
                DGVRecieveGood.Columns(Col_SelectedBespokenIDs.Name).Visible = StoreState
                DGVRecieveGood.Columns(Col_Priority_.Name).Visible = StoreState
                DGVRecieveGood.Columns(Col_StatusID.Name).Visible = StoreState
                DGVRecieveGood.Columns(Col_UserID.Name).Visible = StoreState
                DGVRecieveGood.Columns(Col_Guarantee.Name).Visible = StoreState
                DGVRecieveGood.Columns(Col_SendPredictionDate.Name).Visible = StoreState
            End If
        End If

        If Not CB_Customer.Checked Then
            ' DataSource is used late-bound as a DataTable here. Unless CB_Customer is checked,
            ' bulk-sale rows are filtered out of its default view.
            DGVRecieveGood.DataSource.DefaultView.RowFilter = "IS_BulkSale='False'"
        End If

        DGVRecieveGood.RowsDefaultCellStyle.BackColor = Color.White
        DGVRecieveGood.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

        ' Row colouring walks every row, so it runs only for grids under 1000 rows.
        If DGVRecieveGood.RowCount < 1000 Then
            For Index As Integer = 0 To DGVRecieveGood.RowCount - 1
                ' A row is coloured only when its quantity is non-zero, its serial is non-empty,
                ' its target store and last ID are set, and its ID differs from its last ID. It
                ' turns green when there is no last store ID and red otherwise.
                If DGVRecieveGood.Rows(Index).Cells(QuantityCol.Name).Value AndAlso DGVRecieveGood.Rows(Index).Cells(SNCol.Name).Value IsNot DBNull.Value AndAlso DGVRecieveGood.Rows(Index).Cells(SNCol.Name).Value <> "" AndAlso DGVRecieveGood.Rows(Index).Cells(ToStoreIDCol.Name).Value IsNot DBNull.Value AndAlso DGVRecieveGood.Rows(Index).Cells(Col_LastID.Name).Value IsNot DBNull.Value AndAlso (DGVRecieveGood.Rows(Index).Cells(IDCol.Name).Value <> DGVRecieveGood.Rows(Index).Cells(Col_LastID.Name).Value) Then
                    If DGVRecieveGood.Rows(Index).Cells(Col_LastStoreID.Name).Value Is DBNull.Value Then
                        DGVRecieveGood.Rows(Index).DefaultCellStyle.ForeColor = Color.Green
                    Else
                        DGVRecieveGood.Rows(Index).DefaultCellStyle.ForeColor = Color.Red
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub DGVRecieveGood_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVRecieveGood.DataError
        Dim a As MsgBoxResult = MsgBox(e.Exception.Message)
    End Sub

    Private Sub DGVRecieveGood_UserDeletingRow(sender As DataGridView, e As DataGridViewRowCancelEventArgs) Handles DGVRecieveGood.UserDeletingRow
        Dim RowID As Long
        Dim RowIDText As String = "NULL"
        ' The cell value is parsed as an invariant integer, so the query text gets either that
        ' number or the literal NULL.
        If Long.TryParse(e.Row.Cells(IDCol.Name).Value.ToString(), NumberStyles.Integer, CultureInfo.InvariantCulture, RowID) Then
            RowIDText = RowID.ToString(CultureInfo.InvariantCulture)
        End If
        Dim IDHistoires As DataTable = LoadingTable("SELECT SN, StoreSN_ID_Histories.ID, CreatorStoreID, StoreSN_ID_Histories.StoreID, EnterDate , EnterTime, GoodID, MSG, Quantity, SendPredictionDate, Date_Modified, Col, CreationDate, SerializeInfo, Result " & "FROM StoreSN_ID_Histories LEFT JOIN Store_SN ON StoreSN_ID_Histories.ID = Store_SN.ID WHERE StoreSN_ID_Histories.ID like " + RowIDText + " Order By StoreSN_ID_Histories.ID DESC ", True, True, True, 30UI, False, True)
        ' A row with negative quantity and no history rows cannot be deleted. Setting e.Cancel
        ' keeps it in the grid; every other row is deleted normally.
        If e.Row.Cells(QuantityCol.Name).Value < 0 And IDHistoires.Rows.Count = 0 Then
            Dim a As MsgBoxResult = MsgBox("به دلیل مرجوع بودن کالا امکان حذف آن وجود ندارد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

End Class
End Namespace
