' Toggles which order sources are shown and reloads the order grid for the chosen date after each
' click; the flags live in Selected_Order_Type (cashier 1, kiosk 2, net 3) and are passed to
' FillDGVOrders.
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    Dim ThisFormID As String

    Private Sub Butt_Checked_Click(EventSender As Button, e As EventArgs) Handles Butt_NetOrder.Click, Butt_KioskOrder.Click, Butt_CashierOrder.Click
        Dim Ind As Integer
        If EventSender.Name = Butt_NetOrder.Name Then
            Ind = 3
        ElseIf EventSender.Name = Butt_CashierOrder.Name Then
            Ind = 1
        ElseIf EventSender.Name = Butt_KioskOrder.Name Then
            Ind = 2
        End If

        ' A click flips that source's flag: silver means off, lime means on.
        If Selected_Order_Type(Ind) = True Then
            Selected_Order_Type(Ind) = False
            EventSender.BackColor = Color.Silver
        Else
            Selected_Order_Type(Ind) = True
            EventSender.BackColor = Color.Lime
        End If

        Dim SelectedDate As Integer
        If CBNowDate.Checked = True Then
            SelectedDate = DKP.Now_Date

            ' When Now_Time is below Close_Start times 100, the next day's date is used instead.
            If DKP.Now_Time < DKP.Store_Setting.Close_Start * 100 And SelectedDate = DKP.Now_Date Then
                SelectedDate = Now_Next_Day(SelectedDate)
            End If
        Else
            ' The year, month and day selections are joined as text, then implicitly converted to
            ' Integer.
            SelectedDate = YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem
        End If

        FillDGVOrders(True, False, Selected_Order_Type, SelectedDate)
    End Sub

End Class
End Namespace
