' Refreshes the orders screen for one store and branch. It reads summary counts into the shared
' OrderStats, reloads the three order grids from queries built out of string-table pieces and the
' selected order types, and rewrites the summary labels. It then walks the grids to auto-print or
' announce at most one pending order per category. State is shared through OrdersForm, MainForm,
' OrderStats, PrintSettings and DataFunctions, and flags written into grid cells record which rows
' were already printed or announced, so repeated calls work through pending orders one at a time.
' Exceptions are logged with a progress counter rather than raised.
Namespace A
    Partial Module OrderFunctions

        ''' <summary>
        ''' forceReload requeries the first two grids even when they already have a source;
        ''' directPrint is passed through to PrintOrderRow; orderTypeFilters is read only at indices
        ''' 1 to 3, so it needs at least four elements; a storeId of 0 means the default store.
        ''' </summary>
        Public Sub RefreshOrders(ByVal forceReload As Boolean, ByVal directPrint As Boolean, ByVal orderTypeFilters As Boolean(), Optional ByVal storeId As Integer = 0)
            Dim extraInfo As String
            ' Progress marker reported in the error log: it grows by 10 for each row visited in
            ' the pay-bill notification loop, so an exception while on the third row of that loop
            ' logs 30, and one raised before that loop logs 0.
            Dim stepCounter As Integer = 0

            Try
                ' The wait cursor is reset on both exits: before the early return below and after
                ' the Try block.
                OrdersForm.Cursor = Cursors.WaitCursor

                If storeId = 0 Then
                    storeId = DataFunctions.DefaultStoreId
                End If
                ' A Nothing result signals a failed read, with the reason left in
                ' DataFunctions.LastErrorMessage.
                Dim table As DataTable = DataFunctions.GetOrderStatistics(storeId, DataFunctions.CurrentBranch.Id)
                If table Is Nothing Then
                    ' Server-not-found and database-not-found failures end the refresh without a
                    ' message; any other error is shown in a message box.
                    If Not (DataFunctions.LastErrorMessage = ConnectionErrors.ServerNotFound.ToString() Or DataFunctions.LastErrorMessage = ConnectionErrors.DatabaseNotFound.ToString()) Then
                        ' messageShowing stops a second call from opening another box while one is
                        ' already up; the branch's right-to-left flag picks the box style.
                        If Not messageShowing Then
                            messageShowing = True
                            If DataFunctions.CurrentBranch.IsRightToLeft Then MsgBox(DataFunctions.LastErrorMessage, MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading, Lang.Texts(102))
                            If Not DataFunctions.CurrentBranch.IsRightToLeft Then
                                MsgBox(DataFunctions.LastErrorMessage, MsgBoxStyle.Critical, Lang.Texts(102))
                            End If
                            messageShowing = False
                        End If
                    End If
                    ' Exit Sub inside the Try skips the reset after the block, so the cursor is
                    ' restored here.
                    OrdersForm.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' A null column leaves the previous value in the shared OrderStats, and if several
                ' rows come back the last non-null value wins.
                For Each statRow As DataRow In table.Rows
                    If Not (statRow(0) Is DBNull.Value) Then OrderStats.NewOrdersCount = CULng(statRow(0))
                    If Not (statRow(1) Is DBNull.Value) Then OrderStats.ActiveOrdersCount = CULng(statRow(1))
                    If Not (statRow(2) Is DBNull.Value) Then OrderStats.PayBilledCount = CULng(statRow(2))
                    If Not (statRow(3) Is DBNull.Value) Then OrderStats.CanceledCount = CULng(statRow(3))
                    If Not (statRow(4) Is DBNull.Value) Then OrderStats.TotalPrice = CLng(statRow(4))
                    If Not (statRow(5) Is DBNull.Value) Then OrderStats.OrdersCount = CLng(statRow(5))

                    ' The deleted count is read only while the canceled label is in the
                    ' Lang.Texts(159) mode, and only when the statistics row has a seventh column.
                    If (OrdersForm.CanceledOrderTxt.Text.Contains(Lang.Texts(159))) Then
                        If statRow.ItemArray.Length > 6 AndAlso Not (statRow(6) Is DBNull.Value) Then
                            OrderStats.DeletedCount = CLng(statRow(6))
                        End If
                    End If
                Next

                ' Index order matters below: 0 is the open orders grid, 1 the pay-bill grid, 2 the
                ' canceled or deleted view.
                Dim grids(2) As DataGridView
                grids(0) = OrdersForm.DGVOrders
                grids(1) = OrdersForm.DGVPayBillOrders
                grids(2) = OrdersForm.DGVCanceledOrders

                ' The filter starts with a fixed piece ending in 5 and gains one piece per checked
                ' type, so checking types 1 and 3 appends pieces ending in 1 and 3.
                Dim typeFilter As String = StringTable.GetString(852782) + CStr(5)

                For i As Integer = 1 To 3
                    If (orderTypeFilters(i)) Then
                        ' The joiner depends on whether the marker piece is already in the string,
                        ' so the first appended type and later ones get different joiners; once
                        ' the marker is present, a closing piece is added after the loop.
                        If Not (typeFilter.Contains(StringTable.GetString(120148))) Then
                            typeFilter += StringTable.GetString(124060)
                        Else
                            typeFilter += StringTable.GetString(34022)
                        End If
                        typeFilter += StringTable.GetString(852825) + CStr(i)
                    End If
                Next

                If typeFilter.Contains(StringTable.GetString(120148)) Then typeFilter += StringTable.GetString(13310)

                ' Without forceReload a grid that already has a source is not requeried; CBNowDate
                ' chooses between two query prefixes, while the filter, store id and branch id are
                ' appended the same way in both.
                If forceReload Or grids(0).DataSource Is Nothing Then
                    If (OrdersForm.CBNowDate.Checked) Then
                        table = CType(DataFunctions.RunQuery(StringTable.GetString(852866) + typeFilter + StringTable.GetString(852981) + CStr(storeId) + StringTable.GetString(853026) + CStr(DataFunctions.CurrentBranch.Id) + StringTable.GetString(13310), False), DataTable)
                    Else
                        table = CType(DataFunctions.RunQuery(StringTable.GetString(853206) + typeFilter + StringTable.GetString(852981) + CStr(storeId) + StringTable.GetString(853026) + CStr(DataFunctions.CurrentBranch.Id) + StringTable.GetString(13310), False), DataTable)
                    End If
                    ' The bound table is replaced only when the row count changed, so flags
                    ' already written into the current cells stay in place when a reload returns
                    ' the same number of rows.
                    If grids(0).DataSource Is Nothing OrElse grids(0).DataSource.DefaultView.Count <> table.Rows.Count Then grids(0).DataSource = table
                End If

                If forceReload Or grids(1).DataSource Is Nothing Then
                    ' Same rule as the first grid, with a different piece in front of the branch
                    ' id.
                    table = CType(DataFunctions.RunQuery(StringTable.GetString(853206) + typeFilter + StringTable.GetString(852981) + CStr(storeId) + StringTable.GetString(853219) + CStr(DataFunctions.CurrentBranch.Id) + StringTable.GetString(13310), False), DataTable)
                    If grids(1).DataSource Is Nothing OrElse grids(1).DataSource.DefaultView.Count <> table.Rows.Count Then grids(1).DataSource = table
                End If

                ' The canceled label's own text selects which query fills the third grid, and the
                ' label is rewritten with the matching count: the canceled count in one mode, the
                ' deleted count in the other.
                If (OrdersForm.CanceledOrderTxt.Text.Contains(Lang.Texts(160))) Then
                    table = CType(DataFunctions.RunQuery(StringTable.GetString(853206) + typeFilter + StringTable.GetString(852981) + CStr(storeId) + StringTable.GetString(853399) + CStr(DataFunctions.CurrentBranch.Id) + StringTable.GetString(13310), False), DataTable)
                    OrdersForm.CanceledOrderTxt.Text = CStr(Lang.Texts(17) + StringTable.GetString(220708) + CStr(OrderStats.CanceledCount) + StringTable.GetString(13310))
                ElseIf (OrdersForm.CanceledOrderTxt.Text.Contains(Lang.Texts(159))) Then
                    table = CType(DataFunctions.RunQuery(StringTable.GetString(853206) + typeFilter + StringTable.GetString(852981) + CStr(storeId) + StringTable.GetString(853537) + CStr(DataFunctions.CurrentBranch.Id) + StringTable.GetString(13310), False), DataTable)
                    OrdersForm.CanceledOrderTxt.Text = CStr(Lang.Texts(16) + StringTable.GetString(220708) + CStr(OrderStats.DeletedCount) + StringTable.GetString(13310))
                End If

                ' Unlike the first two grids, forceReload here always rebinds; otherwise the same
                ' missing-source or changed-count rule applies.
                If forceReload Or grids(2).DataSource Is Nothing OrElse grids(2).DataSource.DefaultView.Count <> table.Rows.Count Then grids(2).DataSource = table

                ' Open orders shown are active minus pay-billed, so 12 active and 4 pay-billed
                ' display 8.
                OrdersForm.NotCanceledOrderTxt.Text = CStr(Lang.Texts(14) + StringTable.GetString(120148) + CStr(OrderStats.ActiveOrdersCount - OrderStats.PayBilledCount) + StringTable.GetString(13310))
                OrdersForm.PayBilledOrderTxt.Text = CStr(Lang.Texts(15) + StringTable.GetString(120148) + CStr(OrderStats.PayBilledCount) + StringTable.GetString(13310))
                Dim infoText As String
                ' The report button whose BackColor equals ActiveCol decides what the info line
                ' shows and which mode string is stored in OrderStats.ReportMode; with none active
                ' it falls back to the order-count view.
                If (OrdersForm.ReporPriceButt.BackColor = OrdersForm.ActiveCol) Then
                    ' TotalPrice is divided by PriceDivisor as a Double, so 12500 with a divisor
                    ' of 100 shows 125 in the configured format, followed by the currency name.
                    Dim average As Double = CType(OrderStats.TotalPrice / DataFunctions.PriceDivisor, Double)
                    infoText = average.ToString(StringTable.GetString(3733)) + StringTable.GetString(3402) + DataFunctions.CurrencyName
                    OrderStats.ReportMode = StringTable.GetString(188819)

                ElseIf (OrdersForm.ReportNumberButt.BackColor = OrdersForm.ActiveCol) Then
                    infoText = CStr(OrderStats.OrdersCount) + StringTable.GetString(3402) + Lang.Texts(29)
                    OrderStats.ReportMode = StringTable.GetString(51866)

                ElseIf (OrdersForm.ReportReciepcButt.BackColor = OrdersForm.ActiveCol) Then
                    infoText = CStr(OrderStats.PayBilledCount) + StringTable.GetString(3402) + Lang.Texts(30)
                    OrderStats.ReportMode = StringTable.GetString(88795)
                Else
                    infoText = CStr(OrderStats.OrdersCount) + StringTable.GetString(3402) + Lang.Texts(29)
                    OrderStats.ReportMode = StringTable.GetString(51866)
                End If

                ' extraInfo is not assigned earlier in this method, so this line supplies the
                ' canceled count for the second half of the info line.
                If extraInfo Is Nothing Then
                    extraInfo = CStr(OrderStats.CanceledCount) + StringTable.GetString(3402) + Lang.Texts(30)
                End If

                OrdersForm.OrderInfo.Text = CStr(Lang.Texts(27) + StringTable.GetString(198637) + infoText + StringTable.GetString(300477) + Lang.Texts(139) + StringTable.GetString(198637) + extraInfo)
                ' Pay-bill auto-print runs only when the grid has its printed-flag column;
                ' payRowIndex advances on every row so Rows(payRowIndex) is the same row as
                ' payRow.
                If (OrdersForm.DGVPayBillOrders.Columns.Contains(StringTable.GetString(853767))) Then
                    Dim payRowIndex As Integer = 0
                    For Each payRow As DataGridViewRow In OrdersForm.DGVPayBillOrders.Rows
                        Dim canPrint As Boolean = False

                        ' Company orders qualify only with PrintCompanyOrders on, table orders
                        ' when PrintAllTableOrders is on or the order is not yet paid, and every
                        ' other type always qualifies.
                        If (payRow.Cells(StringTable.GetString(853792)).Value = DataFunctions.OrderTypes.Company) Then
                            If (PrintSettings.PrintCompanyOrders) Then
                                canPrint = True
                            End If
                        ElseIf (payRow.Cells(StringTable.GetString(853792)).Value = DataFunctions.OrderTypes.Table) Then

                            If (PrintSettings.PrintAllTableOrders Or (payRow.Cells(StringTable.GetString(853823)).Value <> DataFunctions.PaymentStates.Paid)) Then
                                canPrint = True
                            End If
                        Else
                            canPrint = True
                        End If

                        ' A row is pending when its printed flag is null or 0.
                        If (canPrint AndAlso (payRow.Cells(StringTable.GetString(853767)).Value Is DBNull.Value OrElse payRow.Cells(StringTable.GetString(853767)).Value = 0)) Then
                            ' Printing is limited to this station's store: storeId must equal the
                            ' default store, or equal its resolved id on a station numbered below
                            ' StationGroup * 100 (group 3 admits stations up to 299). The
                            ' non-short-circuit And and Or call ResolveStoreId on every check.
                            If (AutoPrintEnabled And (storeId = DataFunctions.DefaultStoreId Or (storeId = ResolveStoreId(DataFunctions.DefaultStoreId) And DataFunctions.StationId < (DataFunctions.CurrentBranch.StationGroup * 100)))) Then
                                ' Marking before printing means a print that throws is not tried
                                ' again; with MarkAfterPrint the flag is set only after
                                ' PrintOrderRow returns, so an exception leaves the row pending
                                ' for the next refresh.
                                If Not (DataFunctions.MarkAfterPrint) Then
                                    If (OrdersForm.DGVPayBillOrders.Columns.Contains(StringTable.GetString(853767))) Then
                                        OrdersForm.DGVPayBillOrders.Rows(payRowIndex).Cells(StringTable.GetString(853767)).Value = True
                                    End If

                                End If
                                PrintOrderRow(payRow, directPrint, payRowIndex, storeId, StringTable.GetString(853860))

                                If (DataFunctions.MarkAfterPrint) Then
                                    If (OrdersForm.DGVPayBillOrders.Columns.Contains(StringTable.GetString(853767))) Then
                                        OrdersForm.DGVPayBillOrders.Rows(payRowIndex).Cells(StringTable.GetString(853767)).Value = True
                                    End If

                                End If
                                ' Only one order is printed per refresh; other pending rows are
                                ' handled by later calls.
                                Exit For
                            End If
                        End If
                        payRowIndex += 1
                    Next
                End If

                'table buyer orders--------------------------------------------------------------------------------------------------------------
                If PrintSettings.PrintTableOrders Then  'table
                    ' Same print pattern for table orders in the open grid, gated on
                    ' PrintTableOrders and using its own flag column and print mode string.
                    Dim tableRowIndex As Integer = 0
                    If (OrdersForm.DGVOrders.Columns.Contains(StringTable.GetString(853869))) Then
                        For Each r As DataGridViewRow In OrdersForm.DGVOrders.Rows
                            If r.Cells(StringTable.GetString(232938)).Value = DataFunctions.OrderTypes.Table Then

                                If (r.Cells(StringTable.GetString(853869)).Value Is DBNull.Value OrElse r.Cells(StringTable.GetString(853869)).Value = 0) Then
                                    If (AutoPrintEnabled And (storeId = DataFunctions.DefaultStoreId Or (storeId = ResolveStoreId(DataFunctions.DefaultStoreId) And DataFunctions.StationId < (DataFunctions.CurrentBranch.StationGroup * 100)))) Then
                                        If Not (DataFunctions.MarkAfterPrint) Then
                                            If (OrdersForm.DGVOrders.Columns.Contains(StringTable.GetString(853869))) Then
                                                OrdersForm.DGVOrders.Rows(tableRowIndex).Cells(StringTable.GetString(853869)).Value = True
                                            End If

                                        End If

                                        ' tableRowIndex advances on every row, including skipped
                                        ' ones, so the index passed here matches r's position.
                                        PrintOrderRow(r, directPrint, tableRowIndex, storeId, StringTable.GetString(271822))

                                        If (DataFunctions.MarkAfterPrint) Then
                                            If (OrdersForm.DGVOrders.Columns.Contains(StringTable.GetString(853869))) Then
                                                OrdersForm.DGVOrders.Rows(tableRowIndex).Cells(StringTable.GetString(853869)).Value = True
                                            End If

                                        End If
                                        Exit For
                                    End If
                                End If
                            End If
                            tableRowIndex += 1
                        Next
                    End If
                End If

                'company entrence------------------------------------------------------------------------------------------------------------------------------------------------------------
                Dim rowIndex As Integer = 0

                ' Announces the first open-grid row whose notified flag is null or 0 and whose
                ' order type has notifications enabled; the flag is set before the Try, so a
                ' failed balloon or command still counts as announced and is only logged.
                For Each row As DataGridViewRow In OrdersForm.DGVOrders.Rows
                    If OrdersForm.DGVOrders.Columns.Contains(StringTable.GetString(853892)) AndAlso (row.Cells(StringTable.GetString(853892)).Value Is DBNull.Value OrElse row.Cells(StringTable.GetString(853892)).Value = 0) Then
                        If (PrintSettings.NotifyDelivery AndAlso row.Cells(StringTable.GetString(232938)).Value = DataFunctions.OrderTypes.Delivery) Or (PrintSettings.NotifyTable AndAlso row.Cells(StringTable.GetString(232938)).Value = DataFunctions.OrderTypes.Table) Or (PrintSettings.NotifyCompany AndAlso row.Cells(StringTable.GetString(232938)).Value = DataFunctions.OrderTypes.Company) Then

                            OrdersForm.DGVOrders.Rows(rowIndex).Cells(StringTable.GetString(853892)).Value = True
                            Try
                                MainForm.NotifyIcon1.Visible = True
                                ' The balloon stays up for 10000 ms and names the row's value
                                ' between two localized texts; the command that follows sends this
                                ' station's id and the row's key value.
                                MainForm.NotifyIcon1.ShowBalloonTip(10000, StringTable.GetString(853929), CStr(Lang.Texts(172) & StringTable.GetString(3402) & row.Cells(StringTable.GetString(144544)).Value & StringTable.GetString(3402) & Lang.Texts(167)), ToolTipIcon.Info)
                                DataFunctions.ExecuteCommand(StringTable.GetString(853938) + CStr(DataFunctions.StationId) + StringTable.GetString(204467) + row.Cells(StringTable.GetString(144500)).Value.ToString + StringTable.GetString(3647), False, True, True, 30UI, False, True)

                            Catch notifyError As Exception
                                notifyError.Source = StringTable.GetString(853997)
                                DataFunctions.LogError(notifyError, True)
                            End Try
                            ' At most one notification per grid per refresh.
                            Exit For

                        End If
                    End If

                    rowIndex += 1
                Next

                ' rowIndex is reused, so it is reset before walking the pay-bill grid.
                rowIndex = 0

                For Each r As DataGridViewRow In OrdersForm.DGVPayBillOrders.Rows
                    stepCounter += 10
                    ' Same notification rule for the pay-bill grid, with its own flag, type and
                    ' key columns; stepCounter above advances for every row visited, whether or
                    ' not it is announced.
                    If OrdersForm.DGVPayBillOrders.Columns.Contains(StringTable.GetString(854070)) AndAlso (r.Cells(StringTable.GetString(854070)).Value Is DBNull.Value OrElse r.Cells(StringTable.GetString(854070)).Value = 0) Then
                        If (PrintSettings.NotifyDelivery AndAlso r.Cells(StringTable.GetString(853792)).Value = DataFunctions.OrderTypes.Delivery) Or (PrintSettings.NotifyTable AndAlso r.Cells(StringTable.GetString(853792)).Value = DataFunctions.OrderTypes.Table) Or (PrintSettings.NotifyCompany AndAlso r.Cells(StringTable.GetString(853792)).Value = DataFunctions.OrderTypes.Company) Then

                            OrdersForm.DGVPayBillOrders.Rows(rowIndex).Cells(StringTable.GetString(854070)).Value = True
                            Try
                                MainForm.NotifyIcon1.Visible = True
                                MainForm.NotifyIcon1.ShowBalloonTip(10000, StringTable.GetString(853929), CStr(Lang.Texts(172) & StringTable.GetString(3402) & r.Cells(StringTable.GetString(854109)).Value & StringTable.GetString(3402) & Lang.Texts(167)), ToolTipIcon.Info)
                                DataFunctions.ExecuteCommand(StringTable.GetString(853938) + CStr(DataFunctions.StationId) + StringTable.GetString(204467) + r.Cells(StringTable.GetString(854140)).Value.ToString + StringTable.GetString(3647), False, True, True, 30UI, False, True)

                            Catch notifyError As Exception
                                notifyError.Source = StringTable.GetString(854163)
                                DataFunctions.LogError(notifyError, True)
                            End Try
                            Exit For
                        End If
                    End If
                    rowIndex += 1
                Next

                'table company-----------------------------------------------------------------------------------------------------------------------------------
                If PrintSettings.PrintCompanyOrders Then
                    ' Company orders in the open grid go through the same one-per-refresh print
                    ' path as table orders and share the printed-flag column with it.
                    rowIndex = 0
                    If (OrdersForm.DGVOrders.Columns.Contains(StringTable.GetString(853869))) Then
                        For Each r As DataGridViewRow In OrdersForm.DGVOrders.Rows
                            If r.Cells(StringTable.GetString(232938)).Value = DataFunctions.OrderTypes.Company Then

                                If (r.Cells(StringTable.GetString(853869)).Value Is DBNull.Value OrElse r.Cells(StringTable.GetString(853869)).Value = 0) Then
                                    If (AutoPrintEnabled And (storeId = DataFunctions.DefaultStoreId Or (storeId = ResolveStoreId(DataFunctions.DefaultStoreId) And DataFunctions.StationId < (DataFunctions.CurrentBranch.StationGroup * 100)))) Then
                                        If Not (DataFunctions.MarkAfterPrint) Then
                                            If (OrdersForm.DGVOrders.Columns.Contains(StringTable.GetString(853869))) Then
                                                OrdersForm.DGVOrders.Rows(rowIndex).Cells(StringTable.GetString(853869)).Value = True
                                            End If

                                        End If

                                        PrintOrderRow(r, directPrint, rowIndex, storeId, StringTable.GetString(271822))

                                        If (DataFunctions.MarkAfterPrint) Then
                                            If (OrdersForm.DGVOrders.Columns.Contains(StringTable.GetString(853869))) Then
                                                OrdersForm.DGVOrders.Rows(rowIndex).Cells(StringTable.GetString(853869)).Value = True
                                            End If

                                        End If
                                        Exit For
                                    End If
                                End If
                            End If
                            rowIndex += 1
                        Next
                    End If
                End If

                ' RefreshCycle counts calls in shared state, cycling through 0 to 4.
                RefreshCycle += 1
                If (RefreshCycle = 5) Then RefreshCycle = 0
                stepCounter += 1
            Catch ex As Exception
                ' The original exception is wrapped so the logged message starts with stepCounter,
                ' showing how far the refresh got; it is logged and not rethrown, so the caller
                ' carries on.
                Dim wrapped As New Exception(CStr(stepCounter) & StringTable.GetString(3485) & ex.Message)
                wrapped.Source = StringTable.GetString(854250)
                ex.Source = StringTable.GetString(854250)
                DataFunctions.LogError(wrapped, True)
            End Try
            ' Restores the cursor after both normal completion and a logged exception.
            OrdersForm.Cursor = Cursors.Default
        End Sub

    End Module
End Namespace
