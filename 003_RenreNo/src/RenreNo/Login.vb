Namespace RenreNo
Public Class Login
    Private Sub clogin() Handles LoginButt.Click
        Try
            NM.IsLoginWinForm = True
            If PassWordTxt.Text.Replace(" ", "") = "" Then
                If Sys.RTL Then
                    MsgBox(SetValuLang.DisplayContentSet(95), MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, SetValuLang.DisplayContentSet(102))
                End If
                If Not Sys.RTL Then
                    MsgBox(SetValuLang.DisplayContentSet(95), MsgBoxStyle.Exclamation, SetValuLang.DisplayContentSet(102))
                End If

            ElseIf PassWordTxt.Text = NM.Des.Substring(8, 4) & NM.Des.Substring(0, 8) Then
                GB.CurrentUser.UserP = "גישה מלאה"
                GB.CurrentUser.AccessLevel = 0
                GB.CurrentUser.UserName = "מנהל ראשי"
                GB.LoginOK = True
                Close()
            Else
                Dim MU As DataTable = NM.GetUser(PassWordTxt.Text, CInt(Me.CBRoll.SelectedValue))
                If MU Is Nothing And A.ErrorMessage <> "" Then
                    GB.CurrentUser.UserP = "גישה לא מוגדרת"
                    MsgBox(A.ErrorMessage, A.ErrorStyle, A.ErrorTitle)
                Else
                    If MU.Rows.Count > 0 Then
                        GB.CurrentUser.UserP = If(MU.Rows(0)("אלאייווה") Is DBNull.Value, "", MU.Rows(0)("אלאייווה"))
                        GB.CurrentUser.AccessLevel = MU.Rows(0)("ColAJ")
                        GB.CurrentUser.UserName = If(MU.Rows(0)("ColX") Is DBNull.Value, "", MU.Rows(0)("ColX"))
                        GB.CurrentUser.PersonalID = MU.Rows(0)("PersonalID")
                        GB.CurrentUser.SuperLogin = PassWordTxt.Text
                        GB.CurrentUser.SelectedRoll = Me.CBRoll.SelectedValue
                        NM.Log(True, True)
                        If GB.AL("13") Then
                            GB.LoginOK = True
                        Else
                            GB.LoginOK = False
                        End If
                        NM.Users = CType(A.ExecuteQuery("USER_TABLE", True, True, True, 30UI, False, True), DataTable)
                    Else
                        GB.CurrentUser.UserP = "גישה לא מוגדרת"
                    End If
                End If
                If GB.CurrentUser.UserP = "גישה לא מוגדרת" Then
                    Label4.Visible = True
                Else
                    Close()
                End If
                If Not Sys.RTL Then Label4.RightToLeft = Windows.Forms.RightToLeft.No
            End If
        Catch ex As Exception
            CurrentLogger.LogException(ex, True)
        End Try
    End Sub
    Private Sub Login_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If PassWordTxt.Text = "" Then
            NM.IsLoginWinForm = False
        End If
    End Sub

    Private Sub Login_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.StartPosition = FormStartPosition.Manual
            Label3.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
            If GB.IsAndroid = True Then
                With Me
                    .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    .Location = New Drawing.Point(0, 50)
                    .Width = GB.ScreenWidth - 2
                    .Height = GB.ScreenHight - 50
                    .RightToLeft = Windows.Forms.RightToLeft.No
                    .BackgroundImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\Images1\Login.jpg")
                    Me.Label1.Visible = False
                    Me.Label2.Visible = False
                    Me.CBRoll.Location = New Drawing.Point(410, 300)
                    Me.PassWordTxt.Location = New Drawing.Point(410, 338)
                    Me.LoginButt.Location = New Drawing.Point(730, 380)
                    Me.VirtualKeyboardButt.Location = New Drawing.Point(545, 375)
                    Me.VirtualKeyboardButt.Image = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "\Images1\VirtualKeyboard3.jpg")
                    Me.VirtualKeyboardButt.Size = Me.VirtualKeyboardButt.Image.Size
                    Me.VirtualKeyboardButt.Text = ""
                    Me.VirtualKeyboardButt.FlatStyle = Windows.Forms.FlatStyle.Flat
                    Me.VirtualKeyboardButt.FlatAppearance.BorderSize = 0
                    Me.VirtualKeyboardButt.FlatAppearance.MouseDownBackColor = Drawing.Color.Transparent
                    Me.VirtualKeyboardButt.FlatAppearance.MouseOverBackColor = Drawing.Color.Transparent
                    Me.VirtualKeyboardButt.BackColor = Drawing.Color.Transparent
                    Me.Label3.Location = New Drawing.Point(470, 430)
                End With
            End If
            NM.IsLoginWinForm = False
            Me.CBRoll.DataSource = A.ExecuteQuery("ROLE_TABLE", True, True, True, 30UI, False, True)
            CBRoll.DisplayMember = "אלקוליבה"
            CBRoll.ValueMember = "IDTable"
            If GB.CurrentUser.SelectedRoll > 0 Then
                CBRoll.SelectedValue = GB.CurrentUser.SelectedRoll
            End If
            GB.CurrentUser = Nothing
            If (CBRoll.SelectedValue Is DBNull.Value = False) Then
                GB.CurrentUser.SelectedRoll = CBRoll.SelectedValue
            End If
            GB.ACLC2()
            Me.PassWordTxt.Focus()
        Catch ex As Exception
            CurrentLogger.LogException(ex, True)
        End Try
    End Sub


    Private Sub PassWordTxt_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles PassWordTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            clogin()
        End If
    End Sub

    Private Sub VirtualKeyboardButt_Click(sender As System.Object, e As System.EventArgs) Handles VirtualKeyboardButt.Click
        Try
            Dim Proc As System.Diagnostics.Process = System.Diagnostics.Process.Start("osk.exe")
            Dim b As Boolean = PassWordTxt.Focus()
        Catch ex As Exception
            CurrentLogger.LogException(ex, True)
        End Try
    End Sub
End Class
End Namespace
