Namespace RenreNo
Public Class AddIngredientType

    ''' <summary>
    ''' Escape closes the form; KeyPreview, set on load, lets the form see the key before the
    ''' focused control does.
    ''' </summary>
    Private Sub AddIngredientType_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub AddIngredientType_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Runs on load and again after a save when the user asks to add another, so each run rebinds
    ''' the parent list and clears the name box.
    ''' </summary>
    Private Sub LoadData() Handles Me.Load
        Try
            KeyPreview = True

            VKClass.InitialKeyboard()

            Dim _ingredLevelTbl As DataTable = SQLC.FillDB(ManagerSQLquaries.SelectIngredientTypeAndParents, True, True, True, 30UI, False, True)
            With CBParentID
                .DataSource = _ingredLevelTbl
                .DisplayMember = Gb.itype
                .ValueMember = Gb.ID
                ' DBNull leaves no parent selected, which the save sends as NULL.
                .SelectedValue = DBNull.Value
            End With

            TopicTxt.Text = ""

        Catch ex As Exception
            ' Load failures are passed to SQLC.SendErrorToDB instead of being raised.
            SQLC.SendErrorToDB(ex, True)
        End Try
    End Sub

    Private Sub SaveButt_Click(sender As System.Object, e As System.EventArgs) Handles SaveButt.Click

        ' Removing spaces makes a name of only spaces count as empty, so "   " becomes "" and the
        ' save stops.
        If TopicTxt.Text.Replace(" ", "") = "" Then
            MsgBox(T.PleaseEnterValue, vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, T.ErrorTick)
            Exit Sub
        End If

        ' Single quotes are doubled because the name sits inside a quoted SQL literal, so "O'Neil"
        ' becomes "O''Neil"; any returned row means the name already exists.
        Dim table As DataTable = CType(SQLC.FillDB(ManagerSQLquaries.SelectIngredientTypeOnly & TopicTxt.Text.Replace("'", "''") & "'", True, True, True, 30UI, False, True), DataTable)

        If table.Rows.Count > 0 Then
            Dim RS = MsgBox(T.AddingDuplicateOnWrite, vbExclamation + vbMsgBoxRight + vbMsgBoxRtlReading, T.ErrorTick)
            Exit Sub
        Else
            ' The parent is sent as NULL when nothing is chosen, and the FillDB result is read as
            ' a success flag.
            If CType(SQLC.FillDB(ManagerSQLquaries.IngedientTypeAdd & TopicTxt.Text.Replace("'", "''") & "', " & If(CBParentID.SelectedValue Is DBNull.Value Or CBParentID.SelectedValue Is Nothing, "NULL", CBParentID.SelectedValue) & ")", False, True, True, 30UI, False, True), Boolean) = True Then
                Dim res = MsgBox(T.DataEntrySuccessfully & vbCrLf & vbCrLf &
                      T.WouldYouLikeAnteOne, vbQuestion + vbYesNo + vbMsgBoxRight + vbMsgBoxRtlReading, T.addOn)
                ' Listeners hear of the change before the form reloads or closes.
                SQLC.NotifyDataChanged(True, True)

                If res = MsgBoxResult.Yes Then LoadData() Else Close()
            Else
                ' Shows the text, style and title SQLC recorded for its last error.
                Dim R = MsgBox(SQLC.LastErrorText, SQLC.LastErrorStyle, SQLC.LastErrorTitle)
            End If
        End If

    End Sub

    Private Sub TopicTxt_LostFocus(sender As Object, e As System.EventArgs) Handles TopicTxt.LostFocus
        VKClass.DefaultKeyboard()
    End Sub

    ''' <summary>
    ''' The name box uses the initial keyboard layout only while it has focus.
    ''' </summary>
    Private Sub TopicTxt_GotFocus(sender As Object, e As System.EventArgs) Handles TopicTxt.GotFocus
        VKClass.InitialKeyboard()
    End Sub

    Private Sub VirtualKeyboardButt_Click(sender As System.Object, e As System.EventArgs) Handles VirtualKeyboardButt.Click
        Dim oskProcess As Process = Process.Start("osk.exe")
    End Sub


    Dim p As Process

End Class
End Namespace
