' Routes the settings form's control events to shared routines: buttons that add a field into a
' message, a text box, check boxes, a combo box, save buttons and the access and user-manager
' grids. Each handler passes its sender and event arguments on unchanged, so one routine can serve
' many controls and tell them apart by the sender.
Namespace RenreNo
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handled on MouseDown, not Click, so the routine runs as soon as a button is pressed and gets
    ''' the MouseEventArgs, with the pressed button and position, from all the insert buttons alike.
    ''' </summary>
    Private Sub Butt_AddAmount_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddAmount.MouseDown
        AddSentence(sender, e)
    End Sub

    Private Sub Butt_AddAmountMsg_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddAmountMsg.MouseDown
        AddSentence(sender, e)
    End Sub

    Private Sub Butt_AddFullNameMsg_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddFullNameMsg.MouseDown
        AddSentence(sender, e)
    End Sub

    Private Sub Butt_AddOrderNumberMsg_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddOrderNumberMsg.MouseDown
        AddSentence(sender, e)
    End Sub


    ''' <summary>
    ''' CheckedChanged also fires when Checked is set in code, so loading settings into the form can
    ''' reach GetCheckBox_Changed too.
    ''' </summary>
    Private Sub CBCashPrintNetOrder_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBCashPrintNetOrder.CheckedChanged
        GetCheckBox_Changed(sender, e)
    End Sub
    Private Sub Butt_AddCenterNameMsg_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddCenterNameMsg.MouseDown
        AddSentence(sender, e)
    End Sub

    Private Sub Butt_AddCenterName_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddCenterName.MouseDown
        AddSentence(sender, e)
    End Sub

    Private Sub Butt_AddTableNumber_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddTableNumber.MouseDown
        AddSentence(sender, e)
    End Sub
    ''' <summary>
    ''' All three text box events go to the GetTxt routines, which also serve as shared handlers,
    ''' with this box as the sender.
    ''' </summary>
    Private Sub SMSSellWebsiteTxt_GotFocus(sender As System.Object, e As System.EventArgs) Handles SMSSellWebsiteTxt.GotFocus
        GetTxt_GotFocus(sender, e)
    End Sub

    Private Sub SMSSellWebsiteTxt_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles SMSSellWebsiteTxt.KeyDown
        GetTxt_KeyDown(sender, e)
    End Sub

    ''' <summary>
    ''' TextChanged fires on every keystroke and on any assignment to Text in code.
    ''' </summary>
    Private Sub SMSSellWebsiteTxt_TextChanged(sender As System.Object, e As System.EventArgs) Handles SMSSellWebsiteTxt.TextChanged
        GetTxt_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' BackupBut_Click takes no arguments, so sender and e are not passed on here.
    ''' </summary>
    Private Sub BackupBut_1_Click(sender As System.Object, e As System.EventArgs) Handles BackupBut_1.Click
        BackupBut_Click()
    End Sub
    ''' <summary>
    ''' SaveRollAccess and SaveUserManager share GetButton_Click; only the sender tells the two
    ''' saves apart.
    ''' </summary>
    Private Sub SaveRollAccess_Click(sender As System.Object, e As System.EventArgs) Handles SaveRollAccess.Click
        GetButton_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Because a DataError handler is attached, the grid does not show its default error dialog;
    ''' DGV_DataError decides what happens.
    ''' </summary>
    Private Sub DGVAccess_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVAccess.DataError
        DGV_DataError(sender, e)
    End Sub
    ''' <summary>
    ''' SelectedIndexChanged also fires when the index is set in code.
    ''' </summary>
    Private Sub CBRoll_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CBRoll.SelectedIndexChanged
        GetComboBox_SelectedIndexChanged(sender, e)
    End Sub
    Private Sub SaveUserManager_Click(sender As System.Object, e As System.EventArgs) Handles SaveUserManager.Click
        GetButton_Click(sender, e)
    End Sub
    ''' <summary>
    ''' CellValueChanged is raised once an edited value is committed, not on every keystroke in the
    ''' cell.
    ''' </summary>
    Private Sub DGVUserManager_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVUserManager.CellValueChanged
        DGV_CellValueChanged(sender, e)
    End Sub
    ''' <summary>
    ''' One click into a new cell raises both CellClick and CellEnter, so both shared routines can
    ''' run for it.
    ''' </summary>
    Private Sub DGVUserManager_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVUserManager.CellClick
        DGV_CellClick(sender, e)
    End Sub

    Private Sub DGVUserManager_CellEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVUserManager.CellEnter
        DGV_CellEnter(sender, e)
    End Sub
    Private Sub DGVUserManager_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVUserManager.DataError
        DGV_DataError(sender, e)
    End Sub
    Private Sub CBTotalNumber_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBTotalNumber.CheckedChanged
        GetCheckBox_Changed(sender, e)
    End Sub
    Private Sub Butt_AddCustomerCode_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Butt_AddCustomerCode.MouseDown
        AddSentence(sender, e)
    End Sub


End Class
End Namespace
