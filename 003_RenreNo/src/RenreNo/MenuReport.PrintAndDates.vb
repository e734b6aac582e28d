' Print and date-filter handlers for the sales report form, which shows one of four report grids
' at a time. The tab handler sets which grid is visible. The print handler reads that visibility
' to build the heading and to choose the grid it sends to PrintDGVCopy. The start-date combos keep
' the CBToday box in step with the shared TodayDate and NowTime values, which are held as plain
' numbers.
Imports LanviRa
Imports CalraRel

Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    Private Sub btnPrint_Click(sender As Button, e As EventArgs) Handles PrintDate.Click, PrintGoods.Click, PrintIngredient.Click, PrintOrder.Click, Butt_PrintTotal.Click
        Try
            ' One handler serves all five print buttons, so the report is chosen by which grid is
            ' visible and not by the sender. Every exception in the body is sent to
            ' HandelException.
            Dim print As New PrintDGVCopy("B Nazanin", "B Nazanin", "14")
            print.Logo = GlobalVariables.Company_INFO.NameLogo
            print.Facture_Ima = GlobalVariables.Company_INFO.Title_Ima
            print.Facture_Ima_Off = GlobalVariables.Company_INFO.Title_Ima_Off
            print.LogoShow = True
            ' Fast-food companies get the logo on the left and all other restaurant types get it
            ' on the right.
            If GlobalVariables.Company_INFO.RestaurantType = GlobalVariables.PrintRestaurant._FastFood Then
                print.LogoLocation = PrintDGVCopy.PrintLocation.Left_Left
            Else
                print.LogoLocation = PrintDGVCopy.PrintLocation.Right_Right
            End If
            print.NewFontRows = New Font("B Nazanin", 11, FontStyle.Regular)

            ' The day option prints only the start date. The month option prints both the start
            ' and end combo dates.
            If NowDayRButt.Checked = True Then
                print.PrintTextRight = "از تاریخ:" & YEARCOMBOS.Text & "/" & MONTHCOMBOS.Text & "/" & DAYCOMBOS.Text & " "
            ElseIf NowMonthRButt.Checked = True Then
                print.PrintTextRight = "از ماه:" & YEARCOMBOS.Text & "/" & MONTHCOMBOS.Text & "/" & DAYCOMBOS.Text & "تا ماه: " & YEARCOMBOF.Text & "/" & MONTHCOMBOF.Text & "/" & DAYCOMBOF.Text & " "
            End If
            ' Hour and minute are packed as hour*100+minute, so 23:59 becomes 2359. The time range
            ' is left out only when the range is 00:00 to at least 23:59, which means the whole
            ' day.
            If Not (((Me.HourI.Value * 100) + Me.MinI.Value) = 0 And ((Me.HourF.Value * 100) + Me.MinF.Value) >= 2359) Then
                ' Adding 100 and dropping the first character pads each value to two digits: 7
                ' becomes "107", then "07". NowTime is split the same way with /100 and Mod 100,
                ' and TodayDate as yyyymmdd with /10000, /100 Mod 100 and Mod 100.
                print.PrintTextRight += "از ساعت:" & (Me.HourI.Value + 100).ToString().Substring(1) & " : " & (Me.MinI.Value + 100).ToString().Substring(1) & "  تا ساعت:" & (Me.HourF.Value + 100).ToString().Substring(1) & " : " & (Me.MinF.Value + 100).ToString().Substring(1) & "" & (Math.Floor(GlobalVariables.NowTime / 100) + 100).ToString().Substring(1) & " : " & (GlobalVariables.NowTime Mod 100 + 100).ToString().Substring(1) & "" & Math.Floor(GlobalVariables.TodayDate / 10000) & "/" & Math.Floor(GlobalVariables.TodayDate / 100) Mod 100 & "/" & GlobalVariables.TodayDate Mod 100
            End If
            print.PrintTitle = GlobalVariables.Company_INFO.Name


            If DGVReport.Visible = True Then
                print.PrintTitle += vbCrLf & "گزارش فروش به تفکیک غذا"
                ' If the last row has no value in the row-number column and the restaurant is not
                ' fast food, TitleRowCount is set to 1 before printing.
                If DGVReport.Rows.Count > 0 AndAlso DGVReport.Rows(DGVReport.Rows.Count - 1).Cells(RadifCol_.Name).Value Is DBNull.Value Then
                    If GlobalVariables.Company_INFO.RestaurantType <> GlobalVariables.PrintRestaurant._FastFood Then
                        print.TitleRowCount = 1
                    End If
                End If
                ' The category heading is added whenever the box is checked. The selected name is
                ' added after it only when the combo is visible and holds a real value that is
                ' neither Nothing nor DBNull.
                If CBIngredientType.Checked = True Then
                    print.PrintTitle += vbCrLf & " دسته بندی: "
                End If
                If CBIngredientType.Checked = True AndAlso Me.CB_IngredientType.Visible = True AndAlso Me.CB_IngredientType.SelectedValue IsNot Nothing Then
                    If Me.CB_IngredientType.SelectedValue IsNot DBNull.Value Then
                        print.PrintTitle += "    " & CB_IngredientType.Text
                    End If
                End If
                If CB_SpecificIngredient.Checked = True Then
                    print.PrintTitle += vbCrLf & " محصول خاص "
                End If
                If CB_SpecificIngredient.Checked = True AndAlso Me.CBIngredient.Visible = True AndAlso Me.CBIngredient.SelectedValue IsNot Nothing Then
                    If Me.CBIngredient.SelectedValue IsNot DBNull.Value Then
                        print.PrintTitle += "    " & CBIngredient.Text
                    End If
                End If
                If CBLedger.Checked = True Then
                    print.PrintTitle += vbCrLf & " دفتر: "
                End If
                If CBLedger.Checked = True AndAlso Me.CB_Ledger.Visible = True AndAlso Me.CB_Ledger.SelectedValue IsNot Nothing Then
                    If Me.CB_Ledger.SelectedValue IsNot DBNull.Value Then
                        print.PrintTitle += "    " & CB_Ledger.Text
                    End If
                End If
                ' The customer filter is only used when its check box is visible as well as
                ' checked.
                If Me.CBCustomers.Visible = True And Me.CBCustomers.Checked = True Then
                    print.PrintTitle += vbCrLf & "  مشتری: "
                End If
                If Me.CBCustomers.Visible = True And Me.CBCustomers.Checked = True AndAlso Me.CB_Customers.Visible = True AndAlso Me.CB_Customers.SelectedValue IsNot Nothing Then
                    If Me.CB_Customers.SelectedValue IsNot DBNull.Value Then
                        print.PrintTitle += "    " & CB_Customers.Text
                    End If
                End If
            ElseIf DGVOrders.Visible = True Then
                print.PrintTitle += vbCrLf & "گزارش فروش به تفکیک فاکتور"
                If DGVOrders.Rows.Count > 0 AndAlso DGVOrders.Rows(DGVOrders.Rows.Count - 1).Cells(RadifCol.Name).Value Is DBNull.Value Then
                    If GlobalVariables.Company_INFO.RestaurantType <> GlobalVariables.PrintRestaurant._FastFood Then
                        print.TitleRowCount = 1
                    End If
                End If
            ElseIf Me.DGVReportByDay.Visible = True Then
                print.PrintTitle += vbCrLf & "گزارش فروش به تفکیک غذا"
                ' Index 0 of CB_DateType picks the work-date heading. Every other index picks the
                ' invoice-date heading.
                If Me.CB_DateType.SelectedIndex = 0 Then 'work date
                    print.PrintTitle += vbCrLf & " تاریخ کاری  "
                Else
                    print.PrintTitle += vbCrLf & "تاریخ فاکتور "
                End If
            ElseIf Me.DGVTotalReport.Visible = True Then
                print.PrintTitle += vbCrLf & "جمع مانده گروه ها"
            End If
            ' The label text is added to the right-hand text for every report except the group
            ' totals, and not when it still shows its cancel text.
            If Me.DGVTotalReport.Visible = False Then
                If LbPerSonalKioskTablet.Text <> "لغو" Then
                    print.PrintTextRight += " " & LbPerSonalKioskTablet.Text
                End If
            End If
            ' The first visible grid in this order is printed: totals, items, invoices, by-day. An
            ' empty grid shows a message box instead of printing.
            If DGVTotalReport.Visible = True Then
                If DGVTotalReport.RowCount > 0 Then
                    ' FastPrint comes from the global InstantPrint setting.
                    print.FastPrint = GlobalVariables.InstantPrint
                    print.PrintTheDataGridView(DGVTotalReport, Nothing)
                Else
                    MsgBox("داده ای برای چاپ وجود ندارد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading, "")
                End If
            ElseIf DGVReport.Visible = True Then
                If DGVReport.RowCount > 0 Then
                    print.FastPrint = GlobalVariables.InstantPrint
                    print.PrintTheDataGridView(DGVReport, Nothing)
                Else
                    Dim result = MsgBox("داده ای برای چاپ وجود ندارد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading, "")
                End If
            ElseIf DGVOrders.Visible = True Then
                If DGVOrders.RowCount > 0 Then
                    print.PrintTheDataGridView(DGVOrders, Nothing)
                Else
                    Dim result = MsgBox("داده ای برای چاپ وجود ندارد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading, "")
                End If
            ElseIf DGVReportByDay.Visible = True Then
                If DGVReportByDay.RowCount > 0 Then
                    print.FastPrint = GlobalVariables.InstantPrint
                    print.PrintTheDataGridView(DGVReportByDay, Nothing)
                Else
                    Dim result = MsgBox("داده ای برای چاپ وجود ندارد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading, "")
                End If
            ElseIf DGVTotalReport.Visible = True Then
                If DGVTotalReport.RowCount > 0 Then
                    print.FastPrint = GlobalVariables.InstantPrint
                    print.PrintTheDataGridView(DGVTotalReport, Nothing)
                Else
                    Dim result = MsgBox("داده ای برای چاپ وجود ندارد", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading, "")
                End If
            End If
        Catch ex As Exception
            ' The source is tagged so HandelException can report which handler failed.
            ex.Source = "btn Print"
            GlobalVariables.HandelException(ex, True)
        End Try
    End Sub
    Private Sub DateCombo_SelectedIndexChanged(ByVal sender As ComboBox, ByVal e As EventArgs) Handles DAYCOMBOS.SelectedIndexChanged, MONTHCOMBOS.SelectedIndexChanged, YEARCOMBOS.SelectedIndexChanged
        ' Returns while any start combo is still empty, because CDbl below would fail on an empty
        ' string.
        If Me.YEARCOMBOS.Text = "" Or Me.MONTHCOMBOS.Text = "" Or Me.DAYCOMBOS.Text = "" Then Return
        Try
            ' The start date is packed as year*10000+month*100+day. For example, day 7 of month 3
            ' gives Y*10000+307, which is compared with TodayDate in the same form. This branch
            ' only runs when work-date mode is off.
            If Me.CBToday.Visible = True AndAlso Me.CBWorkDate.Checked = False AndAlso CDbl(Me.YEARCOMBOS.Text) * 10000 + CDbl(Me.MONTHCOMBOS.Text) * 100 + CDbl(Me.DAYCOMBOS.Text) = GlobalVariables.TodayDate Then
                Me.CBToday.Checked = True
            ElseIf Me.CBToday.Visible = True AndAlso Me.CBWorkDate.Checked = True AndAlso GlobalVariables.NowTime < GlobalVariables.Company_INFO.WorkDate * 100 Then
                If CDbl(Me.YEARCOMBOS.Text) * 10000 + CDbl(Me.MONTHCOMBOS.Text) * 100 + CDbl(Me.DAYCOMBOS.Text) = PersianDate.Yesterday(GlobalVariables.TodayDate) Then
                    Me.CBToday.Checked = True
                Else
                    Me.CBToday.Checked = False
                End If
            Else
                ' Any other combination clears CBToday, including work-date mode after the
                ' WorkDate hour.
                Me.CBToday.Checked = False
            End If
        Catch ex As Exception
            ex.Source = "CBtoday_CheckedChanged"
            GlobalVariables.HandelException(ex, True)
        End Try
    End Sub
    Private Sub TabControl2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl2.SelectedIndexChanged
        Me.CBWorkDate.Text = "1تاریخ کاری"
        ' Tabs are matched by name. Each branch shows the grid that belongs to its tab, and
        ' btnPrint_Click later relies on that visibility.
        If TabControl2.SelectedTab.Name = TabOrder.Name Then
            Me.DGVOrders.Visible = True
            Me.DGVReport.Visible = False
            Me.DGVReportByDay.Visible = False
        ElseIf TabControl2.SelectedTab.Name = Me.DateTab.Name Then
            Me.DGVReportByDay.Visible = True
            Me.DGVTotalReport.Visible = False
            Me.DGVReport.Visible = False
            Me.DGVOrders.Visible = False
        ElseIf TabControl2.SelectedTab.Name = TabGood.Name Then
            ' Opening the goods tab clears all three good selectors by setting them to DBNull.
            CBGood1.SelectedValue = DBNull.Value
            CBGood2.SelectedValue = DBNull.Value
            CBGood3.SelectedValue = DBNull.Value
            Me.DGVReport.Visible = True
            Me.DGVOrders.Visible = False
            Me.DGVTotalReport.Visible = False
            Me.DGVReportByDay.Visible = False
        ElseIf TabControl2.SelectedTab.Name = TabIngredient.Name Then
            Me.DGVReport.Visible = True
            Me.DGVOrders.Visible = False
            Me.DGVTotalReport.Visible = False
            Me.DGVReportByDay.Visible = False
        End If
    End Sub
    Private Sub DGVOrders_CellContentClick(sender As Object, e As EventArgs) Handles DGVOrders.CellClick
    End Sub
    Private Sub btnVirtualKeyboard_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' Starts the Windows on-screen keyboard by its program name.
        Dim p As Process = Process.Start("osk")
    End Sub
    Private Sub CBAllPayBillType_CheckedChanged(ByVal sender As CheckBox, ByVal e As EventArgs) Handles CBPay.CheckedChanged
        ' Checking CBPay ticks every payment type in CLPayBillType and shows the list. Unchecking
        ' it clears every item and hides the list.
        For i As Integer = 0 To CLPayBillType.Items.Count - 1

            CLPayBillType.SetItemChecked(i, sender.Checked)

        Next

        ' The list is visible only while CBPay is checked.
        CLPayBillType.Visible = sender.Checked
    End Sub


End Class
End Namespace
