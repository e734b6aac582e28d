' Turns the "today" and "this month" radio buttons into a date and time range on the accounting
' form, and applies preset filter checkboxes before running a search. The shared radio handler
' reads SelectedDate, which holds a date as a yyyymmdd number, and fills the start and finish
' combo boxes. It also sets the hour and minute spinners to cover whole days and toggles which
' finish fields are visible. The search preset depends on the invoice type selected in
' CBFactoreType and reuses SearchFactureButt_Click.
Imports SergeUtils
Imports System.Windows.Forms.DataVisualization.Charting

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, the radio handler returns at once, so the range fields keep their current
    ''' values.
    ''' </summary>
    Dim SkipUpdate As Boolean

#Region "Date Logic"

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the one being set, so only the
    ''' newly checked sender acts.
    ''' </summary>
    Private Sub NowMonthRButt_Checked(sender As RadioButton, e As EventArgs) Handles NowMonthRButt.CheckedChanged, NowDayRButt.CheckedChanged
        Try
            If SkipUpdate Then Exit Sub
            If sender.Checked Then
                If sender.Name = NowDayRButt.Name Then
                    ' Adding 100 and dropping the first character zero-pads the number, e.g.
                    ' 20240305 Mod 100 = 5, 105 gives "05".
                    DAYCOMBOS.SelectedItem = (100 + SelectedDate Mod 100).ToString.Substring(1)
                    DAYCOMBOF.SelectedItem = (100 + SelectedDate Mod 100).ToString.Substring(1)
                    ' Mod binds tighter than +, so 20240305 / 100 floors to 202403, Mod 100 gives
                    ' 3, and 103 gives "03".
                    MONTHCOMBOS.SelectedItem = (100 + Math.Floor(SelectedDate / 100) Mod 100).ToString.Substring(1)
                    MONTHCOMBOF.SelectedItem = (100 + Math.Floor(SelectedDate / 100) Mod 100).ToString.Substring(1)

                    ' Integer division drops the month and day, e.g. 20240305 \ 10000 = 2024; the items are text.
                    YEARCOMBOS.SelectedItem = (SelectedDate \ 10000).ToString
                    YEARCOMBOF.SelectedItem = (SelectedDate \ 10000).ToString

                    ' 0:00 to 23:59 makes the range cover the whole selected day.
                    HourI.Value = 0
                    HourF.Value = 23

                    MinI.Value = 0
                    MinF.Value = 59

                    ' In single-day mode the start fields alone define the day, so the finish
                    ' fields and their labels are hidden.
                    DAYCOMBOF.Visible = False
                    MONTHCOMBOF.Visible = False
                    YEARCOMBOF.Visible = False
                    Lab5.Visible = False
                    Lab3.Visible = False
                    Lab4.Visible = False

                    CBToday.Visible = True
                    CBToday.Checked = True



                ElseIf sender.Name = NowMonthRButt.Name Then
                    DAYCOMBOS.SelectedItem = "01"
                    ' When today's yyyymm is past Final_YearMonth, the month is taken from
                    ' Final_YearMonth and ends on day "31". For example, 202402 gives "02".
                    If (modGeneralFunctions.Today \ 100) > Final_YearMonth Then
                        MONTHCOMBOS.SelectedItem = (Final_YearMonth Mod 100).ToString("00")
                        MONTHCOMBOF.SelectedItem = (Final_YearMonth Mod 100).ToString("00")
                        DAYCOMBOF.SelectedItem = "31"
                    Else
                        ' Otherwise the range runs from day 01 to the selected day of the selected
                        ' month.
                        MONTHCOMBOS.SelectedItem = (100 + Math.Floor(SelectedDate / 100) Mod 100).ToString.Substring(1)
                        MONTHCOMBOF.SelectedItem = (100 + Math.Floor(SelectedDate / 100) Mod 100).ToString.Substring(1)
                        DAYCOMBOF.SelectedItem = (100 + SelectedDate Mod 100).ToString.Substring(1)
                    End If


                    YEARCOMBOS.SelectedItem = (SelectedDate \ 10000).ToString
                    YEARCOMBOF.SelectedItem = (SelectedDate \ 10000).ToString

                    HourI.Value = 0
                    HourF.Value = 23

                    MinI.Value = 0
                    MinF.Value = 59

                    DAYCOMBOF.Visible = True
                    MONTHCOMBOF.Visible = True
                    YEARCOMBOF.Visible = True
                    Lab5.Visible = True
                    Lab3.Visible = True
                    Lab4.Visible = True

                    CBToday.Visible = False
                    CBToday.Checked = False

                End If
            End If
        Catch ex As Exception
            PrintException(ex, True)
        End Try
    End Sub

#End Region
#Region "Search DB"


    Public Sub Butt_SearchSpecial1_Click(sender As Button, e As EventArgs) Handles Butt_SearchSpecial1.Click
        ' Each invoice type sets its own checkbox preset, then runs the normal search; any other
        ' type does nothing.
        If CBFactoreType.SelectedValue = modGeneralFunctions.StatoFattura.AvvisoParcella Then
            CB_Docs.Checked = True
            CB_Store.Checked = True
            CB_Official.Checked = True
            CB_nonOfficial.Checked = False
            CB_Aggregate.Checked = True

            CB_DocRegistered.Checked = True
            CB_StoreRegistered.Checked = True
            CB_OfficialInvoiceRegistered.Checked = False
            CB_Support.Checked = False
            ' It is called directly with Nothing as the event args, so the search handler must not
            ' rely on e.
            SearchFactureButt_Click(SearchFactureButt, Nothing)
        ElseIf CBFactoreType.SelectedValue = modGeneralFunctions.StatoFattura.Preventivo Then
            CB_Store.Checked = True
            CB_StoreRegistered.Checked = True
            CB_Docs.Checked = True
            CB_DocRegistered.Checked = False
            CB_Support.Checked = True
            SearchFactureButt_Click(SearchFactureButt, Nothing)
        End If
    End Sub

#End Region


End Class
End Namespace
