' Drives the inventory drill-down and price-column switching on the accounting menu form.
' Double-clicking an inventory row builds a date range from two year/month/day combo groups. It
' then queries either first-inventory detail rows or manufactured MulPForm rows for that stuff and
' store, and may add an opening-balance or summary row before binding the result to DGV_Stuff. The
' amount/number radios and the search button show or hide price columns in four grids, then reload
' whichever grid is visible. For DGV_Stuff that reload calls the drill-down with Nothing, which
' replays the row remembered in LastRowIndexes(1).
Imports CalraRel.Common
Imports CalraRel.DBOperation

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs either from a real double-click or from RBPriceOrInventoryVisible with Nothing
    ''' arguments, in which case the last remembered inventory row is reused.
    ''' </summary>
    Private Sub ShowInventoryStuff(grid As DataGridView, cellArgs As DataGridViewCellEventArgs) Handles DGV_Inventory.CellDoubleClick

        ' With real arguments, clicks on the header row (index -1) and rows with an empty stuff ID
        ' are ignored.
        If Not cellArgs Is Nothing Then
            If cellArgs.RowIndex = -1 OrElse
                DGV_Inventory.Rows(cellArgs.RowIndex).Cells(StuffIDCol.Name).Value Is DBNull.Value Then
                Exit Sub
            End If
        End If

        ' A real click stores its row in LastRowIndexes(1); a refresh call builds arguments
        ' pointing at that stored row, column 0.
        If Nothing IsNot cellArgs Then
            If cellArgs.RowIndex = -1 Then Exit Sub
            LastRowIndexes(1) = cellArgs.RowIndex
        Else
            cellArgs = New DataGridViewCellEventArgs(0, LastRowIndexes(1))
        End If

        Lb_Topic.Text = DGV_Inventory.Rows(cellArgs.RowIndex).Cells(Topic_Col_Inventory.Name).Value
        Dim subQuery As String
        ' Dates become yyyymmdd integers so they compare in calendar order. Year 1402, month 5,
        ' day 12 gives 14020512; a negative month moves one year back and uses its absolute value,
        ' so year 1402, month -11, day 3 gives 14011103.
        Dim fromDate As Integer = ((CB_Year_Inventory_I.Text +
            CInt(If(CB_Month_Inventory_I.SelectedItem < 0, -1, 0))) * 10000) +
            (Math.Abs(CInt(CB_Month_Inventory_I.SelectedItem)) * 100) +
            CB_Day_Inventory_I.Text
        Dim toDate As Integer = ((CB_Year_Inventory.Text +
            CInt(If(CB_Month_Inventory.Text < 0, -1, 0))) * 10000) + (Math.Abs(CInt(CB_Month_Inventory.SelectedItem)) * 100) +
                CB_Day_Inventory.Text

        ' An inverted range shows a critical message box and stops before any query runs.
        If fromDate > toDate Then
            Dim df = MsgBox("جبران خسارت با زمان برگشت سازگار نیست", vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading,
                       "Error")

            Exit Sub
        End If

        Dim loaded As Boolean
        Dim table As DataTable
        ' RB_Good selects first-inventory documents matched on DocStoreID; otherwise manufactured
        ' MulPForm rows matched on StoreID are used.
        If RB_Good.Checked Then
            subQuery = "GOOD"
        Else
            subQuery = "WASTE"
        End If
        Dim id As Integer = DGV_Inventory.Rows(cellArgs.RowIndex).Cells(StuffIDCol.Name).Value
        Dim storeId As Integer = DGV_Inventory.Rows(cellArgs.RowIndex).Cells(StoreIDCol_.Name).
            Value
        Dim whereText = ""
        ' The store filter is added only when the row's store ID is present and positive.
        ' LastRowIndexes(1) equals the current row on both entry paths.
        If DGV_Inventory.Rows(cellArgs.RowIndex).Cells(StoreIDCol_.Name).Value IsNot DBNull.Value AndAlso
            DGV_Inventory.Rows(LastRowIndexes(1)).Cells(StoreIDCol_.Name).Value > 0 Then
            If RB_Good.Checked Then
                whereText &= " AND DocStoreID=" & DGV_Inventory.Rows(LastRowIndexes(1)).
                    Cells(StoreIDCol_.Name).Value & ")"
            Else
                whereText &= " AND StoreID=" & DGV_Inventory.Rows(LastRowIndexes(1)).
                    Cells(StoreIDCol_.Name).Value & ")"
            End If

        End If
        Dim newRow As DataRow
        If RB_Good.Checked Then
            whereText &= " AND DocDate BETWEEN " & fromDate & " AND " &
                toDate & ")"
            ' The grid's stuff ID is integer-divided by 10 before matching, so 1234 matches
            ' StuffID 123.
            whereText &= " AND FirstInventoryDetail.StuffID=" & id \ 10
            Dim joinText As String = "(" & subQuery & ") P1 INNER JOIN (FirstInventoryDetail LEFT JOIN FirstInventory ON" &
                " FirstInventory.ID=FirstInventoryDetail.FirstInventoryID) ON FirstInventory.StoreID=P1.DocStoreID"
            table = CType(DBA.GetData("(SELECT * FROM " & joinText & " WHERE (FirstInventory.StoreID=" & storeId & ")" &
                whereText & subQuery, True, True, True, 30UI, False, True), DataTable)
        Else
            whereText &= "AND DateP BETWEEN " & fromDate & " AND " & toDate & ")"
            whereText &= " AND MulPForm.StuffID=" & id \ 10
            Dim joinText As String = "(" & subQuery & ") P1 INNER JOIN (MulPForm LEFT JOIN Manufactured ON Manufactured.ID=MulPForm.MID)" &
                " ON Manufactured.StoreID=P1.StoreID"
            table = CType(DBA.GetData("(SELECT * FROM " & joinText & " WHERE (Manufactured.StoreID=" & storeId & ")" &
                whereText & subQuery, True, True, True, 30UI, False, True), DataTable)
        End If

        ' If the query returns no table, the grid keeps its previous contents.
        If table Is Nothing Then Exit Sub
        newRow = table.NewRow()
        ' Beginning-inventory mode adds a synthetic opening row taken from the clicked row's
        ' first-inventory price and quantity. Its date is the selected year, the two-digit month
        ' and "30".
        If RB_BeginningInventory.Checked Then
            newRow(StuffIDCol.Name) = DGV_Inventory.Rows(cellArgs.RowIndex).Cells(StuffIDCol.Name).Value
            newRow(StoreIDCol_.Name) = DGV_Inventory.Rows(cellArgs.RowIndex).
                Cells(StoreIDCol_.Name).Value
            newRow(Date_Col_Report.Name) = CB_Year_Inventory_I.SelectedItem & MonthNumber.ToString("00") & "30"
            If DGV_Inventory.Rows(cellArgs.RowIndex).Cells(Price_First_Col.Name).Value IsNot DBNull.Value Then
                newRow(PriceRequested_Col_.Name) = DGV_Inventory.Rows(cellArgs.RowIndex).
                    Cells(Price_First_Col.Name).Value
            End If
            If DGV_Inventory.Rows(cellArgs.RowIndex).Cells(Quantity_First_Col.Name).Value IsNot DBNull.Value Then
                newRow(Quantity__Col_Report.Name) =
                    DGV_Inventory.Rows(cellArgs.RowIndex).Cells(Quantity_First_Col.Name).Value.ToString()
            End If
            ' Opening amount is price times quantity, with a missing price counted as 0; price 250
            ' and quantity 4 give 1000.
            newRow(DiffAmountCol.Name) =
                (If(
                    newRow(PriceRequested_Col_.Name) Is DBNull.Value, 0,
                    newRow(PriceRequested_Col_.Name)) * newRow(Quantity__Col_Report.Name))
            ' The enter, reduce and remain difference amounts start at zero for the opening row.
            newRow(EnterQDiffAmountCol.Name) = 0
            newRow(ReduceQDiffAmountCol.Name) = 0
            newRow(RemainQDiffAmountCol.Name) = 0
            If DGV_Inventory.Rows(cellArgs.RowIndex).Cells(Price_First_Col.Name).Value IsNot DBNull.Value Then
                newRow(UPrice_Col_Report.Name) = DGV_Inventory.Rows(cellArgs.
                    RowIndex).Cells(Price_First_Col.Name).Value
            End If
            If DGV_Inventory.Rows(cellArgs.RowIndex).Cells(Quantity_First_Col.Name).Value IsNot DBNull.Value Then
                newRow(Quantity_Col_Inventory.Name) = DGV_Inventory.Rows(cellArgs.
                    RowIndex).Cells(Quantity_First_Col.Name).Value
            End If
            ' Remaining value uses the same null-as-zero rule on the unit price.
            newRow(RemainQPrice_Col_Report.Name) =
                (If(
                    newRow(UPrice_Col_Report.Name) Is DBNull.Value, 0,
                    newRow(UPrice_Col_Report.Name)) * newRow(Quantity_Col_Inventory.
                    Name))
            newRow(DocTopicCell.Name) = "ResaidPrice"
        ElseIf RB_TotalInventory.Checked Then
            newRow(DiffAmountCol.Name) = 0
            newRow(Quantity__Col_Report.Name) = 0
            newRow(Price_Col_Report.Name) = 0
            newRow(ReduceQDiffAmountCol.Name) = 0
            For i = 0 To table.Rows.Count - 1
                If table.Rows(i)(DiffAmountCol.Name) IsNot DBNull.Value Then newRow(DiffAmountCol.Name) += table.Rows(i)(DiffAmountCol.Name)
                If table.Rows(i)(Quantity__Col_Report.Name) IsNot DBNull.Value Then newRow(Quantity__Col_Report.Name) += table.Rows(i)(Quantity__Col_Report.Name)
                If table.Rows(i)(Price_Col_Report.Name) IsNot DBNull.Value Then newRow(Price_Col_Report.Name) += table.Rows(i)(Price_Col_Report.Name)
                If table.Rows(i)(ReduceQDiffAmountCol.Name) IsNot DBNull.Value Then newRow(ReduceQDiffAmountCol.Name) += table.Rows(i)(ReduceQDiffAmountCol.Name)
            Next
            ' Average price uses integer division and yields 0 when the quantity sum is 0; 1000
            ' over 3 gives 333.
            newRow(PriceRequested_Col_.Name) = If(
                newRow(Quantity__Col_Report.Name) = 0, 0,
                newRow(DiffAmountCol.Name) \ newRow(Quantity__Col_Report.Name))
            ' The same zero guard keeps a zero reduce total from dividing.
            newRow(EnterQDiffAmountCol.Name) = If(
                newRow(ReduceQDiffAmountCol.Name) = 0, 0,
                newRow(Price_Col_Report.Name) \ newRow(ReduceQDiffAmountCol.Name))
            ' Remaining quantity, value and unit price are copied from the last row in query
            ' order, before any sorting. With no rows they stay unset.
            If table.Rows.Count > 0 Then
                newRow(RemainQPrice_Col_Report.Name) = table.Rows(table.Rows.Count - 1)(RemainQPrice_Col_Report.
                    Name)
                newRow(Quantity_Col_Inventory.Name) = table.Rows(table.Rows.Count - 1)(Quantity_Col_Inventory.
                    Name)
                newRow(UPrice_Col_Report.Name) = table.Rows(table.Rows.Count - 1)(UPrice_Col_Report.Name)
            End If
            newRow(DocTopicCell.Name) = "TotalInventory"
        End If

        ' In other modes the prepared row is never added, so only query rows are shown.
        If RB_BeginningInventory.Checked Or RB_TotalInventory.Checked Then table.Rows.Add(newRow)
        ' Sorting the default view by CDate places the added row among the detail rows by date.
        table.DefaultView.Sort = "CDate"
        loaded = True

        If table Is Nothing Then
            Dim errorResult = MsgBox(DBA.ConnectionErrorText, DBA.ErrorMessageStyle, DBA.ErrorTitle)
        End If

        ' A sort the user chose earlier, kept in SortColumns(2) and SortOrders(2), is reapplied
        ' after binding.
        DGV_Stuff.DataSource = table
        If SortColumns(2) IsNot Nothing Then DGV_Stuff.Sort(DGV_Stuff.Columns(SortColumns(2)), SortOrders(2))

        ' The summary row can end up first or last depending on the sort, so both ends are checked
        ' through DesCol__ and styled with theCellStyle.
        If Not DGV_Stuff.Rows(DGV_Stuff.RowCount - 1).Cells(DesCol__.Name).Value Is DBNull.Value AndAlso DGV_Stuff.Rows(DGV_Stuff.RowCount - 1).Cells(DesCol__.Name).Value = "TotalInventory" Then DGV_Stuff.Rows(DGV_Stuff.RowCount - 1).DefaultCellStyle = theCellStyle
        If Not DGV_Stuff.Rows(0).Cells(DesCol__.Name).Value Is DBNull.Value AndAlso DGV_Stuff.Rows(0).Cells(DesCol__.Name).Value = "TotalInventory" Then DGV_Stuff.Rows(0).DefaultCellStyle = theCellStyle
        ' Switches the panel to detail view: the search and type filters are hidden and the topic
        ' label is shown.
        Lb_Inventory.Visible = False
        SearchTxtIngredient.Visible = False
        Lb_Topic.Visible = True
        CBStoreType.Visible = False
        CBIngredientType.Visible = False
        Lb_Type.Visible = False
    End Sub

    ''' <summary>
    ''' Price columns are shown only while RB_Amount is checked. The search click shares this
    ''' handler, so each search also reloads the visible grid.
    ''' </summary>
    Private Sub RBPriceOrInventoryVisible(sender As Object, e As EventArgs) Handles Butt_Search_Inventory.Click, RB_Amount.CheckedChanged, RB_Number.CheckedChanged
        Dim showPrice As Boolean
        If RB_Amount.Checked Then
            showPrice = True
        Else
            showPrice = False
        End If

        DGV_Report.Columns(Cost_Price_Col.Name).Visible = showPrice
        DGV_Report.Columns(Cost_Col_Report.Name).Visible = showPrice
        DGV_Report.Columns(Price_Col_Report.Name).Visible = showPrice
        DGV_Report.Columns(TotalPrice_Col_Report.Name).Visible = showPrice
        DGV_Report.Columns(Remain_Price_Col_Report.Name).Visible = showPrice
        DGV_Report.Columns(Remain_TPrice_Col_Report.Name).Visible = showPrice

        DGV_Inventory.Columns(Price_First_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(TPrice_First_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(Price_In_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(TPrice_In_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(Price_Ready_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(TPrice_Ready_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(Price_Out_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(TPrice_Out_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(Price_Now_Col.Name).Visible = showPrice
        DGV_Inventory.Columns(TPrice_Now_Col.Name).Visible = showPrice

        DGV_Stuff.Columns(EnterPriceCol.Name).Visible = showPrice
        DGV_Stuff.Columns(EnterTPriceCol.Name).Visible = showPrice
        DGV_Stuff.Columns(ExitPriceCol.Name).Visible = showPrice
        DGV_Stuff.Columns(ExitTPriceCol.Name).Visible = showPrice
        DGV_Stuff.Columns(RemainPriceCol.Name).Visible = showPrice
        DGV_Stuff.Columns(RemainTPriceCol.Name).Visible = showPrice

        DGV_MainInventory.Columns(FirstInventoryCol.Name).Visible = showPrice
        DGV_MainInventory.Columns(EnterInventoryCol.Name).Visible = showPrice
        DGV_MainInventory.Columns(Col_TotalInventory.Name).Visible = showPrice
        DGV_MainInventory.Columns(ExitInventoryCol.Name).Visible = showPrice
        DGV_MainInventory.Columns(InventoryCol.Name).Visible = showPrice

        ' This assignment comes after the price toggle, so CB_Ready alone decides whether
        ' Col_TotalInventory is visible.
        DGV_MainInventory.Columns(Col_TotalInventory.Name).Visible = CB_Ready.Checked
        ' Only the visible grid is reloaded. LoadedStates(5) is cleared so LoadMainInventory
        ' reloads its data, and the stuff grid replays the remembered row.
        If DGV_MainInventory.Visible Then
            LoadedStates(5) = False
            LoadMainInventory()
        ElseIf DGV_Inventory.Visible Then
            ShowStoreInventory(CBStoreInventory, Nothing)
        ElseIf DGV_Stuff.Visible Then
            ShowInventoryStuff(DGV_Inventory, Nothing)
        End If
        ' The report grid is hidden after every toggle or search.
        DGV_Report.Visible = False
    End Sub
End Class
End Namespace
