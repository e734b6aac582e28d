' Totals weekly hours from the per-day time inputs of the contract form, and lets a timer tick run
' the exit button's click handler.
Namespace RenreNo
Partial Public Class AddContract
  Inherits Form

  Private Sub Butt_CalWeekHours_Click(sender As Object, e As EventArgs) Handles Butt_CalWeekHours.Click
    Dim L = 0
    Dim B() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
    ' Five groups of seven controls, so day i of group g sits at index g*7+i; only the I, F and R
    ' groups are read below.
    Dim N() As NumericUpDown = {NUD_I_1, NUD_I_2, NUD_I_3, NUD_I_4, NUD_I_5, NUD_I_6, NUD_I_7,
      NUD_F_1, NUD_F_2, NUD_F_3, NUD_F_4, NUD_F_5, NUD_F_6, NUD_F_7,
      NUD_O_1, NUD_O_2, NUD_O_3, NUD_O_4, NUD_O_5, NUD_O_6, NUD_O_7,
      NUD_D_1, NUD_D_2, NUD_D_3, NUD_D_4, NUD_D_5, NUD_D_6, NUD_D_7,
      NUD_R_1, NUD_R_2, NUD_R_3, NUD_R_4, NUD_R_5, NUD_R_6, NUD_R_7}
    For i = 0 To 6
      If B(i).BackColor = Color.Lime Then
        L += (Helpers.TimeCalc.Calculate(CInt(N(7 + i).Value * 10)) * 100) - (Helpers.TimeCalc.Calculate(CInt(N(i).Value * 10)) * 100) - (Helpers.TimeCalc.Calculate(CInt(N(28 + i).Value * 10)) * 100)
      End If
    Next
    ' CInt rounds half to even, so L=12345 gives 1234.5, then 1234, then 12.34.
    Lb_THour_Week.Text = CInt(L / 10) / 100
  End Sub

  Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
    ' Nothing is passed as the event arguments.
    Exit_But_Click(Exit_But, Nothing)
  End Sub
End Class
End Namespace
