' Fills date-range filter controls from TodayNumber and prints DGVRecieveGood. One shared
' CheckedChanged handler acts only when a radio button or check box becomes checked. It fills one
' of three start/finish date control sets and toggles the finish controls' visibility, so a daily
' choice shows a single date and a monthly choice shows a range from day 01 to today. Only RBDaily
' and RBMonthly rerun the purchase search right away. The print handler passes the grid to
' PrintDGVCopy when it has rows.
Imports LanviRa

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits Form

    Private Sub SearchTurnover_CheckedChanged(sender As Object, e As EventArgs) Handles CBToday.CheckedChanged, RBMonthly.CheckedChanged, NowDayRButt.CheckedChanged, NowMonthRButt.CheckedChanged, NowDayRButt_.CheckedChanged, NowMonthRButt_.CheckedChanged, RBDaily.CheckedChanged
        Try
            ' Unchecking the previous option in a group raises this event too; those calls are
            ' ignored, so only the newly checked control drives the update.
            If sender.Checked Then
                ' This branch serves the underscore-suffixed control set, reached either through
                ' NowDayRButt_ or directly through CBToday.
                If sender.Name = NowDayRButt_.Name Or sender.Name = CBToday.Name Then
                    ' TodayNumber's last two digits are the day, the next two the month and the
                    ' rest the year; adding 100 and then dropping the first character zero-pads to
                    ' two digits. For TodayNumber = 1230709: Mod 100 = 9 and 109 gives "09";
                    ' Floor(/100) = 12307, Mod 100 = 7 gives "07"; Floor(/10000) = 123.
                    DAYCOMBOS_.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    DAYCOMBOF_.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    MONTHCOMBOS_.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    MONTHCOMBOF_.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    YEARCOMBOS_.Text = Math.Floor(TodayNumber / 10000)
                    YEARCOMBOF_.Text = Math.Floor(TodayNumber / 10000)

                    ' Start and finish hold the same date, so the finish controls and their labels
                    ' are hidden.
                    DAYCOMBOF_.Visible = False
                    MONTHCOMBOF_.Visible = False
                    YEARCOMBOF_.Visible = False
                    Lab3.Visible = False
                    Lab4.Visible = False
                    Lab5.Visible = False
                    CBToday.Visible = True
                    ' When this branch is reached from NowDayRButt_, checking CBToday raises this
                    ' handler again with CBToday as sender and reruns this branch once. The second
                    ' assignment raises no further event because the value no longer changes.
                    CBToday.Checked = True
                ElseIf sender.Name = NowMonthRButt_.Name Then
                    ' The monthly range runs from day 01 of the current month to today, so the
                    ' finish controls are shown.
                    DAYCOMBOS_.Text = "01"
                    DAYCOMBOF_.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    MONTHCOMBOS_.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    MONTHCOMBOF_.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    YEARCOMBOS_.Text = Math.Floor(TodayNumber / 10000)
                    YEARCOMBOF_.Text = Math.Floor(TodayNumber / 10000)

                    DAYCOMBOF_.Visible = True
                    MONTHCOMBOF_.Visible = True
                    YEARCOMBOF_.Visible = True
                    Lab5.Visible = True
                    Lab3.Visible = True
                    Lab4.Visible = True
                    CBToday.Visible = False
                    ' Unchecking CBToday re-enters this handler, but the Checked test at the top
                    ' makes that call do nothing.
                    CBToday.Checked = False
                ElseIf sender.Name = NowDayRButt.Name Then
                    ' This applies the same single-day logic to the plain control set, which has
                    ' no today check box.
                    DAYCOMBOS.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    DAYCOMBOF.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    MONTHCOMBOS.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    MONTHCOMBOF.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    YEARCOMBOS.Text = Math.Floor(TodayNumber / 10000)
                    YEARCOMBOF.Text = Math.Floor(TodayNumber / 10000)

                    DAYCOMBOF.Visible = False
                    MONTHCOMBOF.Visible = False
                    YEARCOMBOF.Visible = False
                    Label9.Visible = False
                    Label3.Visible = False
                    Label5.Visible = False
                ElseIf sender.Name = NowMonthRButt.Name Then
                    DAYCOMBOS.Text = "01"
                    DAYCOMBOF.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    MONTHCOMBOS.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    MONTHCOMBOF.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    YEARCOMBOS.Text = Math.Floor(TodayNumber / 10000)
                    YEARCOMBOF.Text = Math.Floor(TodayNumber / 10000)

                    DAYCOMBOF.Visible = True
                    MONTHCOMBOF.Visible = True
                    YEARCOMBOF.Visible = True
                    Label9.Visible = True
                    Label3.Visible = True
                    Label5.Visible = True
                ElseIf sender.Name = RBDaily.Name Then
                    ' In this third control set, both choices immediately run the purchase search
                    ' with the new range, unlike the other two sets.
                    CBDayI.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    CBDayF.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    CBMonthI.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    CBMonthF.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    CBYearI.Text = Math.Floor(TodayNumber / 10000)
                    CBYearF.Text = Math.Floor(TodayNumber / 10000)

                    CBYearF.Visible = False
                    CBMonthF.Visible = False
                    CBDayF.Visible = False
                    Label4.Visible = False
                    Label7.Visible = False
                    Label13.Visible = False
                    ' SearchPurchase_Click is called directly with Nothing as its event args, so
                    ' the results refresh with the dates just set.
                    SearchPurchase_Click(SearchPurchase, Nothing)
                ElseIf sender.Name = RBMonthly.Name Then
                    CBDayI.Text = "01"
                    CBDayF.Text = (100 + TodayNumber Mod 100).ToString.Substring(1)
                    CBMonthI.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    CBMonthF.Text = (100 + Math.Floor(TodayNumber / 100) Mod 100).ToString.Substring(1)
                    CBYearI.Text = Math.Floor(TodayNumber / 10000)
                    CBYearF.Text = Math.Floor(TodayNumber / 10000)

                    CBYearF.Visible = True
                    CBMonthF.Visible = True
                    CBDayF.Visible = True
                    Label4.Visible = True
                    Label7.Visible = True
                    Label13.Visible = True
                    SearchPurchase_Click(SearchPurchase, Nothing)
                End If
            End If
        Catch ex As Exception : LogError(ex, True) : End Try
    End Sub

    Private Sub Print1_Click(sender As Object, e As EventArgs) Handles Print1.Click
        ' Printing happens only when the grid has rows; an empty grid shows a message instead.
        If DGVRecieveGood.Rows.Count > 0 Then
            Try
                ' The printer takes MainMenu's Logo, Facture_Ima and Facture_Ima_Off images, with
                ' FastPrint turned off.
                Dim Prt As New PrintDGVCopy("Serial Number", "Serial Number", "*") With {
                    .Logo = MainMenu.Logo,
                    .Facture_Ima = MainMenu.Facture_Ima,
                    .Facture_Ima_Off = MainMenu.Facture_Ima_Off,
                    .FastPrint = False,
                    .PrintTitle = "Resume"
                }
                Prt.PrintTheDataGridView(DGVRecieveGood, Nothing)
            Catch ex As Exception : LogError(ex, True) : End Try
        Else
            ' MsgBoxRtlReading lays the message out for right-to-left reading.
            MsgBox("There is no data in the table.", MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
        End If
    End Sub

End Class
End Namespace
