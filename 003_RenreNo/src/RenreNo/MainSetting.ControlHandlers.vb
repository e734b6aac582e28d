' Routes events from the settings form's buttons, grids, text boxes, radio buttons and combo box
' to a small set of shared handlers, one per kind of event. Each handler here only casts sender to
' a concrete control type and passes it on with the original event arguments, so the shared
' handler can tell which control fired from the reference it gets. Many controls share one target:
' eight save buttons go to SaveButton_Click, five grids to Grid_CellValueChanged, and seven day
' buttons to DayOfWeekButton_Click. The class is partial, so these members and the shared handlers
' form one MainSetting type and share its fields. Handles clauses attach each handler when its
' WithEvents control is assigned, so no AddHandler call is needed.
Namespace RenreNo
Partial Public Class MainSetting
    Inherits Form

    ''' <summary>
    ''' The cast succeeds only if the control named in the Handles clause is really a Button. If it
    ''' is not, an InvalidCastException is thrown on the first click instead of at form load.
    ''' </summary>
    Private Sub SaveKiosk_Click(sender As Object, e As EventArgs) Handles SaveKiosk.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' The event arguments pass through unchanged, so Grid_CellValueChanged reads RowIndex and
    ''' ColumnIndex against whichever grid arrives as sender.
    ''' </summary>
    Private Sub DGVKiosk_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGVKiosk.CellValueChanged
        Grid_CellValueChanged(CType(sender, DataGridView), e)
    End Sub

    ''' <summary>
    ''' CellClick is also raised for header cells, with a RowIndex of -1, and that value reaches
    ''' Grid_CellClick as it is.
    ''' </summary>
    Private Sub DGVKiosk_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVKiosk.CellClick
        Grid_CellClick(CType(sender, DataGridView), e)
    End Sub

    Private Sub SaveQuote_Click(sender As Object, e As EventArgs) Handles SaveQuote.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' GrantTxt and AmountTxt share AmountText_TextChanged. TextChanged fires on every keystroke
    ''' and also when Text is assigned from code, so the shared handler runs during loading as well
    ''' as during typing.
    ''' </summary>
    Private Sub GrantTxt_TextChanged(sender As Object, e As EventArgs) Handles GrantTxt.TextChanged
        AmountText_TextChanged(CType(sender, TextBox), e)
    End Sub

    Private Sub AmountTxt_TextChanged(sender As Object, e As EventArgs) Handles AmountTxt.TextChanged
        AmountText_TextChanged(CType(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' LotteryStart and SearchLottery share one handler, and the sender reference is the only thing
    ''' that tells them apart.
    ''' </summary>
    Private Sub LotteryStart_Click(sender As Object, e As EventArgs) Handles LotteryStart.Click
        LotteryButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub SearchLottery_Click(sender As Object, e As EventArgs) Handles SearchLottery.Click
        LotteryButton_Click(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' If RBDiscount and RBAward sit in one container, switching between them raises CheckedChanged
    ''' on both buttons. AwardType_CheckedChanged then runs twice, once for the button that was
    ''' cleared and once for the one that was checked.
    ''' </summary>
    Private Sub RBDiscount_CheckedChanged(sender As Object, e As EventArgs) Handles RBDiscount.CheckedChanged
        AwardType_CheckedChanged(CType(sender, RadioButton), e)
    End Sub

    Private Sub RBAward_CheckedChanged(sender As Object, e As EventArgs) Handles RBAward.CheckedChanged
        AwardType_CheckedChanged(CType(sender, RadioButton), e)
    End Sub

    Private Sub SaveGiftPlan_Click(sender As Object, e As EventArgs) Handles SaveGiftPlan.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub DGVGiftPlan_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGVGiftPlan.CellValueChanged
        Grid_CellValueChanged(CType(sender, DataGridView), e)
    End Sub

    Private Sub DGVGifts_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGVGifts.CellValueChanged
        Grid_CellValueChanged(CType(sender, DataGridView), e)
    End Sub

    ''' <summary>
    ''' All seven day buttons, DayofWeek7 down to DayofWeek1, feed DayOfWeekButton_Click, which
    ''' receives the clicked Button.
    ''' </summary>
    Private Sub DayofWeek7_Click(sender As Object, e As EventArgs) Handles DayofWeek7.Click
        DayOfWeekButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub DayofWeek6_Click(sender As Object, e As EventArgs) Handles DayofWeek6.Click
        DayOfWeekButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub DayofWeek5_Click(sender As Object, e As EventArgs) Handles DayofWeek5.Click
        DayOfWeekButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub DayofWeek4_Click(sender As Object, e As EventArgs) Handles DayofWeek4.Click
        DayOfWeekButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub DayofWeek3_Click(sender As Object, e As EventArgs) Handles DayofWeek3.Click
        DayOfWeekButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub DayofWeek2_Click(sender As Object, e As EventArgs) Handles DayofWeek2.Click
        DayOfWeekButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub DayofWeek1_Click(sender As Object, e As EventArgs) Handles DayofWeek1.Click
        DayOfWeekButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub SaveGift_Click(sender As Object, e As EventArgs) Handles SaveGift.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub SaveAwardSetting_Click(sender As Object, e As EventArgs) Handles SaveAwardSetting.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when SelectedIndex is set from code, including a value of -1
    ''' when the selection is cleared.
    ''' </summary>
    Private Sub CBSaloon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBSaloon.SelectedIndexChanged
        SaloonCombo_SelectedIndexChanged(CType(sender, ComboBox), e)
    End Sub

    Private Sub DGVTable_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGVTable.CellValueChanged
        Grid_CellValueChanged(CType(sender, DataGridView), e)
    End Sub

    Private Sub DGVTable_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVTable.CellClick
        Grid_CellClick(CType(sender, DataGridView), e)
    End Sub

    ''' <summary>
    ''' Because a DataError handler is attached, the grid skips its default error dialog. The same
    ''' event-args object is passed on, so any Cancel or ThrowException value set in Grid_DataError
    ''' takes effect in the grid.
    ''' </summary>
    Private Sub DGVTable_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVTable.DataError
        Grid_DataError(CType(sender, DataGridView), e)
    End Sub

    Private Sub DGVSaloon_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGVSaloon.CellValueChanged
        Grid_CellValueChanged(CType(sender, DataGridView), e)
    End Sub

    Private Sub DGVSaloon_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVSaloon.CellClick
        Grid_CellClick(CType(sender, DataGridView), e)
    End Sub

    ''' <summary>
    ''' DGVSaloon is the only grid here with CellDoubleClick wired.
    ''' </summary>
    Private Sub DGVSaloon_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVSaloon.CellDoubleClick
        Grid_CellDoubleClick(CType(sender, DataGridView), e)
    End Sub

    Private Sub DGVSaloon_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVSaloon.DataError
        Grid_DataError(CType(sender, DataGridView), e)
    End Sub

    Private Sub SaveTable_Click(sender As Object, e As EventArgs) Handles SaveTable.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    Private Sub SaveSaloon_Click(sender As Object, e As EventArgs) Handles SaveSaloon.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' MouseDown, not Click, is routed here. The MouseEventArgs give SMSFieldButton_MouseDown the
    ''' mouse button pressed and the pointer position.
    ''' </summary>
    Private Sub FullNamTxtAdd_MouseDown(sender As Object, e As MouseEventArgs) Handles FullNamTxtAdd.MouseDown
        SMSFieldButton_MouseDown(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' SMSTableEmptyTxt has only GotFocus wired. The other SMS message boxes also route KeyDown and
    ''' TextChanged.
    ''' </summary>
    Private Sub SMSTableEmptyTxt_GotFocus(sender As Object, e As EventArgs) Handles SMSTableEmptyTxt.GotFocus
        SMSText_GotFocus(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSCourierTxt_GotFocus(sender As Object, e As EventArgs) Handles SMSCourierTxt.GotFocus
        SMSText_GotFocus(CType(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' KeyEventArgs is a reference type, so setting Handled or SuppressKeyPress in SMSText_KeyDown
    ''' changes how SMSCourierTxt treats the original key.
    ''' </summary>
    Private Sub SMSCourierTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles SMSCourierTxt.KeyDown
        SMSText_KeyDown(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSCourierTxt_TextChanged(sender As Object, e As EventArgs) Handles SMSCourierTxt.TextChanged
        SMSSetting_TextChanged(CType(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' OrderingNumTxtAdd shares SMSFieldButton_MouseDown with FullNamTxtAdd, and the sender tells
    ''' the two apart.
    ''' </summary>
    Private Sub OrderingNumTxtAdd_MouseDown(sender As Object, e As MouseEventArgs) Handles OrderingNumTxtAdd.MouseDown
        SMSFieldButton_MouseDown(CType(sender, Button), e)
    End Sub

    Private Sub SMSReadyTxt_GotFocus(sender As Object, e As EventArgs) Handles SMSReadyTxt.GotFocus
        SMSText_GotFocus(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSReadyTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles SMSReadyTxt.KeyDown
        SMSText_KeyDown(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSReadyTxt_TextChanged(sender As Object, e As EventArgs) Handles SMSReadyTxt.TextChanged
        SMSSetting_TextChanged(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSSellTxt_GotFocus(sender As Object, e As EventArgs) Handles SMSSellTxt.GotFocus
        SMSText_GotFocus(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSSellTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles SMSSellTxt.KeyDown
        SMSText_KeyDown(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSSellTxt_TextChanged(sender As Object, e As EventArgs) Handles SMSSellTxt.TextChanged
        SMSSetting_TextChanged(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSCode_TextChanged(sender As Object, e As EventArgs) Handles SMSCode.TextChanged
        SMSSetting_TextChanged(CType(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' Setting e.Handled inside SMSCodeText_KeyPress keeps the typed character out of SMSCode,
    ''' because it is the same event-args object.
    ''' </summary>
    Private Sub SMSCode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SMSCode.KeyPress
        SMSCodeText_KeyPress(CType(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' SMSCode, SMSPass, SMSUser and the three message boxes all route TextChanged to
    ''' SMSSetting_TextChanged, so one handler reacts to any edit of the SMS settings.
    ''' </summary>
    Private Sub SMSPass_TextChanged(sender As Object, e As EventArgs) Handles SMSPass.TextChanged
        SMSSetting_TextChanged(CType(sender, TextBox), e)
    End Sub

    Private Sub SMSUser_TextChanged(sender As Object, e As EventArgs) Handles SMSUser.TextChanged
        SMSSetting_TextChanged(CType(sender, TextBox), e)
    End Sub

    ''' <summary>
    ''' SaveSMS is the last of the eight save buttons that share SaveButton_Click.
    ''' </summary>
    Private Sub SaveSMS_Click(sender As Object, e As EventArgs) Handles SaveSMS.Click
        SaveButton_Click(CType(sender, Button), e)
    End Sub

    ''' <summary>
    ''' DGVPrinter wires the same three grid events as DGVTable: value change, click and data error.
    ''' </summary>
    Private Sub DGVPrinter_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGVPrinter.CellValueChanged
        Grid_CellValueChanged(CType(sender, DataGridView), e)
    End Sub

    Private Sub DGVPrinter_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVPrinter.CellClick
        Grid_CellClick(CType(sender, DataGridView), e)
    End Sub

    Private Sub DGVPrinter_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVPrinter.DataError
        Grid_DataError(CType(sender, DataGridView), e)
    End Sub
End Class
End Namespace
