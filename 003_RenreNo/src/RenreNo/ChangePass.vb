' Lets a user set a new password and role for the account identified by PersonalID. The caller
' sets PersonalID, RollID and PassWord before showing the form. Load fills the role combo,
' preselects RollID, and hides the old-password field when PassWord is False. The Save button and
' Enter in the confirmation box both run Savesync. Savesync validates the fields in order, then
' writes either directly or only after the old password matches a lookup row for the same
' PersonalID. Exceptions are logged and the form stays open.
Namespace RenreNo
Public Class ChangePass
    ''' <summary>
    ''' PersonalID is the user being edited and must appear in the old-password lookup result;
    ''' RollID is the role preselected in the combo on load.
    ''' </summary>
    Public PersonalID, RollID As Integer
    ''' <summary>
    ''' When False, the old-password field and its label are hidden, and Savesync writes the new
    ''' password without verifying the old one.
    ''' </summary>
    Public PassWord As Boolean

    Private Sub ChangePass_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Closing while the confirmation box is still empty, for example with Escape, leaves
    ''' VariableControl.Change False.
    ''' </summary>
    Private Sub ChangePass_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.reNewPassTxt.Text = "" Then
            VariableControl.Change = False
        End If
    End Sub
    Private Sub ChangePass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''-----Set  MyForm Propartis-----------''
        Me.KeyPreview = True
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(500, 300)
        ''----------------------------------''

        Me.CBRoll.DataSource = A.ExecuteQuery("Users_Roles", True, True, True, 30UI, False, True)
        Me.CBRoll.DisplayMember = "RollName"
        Me.CBRoll.ValueMember = "RollID"
        ' Set after ValueMember so the preselection is matched against RollID values.
        Me.CBRoll.SelectedValue = RollID

        Conne.ShowKeyboard()

        If Me.PassWord = False Then
            Me.OldPassTxt.Visible = False
            Me.Label3.Visible = False
        End If

        Me.OldPassTxt.Focus()
    End Sub
    Private Sub Savesync()
        Try
            Change = True
            ' Checks run in a fixed order: old password, new password, confirmation, then match.
            ' The first failure shows a warning and exits without saving. Spaces are stripped
            ' first, so whitespace-only input counts as empty. The old password is required only
            ' when PassWord is True and the current user name differs from the literal shown.
            If Me.OldPassTxt.Text.Replace(" ", "") = "" And GB.CurrentUser.UserName <> "بيان السجل" And Me.PassWord = True Then
                Dim result As MsgBoxResult = MsgBox("ادخل كلمة السر القديمة", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                Exit Sub
            Else
                If Me.NewPassTxt.Text.Replace(" ", "") = "" Then
                    MsgBox("ادخل كلمة السر الجديدة", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                    Exit Sub
                Else
                    If Me.reNewPassTxt.Text.Replace(" ", "") = "" Then
                        MsgBox("ادخل تأكيد لكلمة السر ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                        Exit Sub
                    Else
                        ' Compared without stripping spaces, so "ab " against "ab" is rejected as
                        ' a mismatch.
                        If Me.reNewPassTxt.Text <> Me.NewPassTxt.Text Then
                            Dim result As MsgBoxResult = MsgBox("فشل التأكيد تأكد من تطابق كلمة السر الجديدة وتأكيدها", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                            Exit Sub
                        Else
                            ' The same condition that waived entering the old password also skips
                            ' verifying it here.
                            If GB.CurrentUser.UserName = "بيان السجل" Or Me.PassWord = False Then
                                If NM.EditUser(Me.NewPassTxt.Text, PersonalID, CBRoll.SelectedValue) Then
                                    Dim result As MsgBoxResult = MsgBox("تم التعديل بنجاح", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                                    Me.Close()
                                Else
                                    MsgBox("فشل التعديل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                                    Exit Sub
                                End If
                            Else
                                ' Only a returned row of the edited user (PersonalID) is taken as a
                                ' match for the old password under the selected role.
                                Dim User1 As DataTable = NM.GetUser(OldPassTxt.Text, CBRoll.SelectedValue)

                                ' An empty lookup result gives Length 0 and falls through to the
                                ' wrong-old-password message.
                                If User1.Select("PersonalID = " & PersonalID).Length > 0 Then
                                    If NM.EditUser(Me.NewPassTxt.Text, PersonalID, CBRoll.SelectedValue) Then
                                        Me.Close()
                                        Dim result As MsgBoxResult = MsgBox("تم التعديل بنجاح", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                                    Else
                                        Dim result As MsgBoxResult = MsgBox("فشل التعديل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                                        Exit Sub
                                    End If
                                Else
                                    Dim result As MsgBoxResult = MsgBox("كلمة السر القديمة غير صحيحة", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure, including one from the lookup or edit call, is logged rather than
            ' raised, and the form remains open.
            CurrentLogger.LogException(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only the confirmation box triggers saving on Enter; the other text boxes do not.
    ''' </summary>
    Private Sub reNewPassTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles reNewPassTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Savesync()
        End If
    End Sub

    Private Sub VirtualKeyboardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' Opens the Windows on-screen keyboard, then returns focus to the old-password box so
        ' typed keys land there.
        Process.Start("OSK.exe")
        OldPassTxt.Focus()
    End Sub

    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click
        Savesync()
    End Sub
End Class
End Namespace
