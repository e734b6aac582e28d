Imports RenreNo

''' <summary>The report menu (MenuReport) behind the licence check: no licence code is kept, so no feature is granted.</summary>
Public Class ReportTests

    ''' <summary>The one order type of the report, and a day of its own with two orders; returns the day (Persian yyyyMMdd).</summary>
    Private Shared Function DayWithTwoOrders() As Integer
        Dim orderType As Object = Scalar("SELECT MIN(ID) FROM Place WHERE ShortTitle = 'Order'")
        If orderType Is DBNull.Value Then orderType = Scalar("INSERT INTO Place (Topic, Title, ShortTitle) VALUES (N'بیرون بر', N'بیرون بر', 'Order'); SELECT CAST(SCOPE_IDENTITY() AS int)")
        Dim rnd As New Random()
        Dim day As Integer = (1300 + rnd.Next(0, 90)) * 10000 + rnd.Next(1, 13) * 100 + rnd.Next(1, 29)
        Const insert As String = "INSERT INTO Orders (Date, WorkDate, FirstEvent, FirstTime, OrderType, Total, Discount, Tax, CourierCost, IsPaid) VALUES (@p0, @p0, @p0, @p1, @p2, @p3, @p4, @p5, @p6, 1)"
        Scalar(insert, day, 1230, orderType & ",", 120000, 0, 10000, 0)
        Scalar(insert, day, 1315, orderType & ",", 80000, 20000, 0, 5000)
        Return day
    End Function

    <Fact>
    Public Sub Orders_of_a_day_give_its_totals_behind_the_licence_check()
        Dim day As Integer = DayWithTwoOrders()
        Dim frm As New MenuReport
        Try
            ' Load stops at the first hidden text (the order types' "all" row, a program resource): accepted.
            MessageBoxes.Answer(Sub() frm.Show())
            ' A new install keeps no licence: the month report and the purchases stay hidden.
            Assert.False(frm.NowMonthRButt.Visible)
            Assert.False(frm.CB_Purchase.Visible)

            frm.CBWorkDate.Checked = False
            frm.CB_Fast.Checked = True
            For i As Integer = 0 To frm.CLPayBillType.Items.Count - 1
                frm.CLPayBillType.SetItemChecked(i, False)
            Next
            frm.YEARCOMBOS.Text = (day \ 10000).ToString()
            frm.MONTHCOMBOS.Text = ((day \ 100) Mod 100).ToString("00")
            frm.DAYCOMBOS.Text = (day Mod 100).ToString("00")
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.SearchOrder.PerformClick())
            Assert.Empty(shown)

            Assert.Equal(2, CType(frm.DGVOrders.DataSource, DataTable).Rows.Count)
            Assert.Equal(220000.ToString("N0"), frm.TSell.Text)
            Assert.Equal(2.ToString("N0"), frm.TOrderNumber.Text)
            Assert.Equal(20000.ToString("N0"), frm.TDiscount.Text)
            Assert.Equal(10000.ToString("N0"), frm.AddedValueTax.Text)
            Assert.Equal(5000.ToString("N0"), frm.TCorierCost.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Paid_and_not_paid_ticked_together_list_the_orders_of_the_day()
        Dim day As Integer = DayWithTwoOrders()
        Dim frm As New MenuReport
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            frm.CBWorkDate.Checked = False
            frm.CB_Fast.Checked = True
            frm.CBPay.Checked = True
            frm.CBNotPay.Checked = True
            For i As Integer = 0 To frm.CLPayBillType.Items.Count - 1
                frm.CLPayBillType.SetItemChecked(i, False)
            Next
            frm.YEARCOMBOS.Text = (day \ 10000).ToString()
            frm.MONTHCOMBOS.Text = ((day \ 100) Mod 100).ToString("00")
            frm.DAYCOMBOS.Text = (day Mod 100).ToString("00")
            Assert.Empty(MessageBoxes.Answer(Sub() frm.SearchOrder.PerformClick()))

            Assert.Equal(2, CType(frm.DGVOrders.DataSource, DataTable).Rows.Count)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Orders_of_a_day_give_its_row_in_the_day_report()
        Dim day As Integer = DayWithTwoOrders()
        Dim frm As New MenuReport
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            MessageBoxes.Answer(Sub() frm.TabControl2.SelectedTab = frm.DateTab)
            ' The day report takes an end date, which the month range (with its licence) shows.
            frm.NowMonthRButt.Checked = True
            frm.CBWorkDate.Checked = False
            For i As Integer = 0 To frm.CLPayBillType1.Items.Count - 1
                frm.CLPayBillType1.SetItemChecked(i, False)
            Next
            frm.YEARCOMBOS.Text = (day \ 10000).ToString() : frm.YEARCOMBOF.Text = frm.YEARCOMBOS.Text
            frm.MONTHCOMBOS.Text = ((day \ 100) Mod 100).ToString("00") : frm.MONTHCOMBOF.Text = frm.MONTHCOMBOS.Text
            frm.DAYCOMBOS.Text = (day Mod 100).ToString("00") : frm.DAYCOMBOF.Text = frm.DAYCOMBOS.Text
            Assert.Empty(MessageBoxes.Answer(Sub() frm.SearchDate.PerformClick()))

            Dim rows As DataTable = CType(frm.DGVReportByDay.DataSource, DataTable)
            Assert.Equal(1, rows.Rows.Count)
            Assert.Equal(220000D, CDec(rows.Rows(0)("Total")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_customer_named_in_the_report_is_picked_from_the_customer_list()
        Dim name As String = "report" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim code As Integer = CInt(Scalar("INSERT INTO Customer (FullName) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", name))
        Dim frm As New MenuReport
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            ' The messages of the menu's start are handled first, as the running program's loop does.
            Application.DoEvents()
            frm.CustomerNameTxt.Text = name
            Using picker As New Timer With {.Interval = 100}
                AddHandler picker.Tick,
                    Sub()
                        Dim list As SelectCustomer = Application.OpenForms.OfType(Of SelectCustomer)().FirstOrDefault()
                        If list Is Nothing OrElse list.DGVCustomer.Rows.Count = 0 Then Return
                        picker.Stop()
                        ClickCell(list.DGVCustomer, 0, 0)
                    End Sub
                picker.Start()
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm.CustomerNameTxt, {New KeyEventArgs(Keys.Return)})
            End Using

            Assert.Equal(code, CInt(frm.CustomerCodeVal.Value))
            Assert.Equal(name, frm.CustomerNameTxt.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_row_of_no_order_looks_its_customer_up_by_its_customer_id()
        Dim id As Integer = CInt(Scalar("INSERT INTO Orders (Date, WorkDate, CustomerID) VALUES (13000101, 13000101, 4321); SELECT CAST(SCOPE_IDENTITY() AS int)"))
        Dim frm As New MenuReport
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            Dim rows As New DataTable
            rows.Columns.Add("OrderIDCol", GetType(Integer)) : rows.Columns.Add("CustomerIDCol", GetType(Integer)) : rows.Columns.Add("CustomerNameCol")
            rows.Rows.Add(DBNull.Value, id, "report customer")
            frm.DGVOrders.DataSource = rows
            ' The customer's orders window opens on hidden texts and stops there (accepted); the look-up
            ' before it keeps the customer it finds.
            MessageBoxes.Answer(Sub() Assert.ThrowsAny(Of Exception)(Sub() ClickCell(frm.DGVOrders, frm.CustomerNameCol.Index, 0)))

            Assert.Equal(4321, CInt(GetType(MenuReport).GetField("CustomerIDrunning", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm)))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Active_goods_option_leaves_deleted_goods_out_of_the_goods_pickers()
        Dim name As String = "deleted" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Scalar("INSERT INTO Goods (Topic, DeleteUser) VALUES (@p0, 0)", name)
        Dim frm As New MenuReport
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            Assert.Empty(MessageBoxes.Answer(Sub() frm.RBActiveGoods.Checked = True))

            Assert.DoesNotContain(name, CType(frm.CBGood1.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r("Topic").ToString()))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Goods_tab_paints_the_goods_report_grid()
        Dim frm As New MenuReport
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            MessageBoxes.Answer(Sub() frm.TabControl2.SelectedTab = frm.TabGood)
            ' The grid is painted from the window's messages, as the running program's loop does.
            Assert.Empty(MessageBoxes.Answer(Sub() Application.DoEvents()))
            Assert.True(frm.DGVReport.Visible)
            Assert.Contains(frm, Application.OpenForms.Cast(Of Form)())
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
