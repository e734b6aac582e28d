' Runs the kiosk, customer, award/discount, admin-password and feedback sections of the settings
' form. Each handler calls Close on a shared dialog instance (Kiosk_Tablet, Comp_Kiosk,
' SelectCustomer or theInputBox) before ShowDialog. Only on OK does it read or write through
' tblAdapMNG.SelectData and rebind a grid to the reloaded table. RBTablet and RBKiosk choose which
' kiosk table DGVKiosk shows. FromAward_CheckedChanged fills the shared hour and weekday controls
' from either the admin-setting row or the discount rows, and restores AwardChange afterwards. All
' user-facing text comes from MySetting.MsgTitle_ID by number.
Imports System.IO
Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads DGVKiosk only when the add dialog returns OK. The table used follows the radio
    ''' state: tablet instances when RBTablet is checked, otherwise computer kiosk instances.
    ''' </summary>
    Private Sub AddKioskButt_Click(sender As Object, e As EventArgs) Handles AddKioskButt.Click
        If RBTablet.Checked Then
            Kiosk_Tablet.Close()
            If Kiosk_Tablet.ShowDialog = DialogResult.OK Then
                Dim dt As DataTable = tblAdapMNG.SelectData(tblKioskTabletInstance.Tb, True, True, True, 30, False, True)
                DGVKiosk.DataSource = dt
            End If
        Else
            Comp_Kiosk.Close()
            If Comp_Kiosk.ShowDialog = DialogResult.OK Then
                Dim dt As DataTable = tblAdapMNG.SelectData(tblKioskCompInstance.Tb, True, True, True, 30, False, True)
                DGVKiosk.DataSource = dt
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills SelectCustomer's grid with all customers before showing it, with AddButt visible and
    ''' the dialog set to customer mode. After OK, the dialog's selected row (ro) drives the update
    ''' below.
    ''' </summary>
    Private Sub AddButtCustomer_Click(sender As Object, e As EventArgs) Handles AddButtCustomer.Click
        SelectCustomer.Close()
        Dim dt As DataTable = tblAdapMNG.SelectData(tblCustomers.Tb, True, True, True, 30, False, True)
        SelectCustomer.DGVCustomer.DataSource = dt

        SelectCustomer.AddButt.Visible = True
        SelectCustomer.theTypeID = SelectCustomer.TypeID.Customer
        If SelectCustomer.ShowDialog = DialogResult.OK Then
            ' A selected customer without a Customer_PDID cannot be linked, so message 537 is
            ' shown and nothing is written.
            If SelectCustomer.ro(tblCustomers.Customer_PDID) Is DBNull.Value Then
                MsgBox(MySetting.MsgTitle_ID(537), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, MySetting.MsgTitle_ID(102))
            Else
                ' The UPDATE sets Customer_PDID on tablet rows whose Customer_PDID equals the
                ' chosen row's PDID, replacing it with that row's Customer_PDID. SelectData's
                ' result is used here as a success flag, while elsewhere it returns a DataTable.
                If tblAdapMNG.SelectData("UPDATE " + tblKioskTabletInstance.Tb + " Set Customer_PDID=" & SelectCustomer.ro(tblCustomers.Customer_PDID) & " Where " + tblKioskTabletInstance.Customer_PDID + "= " & SelectCustomer.ro(tblCustomers.PDID).ToString, False, True, True, 30, False, True) Then
                    ' On success, the user-manager grid is reloaded, and message 538 confirms.
                    dt = tblAdapMNG.SelectData(tblUserManager.Tb, True, True, True, 30, False, True)
                    DGVUserManager.DataSource = dt
                    MsgBox(MySetting.MsgTitle_ID(538), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MySetting.MsgTitle_ID(103))
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Handles both radio buttons. Switching fires once for the button losing its check, and the
    ''' early return skips that call, so only the newly checked button reloads the grid.
    ''' </summary>
    Private Sub RBTablet_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RBTablet.CheckedChanged, RBKiosk.CheckedChanged
        ' If the sender matches neither name, this empty table is bound and DGVKiosk is cleared.
        Dim dt As New DataTable()
        If Not sender.Checked Then Return
        If sender.Name = RBKiosk.Name Then
            AddKioskButt.Text = MySetting.MsgTitle_ID(194)
            InstanceNameKioskTabletCol.HeaderText = MySetting.MsgTitle_ID(201)
            ' Computer kiosks show the PC name column, and tablets show the tablet name column
            ' instead.
            DGVKiosk.Columns(PC_NameCol.Name).Visible = True
            DGVKiosk.Columns(Tablet_NameCol.Name).Visible = False
            dt = tblAdapMNG.SelectData(tblKioskCompInstance.Tb, True, True, True, 30, False, True)
        ElseIf sender.Name = RBTablet.Name Then
            AddKioskButt.Text = MySetting.MsgTitle_ID(539)
            InstanceNameKioskTabletCol.HeaderText = MySetting.MsgTitle_ID(540)
            DGVKiosk.Columns(PC_NameCol.Name).Visible = False
            DGVKiosk.Columns(Tablet_NameCol.Name).Visible = True
            dt = tblAdapMNG.SelectData(tblKioskTabletInstance.Tb, True, True, True, 30, False, True)
        End If

        DGVKiosk.DataSource = dt
    End Sub

    ''' <summary>
    ''' Flag that FromAward_CheckedChanged saves on entry and puts back on exit, so loading values
    ''' into the controls leaves it unchanged.
    ''' </summary>
    Dim AwardChange As Boolean
    ''' <summary>
    ''' Ignores the unchecked sender, then configures the shared controls for award mode or discount
    ''' mode.
    ''' </summary>
    Private Sub FromAward_CheckedChanged(sender As RadioButton, e As EventArgs)
        If Not sender.Checked Then Return

        Dim Oldv As Boolean = AwardChange

        ' These labels, the win-space and the daily-maximum inputs belong only to award mode, so
        ' they are hidden in discount mode.
        Label4.Visible = RBAward.Checked
        Label9.Visible = RBAward.Checked
        Label12.Visible = RBAward.Checked
        Label16.Visible = RBAward.Checked
        WinSpaceVal.Visible = RBAward.Checked
        MaxAwardInDayVal.Visible = RBAward.Checked

        If RBAward.Checked Then
            Dim dt As DataTable = tblAdapMNG.SelectData(tblAdminSetting.Tb, True, True, True, 30, False, True)
            If dt.Rows.Count > 0 Then

                If Not dt.Rows(0)(tblAdminSetting.MaxAwardInDay) Is DBNull.Value Then
                    ' Stored amounts are divided by 10000 and made positive for display. For
                    ' example, a stored -250000 shows as 25.
                    MaxAwardInDayVal.Value = Math.Abs(dt.Rows(0)(tblAdminSetting.MaxAwardInDay) / 10000)
                End If
                If Not dt.Rows(0)(tblAdminSetting.InHour) Is DBNull.Value Then
                    InHourVal.Value = dt.Rows(0)(tblAdminSetting.InHour)
                End If
                If Not dt.Rows(0)(tblAdminSetting.FiHour) Is DBNull.Value Then
                    FiHourVal.Value = dt.Rows(0)(tblAdminSetting.FiHour)
                End If
                If Not dt.Rows(0)(tblAdminSetting.MaxAwardOf_Different_Activity) Is DBNull.Value Then
                    MaxAwardVal.Value = Math.Abs(dt.Rows(0)(tblAdminSetting.MaxAwardOf_Different_Activity) / 10000)
                End If
                If Not dt.Rows(0)(tblAdminSetting.MinimumSpaceForSendAward) Is DBNull.Value Then
                    WinSpaceVal.Value = dt.Rows(0)(tblAdminSetting.MinimumSpaceForSendAward)
                End If
                If Not dt.Rows(0)(tblAdminSetting.GetAwardDay) Is DBNull.Value Then
                ' GetAwardDay holds one character per weekday, and "0" means off. For example,
                ' "1000001" lights DayofWeek1 and DayofWeek7 in lime and leaves the rest in the
                ' form colour. A string shorter than seven characters makes Substring throw.
                Dim DAY As String = dt.Rows(0)(tblAdminSetting.GetAwardDay)
                Dim Bu() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
                For i = 0 To 6
                    If DAY.Substring(i, 1) = 0 Then
                        Bu(i).BackColor = Me.BackColor
                    Else
                        Bu(i).BackColor = Color.Lime
                    End If
                Next
                End If
            End If

        ElseIf RBDiscount.Checked Then
            ' In discount mode, DayAndHour is indexed: element 0 is a weekday bitmask, and
            ' elements 1 and 2 are the start and end hours.
            Dim dt As DataTable = tblAdapMNG.SelectData(tblAdminDiscount.Tb, True, True, True, 30, False, True)
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                ' Each row with a DayAndHour value overwrites the buttons and hours, so the last
                ' such row is what the form shows.
                For Each ro As DataRow In dt.Rows
                    If Not ro(tblAdminDiscount.DayAndHour) Is DBNull.Value Then
                        Dim Bu() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}
                        For i = 0 To 6
                            ' (v Mod 2^(i+1)) \ 2^i isolates bit i as 0 or 1. For example, v = 5
                            ' (binary 101) lights DayofWeek1 and DayofWeek3.
                            If Math.Abs((ro(tblAdminDiscount.DayAndHour)(0) Mod (2 ^ (i + 1))) \ (2 ^ i)) Then
                                Bu(i).BackColor = Color.Lime
                            Else
                                Bu(i).BackColor = Me.BackColor
                            End If
                        Next
                        InHourVal.Value = ro(tblAdminDiscount.DayAndHour)(1)
                        FiHourVal.Value = ro(tblAdminDiscount.DayAndHour)(2)
                    End If
                Next
            End If
        End If

        AwardChange = Oldv
    End Sub

    ''' <summary>
    ''' The current password is the first column of tblAdminPassword's first row. With no row,
    ''' message 545 is shown and the dialog never opens.
    ''' </summary>
    Private Sub Butt_ReceiveOrders_Click(sender As Object, e As EventArgs) Handles Butt_ReceiveOrders.Click
        Dim dt As DataTable = tblAdapMNG.SelectData(tblAdminPassword.Tb, True, True, True, 30, False, True)
        If dt Is Nothing OrElse dt.Rows.Count <= 0 Then
            MsgBox(MySetting.MsgTitle_ID(545), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, MySetting.MsgTitle_ID(102))
            Return
        End If
        ' A null password becomes 0, so the input box starts with that default text.
        Dim strPass As String = If(dt.Rows(0)(0) Is DBNull.Value, 0, dt.Rows(0)(0))
        theInputBox.Close()
        theInputBox.Text = MySetting.MsgTitle_ID(541)
        theInputBox.InputLb.Text = MySetting.MsgTitle_ID(542)
        theInputBox.InputTxt.MaxLength = 50
        theInputBox.EnterActive = True
        theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
        theInputBox.Defualt_Txt = strPass
        If theInputBox.ShowDialog = DialogResult.OK Then
            ' Only numeric input is saved, because the value is concatenated unquoted into the
            ' SQL.
            If IsNumeric(theInputBox.InputTxt.Text) Then
                strPass = theInputBox.InputTxt.Text
                ' The UPDATE has no WHERE clause, so every row of the password table receives the
                ' new value.
                If tblAdapMNG.SelectData("UPDATE " + tblAdminPassword.Tb + " Set Password=" & strPass, False, True, True, 30, False, True) Then
                    MsgBox(MySetting.MsgTitle_ID(543), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MySetting.MsgTitle_ID(103))
                End If
            Else
                MsgBox(MySetting.MsgTitle_ID(544), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, MySetting.MsgTitle_ID(102))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects feedback in two prompts: free text, then a numeric value appended as a new line in
    ''' the form "label:value". Optionally a picture is attached before the email is sent.
    ''' </summary>
    Private Sub But_SendComment_Click(sender As Object, e As EventArgs) Handles But_SendComment.Click
        Dim StrFileUrl As String = Nothing
        theInputBox.Close()
        Dim Strsuggest As String
        With theInputBox
            .Text = MySetting.MsgTitle_ID(546)
            .LbBankID.Visible = False
            .CBBankID.Visible = False
            .InputTxt.Visible = True
            .Panel_Date.Visible = False
            .InputLb.Text = MySetting.MsgTitle_ID(547)
        End With

        If theInputBox.ShowDialog = DialogResult.OK Then
            Strsuggest = theInputBox.InputTxt.Text
            theInputBox.Close()
            With theInputBox
                .Text = MySetting.MsgTitle_ID(548)
                .LbBankID.Visible = False
                .CBBankID.Visible = False
                .InputTxt.Visible = True
                .Panel_Date.Visible = False
                ' NumberOnly is set only for the second prompt.
                .NumberOnly = True
                .InputLb.Text = MySetting.MsgTitle_ID(549)
            End With

            If theInputBox.ShowDialog = DialogResult.OK Then
                Strsuggest &= vbNewLine & MySetting.MsgTitle_ID(548) & ":" & theInputBox.InputTxt.Text
                Dim AnsClick As MsgBoxResult
                Dim fd As OpenFileDialog
                ' Repeats only when the chosen file is too large. Answering No, cancelling the
                ' file dialog, or picking an acceptable file all leave the loop.
                Do
                    AnsClick = MsgBox(MySetting.MsgTitle_ID(550), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question + MsgBoxStyle.YesNo, MySetting.MsgTitle_ID(292))
                    If AnsClick = MsgBoxResult.Yes Then
                        fd = New OpenFileDialog()
                        fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
                        fd.Filter = "JPEG (*.jpg, *.jpeg)|*.jpg;*.jpeg|PNG (*.png)|*.png|All files (*.*)|*.*"
                        fd.FilterIndex = 3
                        fd.RestoreDirectory = True
                        If fd.ShowDialog() = DialogResult.OK Then
                            Dim Fi As New FileInfo(fd.FileName)
                            ' The limit is 500,000 bytes. A larger file shows message 495 and asks
                            ' again.
                            If Fi.Length > 500 * 1000 Then
                                MsgBox(MySetting.MsgTitle_ID(495), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, MySetting.MsgTitle_ID(102))
                            Else
                                StrFileUrl = fd.FileName
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Loop
                ' Sends even without an attachment, in which case StrFileUrl is still Nothing.
                SendEmail(tblUsersSharing.Iran_Info, Nothing, Strsuggest, StrFileUrl, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the CBRoll selection handler directly, passing the combo box as sender and Nothing as
    ''' event args.
    ''' </summary>
    Private Sub MainSetting_Load2(sender As Object, e As EventArgs)
        Call CBRoll_SelectedIndexChanged(CBRoll, Nothing)
    End Sub

End Class
End Namespace
