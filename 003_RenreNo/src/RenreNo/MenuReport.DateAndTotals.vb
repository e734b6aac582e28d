' Drives the date range, option toggles and totals grid of a report form. Two radio buttons
' prefill the start and end date and time controls from TimeNow, which the code splits as
' year*10000 + month*100 + day. One shared checkbox handler picks a branch by the sender's name
' and swaps which filters and grids are shown. Several branches set Checked on other handled
' boxes, which re-enters that same handler. When the total-report box is checked,
' CreateReportTotal reads the range back from those controls, builds one WHERE clause and binds
' the merged query results to DGVTotalReport.
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the Orders form while Functions.IsPOSTIME is true; otherwise hands FirstPage to the
    ''' Main form to open.
    ''' </summary>
    Private Sub Exit_But_Click(sender As Object, e As EventArgs) Handles Exit_But.Click
        If Functions.IsPOSTIME Then
            CurrentOpenedFormsManager.OpenForm(FormsNames.Orders)
        Else
            My.Forms.Main.OpenForm(My.Forms.FirstPage)
        End If
    End Sub

    ''' <summary>
    ''' Both radio buttons fire on check and on uncheck, but only the newly checked one changes the
    ''' controls.
    ''' </summary>
    Private Sub DateRButt_CheckedChanged(sender As RadioButton, e As EventArgs) Handles NowDayRButt.CheckedChanged, NowMonthRButt.CheckedChanged
        Const FuncName As String = NameOf(DateRButt_CheckedChanged)
        Try
            ' FixTime is replaced by Functions.SETDATENOW(TimeNow) only while NowTime, an hhmm
            ' value, is below EndTime*100. With EndTime 3 the cut-off is 300, so 145 takes the
            ' SETDATENOW result. Only the month branch reads FixTime.
            Dim FixTime As Integer = TimeNow
            If NowTime < _Setting.EndTime * 100 Then
                FixTime = Functions.SETDATENOW(TimeNow)
            End If
            If sender.Checked Then
                If sender.Name = NowDayRButt.Name Then
                    ' With TimeNow 12340506, Mod 100 gives day 06, Floor(/100) Mod 100 gives month
                    ' 05 and Floor(/10000) gives year 1234. Start and end get the same day and
                    ' span 00:00 to 23:59, and the end-date controls hide in favour of CBToday.
                    DAYCOMBOS.Text = (TimeNow Mod 100).ToString("00")
                    DAYCOMBOF.Text = (TimeNow Mod 100).ToString("00")
                    MONTHCOMBOS.Text = (Math.Floor(TimeNow / 100) Mod 100).ToString("00")
                    MONTHCOMBOF.Text = (Math.Floor(TimeNow / 100) Mod 100).ToString("00")
                    YEARCOMBOS.Text = Math.Floor(TimeNow / 10000)
                    YEARCOMBOF.Text = Math.Floor(TimeNow / 10000)
                    HourI.Value = 0
                    HourF.Value = 23
                    MinI.Value = 0
                    MinF.Value = 59
                    DAYCOMBOF.Visible = False
                    MONTHCOMBOF.Visible = False
                    YEARCOMBOF.Visible = False
                    Label7.Visible = False
                    Label12.Visible = False
                    Label5.Visible = False
                    Label3.Visible = False
                    CBToday.Visible = True
                    ' Checking CBToday re-enters CheckBoxes_CheckedChanged, which rewrites the
                    ' dates from its own FixTime and may replace the 23:59 end time set just
                    ' above.
                    CBToday.Checked = True
                ElseIf sender.Name = NowMonthRButt.Name Then
                    DAYCOMBOS.Text = "01"
                    ' Adding 100 before Substring(1) pads to two digits: day 6 becomes 106, then
                    ' "06". Mod binds before +, so only the day part is added to 100.
                    DAYCOMBOF.Text = (100 + FixTime Mod 100).ToString().Substring(1)
                    MONTHCOMBOS.Text = (100 + Math.Floor(FixTime / 100) Mod 100).ToString().Substring(1)
                    MONTHCOMBOF.Text = (100 + Math.Floor(FixTime / 100) Mod 100).ToString().Substring(1)
                    YEARCOMBOS.Text = Math.Floor(FixTime / 10000)
                    YEARCOMBOF.Text = Math.Floor(FixTime / 10000)
                    HourI.Value = 0
                    HourF.Value = 23
                    MinI.Value = 0
                    MinF.Value = 59
                    DAYCOMBOF.Visible = True
                    MONTHCOMBOF.Visible = True
                    YEARCOMBOF.Visible = True
                    Label7.Visible = True
                    Label12.Visible = True
                    Label5.Visible = True
                    Label3.Visible = True
                    CBToday.Visible = False
                    CBToday.Checked = False
                End If
            End If
        Catch ex As Exception
            ex.Source = FuncName
            ShowError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each branch is picked by comparing sender.Name, so a control runs only its own branch.
    ''' CBTotalReport is wired through CheckStateChanged, not CheckedChanged.
    ''' </summary>
    Private Sub CheckBoxes_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CBToday.CheckedChanged, CBTotalReport.CheckStateChanged, CBGoodType.CheckedChanged, CBIngredientType.CheckedChanged, CBLedger.CheckedChanged, CB_SpecificIngredient.CheckedChanged
        Dim FixTime As Integer
        If sender.Name = CBToday.Name Then
            If sender.Checked Then
                ' At or after closing, FixTime stays TimeNow and the end time is read from
                ' _Store.WorkingDate: hour before the first colon, minute after it. Otherwise the
                ' SETDATENOW result is used with a 23:59 end. At exactly EndTime*100 the second
                ' branch runs.
                If sender.Checked And NowTime > _Setting.EndTime * 100 Then 'เมื่อเข้าถึงหลังปิดร้าน
                    FixTime = TimeNow
                    Me.HourF.Value = CDec(_Store.WorkingDate.Split(":"c)(0)) 'แสดงชั่วโมง
                    Me.MinF.Value = CDec(_Store.WorkingDate.Split(":"c)(1)) 'แสดงนาที
                ElseIf sender.Checked Then
                    FixTime = Functions.SETDATENOW(TimeNow)
                    Me.HourF.Value = 23
                    Me.MinF.Value = 59
                End If
                ' Only day mode overwrites the start day, so month mode keeps its start on day 01.
                If NowDayRButt.Checked Then
                    DAYCOMBOS.Text = (FixTime Mod 100).ToString("00")
                End If
                DAYCOMBOF.Text = (FixTime Mod 100).ToString("00")
                MONTHCOMBOS.Text = (Math.Floor(FixTime / 100) Mod 100).ToString("00")
                MONTHCOMBOF.Text = (Math.Floor(FixTime / 100) Mod 100).ToString("00")
                YEARCOMBOS.Text = Math.Floor(FixTime / 10000)
                YEARCOMBOF.Text = Math.Floor(FixTime / 10000)
            Else
                ' Unchecking Today restores only the full-day end time; the dates stay as they
                ' were.
                Me.HourF.Value = 23
                Me.MinF.Value = 59
            End If
        ElseIf sender.Name = CBTotalReport.Name Then
            ' The tabs, cash group and customer filters swap places with DGVTotalReport and its
            ' print button. The other grids are hidden on check but are not shown again on
            ' uncheck.
            TabControl2.Visible = Not sender.Checked
            GBCash.Visible = Not sender.Checked
            DGVTotalReport.Visible = sender.Checked
            DGVTotalReport.BringToFront()
            Label19.Visible = Not sender.Checked
            CustomerCodeVal.Visible = Not sender.Checked
            CustomerNameTxt.Visible = Not sender.Checked
            Label29.Visible = Not sender.Checked
            CBCompany.Visible = Not sender.Checked
            Lb_Company.Visible = Not sender.Checked
            CLOrderType.Visible = Not sender.Checked
            GBCustomer.Visible = Not sender.Checked
            Butt_PrintTotal.Visible = sender.Checked
            If sender.Checked Then
                DGVReport.Visible = Not sender.Checked
                DGVOrders.Visible = Not sender.Checked
                DGVReportByDay.Visible = Not sender.Checked
                OrderReportTotal = Nothing
                CreateReportTotal()
            End If
        ElseIf sender.Name = CBGoodType.Name Then
            If sender.Checked Then
                CB_Bespoken.Visible = False
                CBVitamineh.Visible = False
                CBElse.Visible = False
                CBGood1.Visible = False
                CBGood2.Visible = False
                CBGood3.Visible = False
                Label9.Visible = False
                Label20.Visible = False
                Label21.Visible = False
                CBTimeSeverance.Visible = False
                CBDateSeverance.Visible = False
                CBCustomersGood.Visible = False
                CB_GoodType.Visible = True
                RBActiveGoods.Visible = False
                RBAllGoods.Visible = False
            Else
                ' CB_Bespoken is only ever hidden here, never shown, so it keeps its earlier
                ' visibility when access "119" is granted.
                If Not HasAccess("119") Then CB_Bespoken.Visible = False

                CBElse.Visible = True
                CBCustomersGood.Visible = True
                CBVitamineh.Checked = True
                CBVitamineh.Visible = True
                CBTimeSeverance.Visible = True
                CBDateSeverance.Visible = True
                CB_GoodType.Visible = False
                RBActiveGoods.Visible = True
                RBAllGoods.Visible = True
                CB_GoodType.SelectedValue = DBNull.Value
            End If
        ElseIf sender.Name = CBIngredientType.Name Then
            CB_IngredientType.Visible = CBIngredientType.Checked
            ' The swaps below run only when feature "119" is off or RBBespoken is unchecked.
            ' Otherwise only CB_IngredientType's visibility follows the box.
            If Not HasFeature("119") OrElse Not RBBespoken.Checked Then
                CBIngredient.SelectedValue = DBNull.Value
                CBLedger.Visible = Not CBIngredientType.Checked
                CB_SpecificIngredient.Visible = Not sender.Checked
                CBIngredient.Visible = Not sender.Checked
                CBTimeSeveranceIngredient.Visible = Not sender.Checked
                CBDateSeveranceIngredient.Visible = Not sender.Checked
                CBCustomers.Visible = Not sender.Checked
                CBCustomers.Checked = False
                If sender.Checked Then
                    ' Setting Checked on these boxes raises their own CheckedChanged and re-enters
                    ' this handler. That keeps ingredient type, ledger and specific ingredient
                    ' from staying ticked together.
                    CBLedger.Checked = False
                    CB_SpecificIngredient.Checked = False
                Else
                    CB_IngredientType.SelectedValue = DBNull.Value
                End If
            End If

        ElseIf sender.Name = CBLedger.Name Then
            If Not HasFeature("119") OrElse Not RBBespoken.Checked Then
                CB_Ledger.Visible = CBLedger.Checked
                CBIngredientType.Visible = Not CBLedger.Checked
                CBCustomers.Checked = False
                If sender.Checked Then
                    CB_SpecificIngredient.Checked = False
                    CB_SpecificIngredient.Visible = False
                    CBIngredient.Visible = False
                    CBTimeSeveranceIngredient.Visible = False
                    CBDateSeveranceIngredient.Visible = False
                    CBIngredientType.Checked = False
                Else
                    CB_SpecificIngredient.Visible = True
                    ' When the ledger box is cleared, CBIngredient reappears only if a specific
                    ' ingredient is still ticked.
                    CBIngredient.Visible = CB_SpecificIngredient.Checked
                    CBTimeSeveranceIngredient.Visible = True
                    CBDateSeveranceIngredient.Visible = True
                    CB_Ledger.SelectedValue = DBNull.Value
                End If
            End If

        ElseIf sender.Name = CB_SpecificIngredient.Name Then
            CBIngredient.Visible = sender.Checked
            If sender.Checked Then
                ' Goods are keyed by Code; ingredients are keyed by AutoNum. If fillCombo returns
                ' Nothing, the data-error box appears and the combo keeps its earlier source.
                If RBIngredient.Checked Then
                    Dim dt As DataTable = fillCombo(MANAGER_TBLITEM_GOOD_TABLENAME, True, True, True, 30UI, False, True)
                    If dt Is Nothing Then
                        MsgBox(DATA_ERROR_STR, DATA_ERROR_STYLE, DATA_ERROR_TITLE)
                        Exit Sub
                    End If
                    CBIngredient.DataSource = dt
                    CBIngredient.DisplayMember = "Name"
                    CBIngredient.ValueMember = "Code"
                    CBIngredient.SelectedValue = DBNull.Value
                Else
                    Dim dt As DataTable = fillCombo(MANAGER_TBLITEM_INGREDIENT_TABLENAME, True, True, True, 30UI, False, True)
                    If dt Is Nothing Then
                        Dim responce As MsgBoxResult = MsgBox(DATA_ERROR_STR, DATA_ERROR_STYLE, DATA_ERROR_TITLE)
                    Else
                        CBIngredient.DataSource = dt
                        CBIngredient.DisplayMember = "Name"
                        CBIngredient.ValueMember = "AutoNum"
                        CBIngredient.SelectedValue = DBNull.Value
                    End If
                End If
            Else
                CBIngredient.SelectedValue = DBNull.Value
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds the totals grid from the current date, time and work-date controls. Day and month
    ''' must hold numeric text and the year must be numeric.
    ''' </summary>
    Private Sub CreateReportTotal()
        Dim tb As New DataTable
        tb.Columns.Add("ชื่อการเงิน")
        tb.Columns.Add("จำนวนเงิน", Type.GetType("System.Double"))
        tb.Columns.Add("ภาษี", Type.GetType("System.Double"))
        tb.Columns.Add("มูลค่าหลังหักภาษี", Type.GetType("System.Double"))
        tb.Columns.Add("จำนวนเงินหลังหักภาษี", Type.GetType("System.Double"))
        tb.Columns.Add("เครดิดร้าน", Type.GetType("System.Double"))
        tb.Columns.Add("เครดิดลูกค้า", Type.GetType("System.Double"))
        tb.Columns.Add("รายรับจริง", Type.GetType("System.Double"))

        Dim di As Integer
        Dim df As Integer
        ' Start and end become yyyymmdd integers: year 1234, month 05, day 06 gives 12340506. In
        ' day mode the end equals the start.
        di = CInt(YEARCOMBOS.Text * 10000 + MONTHCOMBOS.Text * 100 + DAYCOMBOS.Text)
        If NowDayRButt.Checked Then
            df = di
        Else
            df = CInt(YEARCOMBOF.Text * 10000 + MONTHCOMBOF.Text * 100 + DAYCOMBOF.Text)
        End If
        ' Times become hhmm, so 08:30 gives 830. The time filter is added only when the range is
        ' narrower than 0 to 2359, so a full day leaves TimeCreate unconstrained.
        Dim ti As Integer = HourI.Value * 100 + MinI.Value
        Dim tf As Integer = HourF.Value * 100 + MinF.Value

        Dim SEL As String
        ' CBWorkDate picks WorkID or DateCreate as the range column. Every later query shares SEL,
        ' including IsDelete=0.
        If CBWorkDate.Checked Then
            SEL = " WHERE WorkID>=" & di & " AND WorkID<=" & df
        Else
            SEL = " WHERE DateCreate>=" & di & " AND DateCreate<=" & df
        End If
        If ti > 0 Or tf < 2359 Then SEL &= " AND TimeCreate>=" & ti & " AND TimeCreate<=" & tf
        SEL &= " AND IsDelete=0"
        ' tb takes the first query's table. Each Merge then appends rows and adds any columns the
        ' table lacks. Remain, hold and cancel rows join only when their _Setting flags are on,
        ' with PayType 2, 4 and 3; holds also need non-zero DateClear and TimeClear.
        tb = QueryData("SELECT * FROM tb_totalbill" & SEL & " AND PayType=" & 1 & " GROUP BY PayType", True, True, False, 30, False, True)

        If _Setting.RemainMoney Then tb.Merge(QueryData("SELECT * FROM tb_totalremain" & SEL & " AND PayType=" & 2 & " GROUP BY PayType", True, True, False, 30, False, True))
        If _Setting.HoldMoney Then tb.Merge(QueryData("SELECT * FROM tb_totalholds" & SEL & " AND PayType=" & 4 & " AND DateClear<>0 AND TimeClear<>0 GROUP BY PayType", True, True, False, 30, False, True))
        If _Setting.CancelBill Then tb.Merge(QueryData("SELECT * FROM tb_totalcancels" & SEL & " AND PayType=" & 3, True, True, False, 30, False, True))

        ' A final ungrouped tb_totalbill query merges in every matching row, whatever its PayType.
        tb.Merge(QueryData("SELECT * FROM tb_totalbill" & SEL, True, True, True, 30, False, True))

        Dim newRw As DataRow = tb.NewRow
        ' After binding, the summary boxes are blanked and the payment totals are set to 0.
        DGVTotalReport.DataSource = tb
        TnotPayTxt.Text = ""
        TCancelTxt.Text = ""
        TCorierCost.Text = ""
        TSell.Text = ""
        AddedValueTax.Text = ""
        TOrderNumber.Text = ""
        TGoodNumber.Text = ""
        TDiscount.Text = ""
        TCash.Text = ""
        TInternetTxt.Text = 0
        TCreditTxt.Text = 0
        TCardTxt.Text = 0
        TCashTxt.Text = 0
        TBoneTxt.Text = 0
    End Sub
End Class
End Namespace
