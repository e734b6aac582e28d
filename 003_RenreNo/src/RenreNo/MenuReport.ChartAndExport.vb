' Builds a revenue chart from the orders grid, exports any of the three report grids to a
' delimited text file, and drives the column-chooser dialog and several filter panels of the
' report form. The chart and the export both read column visibility from the grids. The chart uses
' the day-report grid to decide which series to include. The export uses each grid's own visible
' columns to decide what to write. The filter handlers toggle control visibility and rebind combo
' boxes from data tables, so later reports depend on which radio button or order type was last
' chosen.
Imports System.IO
Imports System.Text
Imports RenreNo.DatabaseValtetec
Imports RenreNo

Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the ingredient type list: bound in full in ingredient mode, and filtered to type 13 in
    ''' bespoke mode.
    ''' </summary>
    Private IngredientBespokeType_DataTable As DataTable
    ''' <summary>
    ''' Panel contents are cleared on every click, so a new chart replaces the old one; with no
    ''' orders data source the panel is left empty but still brought to front.
    ''' </summary>
    Private Sub ChartButt_Click(sender As Object, e As EventArgs) Handles ChartButt.Click
        Try
            PanelChart.BringToFront()
            PanelChart.Controls.Clear()
            Dim DT_Bar As New DataTable()
            Dim XDate As DataColumn = DT_Bar.Columns.Add("Date")
            Dim YVAlueCol As DataColumn = DT_Bar.Columns.Add("Revenu")
            ' Each optional series adds two columns, a value and its category. The same visibility
            ' checks are repeated per row below, so rows only write to columns that were actually
            ' added; writing to a missing column would throw.
            If DGVReportByDay.Columns(CourierCostCol_Date.Name).Visible Then
                Dim YCostTrans As DataColumn = DT_Bar.Columns.Add("Courier cost")
                Dim ZCostTrans As DataColumn = DT_Bar.Columns.Add("Courier cost category")
            End If
            If DGVReportByDay.Columns(InternetCol_Date.Name).Visible Then
                Dim YInternetPrice As DataColumn = DT_Bar.Columns.Add("Internet price")
                Dim ZInternetPrice As DataColumn = DT_Bar.Columns.Add("Internet price category")
            End If
            Dim YNoDiscountRevenu As DataColumn = DT_Bar.Columns.Add("No discounted price")
            Dim zNoDiscountRevenu As DataColumn = DT_Bar.Columns.Add("No discounted price category")
            If DGVReportByDay.Columns(DiscountCol_Date.Name).Visible Then
                Dim YDiscount As DataColumn = DT_Bar.Columns.Add("Discount")
                Dim zDiscount As DataColumn = DT_Bar.Columns.Add("Discount category")
            End If

            ' Rows come from the orders grid's bound table, not from its displayed cells, so grid
            ' sorting or filtering of cells is not reflected.
            If Not DGVOrders.DataSource Is Nothing Then
                For Each row As DataRow In DGVOrders.DataSource.Rows
                    Dim newrow As DataRow = DT_Bar.NewRow
                    ' Stored values other than Revenu are divided by 10000, e.g. a stored 125000
                    ' becomes 12.5; Revenu itself is copied unchanged and also reused as every
                    ' category value.
                    newrow("Date") = row(Col_Date) / 10000
                    newrow("Revenu") = row(Col_Revenu)
                    If DGVReportByDay.Columns(CourierCostCol_Date.Name).Visible Then
                        newrow("Courier cost") = row(Col_PriceTransportation) / 10000
                        newrow("Courier cost category") = row(Col_Revenu)
                    End If
                    If DGVReportByDay.Columns(InternetCol_Date.Name).Visible Then
                        newrow("Internet price") = row(Col_PriceInternet) / 10000
                        newrow("Internet price category") = row(Col_Revenu)
                    End If
                    newrow("No discounted price") = row(Col_RevenuNoDiscount) / 10000
                    newrow("No discounted price category") = row(Col_Revenu)
                    If DGVReportByDay.Columns(DiscountCol_Date.Name).Visible Then
                        newrow("Discount") = row(Col_Discount) / 10000
                        newrow("Discount category") = row(Col_Revenu)
                    End If
                    DT_Bar.Rows.Add(newrow)
                Next
                ' The chart type passed is the combo's SelectedIndex, so the order of entries in
                ' CBChartType must match what Tool.CreateChart expects.
                PanelChart.Controls.Add(Tool.CreateChart(DT_Bar, PanelChart.Width, PanelChart.Height, "Revenu by date per category", CBChartType.SelectedIndex))
            End If
        Catch ex As Exception
            ex.Source = "ChartButt_Click"
            Tool.DebugMsg(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves all four export buttons; the button's Name picks the grid: the order
    ''' button uses DGVOrders, goods and ingredient sales both use DGVReport, and the date report
    ''' falls through to DGVReportByDay.
    ''' </summary>
    Private Sub ExportOrderReportButt_Click(sender As Button, e As EventArgs) Handles ExportDateReportButt.Click, ExportGoodSellReportButt.Click, ExportIngredientSellReportButt.Click, ExportOrderReportButt.Click
        Dim columnValue As String = ""
        Dim stringBuilder As String = ""
        Dim myFile As StreamWriter = Nothing
        Try
            Dim DGV As DataGridView

            If sender.Name = ExportOrderReportButt.Name Then
                DGV = DGVOrders
            Else
                If sender.Name = ExportGoodSellReportButt.Name Or sender.Name = ExportIngredientSellReportButt.Name Then
                    DGV = DGVReport
                Else
                    DGV = DGVReportByDay
                End If
            End If
            Dim stock_file As SaveFileDialog = New System.Windows.Forms.SaveFileDialog()

            ' Both filter choices produce the same ';'-separated content; only the file extension
            ' differs.
            stock_file.Filter = "CSV|*.csv|txt|*.txt"
            If stock_file.ShowDialog() = DialogResult.OK Then
                ' The file is overwritten, not appended, and written as UTF-16 text.
                myFile = New StreamWriter(stock_file.FileName, False, Encoding.Unicode)
                For i As Integer = 0 To DGV.Columns.Count - 1 Step 1
                    ' Columns that are hidden or 5 pixels wide or narrower are skipped in both
                    ' header and body, so the two stay aligned.
                    If DGV.Columns(i).Visible AndAlso DGV.Columns(i).Width > 5 Then
                        columnValue = DGV.Columns(i).HeaderText
                        ' The separator is left off only when the column index is the grid's last
                        ' index, whatever the visibility of that column.
                        If Not i = DGV.Columns.Count - 1 Then
                            stringBuilder = stringBuilder & columnValue & ";"
                        Else
                            stringBuilder = stringBuilder & columnValue
                        End If
                    End If
                Next
                myFile.WriteLine(stringBuilder)
                stringBuilder = ""
                For j As Integer = 0 To DGV.Rows.Count - 1 Step 1
                    For i As Integer = 0 To DGV.Columns.Count - 1 Step 1
                        If DGV.Columns(i).Visible AndAlso DGV.Columns(i).Width > 5 Then
                            ' For non-null cells the formatted text has certain characters removed
                            ' or turned into commas before writing; null cells are written from
                            ' their formatted value without that replacement.
                            If Not TypeOf DGV.Item(i, j).Value Is DBNull AndAlso Not DGV.Item(i, j).FormattedValue Is DBNull.Value Then
                                columnValue = DGV.Item(i, j).FormattedValue.ToString.Replace(ChrW(1000), "").Replace(ChrW(8402), ",").Replace(ChrW(8403), ",")
                            Else
                                columnValue = DGV.Item(i, j).FormattedValue.ToString
                            End If

                            If Not i = DGV.Columns.Count - 1 Then
                                stringBuilder = stringBuilder & columnValue & ";"
                            Else
                                stringBuilder = stringBuilder & columnValue
                            End If
                        End If
                    Next
                    ' One output line per grid row, including any new-row placeholder the grid
                    ' shows.
                    myFile.WriteLine(stringBuilder)
                    stringBuilder = ""
                Next
                myFile.Close()
                Dim msg = MsgBox("Fichier CSV créé", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Note")
            End If
        Catch ex As Exception
            ex.Source = "ExportOrderReportButt_Click"
            ' A file-locked error, typically from the file still being open in a spreadsheet, is
            ' replaced by a French message asking the user to close the file and retry.
            If ex.Message.Contains("process cannot access the file") Then
                ex = New Exception("Fermer d’abord le fichier de votre tableur puis réessayer")
            End If
            Tool.DebugMsg(ex, False)
            MsgBox("Error: " & ex.ToString, vbCritical + MsgBoxStyle.MsgBoxRight + vbMsgBoxRtlReading, "Erreur")
        Finally
            ' The writer is closed again here so the file handle is released even when a row fails
            ' midway.
            If myFile IsNot Nothing Then myFile.Close()
            FileClose(1)
        End Try
    End Sub
    ''' <summary>
    ''' The dialog is closed before reuse so it can be shown modally again. The orders grid takes
    ''' priority when visible, then the report grid; if neither is visible nothing happens.
    ''' </summary>
    Private Sub Butt_ColSalesSelect_Click_C(sender As Object, e As EventArgs) Handles Butt_ColSelect_C.Click
        ColumnSelection.Close()
        If sender.name = Butt_ColSelect_C.Name Then
            If DGVOrders.Visible = True Then
                ColumnSelection.DGV = DGVOrders
                If ColumnSelection.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' On OK the chosen display order, visibility and titles are copied into
                    ' Setting so the layout can be restored later.
                    Setting.DisplayColumn = ColumnSelection.Col_DisplayIndexes
                    Setting.VisibleColumn = ColumnSelection.Col_Values
                    Setting.TitleColumn = ColumnSelection.Col_Name
                    DGVOrders = ColumnSelection.DGV
                End If
            Else
                If DGVReport.Visible Then
                    ColumnSelection.DGV = DGVReport
                    If ColumnSelection.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Setting.DisplayVente_Col_VIP = ColumnSelection.Col_DisplayIndexes
                        Setting.VisibleVente_Col_VIP = ColumnSelection.Col_Values
                        Setting.TitleVente_Col_VIP = ColumnSelection.Col_Name
                        DGVReport = ColumnSelection.DGV
                    End If
                End If
            End If
        End If
    End Sub

#Region " Change Panel "

    ''' <summary>
    ''' Purchase mode hides the work date, both delivery type lists and the cash group, since those
    ''' filters are only shown for non-purchase reports.
    ''' </summary>
    Private Sub CB_Purchase_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Purchase.CheckedChanged
        CBWorkDate.Visible = Not CB_Purchase.Checked
        CLDeliveryType.Visible = Not CB_Purchase.Checked
        CLDeliveryType1.Visible = Not CB_Purchase.Checked
        GBCash.Visible = Not CB_Purchase.Checked
    End Sub
    Private Sub CBPrintTicket_CheckStateChanged(sender As ComboBox, e As EventArgs) Handles CBOrderType.SelectedValueChanged, CB_IngredientType.SelectedValueChanged
        Dim dt_DeliveryMode As DataTable
        ' Only DBNull or Integer selections are handled; other value types are ignored. Both
        ' combos pass this test, but only CBOrderType changes anything below.
        If sender.SelectedValue Is DBNull.Value OrElse (TypeOf sender.SelectedValue Is Integer) Then
            If sender.Name = CBOrderType.Name Then
                CBPersonalKioskTabletID.Visible = True
                CLOrderType.Visible = False
                ' A cleared order type shows the order-type list instead of the ID combo, yet
                ' still binds the ID combo to the order client table.
                If TypeOf sender.SelectedValue Is DBNull Then
                    dt_DeliveryMode = Get_OrderClient_DataTable()
                    CBPersonalKioskTabletID.Visible = False
                    CLOrderType.Visible = True
                Else
                    ' Kiosk and tablet order types share the order client table; print documents
                    ' and ticket items each get their own table. Any other integer leaves
                    ' dt_DeliveryMode as Nothing, which unbinds the combo.
                    If sender.SelectedValue = OrderType.BeingPreparedKiosk Or sender.SelectedValue = OrderType.ConfirmedKiosk Or
                           sender.SelectedValue = OrderType.ConfirmedTablet Or sender.SelectedValue = OrderType.BeingPreparedTablet Then
                        dt_DeliveryMode = Get_OrderClient_DataTable()
                    ElseIf sender.SelectedValue = OrderType.PrintDocument Then
                        dt_DeliveryMode = Get_PrintClient_DataTable()
                    ElseIf sender.SelectedValue = OrderType.TicketItem Then
                        dt_DeliveryMode = Get_ItemClient_DataTable()
                    End If
                End If
                CBPersonalKioskTabletID.DataSource = dt_DeliveryMode
                CBPersonalKioskTabletID.DisplayMember = "Reference"
                CBPersonalKioskTabletID.ValueMember = "Valtetec_id"
                ' Selection is reset so no client is preselected after the list changes.
                CBPersonalKioskTabletID.SelectedValue = DBNull.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged fires for both the button being checked and the one being cleared; the
    ''' Checked test lets only the newly selected mode run.
    ''' </summary>
    Private Sub RB_Bespoken_Ingredient_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RBBespoken.CheckedChanged, RBIngredient.CheckedChanged
        If sender.Checked Then
            CBDateSeveranceIngredient.Visible = True
            CBTimeSeveranceIngredient.Visible = True
            ' Every mode switch first resets the ledger, customer and specific-ingredient filters
            ' so choices from the previous mode don't carry over.
            CBIngredientType.Checked = False
            CB_SpecificIngredient.Checked = False
            CBLedger.Checked = False
            CBCustomers.Visible = True
            CB_Ledger.SelectedValue = DBNull.Value
            CB_Customers.SelectedValue = DBNull.Value
            CBLedger.Text = "Ledgers"
            If sender.Name = RBIngredient.Name Then
                CB_IngredientType.DataSource = IngredientBespokeType_DataTable
                CB_SpecificIngredient.Text = "Ingredient"
                Panel_1.Visible = True
            ElseIf sender.Name = RBBespoken.Name Then
                ' When the type table is Nothing or has no rows it is bound as is; otherwise only
                ' rows with Type_Ingredient_id 13 are copied into a new table for binding.
                If IngredientBespokeType_DataTable Is Nothing OrElse IngredientBespokeType_DataTable.Rows.Count = 0 Then
                    CB_IngredientType.DataSource = IngredientBespokeType_DataTable
                Else
                    CB_IngredientType.DataSource = IngredientBespokeType_DataTable.Select("Type_Ingredient_id = 13").CopyToDataTable()
                End If
                CB_IngredientType.SelectedValue = DBNull.Value
                ' With MultiBespoken set, labels switch to member wording, and the time filter and
                ' customers filter are hidden and unchecked.
                If Setting.MultiBespoken Then
                    CBLedger.Text = "Ledger Members"
                    CB_SpecificIngredient.Text = "Bespoken Members"
                    CBTimeSeveranceIngredient.Visible = False
                    CBCustomers.Checked = False
                    CBCustomers.Visible = False
                Else
                    CB_SpecificIngredient.Text = "Bespoken"
                End If
                ' Price columns are hidden in bespoke mode; switching back to ingredient mode does
                ' not show them again here.
                DGVReport.Columns(TotalPriceCol_.Name).Visible = False
                DGVReport.Columns(PriceCol_.Name).Visible = False
                Panel_1.Visible = True
            End If
            CB_SpecificIngredient.Checked = False
        End If
    End Sub
#End Region

End Class
End Namespace
