' Handles events on a settings form: focus on text boxes opens an on-screen keyboard, Delete and
' Backspace on text boxes treat delimited markers as one unit, and a role picker fills a grid and
' a tree with that role's permissions. Several value and text changes set a shared flag that asks
' for the product list to be rebuilt. LoginValidation shows a login dialog modally and then checks
' the access it produced.
Namespace RenreNo
Partial Public Class MainSetting
    Inherits Form

    Private BarSizeNeedFill As Boolean
    Private UseBarCodeForProd As Boolean
    ''' <summary>
    ''' Table of roles, read through its "ID" column and its "Access" column, which holds a
    ''' comma-separated list of permission values.
    ''' </summary>
    Private TabBlesAccess As DataTable
    ''' <summary>
    ''' Only ever set to True in this file, by the change handlers below.
    ''' </summary>
    Private ReloadProductList As Boolean
    ''' <summary>
    ''' The text box that last got focus, kept for use by the virtual keyboards.
    ''' </summary>
    Private ActiveTxt As TextBox

    Private Sub NumberTxt_GotFocus(sender As TextBox, e As EventArgs)
        ActiveTxt = sender
        VirtualNumberKeyboard()
    End Sub

    Private Sub SettingTxt_GotFocus(sender As Object, e As EventArgs) Handles StoreName_EnTxt.GotFocus, SMSUser.GotFocus, SMSPass.GotFocus, SMSCode.GotFocus
        ActiveTxt = sender
        VirtualFunctionKeyboard()
    End Sub

    Private Sub AddCutomerTxt_KeyDown(sender As TextBox, e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            If sender.Text.Contains("#IP|") Then
                ' The caret is compared with the first "|" and the first "#" in the text. When it
                ' lies between them, both marker forms are removed from the whole text and the key
                ' press is cancelled.
                If sender.SelectionStart >= sender.Text.IndexOf("|") And sender.SelectionStart <= sender.Text.IndexOf("#") Then sender.Text = sender.Text.Replace("|IP#", "").Replace("#IP|", "") : e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub CBRoll_SelectedIndexChanged(sender As ComboBox, e As EventArgs)
        ' Acts only for a positive Integer value with visible text. Other selections leave the
        ' grid and tree as they were.
        If TypeOf sender.SelectedValue Is Integer AndAlso sender.SelectedValue > 0 AndAlso sender.Text <> "" Then
            DGVAccess.Visible = True
            TriStateTreeView1.Visible = True
            For Each DR As DataRow In TabBlesAccess.Rows
                If DR("ID") = sender.SelectedValue Then
                    ' For example "3,7,," gives {"3","7","",""}. The empty entries are skipped by
                    ' the checks below.
                    Dim AccessArr = DR("Access").ToString.Split(",")
                    For Each DR1 As DataGridViewRow In DGVAccess.Rows
                        DR1.Cells("AccessOfRoll").Value = False
                        For h = 0 To AccessArr.Length - 1
                            ' Each row is cleared first, so rights from a previously selected role
                            ' never carry over. Column 2 must hold an Integer to be compared with
                            ' the string entry.
                            If DR1.Cells(2).Value IsNot DBNull.Value AndAlso TypeOf DR1.Cells(2).Value Is Integer AndAlso AccessArr(h) <> "" AndAlso DR1.Cells(2).Value = AccessArr(h) Then
                                DR1.Cells("AccessOfRoll").Value = True
                            End If
                        Next
                    Next
                    ' Only second-level nodes are matched, using their Tag. Top-level nodes are
                    ' never set directly.
                    For Each DR1 As TreeNode In TriStateTreeView1.Nodes
                        For Each DR2 As TreeNode In DR1.Nodes
                            DR2.Checked = False
                            For h = 0 To AccessArr.Length - 1
                                If DR2.Tag IsNot DBNull.Value AndAlso TypeOf DR2.Tag Is Integer AndAlso AccessArr(h) <> "" AndAlso DR2.Tag = AccessArr(h) Then
                                    DR2.Checked = True
                                End If
                            Next
                        Next
                    Next
                    ' Stops at the first row whose ID matches.
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub VirtualKeyboardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' osk.exe is the Windows on-screen keyboard.
        Process.Start("osk.exe")
    End Sub

    Public Function LoginValidation()
        ' Access is saved here and restored on every exit path, so the login only checks rights
        ' and never changes the current session's access.
        Dim LastAccess = Access
        Setting_Form.Close()
        Setting_Form.Label1.BackColor = Color.FromArgb(154, 163, 176)
        Setting_Form.Label2.BackColor = Color.FromArgb(154, 163, 176)
        Setting_Form.Text = GF.LN(39)
        Setting_Form.LoginButt.Text = GF.LN(39)
        Setting_Form.Label1.Text = GF.LN(38)
        Setting_Form.Label4.Text = GF.LN(40)
        Setting_Form.Label2.Text = GF.LN(37)
        If GSetting.ToRightToLeft Then
            Setting_Form.RightToLeftLayout = True
            Setting_Form.RightToLeft = RightToLeft.Yes
            Setting_Form.CBRoll.RightToLeft = RightToLeft.Yes
            Setting_Form.PassWordTxt.RightToLeft = RightToLeft.Yes
        Else
            Setting_Form.RightToLeftLayout = False
            Setting_Form.RightToLeft = RightToLeft.No
            Setting_Form.Label1.Font = New Font("D_Fortress-Medium", 12, FontStyle.Regular, GraphicsUnit.Point, CType(178, Byte))
            Setting_Form.Label2.Font = New Font("D_Fortress-Medium", 12, FontStyle.Regular, GraphicsUnit.Point, CType(178, Byte))
            Setting_Form.PassWordTxt.Location = New Point(114, 282)
            Setting_Form.CBRoll.Location = New Point(114, 244)
            ' Places each label directly left of its input. With a label width of 90, Label1 gets
            ' X = 114 - 90 = 24.
            Setting_Form.Label1.Location = New Point(Setting_Form.PassWordTxt.Location.X - Setting_Form.Label1.Width, Setting_Form.Label1.Location.Y)
            Setting_Form.Label2.Location = New Point(Setting_Form.CBRoll.Location.X - Setting_Form.Label2.Width, Setting_Form.Label2.Location.Y)
            Setting_Form.Label4.Font = New Font("D_Fortress-Medium", 13.25)
            Setting_Form.Label4.Location = New Point(70, 206)
        End If
        Setting_Form.ShowDialog()
        ' A value of Nothing means the dialog set no code. A code of "0000" is rejected with
        ' message 503. Any other code must pass CheckAccess("1"), or message 504 is shown.
        If Access.AccessSecCode Is Nothing Then
            Access = LastAccess
            Return False
        ElseIf Access.AccessSecCode = "0000" Then
            MsgBox(GF.LN(503), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, GF.LN(102))
            Access = LastAccess
            Return False
        Else
            If CheckAccess("1") Then
                Access = LastAccess
                Return True
            Else
                MsgBox(GF.LN(504), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, GF.LN(102))
                Access = LastAccess
                Return False
            End If
        End If
    End Function

    Private Sub UseBarCodeChkBox_ChangeRelatedSetting(sender As CheckBox, e As EventArgs)
        ' The reload is requested only when both flags are False.
        If Not BarSizeNeedFill And Not UseBarCodeForProd Then ReloadProductList = True
    End Sub

    Private Sub CustomerFont_ValueChanged(sender As Object, e As EventArgs) Handles InHourVal.ValueChanged, AddedTimeVal.ValueChanged, FiHourVal.ValueChanged, WinSpaceVal.ValueChanged, StartOrderNumberVal.ValueChanged, MaxAwardInDayVal.ValueChanged, MaxAwardVal.ValueChanged
        If Not UseBarCodeForProd Then ReloadProductList = True
    End Sub

    Private Sub TokenTxt_KeyDown(sender As TextBox, e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            With sender
                ' With no selection one character is deleted. Backspace deletes the character
                ' before the caret and Delete the one after, so in both cases that character is at
                ' Pos - 1.
                Dim SelLen As Integer = If(.SelectionLength = 0, 1, .SelectionLength)
                Dim Pos As Integer = If(e.KeyCode = Keys.Back, .SelectionStart, .SelectionStart + 1)
                If SelLen = 1 And Pos > 0 Then
                    ' Bails out when Pos - 1 is past the end, for example Delete pressed at the
                    ' end of the text.
                    If Not Pos - SelLen < .Text.Length Then Return
                    Dim DelChar As String = .Text.Substring(Pos - SelLen, SelLen)
                    If DelChar = "#" Then
                        ' Deleting a closing "#" removes the whole "|...#" token. For "ab|xy#c"
                        ' with Backspace at caret 6, the scan finds "|" at 2, and Remove(2, 4)
                        ' leaves "abc".
                        For i As Integer = Pos - SelLen To 0 Step -1
                            If .Text(i) = "|" Then
                                .Text = .Text.Remove(i, Pos - i)
                                .SelectionStart = i
                                e.SuppressKeyPress = True
                                Exit For
                            End If
                        Next
                    ElseIf DelChar = "|" Then
                        ' Deleting an opening "|" searches forward for "#". For "ab|xy#c" with
                        ' Delete at caret 2, Pos is 3, "#" is at 5, and Remove(2, 4) leaves "abc".
                        ' If no delimiter is found, the key is handled normally.
                        For i As Integer = Pos To .Text.Length - 1
                            If .Text(i) = "#" Then
                                .Text = .Text.Remove(Pos - SelLen, i - (Pos - SelLen) + 1)
                                .SelectionStart = Pos - SelLen
                                e.SuppressKeyPress = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub AddCutomerTxt_TextChanged(sender As TextBox, e As EventArgs)
        If Not UseBarCodeForProd Then ReloadProductList = True
    End Sub

End Class
End Namespace
