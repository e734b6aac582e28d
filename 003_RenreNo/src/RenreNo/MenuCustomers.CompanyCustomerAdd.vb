' Keeps the company customer grid's scroll position when the list is reloaded after an add, and
' fills the date-range and time pickers for the current-day and current-month radio options. The
' add handler saves the first visible row, reruns the search handler and then restores that row.
' The date handler reads FirstDate and E1 as yyyyMMdd integers: for 20240315 it gets day 15, month
' 03 and year 2024. Errors are passed to PrintErrSub with a source tag.
Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the grid's first visible row while the search runs. It is -1 when the grid shows no
    ''' rows.
    ''' </summary>
    Private CusCompanyCurrenRowIndex As Integer
    Private CompanyConditionName As String

    Private Sub AddCompanyCustomerButt_Click(sender As Object, e As EventArgs) Handles AddCompanyCustomerButt.Click
        CusCompanyCurrenRowIndex = DGVCompanyCustomer.FirstDisplayedScrollingRowIndex
        Dim Condition As New Button
        Condition.Name = CompanyConditionName
        ' Reruns the search with a null EventArgs so the grid is rebuilt before its scroll
        ' position is restored.
        SearchCompanyCustomerButt_Click(SearchCompanyCustomerButt, Nothing)

        ' Skips the restore when no row was showing, since -1 is not a valid row index.
        If CusCompanyCurrenRowIndex > -1 Then
            DGVCompanyCustomer.FirstDisplayedScrollingRowIndex = CusCompanyCurrenRowIndex
        End If
        SearchCompanyTxt.Text = ""
    End Sub

    Private Sub CBActive_CheckedChanged(sender As Object, e As EventArgs) Handles CBActive.CheckedChanged
    End Sub

    Private Sub NowMonthRButt_CheckedChanged(sender As RadioButton, e As EventArgs) Handles NowMonthRButt.CheckedChanged, NowDayRButt.CheckedChanged
        Try
            Dim E1 As Integer = FirstDate
            ' YearMonth*100 falls below every date in that month (202403 gives 20240300). So only
            ' a LastDate before the current month moves E1 to the month end of FirstDate.
            If LastDate < PublicDate.YearMonth * 100 Then
                E1 = CInt(MonthEndDate(FirstDate))
            End If
            ' Both radio buttons raise this event when one is cleared, so only the newly checked
            ' button fills the fields.
            If sender.Checked Then
                Select Case sender.Name
                    Case NowDayRButt.Name
                        DAYCOMBOS.Text = (FirstDate Mod 100).ToString("00")
                        DAYCOMBOF.Text = (FirstDate Mod 100).ToString("00")
                        MONTHCOMBOS.Text = (Math.Floor(FirstDate / 100) Mod 100).ToString("00")
                        MONTHCOMBOF.Text = (Math.Floor(FirstDate / 100) Mod 100).ToString("00")
                        YEARCOMBOS.Text = Math.Floor(FirstDate / 10000)
                        YEARCOMBOF.Text = Math.Floor(FirstDate / 10000)
                        HourI.Value = 0
                        HourF.Value = 23
                        MinI.Value = 0
                        MinF.Value = 59

                        ' A single day needs no end date, so the end-date controls are hidden and
                        ' CBToday takes their place.
                        DAYCOMBOF.Visible = False
                        MONTHCOMBOF.Visible = False
                        YEARCOMBOF.Visible = False
                        Lb_FDate_1.Visible = False
                        Lb_FDate_2.Visible = False
                        Lb_FDate_3.Visible = False
                        CBToday.Visible = True
                        CBToday.Checked = True
                    Case NowMonthRButt.Name
                        DAYCOMBOS.Text = "01"
                        ' Adding 100 and dropping the first digit pads to two digits: 5 gives
                        ' "105" and then "05".
                        DAYCOMBOF.Text = (100 + E1 Mod 100).ToString.Substring(1)
                        MONTHCOMBOS.Text = (100 + Math.Floor(E1 / 100) Mod 100).ToString.Substring(1)
                        MONTHCOMBOF.Text = (100 + Math.Floor(E1 / 100) Mod 100).ToString.Substring(1)
                        YEARCOMBOS.Text = Math.Floor(E1 / 10000)
                        YEARCOMBOF.Text = Math.Floor(E1 / 10000)
                        HourI.Value = 0
                        HourF.Value = 23
                        MinI.Value = 0
                        MinF.Value = 59

                        DAYCOMBOF.Visible = True
                        MONTHCOMBOF.Visible = True
                        YEARCOMBOF.Visible = True
                        Lb_FDate_1.Visible = True
                        Lb_FDate_2.Visible = True
                        Lb_FDate_3.Visible = True
                        CBToday.Visible = False
                        CBToday.Checked = False
                End Select
            End If
        Catch ex As Exception
            ex.Source = "MenuCustomers,CheckedChanged"
            PrintErrSub(ex, True)
        End Try
    End Sub

End Class
End Namespace
