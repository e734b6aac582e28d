' Shows a one-month grid of day buttons for the Persian calendar, lets the user mark each day as a
' working day or a holiday, and saves the year's marks to Time_TBL. Each month's marks live in one
' HolidayBits entry: a set bit X-1 means day X is a working day, and a clear bit means a holiday.
' DrawDate builds the buttons from a yyyymmdd integer, and StateHoliDayDate flips a bit on click.
' The month buttons clear the grid and redraw it, and the save handler writes all entries as one
' comma-separated string per year.
Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexed by month number minus one, so it needs an entry for every month reached before
    ''' DrawDate or a click runs.
    ''' </summary>
    Dim HolidayBits As UInteger()

    Dim DT_Main As Functions.PersianDate
    ''' <summary>
    ''' DrawDate resets PreMonth and the ToDay fields from each date it draws, so they describe the
    ''' date drawn last.
    ''' </summary>
    Dim PreMonth As Integer
    Dim ToDayYear As Integer
    ''' <summary>
    ''' Key row used when saving; every DrawDate call sets it.
    ''' </summary>
    Dim PreYear As Integer
    Dim ToDayMonth As Integer
    Dim ToDayDay As Integer


    ''' <summary>
    ''' Splits a yyyymmdd date, e.g. 14030715 into year 1403, month 7 and day 15, and adds one
    ''' button for each day of that month to the settings tab.
    ''' </summary>
    Private Sub DrawDate(ByVal mdate As Integer)
        Try
            Dim wDate As Integer = 400
            Dim DayInWeek As Integer


            DT_Main = GetPersianDate(mdate)
            PreMonth = (mdate Mod 10000) \ 100
            ToDayMonth = PreMonth
            ToDayDay = mdate Mod 100
            ToDayYear = mdate \ 10000
            PreYear = mdate \ 10000

            ' Column of day 1 is found by stepping back (Day_Number-1) days from
            ' Start_Week_Day_Number modulo 7. The +7 and second Mod keep a negative first Mod
            ' inside 0-6. E.g. Day_Number 10 and Start 2 give -(9 Mod 7)+2 = 0.
            DayInWeek = (((-((DT_Main.Day_Number - 1) Mod 7)) + (DT_Main.Start_Week_Day_Number)) Mod 7 + 7) Mod 7


            Text_Year.Text = DT_Main.Persian_Year
            Text_Month.Text = DT_Main.Persian_Month
            ' PersianMonthNames is read from 0 to 11, so the previous month is at (n-2+12) Mod 12
            ' and the next at n Mod 12. E.g. month 1 gives 11, and month 12 gives 0.
            Butt_Pre.Text = PersianMonthNames((DT_Main.Persian_Month_Number - 2 + 12) Mod 12) & " ماه " & "  "
            Butt_Next.Text = " ماه " & "  " & PersianMonthNames(DT_Main.Persian_Month_Number Mod 12)

            For X As Integer = 1 To DT_Main.Number_Of_Day_In_Month
                Dim Day1 As New Button
                Day1.BackColor = Color.Silver
                Day1.Name = "Day" & X
                ' Each button owns a new Font, which the clearing method disposes along with the
                ' button.
                Day1.Font = New Font("IRANSans(FaNum)", 14, FontStyle.Bold)
                Day1.Text = X
                Day1.TextAlign = ContentAlignment.TopCenter
                ' The click handler reads the day from Tag, and a non-empty Tag marks the button
                ' for disposal.
                Day1.Tag = X
                Day1.Visible = True
                Day1.Size = New Size(47, 40)
                Day1.FlatStyle = FlatStyle.Flat
                Day1.FlatAppearance.BorderSize = 1

                ' Mod 2^X drops the higher bits and \ 2^(X-1) drops the lower ones. E.g. X=3 on 13
                ' (1101b): 13 Mod 8 = 5 and 5 \ 4 = 1, so day 3 is a working day.
                If (HolidayBits(DT_Main.Persian_Month_Number - 1) Mod 2 ^ X) \ 2 ^ (X - 1) = 0 Then
                    Select Case ToDayMonth
                        Case Else
                            Day1.BackColor = Color.Red
                    End Select
                Else
                    ' A working day landing in grid column 6 is forced to a holiday, and its bit
                    ' is cleared in HolidayBits, so saving keeps that change.
                    If ((X + DayInWeek - 1) Mod 7 = 6) Then
                        ' Keeps the bits below X-1 through Mod and rebuilds the bits above it
                        ' through \ then *, which drops only bit X-1.
                        HolidayBits(DT_Main.Persian_Month_Number - 1) =
                            HolidayBits(DT_Main.Persian_Month_Number - 1) Mod 2 ^ (X - 1) +
                       (HolidayBits(DT_Main.Persian_Month_Number - 1) \ 2 ^ X) * 2 ^ X
                        Day1.BackColor = Color.Red

                    End If

                End If
                TabControl1.TabPages(Tab_PrimarySetting.Name).Controls.Add(Day1)
                ' Columns run right to left from Butt_Pre, 1.2 button widths apart. Rows start 100
                ' pixels below Butt_Next, with one row per seven grid cells.
                Day1.Location = New Point(Butt_Pre.Location.X - ((X + DayInWeek - 1) Mod 7 - 1.1) * Day1.Width * 1.2, Butt_Next.Location.Y + 100 + ((X + DayInWeek - 1) \ 7 * Day1.Height) * 1.1)

                AddHandler Day1.Click, AddressOf StateHoliDayDate
            Next
        Catch ex As Exception
            ' Buttons already added stay on the tab when a later step fails.
            ShowError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' A red button gets 2^(Day-1) added to its value with that bit cleared and turns silver. Any
    ''' other colour clears the bit and turns red.
    ''' </summary>
    Private Sub StateHoliDayDate(ByVal sender As Button, ByVal e As EventArgs)
        Dim Day As Integer = sender.Tag

        Select Case sender.BackColor
            Case Color.Red
                HolidayBits(DT_Main.Persian_Month_Number - 1) = 2 ^ (Day - 1) + (HolidayBits(DT_Main.Persian_Month_Number - 1) Mod 2 ^ (Day - 1)) + ((HolidayBits(DT_Main.Persian_Month_Number - 1) \ 2 ^ (Day)) * 2 ^ Day)
                sender.BackColor = Color.Silver
            Case Else
                HolidayBits(DT_Main.Persian_Month_Number - 1) = (HolidayBits(DT_Main.Persian_Month_Number - 1) Mod 2 ^ (Day - 1)) + ((HolidayBits(DT_Main.Persian_Month_Number - 1) \ 2 ^ (Day)) * 2 ^ Day)
                sender.BackColor = Color.Red
        End Select
    End Sub

    ''' <summary>
    ''' Navigation stays within one year: going back from month 1 or forward from month 12 does
    ''' nothing.
    ''' </summary>
    Private Sub NextPreviouseButtons_Click(ByVal sender As Button, e As EventArgs) Handles Butt_Next.Click, Butt_Pre.Click
        If sender.Name = Butt_Pre.Name Then
            ' Previous month, e.g. 1 gives 12 and 5 gives 4.
            Dim DDDay As Integer = (PreMonth - 2 + 12) Mod 12 + 1
            'تمام دایره های روزها پاک میشوند و روز های ماه جدید ترسیم میشوند
            If DDDay <> 12 Then
                ' The old buttons must go before DrawDate adds the new ones at the same grid
                ' positions.
                ClearCircModuleForPreviousNextMonth()

                PreMonth = (PreMonth - 2 + 12) Mod 12 + 1
                ToDayYear = If(PreMonth = 12, ToDayYear - 1, ToDayYear)
                Dim DDay As Integer = If(PreMonth = ToDayMonth, ToDayDay, 1)
                Dim DDate As Integer = ToDayYear * 10000 + PreMonth * 100 + DDay
                DrawDate(DDate)
            End If
        ElseIf sender.Name = Butt_Next.Name Then
            ' Next month, e.g. 12 gives 1.
            Dim DDDay As Integer = PreMonth Mod 12 + 1
            If DDDay <> 1 Then
                ClearCircModuleForPreviousNextMonth()

                PreMonth = PreMonth Mod 12 + 1
                ToDayYear = If(PreMonth = 1, ToDayYear + 1, ToDayYear)
                Dim DDay As Integer = If(PreMonth = ToDayMonth, ToDayDay, 1)
                Dim DDate As Integer = ToDayYear * 10000 + PreMonth * 100 + DDay
                DrawDate(DDate)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Controls are collected first and removed afterwards, so removal does not disturb the
    ''' enumeration. Any control whose name contains "Day" is removed.
    ''' </summary>
    Private Sub ClearCircModuleForPreviousNextMonth()
        Dim List As New List(Of Button)
        For Each ctrl As Control In TabControl1.TabPages(Tab_PrimarySetting.Name).Controls
            If ctrl.Name.Contains("Day") Then
                List.Add(ctrl)
            End If
        Next
        For x As Integer = 0 To List.Count - 1
            TabControl1.TabPages(Tab_PrimarySetting.Name).Controls.Remove(List(x))
            ' Only the day buttons drawn here (their Tag holds the day) own their font; any other
            ' button shows the shared default one, which must stay.
            If List(x).Tag IsNot Nothing Then
                Dim DayFont As Font = List(x).Font
                List(x).Dispose()
                DayFont.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Joins every HolidayBits entry with commas into the Holiday column of PreYear's Time_TBL row.
    ''' The row is inserted when the select returns nothing or no rows, and updated otherwise.
    ''' </summary>
    Private Sub TimerConn_Tick(ByVal sender As Button, ByVal e As EventArgs) Handles Butt_Save_WorkDays.Click

        Dim SQLL = ""
        For X As Integer = 0 To HolidayBits.Length - 1
            SQLL &= If(X = 0, "", ",") & (HolidayBits(X).ToString(""))
        Next
        Dim Tb1 As DataTable = ExecuteSQL("Select * from Time_TBL where Year = " & PreYear, True, True, True, 30, False, True)

        If Tb1 Is Nothing OrElse Tb1.Rows.Count = 0 Then
            If (ExecuteSQL("INSERT INTO [Time_TBL] ([Holiday] ,[Year]) VALUES ( '" & SQLL & "','" & PreYear & "')" & " IF " & "OBJECT_ID('Time_TBL')" &
             " Is NULL " & " " & "SELECT" & " 1" & "" & " ELSE " & " " & "SELECT" & " " & "0", False, True, True, 30, False, True)) Then
                MsgBox("تغییرات با موفقیت انجام شد",
                                    MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "تایید")

            End If
        Else
            If ExecuteSQL("update [Time_TBL] set " & "[Holiday] = " & "'" & SQLL & "'" & " " & "where [Year] = " & PreYear, False, True, True, 30, False, True) Then

                Dim mb_SB As MsgBoxResult
                mb_SB = MsgBox("تغییرات با موفقیت انجام شد",
                                    MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "تایید")

            End If
        End If
    End Sub

End Class
End Namespace
