' Fills the inventory grid when a store is picked in CBStoreInventory. It reads a start date and
' an end date from the year, month and day combo boxes and encodes each as a yyyymmdd integer. In
' goods mode it reads per-date columns of [@tbItems] and renames them to fixed names. Otherwise it
' computes balances from [@tbTransactionDetail] with grouped subqueries joined back to the items.
' Both paths produce the same fixed column names, so the shared tail can total them into a summary
' row, drop zero rows, number and bind the rows, and then set column visibility and sort.
' IsZeroOrNull supports the zero-row filters.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

    ''' <summary>
    ''' Runs on every change of the store selection. Nothing happens unless the selected value is
    ''' numeric, so a Nothing or non-numeric value leaves the form as it is.
    ''' </summary>
    Private Sub LBLookupIngredient_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBStoreInventory.SelectedValueChanged
        ' Or evaluates both tests, so a numeric string passes through IsNumeric as well as a boxed
        ' Integer.
        If TypeOf sender.SelectedValue Is Integer Or IsNumeric(sender.SelectedValue) Then
            SearchTxtIngredient.Visible = True
            Lb_Topic.Visible = False
            CBStoreType.Visible = False
            CBIngredientType.Visible = True
            Lb_Type.Visible = True
            Lb_Type.Text = "Nhóm hàng"
            ' The visibility changes above still apply when a year is missing; only the data load
            ' is skipped.
            If CB_Year_Inventory.SelectedItem Is Nothing Or _
                CB_Year_Inventory_I.SelectedItem Is Nothing Then Exit Sub
            ' Starts the filter with a condition that is always true, so every later piece can
            ' begin with " AND" whether or not earlier pieces were added.
            Dim Sql As String = " AND 1=1"
            Try
                sender.Visible = True
                Lb_Inventory.Visible = True
                ' A negative month item means that month of the previous year. For example, year
                ' 2024, month -12 and day 31 give (2024-1)*10000 + 12*100 + 31 = 20231231, while
                ' month 3 and day 5 give 20240305.
                Dim Year_Month_Day_inventory_I As Integer = (CB_Year_Inventory_I.Text + If(CB_Month_Inventory_I.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(CB_Month_Inventory_I.SelectedItem)) * 100 + CB_Day_Inventory_I.Text
                Dim Year_Month_Day_inventory As Integer = (CB_Year_Inventory.Text + If(CB_Month_Inventory.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(CB_Month_Inventory.SelectedItem)) * 100 + CB_Day_Inventory.Text
                ' Comparing the yyyymmdd integers orders the dates by calendar time, so a start
                ' date later than the end date is rejected before any query runs.
                If Year_Month_Day_inventory_I > Year_Month_Day_inventory Then
                    Dim result As MsgBoxResult = MsgBox("Ngày kiểm đầu kỳ phải trước hay trùng với ngày kiểm cuối kỳ", MsgBoxStyle.Critical, "Chú ý!")
                    Exit Sub
                End If
                ' Store_ID is inserted into every query below as a number.
                Dim Store_ID As Integer = CBStoreInventory.SelectedValue
                Dim tableX As New DataTable
                ' The store ID column is shown only when Store_ID is 0.
                DGV_Inventory.Columns(StoreIDIDCol_.Name).Visible = (Store_ID = 0)
                If RB_Good.Checked Then
                    ' Single quotes are doubled so the search text stays inside the N'...'
                    ' literal, and the % on both sides matches the text anywhere in the item code.
                    If SearchTxtIngredient.Text IsNot Nothing AndAlso SearchTxtIngredient.Text <> "" Then
                        Sql &= " AND ([@ItemCode_] LIKE N'%" & SearchTxtIngredient.Text.Replace("'", "''") & "%')"
                    End If
                    If CBIngredientType.SelectedValue IsNot Nothing AndAlso TypeOf CBIngredientType.SelectedValue Is Integer AndAlso CBIngredientType.Text <> "" Then
                        Sql &= " AND [@Group_ID] = " & CBIngredientType.SelectedValue
                    End If
                    If CB_ActiveStuff.Checked Then Sql &= " AND [@ItemActive_] = 1"
                    ' The values live in columns whose names carry a date, and this builds aliases
                    ' that copy them into fixed names. With start date 20240101, [@YearAmfirst_]
                    ' becomes [@YearAmBalance_20240101], and [@YearAmBalance_] becomes that
                    ' balance plus [@YearAmInpDetail_20240101] minus [@YearAmOutDetail_20240101].
                    Dim collaspe_Inventory As String = ",[@YearAmfirst_] = [@YearAmBalance_" & Year_Month_Day_inventory_I &
                        "], [@YearAmBalance_] = [@YearAmBalance_" & Year_Month_Day_inventory_I &
                        "] + [@YearAmInpDetail_" & Year_Month_Day_inventory_I &
                        "] - [@YearAmOutDetail_" & Year_Month_Day_inventory_I &
                        "], [@YearAmInpStore_] = [@YearAmInpStore_" & Year_Month_Day_inventory_I &
                        "] + [@YearAmInpDetail_" & Year_Month_Day_inventory_I & "]"
                    ' Period columns carry both dates joined by an underscore, for example
                    ' [@YearAmInp_20240101_20240131] when the end date is 20240131.
                    collaspe_Inventory &= ", [@YearAmInp_] = [@YearAmInp_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory &
                        "], [@YearAmOut_] = [@YearAmOut_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory &
                        "], [@YearAmInpDetail_] = [@YearAmInpDetail_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory &
                        "], [@YearAmOutDetail_] = [@YearAmOutDetail_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory & "]"
                    collaspe_Inventory &= ", [@YearAmOutStore_] = [@YearAmOutStore_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory &
                        "], [@OpnQty_] = [@OpnQty_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory &
                        "], [@ClosingQty_] = [@ClosingQty_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory &
                        "], [@OpnQtyAfterCancel_] = [@OpnQtyAfterCancel_" & Year_Month_Day_inventory_I & "_" & Year_Month_Day_inventory & "]"
                    ' The three store columns named for the end date are set to the constant
                    ' Store_ID in every row.
                    collaspe_Inventory &= ",[Store_" & Year_Month_Day_inventory & "] = (" & Store_ID &
                        "), [StoreIn_" & Year_Month_Day_inventory & "] = (" & Store_ID &
                        "), [StoreOut_" & Year_Month_Day_inventory & "] = (" & Store_ID & ")"
                    ' SELECT * keeps the original columns, and the alias list adds the fixed-name
                    ' copies that the totalling loop and the grid read.
                    tableX = Generate_Table("SELECT *" & collaspe_Inventory & " FROM [@tbItems] WHERE [@StoreID_] = " & Store_ID & Sql & " ORDER BY [@ItemCode_]", True, True, True, 30UI, False, True)

                Else
                    ' SqlC repeats the item filters for use inside each subquery's WHERE clause,
                    ' where [@tbItems] is joined as I.
                    Dim SqlC As String = ""
                    If SearchTxtIngredient.Text IsNot Nothing AndAlso SearchTxtIngredient.Text <> "" Then
                        Sql &= " AND ([@ItemCode_] LIKE N'%" & SearchTxtIngredient.Text.Replace("'", "''") & "%')"
                        SqlC &= " AND ([@ItemCode_] LIKE N'%" & SearchTxtIngredient.Text.Replace("'", "''") & "%')"
                    End If
                    If CBIngredientType.SelectedValue IsNot Nothing AndAlso TypeOf CBIngredientType.SelectedValue Is Integer AndAlso CBIngredientType.Text <> "" Then
                        Sql &= " AND [@Group_ID] = " & CBIngredientType.SelectedValue
                        SqlC &= " AND [@Group_ID] = " & CBIngredientType.SelectedValue
                    End If
                    If CB_ActiveStuff.Checked Then
                        Sql &= " AND [@ItemActive_] = 1"
                        SqlC &= " AND [@ItemActive_] = 1"
                    End If
                    Dim SqlSUM As String = " [OpninvSum] = (SELECT SUM(t01.[@YearAmBalance_" & Year_Month_Day_inventory_I &
                        "]) FROM [@tbItems] t01), [ItemAmInpSum] = (SELECT SUM(t01.[@YearAmInpDetail_" & Year_Month_Day_inventory_I &
                        "]) FROM [@tbItems] t01), [ItemAmOutSum] = (SELECT SUM(t01.[@YearAmOutDetail_" & Year_Month_Day_inventory_I &
                        "]) FROM [@tbItems] t01)"
                    SqlSUM &= ", [ItemInpSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.Direction_ > 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory &
                        "), [ItemOutSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.Direction_ < 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory &
                        "), [ItemInpCancelSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.IsReportCancel_ = 1 AND T.Direction_ > 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory &
                        "), [ItemOutCancelSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.IsReportCancel_ = 1 AND T.Direction_ < 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory & ")"
                    SqlSUM &= ", [SaleInpSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.VoucherKey_ = 5 AND T.Direction_ > 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory &
                        "), [SaleOutSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.VoucherKey_ = 5 AND T.Direction_ < 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory &
                        "), [RepairInpSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.VoucherKey_ = 7 AND T.Direction_ > 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory &
                        "), [RepairOutSum] = (SELECT SUM(Convert(Float,T.Quantity_)) FROM [@tbTransactionDetail] T WHERE T.VoucherKey_ = 7 AND T.Direction_ < 0 AND T.DocDate_ > " &
                        Year_Month_Day_inventory_I & " AND T.DocDate_ <= " & Year_Month_Day_inventory & ")"
                    SqlSUM &= ", [StoreSum] = (SELECT COUNT(*) FROM [@tbItems] t01 WHERE t01.[Store_" & Year_Month_Day_inventory & "] = " & Store_ID &
                        "), [StoreInSum] = (SELECT COUNT(*) FROM [@tbItems] t01 WHERE t01.[StoreIn_" & Year_Month_Day_inventory & "] = " & Store_ID &
                        "), [StoreOutSum] = (SELECT COUNT(*) FROM [@tbItems] t01 WHERE t01.[StoreOut_" & Year_Month_Day_inventory & "] = " & Store_ID & ")"
                    If Me.CB_FactureDate.Checked Then
                        Dim receipt As String = ""
                        ' Builds the voucher filter that applies only to the period subquery. If
                        ' both boxes are checked it gives " AND (T.VoucherKey_=5 OR
                        ' T.VoucherKey_=7)", if only the second is checked it gives " AND
                        ' (T.VoucherKey_=7)", and if neither is checked it stays empty.
                        If Me.CB_Sale.Checked Then receipt &= " AND (T.VoucherKey_=" & 5
                        If Me.CB_Repair.Checked Then receipt &= If(receipt <> "", " OR ", " AND (") & "T.VoucherKey_=" & 7
                        ' The closing parenthesis is added only when an opening one was written.
                        receipt &= If(receipt = "", "", ")")
                        ' TB is the net quantity (Quantity_ times Direction_) up to and including
                        ' the end date for this store, excluding cancelled lines. It is an INNER
                        ' JOIN, so items with no such lines are left out. TF is the same sum up to
                        ' the start date. TT splits the lines after the start date and up to the
                        ' end date into inward and outward totals. The LEFT JOINs and ISNULL turn
                        ' missing TF and TT rows into 0.
                        tableX = Generate_Table("SELECT TS.*, [@YearAmBalance_] = ISNULL(TB.AmountBalance_, 0), [@YearAmfirst_] = ISNULL(TF.AmountBalance_, 0), [@YearAmInp_] = ISNULL(TT.AmountIn, 0), [@YearAmOut_] = ISNULL(TT.AmountOut, 0) FROM [@tbItems] TS INNER JOIN (SELECT T.ItemID, AmountBalance_ = SUM(Convert(Float,T.Quantity_)*T.Direction_) FROM [@tbTransactionDetail] T INNER JOIN [@tbItems] I ON I.ItemID = T.ItemID WHERE T.[IsReportCancel_]=0" &
                            SqlC & " AND T.DocDate_ BETWEEN 0 AND " & Year_Month_Day_inventory & " AND T.StoreID_ = " & Store_ID &
                            " GROUP BY T.ItemID) TB ON TB.ItemID = TS.ItemID LEFT JOIN (SELECT T.ItemID, AmountBalance_ = SUM(Convert(Float,T.Quantity_)*T.Direction_) FROM [@tbTransactionDetail] T INNER JOIN [@tbItems] I ON I.ItemID = T.ItemID WHERE T.[IsReportCancel_]=0" &
                            SqlC & " AND T.DocDate_ <= " & Year_Month_Day_inventory_I & " AND T.StoreID_ = " & Store_ID &
                            " GROUP BY T.ItemID) TF ON TF.ItemID = TS.ItemID LEFT JOIN (SELECT T.ItemID, AmountIn = SUM(CASE WHEN T.Direction_ > 0 THEN Convert(Float,T.Quantity_) ELSE 0 END), AmountOut = SUM(CASE WHEN T.Direction_ < 0 THEN Convert(Float,T.Quantity_) ELSE 0 END) FROM [@tbTransactionDetail] T INNER JOIN [@tbItems] I ON I.ItemID = T.ItemID WHERE T.[IsReportCancel_]=0" &
                            SqlC & " AND T.DocDate_ <= " & Year_Month_Day_inventory & " AND T.DocDate_ > " & Year_Month_Day_inventory_I & receipt & " AND T.StoreID_ = " & Store_ID &
                            " GROUP BY T.ItemID) TT ON TT.ItemID = TS.ItemID", True, True, True, 30UI, False, True)

                    Else
                        ' Same three subqueries as the branch above, but TT counts every voucher
                        ' type in the period.
                        tableX = Generate_Table("SELECT TS.*, [@YearAmBalance_] = ISNULL(TB.AmountBalance_, 0), [@YearAmfirst_] = ISNULL(TF.AmountBalance_, 0), [@YearAmInp_] = ISNULL(TT.AmountIn, 0), [@YearAmOut_] = ISNULL(TT.AmountOut, 0) FROM [@tbItems] TS INNER JOIN (SELECT T.ItemID, AmountBalance_ = SUM(Convert(Float,T.Quantity_)*T.Direction_) FROM [@tbTransactionDetail] T INNER JOIN [@tbItems] I ON I.ItemID = T.ItemID WHERE T.[IsReportCancel_]=0" &
                            SqlC & " AND T.DocDate_ BETWEEN 0 AND " & Year_Month_Day_inventory & " AND T.StoreID_ = " & Store_ID &
                            " GROUP BY T.ItemID) TB ON TB.ItemID = TS.ItemID LEFT JOIN (SELECT T.ItemID, AmountBalance_ = SUM(Convert(Float,T.Quantity_)*T.Direction_) FROM [@tbTransactionDetail] T INNER JOIN [@tbItems] I ON I.ItemID = T.ItemID WHERE T.[IsReportCancel_]=0" &
                            SqlC & " AND T.DocDate_ <= " & Year_Month_Day_inventory_I & " AND T.StoreID_ = " & Store_ID &
                            " GROUP BY T.ItemID) TF ON TF.ItemID = TS.ItemID LEFT JOIN (SELECT T.ItemID, AmountIn = SUM(CASE WHEN T.Direction_ > 0 THEN Convert(Float,T.Quantity_) ELSE 0 END), AmountOut = SUM(CASE WHEN T.Direction_ < 0 THEN Convert(Float,T.Quantity_) ELSE 0 END) FROM [@tbTransactionDetail] T INNER JOIN [@tbItems] I ON I.ItemID = T.ItemID WHERE T.[IsReportCancel_]=0" &
                            SqlC & " AND T.DocDate_ <= " & Year_Month_Day_inventory & " AND T.DocDate_ > " & Year_Month_Day_inventory_I & " AND T.StoreID_ = " & Store_ID &
                            " GROUP BY T.ItemID) TT ON TT.ItemID = TS.ItemID", True, True, True, 30UI, False, True)

                    End If

                End If

                ' The summary row is created from tableX so it has the same schema, and its totals
                ' start at 0 so that += works on them.
                Dim sumrowInventory As DataRow = tableX.NewRow
                sumrowInventory("@YearAmfirst_") = 0
                sumrowInventory("@YearAmBalance_") = 0
                sumrowInventory("@YearAmInp_") = 0
                sumrowInventory("@YearAmOut_") = 0
                sumrowInventory("@YearAmInpDetail_") = 0
                sumrowInventory("@YearAmOutDetail_") = 0
                sumrowInventory("@YearAmInpStore_") = 0
                sumrowInventory("@YearAmOutStore_") = 0
                ' Walks backwards so RemoveAt does not shift rows that have not been visited yet.
                ' Totals are added before the removal checks, so the summary row still includes
                ' rows that the zero filters drop.
                For i As Integer = tableX.Rows.Count - 1 To 0 Step -1
                    ' DBNull cells are skipped, because adding DBNull would throw.
                    If tableX.Rows(i)("@YearAmfirst_") IsNot DBNull.Value Then sumrowInventory("@YearAmfirst_") += tableX.Rows(i)("@YearAmfirst_")
                    If tableX.Rows(i)("@YearAmBalance_") IsNot DBNull.Value Then sumrowInventory("@YearAmBalance_") += tableX.Rows(i)("@YearAmBalance_")

                    If tableX.Rows(i)("@YearAmInp_") IsNot DBNull.Value Then sumrowInventory("@YearAmInp_") += tableX.Rows(i)("@YearAmInp_")
                    If tableX.Rows(i)("@YearAmOut_") IsNot DBNull.Value Then sumrowInventory("@YearAmOut_") += tableX.Rows(i)("@YearAmOut_")

                    If tableX.Rows(i)("@YearAmInpDetail_") IsNot DBNull.Value Then sumrowInventory("@YearAmInpDetail_") += tableX.Rows(i)("@YearAmInpDetail_")
                    If tableX.Rows(i)("@YearAmOutDetail_") IsNot DBNull.Value Then sumrowInventory("@YearAmOutDetail_") += tableX.Rows(i)("@YearAmOutDetail_")

                    If tableX.Rows(i)("@YearAmInpStore_") IsNot DBNull.Value Then sumrowInventory("@YearAmInpStore_") += tableX.Rows(i)("@YearAmInpStore_")
                    If tableX.Rows(i)("@YearAmOutStore_") IsNot DBNull.Value Then sumrowInventory("@YearAmOutStore_") += tableX.Rows(i)("@YearAmOutStore_")

                    ' With CB_Zero checked, a row is dropped when its out-detail and in-store
                    ' amounts are both zero or null.
                    If CB_Zero.Checked AndAlso (IsZeroOrNull(tableX.Rows(i)("@YearAmOutDetail_")) And
                        IsZeroOrNull(tableX.Rows(i)("@YearAmInpStore_"))) Then

                        tableX.Rows.RemoveAt(i)
                    ElseIf CB_NonZero.Checked AndAlso
                        (IsZeroOrNull(tableX.Rows(i)("@YearAmOutDetail_")) And IsZeroOrNull(tableX.Rows(i)("@YearAmInpStore_")) And IsZeroOrNull(tableX.Rows(i)("@YearAmOutStore_")) And IsZeroOrNull(tableX.Rows(i)("@YearAmInpDetail_"))) Then
                        tableX.Rows.RemoveAt(i)
                    End If
                Next


                ' Numbering runs after the removals, so the remaining rows get consecutive STT_
                ' values starting at 1.
                For i As Integer = 0 To tableX.Rows.Count - 1 Step 1
                    tableX.Rows(i)("STT_") = i + 1
                Next



                ' The summary row is inserted at the top only when the combo box has a Tag. It is
                ' added after numbering, so it has no STT_ value.
                If sender.Tag IsNot Nothing Then
                    sumrowInventory("@ItemName_") = "Tổng cộng:"
                    tableX.Rows.InsertAt(sumrowInventory, 0)
                End If
                ' Assigning a new table rebinds the grid, so the column visibility and sort
                ' settings below are applied after this line.
                DGV_Inventory.DataSource = tableX


                ' The ready-stock columns follow CB_Ready. Their price and total columns appear
                ' only when RB_Amount is also checked.
                If CB_Ready.Checked = False Then
                    DGV_MainInventory.Columns(Col_TotalInventory.Name).Visible = False
                    DGV_Inventory.Columns(Quantity_Ready_Col.Name).Visible = False
                    DGV_Inventory.Columns(TPrice_Ready_Col.Name).Visible = False
                    DGV_Inventory.Columns(Price_Ready_Col.Name).Visible = False
                Else
                    DGV_MainInventory.Columns(Col_TotalInventory.Name).Visible = True
                    DGV_Inventory.Columns(Quantity_Ready_Col.Name).Visible = True
                    DGV_Inventory.Columns(TPrice_Ready_Col.Name).Visible = RB_Amount.Checked
                    DGV_Inventory.Columns(Price_Ready_Col.Name).Visible = RB_Amount.Checked
                End If
                ' The opening-stock columns are shown when RB_BeginningInventory is checked, or
                ' when the start month (prefix removed) followed by the day equals the fiscal
                ' start month in two digits followed by "01". For example, FiscalStartMonth 4
                ' needs the text "0401".
                If Not RB_BeginningInventory.Checked And CB_Month_Inventory_I.SelectedItem.ToString.Replace("Tháng ", "") & CB_Day_Inventory_I.SelectedItem <>
                                FiscalStartMonth.ToString("00") & "01" Then
                    DGV_Inventory.Columns(Quantity_First_Col.Name).Visible = False
                    DGV_Inventory.Columns(TPrice_First_Col.Name).Visible = False
                    DGV_Inventory.Columns(Price_First_Col.Name).Visible = False
                Else
                    DGV_Inventory.Columns(Quantity_First_Col.Name).Visible = True
                    DGV_Inventory.Columns(TPrice_First_Col.Name).Visible = RB_Amount.Checked
                    DGV_Inventory.Columns(Price_First_Col.Name).Visible = RB_Amount.Checked
                End If
                ' Reapplies the stored sort for this grid, kept in slot 1 of SortColumnNames and
                ' SortDirections, after the rebind.
                If SortColumnNames(1) IsNot Nothing Then
                    DGV_Inventory.Sort(DGV_Inventory.Columns(SortColumnNames(1)), SortDirections(1))
                End If
            Catch ex As Exception
                ' Any failure in the date parsing, queries or grid updates goes to the shared
                ' handler. The grid then keeps whatever it showed before.
                ErrorExceptionHandler(ex, True)
            End Try

        End If


    End Sub

    ''' <summary>
    ''' Treats a cell as empty when it is DBNull or equals 0. OrElse stops DBNull from reaching the
    ''' late-bound comparison with 0.
    ''' </summary>
    Private Function IsZeroOrNull(value As Object) As Boolean
        Return IsDBNull(value) OrElse value = 0
    End Function
End Class
End Namespace
