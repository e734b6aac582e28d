' Builds an inventory report for the date range chosen in two sets of year, month and day boxes
' and shows it in the main inventory grid. ShowMainInventory picks one of several SQL shapes by
' radio buttons and check boxes, then runs it through A.Database.GetDataTable and assembles every
' query from fragments returned by A.Texts.Read. The rows that come back are pruned by the zero
' and non-zero options, and the kept rows are summed into a totals row placed at the top of the
' grid. Afterwards the method toggles which filter controls are visible and reapplies the first
' saved sort. A separate handler shows each status check box's paired sub-option only while that
' check box is ticked.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

    Private Sub ShowMainInventory()
        Dim startYear As Object = CB_Year_Inventory_I.SelectedItem
        ' A negative month value means the month belongs to the year before the selected year, so
        ' the year is reduced by one and the month's absolute value is used.
        Dim startYearOffset As Integer = If(CB_Month_Inventory_I.SelectedItem < 0, -1, 0)
        Dim inventoryTable As DataTable
        ' Packs the start date into a yyyymmdd-style integer so dates compare as plain numbers.
        ' For example, year 2020, month -3 and day 15 give (2020-1)*10000 + 3*100 + 15 = 20190315.
        Dim fromDate As Integer = (startYear + startYearOffset) * 10000 + Math.Abs(CInt(CB_Month_Inventory_I.SelectedItem)) * 100 + CB_Day_Inventory_I.Text
        ' The end date is packed the same way from the second set of boxes, with the same
        ' previous-year rule for a negative month.
        Dim toDate As Integer = (CB_Year_Inventory.SelectedItem + If(CB_Month_Inventory.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(CB_Month_Inventory.SelectedItem)) * 100 + CB_Day_Inventory.Text
        Dim filter As String
        Dim totalA As Long, totalB As Long, totalC As Long, totalD As Long, totalE As Long
        ' A start date after the end date only shows a message, and the grid keeps its old
        ' contents.
        If fromDate > toDate Then
            MsgBox(A.Texts.Read(345375), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, A.Texts.Read(22715))
        Else
            filter = ""
            Dim totalRow As DataRow
            ' The goods branch uses one fixed query shape, and only the active check box adds a
            ' filter.
            If RB_Good.Checked Then
                If CB_ActiveStuff.Checked Then filter = A.Texts.Read(428891)
                Dim goodPartA As String = A.Texts.Read(428926)
                Dim goodPartB As String = A.Texts.Read(428971)
                Dim goodPartC As String = A.Texts.Read(429016)
                ' The closing balance subquery is built with the end date only, while the main
                ' query below uses both dates for its movement ranges.
                Dim goodBalanceQuery As String = A.Texts.Read(429204) & toDate & A.Texts.Read(429430)
                Dim goodQuery As String = A.Texts.Read(424925) & goodPartB & A.Texts.Read(429553) & goodPartC & A.Texts.Read(429576) & fromDate &
                    A.Texts.Read(429667) & fromDate & A.Texts.Read(424859) & toDate & A.Texts.Read(429925) & fromDate &
                    A.Texts.Read(430143) & fromDate & A.Texts.Read(424859) & toDate & A.Texts.Read(430345) & fromDate &
                    A.Texts.Read(424859) & toDate & A.Texts.Read(430607) & goodBalanceQuery
                inventoryTable = A.Database.GetDataTable(A.Texts.Read(38052) & goodQuery & A.Texts.Read(430769) & filter & goodPartA & goodPartB, True, True, True, 30UI, False, True)
                ' A Nothing result leaves the method at once, so no totals row is added and the
                ' grid and controls are not touched.
                If inventoryTable Is Nothing Then Return
            Else
                Dim storePartA As String = A.Texts.Read(431231)
                Dim storePartB As String = A.Texts.Read(431282)
                Dim storePartC As String = A.Texts.Read(431333)
                Dim storePartD As String = A.Texts.Read(431410)
                Dim storePartE As String = A.Texts.Read(431455)
                Dim storeBalanceQuery As String = A.Texts.Read(431655) & toDate & A.Texts.Read(431905)
                Dim activeFilter As String = ""
                Dim storeTypeFilter As String = ""
                ' The store type filter is applied only when the combo holds a Byte value and
                ' shows non-empty text, so an empty or non-Byte selection means no type filter.
                If CBStoreType.SelectedValue IsNot Nothing AndAlso TypeOf CBStoreType.SelectedValue Is Byte AndAlso CBStoreType.Text <> "" Then
                    ' The value 255 takes its own fixed pair of filter fragments instead of having
                    ' the value appended to the text.
                    If CBStoreType.SelectedValue = 255 Then
                        filter = A.Texts.Read(432037)
                        storeTypeFilter = A.Texts.Read(432197)
                    Else
                        filter = A.Texts.Read(432353) & CBStoreType.SelectedValue
                        storeTypeFilter = A.Texts.Read(432392) & CBStoreType.SelectedValue
                    End If
                End If
                If CB_ActiveStuff.Checked Then
                    ' The active condition is joined with one of two separators, chosen by whether
                    ' a store type filter was already set.
                    filter = filter & If(filter = "", A.Texts.Read(432436), A.Texts.Read(432427)) & A.Texts.Read(432449)
                    activeFilter = A.Texts.Read(432472)
                End If
                ' The warehouse option swaps in a second set of fragments and balance subquery,
                ' and they must be replaced before either query below is built.
                If CB_WarehouseType.Checked Then
                    storePartA = A.Texts.Read(432503)
                    storePartB = A.Texts.Read(432564)
                    storePartC = A.Texts.Read(432629)
                    storePartD = A.Texts.Read(432680)
                    storePartE = A.Texts.Read(432731)
                    storeBalanceQuery = A.Texts.Read(432971) & toDate & A.Texts.Read(431905)
                End If
                If CB_FactureDate.Checked Then
                    Dim storeQuery As String = A.Texts.Read(424925) & storePartD & A.Texts.Read(429553) & storePartE & A.Texts.Read(433441) & storePartB &
                        A.Texts.Read(433781) & fromDate & A.Texts.Read(433846) & fromDate & A.Texts.Read(434124) & toDate &
                        A.Texts.Read(434167) & fromDate & A.Texts.Read(434124) & toDate & A.Texts.Read(434567) &
                        storeBalanceQuery.Replace(A.Texts.Read(434737), "").Replace(A.Texts.Read(434750), "")
                    Dim docTypeFilterA As String = ""
                    Dim docTypeFilterB As String = ""
                    Dim docTypeFilterC As String = ""
                    ' Each ticked document option appends its fixed code to all three filters, so
                    ' the three stay in step and are used at different points of the movement
                    ' query.
                    If CB_Sale.Checked Then
                        docTypeFilterA = docTypeFilterA & A.Texts.Read(434759) & 5
                        docTypeFilterC = docTypeFilterC & A.Texts.Read(434852) & 5
                        docTypeFilterB = docTypeFilterB & A.Texts.Read(434901) & 5
                    End If
                    If CB_Repair.Checked Then
                        ' A second code gets one separator when a filter already has text and a
                        ' different opening when it is empty.
                        docTypeFilterA = docTypeFilterA & If(docTypeFilterA <> "", A.Texts.Read(434955), A.Texts.Read(434944)) & A.Texts.Read(434960) & 7
                        docTypeFilterC = docTypeFilterC & If(docTypeFilterC <> "", A.Texts.Read(434955), A.Texts.Read(434944)) & A.Texts.Read(435041) & 7
                        docTypeFilterB = docTypeFilterB & If(docTypeFilterB <> "", A.Texts.Read(434955), A.Texts.Read(434944)) & A.Texts.Read(435078) & 7
                    End If
                    ' The closing fragment is added only to filters that are non-empty, so an
                    ' empty filter leaves its query unchanged.
                    docTypeFilterA &= If(docTypeFilterA = "", "", A.Texts.Read(13310))
                    docTypeFilterC &= If(docTypeFilterC = "", "", A.Texts.Read(13310))
                    docTypeFilterB &= If(docTypeFilterB = "", "", A.Texts.Read(13310))
                    Dim movementQuery As String = A.Texts.Read(435109) & docTypeFilterB & A.Texts.Read(436491) & docTypeFilterC & A.Texts.Read(436647) & activeFilter &
                        A.Texts.Read(436787) & fromDate & A.Texts.Read(436840) & docTypeFilterB & A.Texts.Read(436491) & docTypeFilterC &
                        A.Texts.Read(436647) & activeFilter & A.Texts.Read(437726) & toDate & A.Texts.Read(437781) & activeFilter &
                        A.Texts.Read(438967) & toDate & docTypeFilterA & A.Texts.Read(439062) & fromDate & A.Texts.Read(439212) &
                        storeTypeFilter & A.Texts.Read(439484)
                    ' With the invoice date option, the final query wraps both dates and the store
                    ' type filter. Both store branches pass a larger numeric argument than the
                    ' goods branch does.
                    inventoryTable = A.Database.GetDataTable(A.Texts.Read(439810) & fromDate & A.Texts.Read(441200) & toDate & A.Texts.Read(442276) & toDate &
                        A.Texts.Read(443592) & fromDate & A.Texts.Read(443838) & storeTypeFilter, True, True, True, 120UI, False, True)
                Else
                    Dim storeQuery As String = A.Texts.Read(424925) & storePartD & A.Texts.Read(429553) & storePartE & A.Texts.Read(445020) & fromDate &
                        A.Texts.Read(445113) & fromDate & A.Texts.Read(426811) & toDate & A.Texts.Read(445391) & fromDate &
                        A.Texts.Read(426811) & toDate & A.Texts.Read(434567) &
                        storeBalanceQuery.Replace(A.Texts.Read(434737), "").Replace(A.Texts.Read(434750), "")
                    Dim movementQuery As String = A.Texts.Read(445791) & fromDate & A.Texts.Read(447243) & activeFilter & A.Texts.Read(437726) & toDate &
                        A.Texts.Read(448121) & activeFilter & A.Texts.Read(437726) & toDate & A.Texts.Read(449085) & fromDate &
                        A.Texts.Read(439212) & storeTypeFilter & A.Texts.Read(439484)
                    inventoryTable = A.Database.GetDataTable(A.Texts.Read(449128) & fromDate & A.Texts.Read(450330) & toDate & A.Texts.Read(451220) & toDate &
                        A.Texts.Read(449085) & fromDate & A.Texts.Read(452260) & storeTypeFilter, True, True, True, 120UI, False, True)
                End If
                ' As in the goods branch, a Nothing result ends the method before the grid or
                ' controls change.
                If inventoryTable Is Nothing Then Return
            End If
            ' Walks the rows from last to first so that RemoveAt does not shift the indexes of
            ' rows still to be visited.
            For i As Integer = inventoryTable.Rows.Count - 1 To 0 Step -1
                ' DBNull counts as zero, and any value above 9.223372036854776E+17 is capped at
                ' that number before it is stored in a Long. The next four lines treat their
                ' columns the same way.
                Dim valueA As Long = If(inventoryTable.Rows(i)(A.Texts.Read(180231)) Is DBNull.Value, 0, If(inventoryTable.Rows(i)(A.Texts.Read(180231)) > 9.223372036854776E+17, 9.223372036854776E+17, inventoryTable.Rows(i)(A.Texts.Read(180231))))
                Dim valueB As Long = If(inventoryTable.Rows(i)(A.Texts.Read(316330)) Is DBNull.Value, 0, If(inventoryTable.Rows(i)(A.Texts.Read(316330)) > 9.223372036854776E+17, 9.223372036854776E+17, inventoryTable.Rows(i)(A.Texts.Read(316330))))
                Dim valueC As Long = If(inventoryTable.Rows(i)(A.Texts.Read(316425)) Is DBNull.Value, 0, If(inventoryTable.Rows(i)(A.Texts.Read(316425)) > 9.223372036854776E+17, 9.223372036854776E+17, inventoryTable.Rows(i)(A.Texts.Read(316425))))
                Dim valueD As Long = If(inventoryTable.Rows(i)(A.Texts.Read(316580)) Is DBNull.Value, 0, If(inventoryTable.Rows(i)(A.Texts.Read(316580)) > 9.223372036854776E+17, 9.223372036854776E+17, inventoryTable.Rows(i)(A.Texts.Read(316580))))
                Dim valueE As Long = If(inventoryTable.Rows(i)(A.Texts.Read(316514)) Is DBNull.Value, 0, If(inventoryTable.Rows(i)(A.Texts.Read(316514)) > 9.223372036854776E+17, 9.223372036854776E+17, inventoryTable.Rows(i)(A.Texts.Read(316514))))
                ' The zero option drops rows whose third and fourth values are both zero. The
                ' fifth value is not tested by either option.
                If CB_Zero.Checked AndAlso (valueC = 0L And valueD = 0L) Then
                    inventoryTable.Rows.RemoveAt(i)
                ElseIf CB_NonZero.Checked AndAlso (valueA = 0L And valueB = 0L And valueC = 0L And valueD = 0L) Then
                    inventoryTable.Rows.RemoveAt(i)
                Else
                    totalA += valueA
                    totalB += valueB
                    totalC += valueC
                    totalD += valueD
                    totalE += valueE
                End If
            Next
            ' The totals row takes its columns from the table's own schema, so the column names
            ' used below must exist in both query shapes.
            totalRow = inventoryTable.NewRow()
            totalRow(A.Texts.Read(89136)) = DBNull.Value
            ' The label column gets a fixed caption, and the first column is left empty so the
            ' totals row has no key.
            totalRow(A.Texts.Read(10565)) = A.Texts.Read(135288)
            totalRow(A.Texts.Read(316330)) = totalB
            totalRow(A.Texts.Read(316425)) = totalC
            totalRow(A.Texts.Read(316580)) = totalD
            totalRow(A.Texts.Read(316514)) = totalE
            totalRow(A.Texts.Read(180231)) = totalA
            ' The totals row is inserted at index 0 after filtering, so it is never counted or
            ' removed by the loop.
            inventoryTable.Rows.InsertAt(totalRow, 0)
            DGV_MainInventory.DataSource = inventoryTable
            ' The expression equals RB_Amount.Checked, so this column shows only in amount mode.
            DGV_MainInventory.Columns(FirstInventoryCol.Name).Visible = True And RB_Amount.Checked
            ' Reapplies the first saved sort column and direction, if any, after the data source
            ' is replaced.
            If SortColumnNames(0) IsNot Nothing Then DGV_MainInventory.Sort(DGV_MainInventory.Columns(SortColumnNames(0)), SortDirections(0))
            ' Hides the ingredient and store search controls and shows the store type combo with
            ' its label.
            CBStoreInventory.Visible = False
            Lb_Inventory.Visible = False
            SearchTxtIngredient.Visible = False
            Lb_Topic.Visible = False
            CBStoreType.Visible = True
            CBIngredientType.Visible = False
            Lb_Type.Visible = True
            Lb_Type.Text = A.Texts.Read(315918)
            ' The label is placed just to the right of the store type combo, and its vertical
            ' position is kept.
            Lb_Type.Location = New Point(CBStoreType.Location.X + CBStoreType.Width, Lb_Type.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Handles all six status check boxes together and sets the visibility of each paired
    ''' sub-option from its own check box. The sender argument is not used, so every pairing is
    ''' refreshed on any change.
    ''' </summary>
    Private Sub StatusFilter_CheckedChanged(ByVal sender As CheckBox, ByVal e As EventArgs) Handles CB_Docs.CheckedChanged, _
        CB_Store.CheckedChanged, CB_Official.CheckedChanged, CB_Reserved.CheckedChanged, CB_Storable.CheckedChanged, _
        CB_Cancel_.CheckedChanged
        CB_OfficialInvoiceRegistered.Visible = CB_Official.Checked
        CB_CB_ReservedYes.Visible = CB_Reserved.Checked
        CB_StoreRegistered.Visible = CB_Store.Checked
        CB_DocRegistered.Visible = CB_Docs.Checked
        CB_Storable_.Visible = CB_Storable.Checked
        CB_Canceled.Visible = CB_Cancel_.Checked
    End Sub
End Class
End Namespace
