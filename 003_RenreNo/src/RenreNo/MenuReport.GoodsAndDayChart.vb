' Fills the three product pickers on the report form, and builds a chart from the rows bound to
' the by-day report grid. The goods loader reads the product list once and binds that one
' DataTable to all three combo boxes. The chart handler copies each grid row into a new DataTable,
' adding a pair of columns for each series whose grid column is visible. It then passes that table
' to Graphics.DisplayChart and puts the resulting control in the chart panel.
Imports CalraRel.CommonUtils
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when either goods radio button changes its checked state. The active-goods filter is
    ''' appended only while RBActiveGoods is checked; otherwise the unfiltered product list is read.
    ''' </summary>
    Private Sub RBActiveGoods_Click(sender As RadioButton, e As System.EventArgs) Handles RBActiveGoods.CheckedChanged, RBAllGoods.CheckedChanged


        Try
            Dim sConditions As String = ""
            If RBActiveGoods.Checked Then
                sConditions = tFiltreActiveGoods
            End If


            Dim dtGoodNames As DataTable = ReadFromTable(tProductList & sConditions, True, True, True, 30, False, True)
            ' A Nothing result is treated as a load failure: a message is shown and the combo
            ' boxes keep whatever they were bound to before.
            If IsNothing(dtGoodNames) Then
                Dim AA = MsgBox(tErrorInLoadSQLTable, tErrorMsgStyle, tError)
            Else
                ' Each box gets its own BindingContext so the three boxes, though bound to the
                ' same DataTable, keep separate current positions. Without this, picking a product
                ' in one box would move the other two.
                CBGood1.BindingContext = New BindingContext()
                CBGood1.DataSource = dtGoodNames
                CBGood1.DisplayMember = tNameOfProducts
                CBGood1.ValueMember = tProductGuid
                CBGood2.BindingContext = New BindingContext()
                CBGood2.DataSource = dtGoodNames
                CBGood2.DisplayMember = tNameOfProducts
                CBGood2.ValueMember = tProductGuid
                CBGood3.BindingContext = New BindingContext()
                CBGood3.DataSource = dtGoodNames
                CBGood3.DisplayMember = tNameOfProducts
                CBGood3.ValueMember = tProductGuid

                ' Clears the selection after rebinding, so no product appears chosen until the
                ' user picks one.
                CBGood1.SelectedValue = DBNull.Value
                CBGood2.SelectedValue = DBNull.Value
                CBGood3.SelectedValue = DBNull.Value
            End If
        Catch ex As Exception
            ex.Source = NameOf(MenuReport) + "/" + "RBActiveGoods_Click"
            ShowErrorMessage(ex, True)

        End Try
    End Sub

    ''' <summary>
    ''' Handling DataError on both grids stops the grid's default error dialog from appearing.
    ''' </summary>
    Private Sub DGVReportByDay_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVOrders.DataError, DGVReportByDay.DataError
        If e.RowIndex > -1 Then
        End If
    End Sub

    Private Sub ChartButtDate_Click(sender As System.Object, e As System.EventArgs) Handles ChartButtDate.Click
        Try

            PanelChart.BringToFront()
            ' The panel is cleared even when the grid has no data, so an old chart never stays
            ' visible.
            PanelChart.Controls.Clear()

            Dim dtTable As New DataTable
            dtTable.Columns.Add(tAmount)
            Dim AddCol As DataColumn = dtTable.Columns.Add(tType)

            ' Totals the cash values, scaled down by 10000, only to decide whether the cash column
            ' is shown. A zero total hides it, which also leaves cash out of the chart.
            Dim exist As Long = 0
            If Not IsNothing(DGVReportByDay.DataSource) Then
                For Each RowItem As DataRow In DGVReportByDay.DataSource.Rows
                    exist += (RowItem(TotalGetFromInvoiceGood) / 10000)
                Next
            End If

            DGVReportByDay.Columns(CashCol_Date.Name).Visible = exist <> 0

            ' Each visible series adds a value column and a matching type column, which holds the
            ' same row label as tType.
            If DGVReportByDay.Columns(CourierCostCol_Date.Name).Visible Then
                dtTable.Columns.Add("CourierCost")
                AddCol = dtTable.Columns.Add("CourierCostType")

            End If
            If DGVReportByDay.Columns(InternetCol_Date.Name).Visible Then
                AddCol = dtTable.Columns.Add("Internet")
                AddCol = dtTable.Columns.Add("InternetType")
            End If

            If DGVReportByDay.Columns(CashCol_Date.Name).Visible Then
                dtTable.Columns.Add("Cash")
                AddCol = dtTable.Columns.Add("CashType")

            End If
            If DGVReportByDay.Columns(DiscountCol_Date.Name).Visible Then
                dtTable.Columns.Add("Discount")
                AddCol = dtTable.Columns.Add("DiscountType")

            End If
            If Not IsNothing(DGVReportByDay.DataSource) Then

                For Each RowItem As DataRow In DGVReportByDay.DataSource.Rows
                    Dim Drow As DataRow = dtTable.NewRow
                    ' Amounts are divided by 10000 for display, so a stored 250000 is charted as
                    ' 25.
                    Drow(tAmount) = RowItem("TotalGetFromInvoiceGoodAll") / 10000
                    Drow(tType) = RowItem(tColumnNameResult)
                    If DGVReportByDay.Columns(CourierCostCol_Date.Name).Visible Then
                        Drow("CourierCost") = RowItem(TipCost) / 10000
                        Drow("CourierCostType") = RowItem(tColumnNameResult)
                    End If
                    If DGVReportByDay.Columns(InternetCol_Date.Name).Visible Then
                        Drow("Internet") = RowItem(TotalGetFromInvoiceGood1) / 10000
                        Drow("InternetType") = RowItem(tColumnNameResult)
                    End If

                    If DGVReportByDay.Columns(CashCol_Date.Name).Visible Then
                        Drow("Cash") = RowItem(TotalGetFromInvoiceGood) / 10000
                        Drow("CashType") = RowItem(tColumnNameResult)
                    End If
                    If DGVReportByDay.Columns(DiscountCol_Date.Name).Visible Then
                        Drow("Discount") = RowItem(tDiscountGood) / 10000
                        Drow("DiscountType") = RowItem(tColumnNameResult)
                    End If
                    dtTable.Rows.Add(Drow)
                Next

                ' The value axis uses the amount column when CB_Purchase is checked, otherwise the
                ' quantity column. Date-type index 0 groups by the type label, and any other index
                ' groups by date.
                PanelChart.Controls.Add(Graphics.DisplayChart(dtTable, PanelChart.Width, PanelChart.Height, tChartName, CBChartType.SelectedIndex, If(CB_Purchase.Checked, tAmount, tQty), If(CB_DateType.SelectedIndex = 0, tType, tDate), tIndicators, False, True))

            End If
        Catch ex As Exception
            ' Tags the exception with the form and handler name before it is shown.
            ex.Source = NameOf(MenuReport) + "/" + "ChartButtDate_Click"
            ShowErrorMessage(ex, True)
        End Try
    End Sub


End Class
End Namespace
