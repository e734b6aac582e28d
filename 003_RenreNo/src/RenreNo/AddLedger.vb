Namespace RenreNo
''' <summary>
''' Add/edit dialog for one row of Ledgers. The caller reads DialogResult, which is set to OK only
''' after a successful save.
''' </summary>
Public Class AddLedger
    ''' <summary>
    ''' The caller sets LedgerID and CategoryID before showing the dialog.
    ''' </summary>
    Public LedgerID As Integer
    ''' <summary>
    ''' CategoryID is written unchanged into both the INSERT and the UPDATE; nothing on this form
    ''' edits it.
    ''' </summary>
    Public CategoryID As Integer
    Public TypeID As Integer
    Private Sub AddCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing here leaves DialogResult unset, which a modal WinForms dialog reports as Cancel,
        ' the same as the Cancel button.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub AddCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadDefaultSettings()
        ' A LedgerID of 0 means a new account, so the code stays editable. When editing, the
        ' update finds the row by this code, so it is locked.
        If LedgerID = 0 Then
            LedgerIDTxt.ReadOnly = False
        Else
            LedgerIDTxt.ReadOnly = True
        End If
    End Sub

    Private Sub CancelButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButt.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButt.Click
        ' Removing spaces first makes a title of only spaces count as empty.
        If TopicTxt.Text.Replace(" ", "") = "" Then
            MsgBox("نام حساب را مشخص کنید!..", vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "خطا")
        ElseIf CBTypeID.SelectedValue Is Nothing OrElse CBTypeID.SelectedValue Is DBNull.Value Then
            MsgBox("نوع حساب را مشخص کنید!..", vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "خطا")
        ElseIf LedgerIDTxt.Text.Length < 2 OrElse Not LedgerIDTxt.Text.All(Function(c) c >= "0"c AndAlso c <= "9"c) _
            OrElse LedgerIDTxt.Text.Substring(0, LedgerIDTxt.Text.Length - 2) <> CBParent.SelectedValue Then
            MsgBox("شماره حساب انتخابی با گروه حساب هم خوانی ندارد", vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "خطا")

        Else
            ' Zero selects INSERT; any other value means an existing row is being edited and
            ' selects UPDATE.
            If LedgerID = 0 Then
                ' Quotes in the titles are doubled so they stay inside the SQL literals. The code
                ' is concatenated bare because the check above allows only digits. A DBNull parent
                ' or type is written as NULL.
                If ExecSQL("INSERT INTO Ledgers " _
            & "(LedgerID, Topic, Topic_En, CategoryID, ParentID, TypeID, Active, Detailable) " _
            & "VALUES (" & LedgerIDTxt.Text & ",'" & TopicTxt.Text.Replace("'", "''") & "','" & Topic_EnTxt.Text.Replace("'", "''") & "'," & CategoryID & "," _
            & If(CBParent.SelectedValue Is DBNull.Value, "NULL", CBParent.SelectedValue) & "," _
            & If(CBTypeID.SelectedValue Is DBNull.Value, "NULL", CBTypeID.SelectedValue) & "," _
            & If(CBActive.Checked, "1", "0") _
                & "," & If(CBDetailable.Checked, "1", "0") _
            & ")", False, True, True, 30, False, True) Then
                    MsgBox("با موفقیت ذخیره شد", vbMsgBoxRight + vbMsgBoxRtlReading, "پیام")
                    ' OK tells the caller a row was stored, so it can act on the new data.
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                Else
                    ' On failure the dialog stays open with the input intact, so it can be
                    ' corrected and saved again.
                    MsgBox(ErrString, vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "خطا")

                End If

            Else
                Dim r = AL_Table.ToList().FindIndex(Function(x) x.LedgerID = LedgerID)
                ' The WHERE clause takes the code from the text box, which Load made read-only for
                ' edits, so it names the row that was opened.
                If ExecSQL("UPDATE Ledgers SET " _
            & "Topic = '" & TopicTxt.Text.Replace("'", "''") & "', Topic_En = '" & Topic_EnTxt.Text.Replace("'", "''") & "', CategoryID = " & CategoryID & ", " _
            & "ParentID = " & If(CBParent.SelectedValue Is Nothing, "NULL", CBParent.SelectedValue) & ", " _
            & "TypeID = " & If(CBTypeID.SelectedValue Is DBNull.Value, "NULL", CBTypeID.SelectedValue) & ", " _
            & "Active = " & If(CBActive.Checked, "1", "0") _
            & ", Detailable = " & If(CBDetailable.Checked, "1", "0") _
            & " WHERE LedgerID = " & LedgerIDTxt.Text, False, True, True, 30, False, True) Then
                    MsgBox("با موفقیت ذخیره شد", vbMsgBoxRight + vbMsgBoxRtlReading, "پیام")
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                Else
                    MsgBox(ErrString, vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, "خطا")

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any edit that leaves text that is not a non-negative number is undone. Because empty text is
    ''' not numeric, the box cannot be cleared completely.
    ''' </summary>
    Private Sub NumericCheck(ByVal sender As TextBox, ByVal e As System.EventArgs) Handles LedgerIDTxt.TextChanged
        If Not IsNumeric(sender.Text) Then
            sender.Undo()
        ElseIf CDbl(sender.Text) < 0 Then
            sender.Undo()
        ElseIf sender.Text.Contains("-") Then
            sender.Undo()
        End If
    End Sub
End Class
End Namespace
