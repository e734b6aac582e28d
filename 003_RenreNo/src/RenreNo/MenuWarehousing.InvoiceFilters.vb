' This partial form class handles the filter, export and search-list events of a warehousing
' screen. The date combos keep the CBToday checkbox in step with today's date, and Enter keys and
' a type change start searches. Two inventory buttons ask for confirmation and then run a
' registration query for a store. Grids are exported as tab-separated Unicode text, and inventory
' rows are coloured against minimum and order-point thresholds. The search combos share one
' LB_Search list: each keystroke copies the active combo's name and data source into
' CopiedComboBox before ComboBox_Search_TextChanged runs.
Namespace RenreNo
    Partial Public Class MenuWarehousing
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' In the certificate delete below, VB converts True to -1 and False to 0 in arithmetic, so
        ''' this flag shifts the computed ReceiptId.
        ''' </summary>
        Private IsCurrentYear As Boolean
        ''' <summary>
        ''' Both store tables are filled by StoresOf when the form instance is constructed. This one
        ''' is searched when RBGood is checked.
        ''' </summary>
        Private GoodsStoresTable As DataTable = StoresOf(True)
        ''' <summary>
        ''' This is the other store list. It is searched by StoreId in Butt_Reg_Zero_Click and by Id
        ''' when the inventory grid is coloured.
        ''' </summary>
        Private DgvRowsToAdd As DataTable = StoresOf(False)
        ''' <summary>
        ''' While this is True, the DGV_SN RowsRemoved handler returns at once, so rows removed then
        ''' bring no prompt and no delete.
        ''' </summary>
        Private UpdatingSNS As Boolean
        ''' <summary>
        ''' Receives the Name and DataSource of whichever search combo raised TextChanged, so the
        ''' shared search code works on one object.
        ''' </summary>
        Private CopiedComboBox As ComboBox

        ''' <summary>
        ''' UNION ALL stacks customers and companies into one table, keeping duplicate ids. Its
        ''' column names come from the first SELECT, so company rows also appear under CustomerId
        ''' and CustomerName, which the combo column binds to.
        ''' </summary>
        Private Sub LoadCompaniesInCompaniesColumn()
            Dim dt As DataTable = ExecuteQuery("Select CustomerId, CustomerName FROM " & SqlConst.Schema.Tables.Customers & " UNION ALL Select CompanyId, CompanyName FROM " & SqlConst.Schema.Tables.Companies & " ", True, True, True, 30, False, True)
            CustomerNameCol.DataSource = dt
            CustomerNameCol.ValueMember = "CustomerId"
            CustomerNameCol.DisplayMember = "CustomerName"

        End Sub

        ''' <summary>
        ''' Multiplying EndYearMonth by 100 puts it on a day-level scale. With EndYearMonth 140212
        ''' the threshold is 14021200, so 14021215 exceeds it, and checking the box then moves
        ''' CurrentYearAndMonth to the fiscal start date.
        ''' </summary>
        Private Sub CBToday_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBToday.CheckedChanged
            If sender.Name = CBToday.Name Then
                If sender.checked And CurrentDateNumber > CurrentFy.EndYearMonth * 100 Then
                    CurrentYearAndMonth = GetFyStartDate(0)
                End If
            End If

        End Sub

        ''' <summary>
        ''' This handler only checks or unchecks CBToday to match the three date combos. Setting
        ''' Checked can raise CBToday_CheckedChanged in turn.
        ''' </summary>
        Private Sub FilterFactureByDate(ByVal sender As ComboBox, ByVal e As System.EventArgs) Handles DAYCOMBOS_.SelectedIndexChanged, MONTHCOMBOS_.SelectedIndexChanged, YEARCOMBOS_.SelectedIndexChanged

            ' All three parts are needed. An empty combo would make CDbl throw, so a half-filled
            ' date is ignored.
            If YEARCOMBOS_.Text = "" Or MONTHCOMBOS_.Text = "" Or DAYCOMBOS_.Text = "" Then
                Exit Sub
            End If


            Try

                ' The combos are joined into a yyyymmdd number: year 1402, month 5 and day 9 give
                ' 14020000 + 500 + 9 = 14020509. This is compared only while CBToday is visible;
                ' otherwise the box is cleared.
                If CBToday.Visible AndAlso CDbl(YEARCOMBOS_.Text) * 10000 + CDbl(MONTHCOMBOS_.Text) * 100 + CDbl(DAYCOMBOS_.Text) = TodayNumber Then
                    CBToday.Checked = True
                Else
                    CBToday.Checked = False
                End If

            Catch ex As Exception
                ' Non-numeric combo text throws here. The Source is overwritten so the log entry
                ' names this handler.
                ex.Source = "CBToday_CheckedChanged2"
                LogError(ex, True)

            End Try

        End Sub


        ''' <summary>
        ''' Enter in the invoice-number box calls Search_Click as though SearchFactureButt had been
        ''' clicked.
        ''' </summary>
        Private Sub FilterFactureBySerch(ByVal sender As TextBox, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FactureNumberTxt.KeyDown
            If e.KeyCode = Keys.Enter Then
                Search_Click(SearchFactureButt, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' This is an overload of the same name, told apart by its signature. Changing the invoice
        ''' type reruns the search at once.
        ''' </summary>
        Private Sub FilterFactureBySerch(sender As Object, e As EventArgs) Handles CBFactoreType.SelectedIndexChanged
            Search_Click(SearchFactureButt, Nothing)
        End Sub

        ''' <summary>
        ''' Despite its name, this handles Enter in SerialTxt and passes Search as the sender.
        ''' </summary>
        Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SerialTxt.KeyDown
            If e.KeyCode = Keys.Enter Then
                Me.Search_Click(Search, Nothing)
            End If
        End Sub
        Private Sub Butt_Reg_Zero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_Reg_Zero.Click
            ' The TypeOf test makes the method do nothing when SelectedValue is not a boxed
            ' Integer, such as a DBNull, a DataRowView or Nothing. Only positive store ids
            ' continue.
            If TypeOf CBStoreInventory.SelectedValue Is Integer AndAlso CBStoreInventory.SelectedValue > 0 Then
                ' The prompt is shown only if DgvRowsToAdd holds at least one row for this
                ' StoreId.
                Dim rowsToRegister() As DataRow = DgvRowsToAdd.Select("StoreId = " & CBStoreInventory.SelectedValue & " ")
                If rowsToRegister.Length > 0 Then
                    Dim msgresult As MsgBoxResult = MsgBox("تعداد ثبت نشده ، آیا قصد گذاشتن 0 رادارید؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                    If msgresult = MsgBoxResult.Yes Then
                        ' The query result is converted with CBool, and True or False picks the
                        ' success or error message.
                        If CBool(ExecuteQuery("Select *  from [dbo].[RegistrerdInv_Zero]  where RegisterId =" & CBStoreInventory.SelectedValue & " ", False, True, True, 30, False, True)) Then
                            msgresult = MsgBox("ثبت با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "موفق")
                        Else
                            msgresult = MsgBox("ثبت نشده است", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                        End If

                    End If

                End If
            End If
        End Sub

        ''' <summary>
        ''' Runs after rows are removed from DGV_SN. On Yes, it saves the grid's data source
        ''' together with a delete statement for the selected item's ReceiptId.
        ''' </summary>
        Private Sub cbSpecificStuff_DataSourceChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGV_SN.RowsRemoved
            If UpdatingSNS Then Exit Sub
            Dim msgresult As MsgBoxResult = MsgBox("آیا از حذف ردیف مربوطه اطمینان دارید؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
            If msgresult = MsgBoxResult.Yes Then
                ' The ReceiptId is SelectedValue * 10 plus the flag: item 25 gives 250 - 1 = 249
                ' when IsCurrentYear is True and 250 when it is False. The arithmetic runs before
                ' the & joins it to the SQL text.
                Dim success As Boolean = CBool(SaveDataTable(DGV_SN.DataSource, "delete from Dbo.[Certificates] where ReceiptId = " & CBSpecificStuff.SelectedValue * 10 + IsCurrentYear, False, Nothing))
                If success Then
                    msgresult = MsgBox("بروزرسانی جنسیهای اسقاط شده موفقیت آمیز بود.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                Else
                    msgresult = MsgBox("در بروزرسانی جنسیهای اسقاط شده خطایی رخ داده است.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End If
            End If
            ' This is called whatever the answer was, so the serial list is reloaded after both
            ' Yes and No.
            UpdateSNList(CBSpecificStuff, Nothing)

        End Sub

        Private Sub Butt_SetInitialValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_SetInitialValue.Click
            Dim where As String = ""
            ' With no positive store chosen, the filter stays empty and both queries cover every
            ' store.
            If CBStoreInventory.SelectedValue IsNot DBNull.Value AndAlso CBStoreInventory.SelectedValue > 0 Then
                where = " where StoreId = " & CBStoreInventory.SelectedValue
            End If

            Dim dtMin As DataTable = ExecuteQuery("Select * from [dbo].[MinUnitsRegister]" & where & " order by [نام کالا]", True, True, True, 30, False, True)

            ' Every returned item is listed in the confirmation, one line each with name, type and
            ' invoice unit separated by tabs.
            If dtMin.Rows.Count > 0 Then
                Dim GoodsName As String = vbCrLf

                For i As Integer = 0 To dtMin.Rows.Count - 1

                    GoodsName &= vbCrLf & vbTab & dtMin.Rows(i).Item("نام کالا") & vbTab & dtMin.Rows(i).Item("نوع کالا") & vbTab & dtMin.Rows(i).Item("واحد فاکتور")

                Next

                Dim msgresult As MsgBoxResult = MsgBox("تعداد " & dtMin.Rows.Count & " عدد کالا به تاریخ امروز می بایستی ثبت شوند(موجودی صفر)، آیا ثبت شد؟ " & vbCrLf & GoodsName, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                If msgresult = MsgBoxResult.Yes Then
                    ' The same store filter is applied to the registration query, so it matches
                    ' the list the user just confirmed.
                    If CBool(ExecuteQuery("Select *  from [dbo].[RegistrerdInv_Zero] " & where, False, True, True, 30, False, True)) Then
                        MsgBox("ثبت با موفقیت انجام شد.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "موفق")
                    Else
                        msgresult = MsgBox("ثبت نشده است", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    End If
                End If
            Else
                Dim msgresult As MsgBoxResult = MsgBox("کالایی برای ثبت وجود ندارد.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "پیام")
            End If
        End Sub

        ''' <summary>
        ''' The clicked button's Name picks which grid is exported. The file is UTF-16 tab-separated
        ''' text given an .xls extension, and after saving it is opened with its associated program.
        ''' </summary>
        Private Sub Butt_Export_Excel_Click(ByVal sender As Button, ByVal e As System.EventArgs) Handles Butt_Excel_Facture.Click, Butt_Export_Excel.Click, Butt_Export_Excel_Purchase.Click, Butt_Export_Excel_Recieve.Click
            Dim cellText As String
            Dim line As String = ""
            Dim grid As DataGridView = Nothing
            Dim writer As System.IO.StreamWriter = Nothing
            Try
                Select Case sender.Name
                    Case Butt_Export_Excel.Name
                        grid = DGV_Inventory
                    Case Butt_Export_Excel_Recieve.Name
                        grid = DGVRecieveGood
                    Case Butt_Excel_Facture.Name
                        grid = DGVFacture_
                    Case Butt_Export_Excel_Purchase.Name
                        grid = DGVPurchase
                End Select
                Dim saveDialog As New SaveFileDialog()
                saveDialog.Filter = "Excel Files (*.xls)|*.xls"
                If saveDialog.ShowDialog() = DialogResult.OK Then
                    writer = New System.IO.StreamWriter(saveDialog.FileName, False, System.Text.Encoding.Unicode)
                    For columnIndex As Integer = 0 To grid.Columns.Count - 1
                        ' Hidden columns are skipped in both the header and the rows, so the two
                        ' stay aligned.
                        If grid.Columns(columnIndex).Visible Then
                            cellText = grid.Columns(columnIndex).HeaderText
                            ' A tab is left off only when the column is the last one in the
                            ' collection.
                            If Not columnIndex = grid.Columns.Count - 1 Then
                                line = line & cellText & vbTab
                            Else
                                line &= cellText
                            End If
                        End If
                    Next
                    writer.WriteLine(line)
                    line = ""
                    For rowIndex As Integer = 0 To grid.Rows.Count - 1
                        For colIndex As Integer = 0 To grid.Columns.Count - 1
                            If grid.Columns(colIndex).Visible Then
                                If Not TypeOf grid(colIndex, rowIndex).Value Is DBNull AndAlso Not grid(colIndex, rowIndex).FormattedValue Is DBNull.Value Then
                                    ' CR-LF pairs are removed and lone CR or LF become spaces, so
                                    ' each grid row stays on one text line.
                                    cellText = grid(colIndex, rowIndex).FormattedValue.ToString().Replace(vbCrLf, "").Replace(vbCr, " ").Replace(vbLf, " ")
                                Else
                                    cellText = ""
                                End If
                                If Not colIndex = grid.Columns.Count - 1 Then
                                    line = line & cellText & vbTab
                                Else
                                    line &= cellText
                                End If
                            End If
                        Next
                        writer.WriteLine(line)
                        line = ""
                    Next
                    writer.Close()
                    Dim msgresult As MsgBoxResult = MsgBox("فایل با موفقیت ذخیره شد.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "پیام")
                    Process.Start(saveDialog.FileName)
                End If
            Catch ex As Exception
                ' A sharing-violation message is replaced by a user-facing text asking the user to
                ' close the open file.
                If ex.Message.Contains("being used by another process") Then
                    ex = New Exception("فایل مورد نظر باز است، لطفا آن را ببندید.")
                End If
                LogError(ex, False)
                Dim msgresult As MsgBoxResult = MsgBox("خطا در ایجاد فایل: " & ex.ToString(), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
            Finally
                ' The writer may already be closed on success; closing a StreamWriter again has no
                ' further effect.
                If writer IsNot Nothing Then writer.Close()
                FileClose(1)
            End Try
        End Sub

        ''' <summary>
        ''' Rows are recoloured whenever the inventory grid gets new data. This happens only when
        ''' the selected store exists in the active store table, and either RBGood is checked or the
        ''' store's CheckMinimum is 1.
        ''' </summary>
        Private Sub DGV_Inventory_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Inventory.DataSourceChanged
            Dim storeRows() As DataRow
            If RBGood.Checked Then
                storeRows = GoodsStoresTable.Select("Id = " & CBStoreInventory.SelectedValue)
            Else
                storeRows = DgvRowsToAdd.Select("Id = " & CBStoreInventory.SelectedValue)
            End If
            If storeRows.Length > 0 AndAlso (RBGood.Checked OrElse (GoodsStoresTable.Columns.Contains("CheckMinimum") AndAlso storeRows(0)("CheckMinimum") IsNot DBNull.Value AndAlso storeRows(0)("CheckMinimum") = 1)) Then
                For i As Integer = 0 To DGV_Inventory.Rows.Count - 1
                    ' Red takes precedence over yellow, and both tests are strict. With minimum 5
                    ' and order point 10, a quantity of 3 is red, 7 is yellow and 10 is white.
                    If DGV_Inventory.Rows(i).Cells(MinValCol.Name).Value IsNot DBNull.Value AndAlso DGV_Inventory.Rows(i).Cells(QuantityCol_.Name).Value IsNot DBNull.Value AndAlso DGV_Inventory.Rows(i).Cells(MinValCol.Name).Value > DGV_Inventory.Rows(i).Cells(QuantityCol_.Name).Value Then
                        DGV_Inventory.Rows(i).DefaultCellStyle.BackColor = Color.Red
                    ElseIf DGV_Inventory.Rows(i).Cells(Col_OrderPoint.Name).Value IsNot DBNull.Value AndAlso DGV_Inventory.Rows(i).Cells(QuantityCol_.Name).Value IsNot DBNull.Value AndAlso DGV_Inventory.Rows(i).Cells(Col_OrderPoint.Name).Value > DGV_Inventory.Rows(i).Cells(QuantityCol_.Name).Value Then
                        DGV_Inventory.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                    Else
                        DGV_Inventory.Rows(i).DefaultCellStyle.BackColor = Color.White
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' The sender's name and data source are copied first, because ComboBox_Search_TextChanged
        ''' is called with the original sender afterwards.
        ''' </summary>
        Private Sub ComboBox_Search_TextChanged_1(ByVal sender As ComboBox, ByVal e As System.EventArgs) Handles CBDetailAccountFacture.TextChanged, CBDetailAccountFacture_.TextChanged, CBSpecificStuff.TextChanged, CBSpecificStuffInventory.TextChanged, CBStuffID_AddPage.TextChanged

            CopiedComboBox.Name = sender.Name
            CopiedComboBox.DataSource = sender.DataSource

            ComboBox_Search_TextChanged(sender, Nothing)


        End Sub

        Private Sub ComboBox_Search_Leave_1(ByVal sender As ComboBox, ByVal e As System.EventArgs) Handles CBDetailAccountFacture.LostFocus, CBDetailAccountFacture_.LostFocus, CBSpecificStuff.LostFocus, CBSpecificStuffInventory.LostFocus, CBStuffID_AddPage.LostFocus
            ' The list stays visible when focus moved into LB_Search itself, so clicking a
            ' suggestion still works.
            If Not LB_Search.Focused Then
                LB_Search.Visible = False
            End If
        End Sub

        Private Sub ComboBox_Search_KeyDown(ByVal sender As ComboBox, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBDetailAccountFacture.KeyDown, CBDetailAccountFacture_.KeyDown, CBSpecificStuff.KeyDown, CBSpecificStuffInventory.KeyDown, CBStuffID_AddPage.KeyDown
            ' Enter accepts the highlighted suggestion through LB_Search_Click. Up and Down move
            ' within the list's bounds, so from index -1 Down goes to 0, and on the last of 3
            ' items it stays at 2.
            If e.KeyCode = Keys.Enter Then
                LB_Search_Click(LB_Search, Nothing)
            ElseIf e.KeyCode = Keys.Down Then

                If LB_Search.Visible Then
                    If LB_Search.Items.Count > LB_Search.SelectedIndex + 1 Then
                        LB_Search.SelectedIndex = LB_Search.SelectedIndex + 1

                    End If
                End If
                ' Marking the key handled keeps the combo from moving its own selection while the
                ' arrows drive LB_Search.
                e.Handled = True
            ElseIf e.KeyCode = Keys.Up Then

                If LB_Search.Visible Then
                    If LB_Search.SelectedIndex > 0 Then
                        LB_Search.SelectedIndex = LB_Search.SelectedIndex - 1
                    End If

                End If
                e.Handled = True
            End If

        End Sub

    End Class
End Namespace
