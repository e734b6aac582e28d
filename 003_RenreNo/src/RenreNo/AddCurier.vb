' A Windows form for registering a motorbike courier. Escape closes it, and each text box switches
' the keyboard input language on focus. The save handler checks the fields in a fixed order and
' stops at the first failure. If all pass, it inserts a row into tblPick, reloads the full courier
' list into a grid on BankAccountBox, and then either resets the form for another entry or closes
' it.
Namespace RenreNo
Public Class AddCurier
    Private Sub DescInput_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' This works while a child control has focus because SetDefaultValue sets KeyPreview to
        ' True, so the form sees key presses before its controls do.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Runs on load and after each successful save when the user chooses to add another courier. It
    ''' puts the form in Farsi input mode and empties all five fields, and any exception goes to
    ''' MyLogErrorAction instead of being raised.
    ''' </summary>
    Private Sub SetDefaultValue()
        Try
            Me.KeyPreview = True
            Me.Location = New Point(500, 100)
            FarsiInputAction()
            NumberPlateTxt.Text = ""
            FullNameTxt.Text = ""
            MobileTxt.Text = ""
            PhoneTxt.Text = ""
            AddressTxt.Text = ""
        Catch ex As Exception
            MyLogErrorAction(ex, True)
        End Try

    End Sub
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' At least one number must be present once spaces are removed. A phone number on its own
        ' passes here but is stopped later by the mobile check.
        If MobileTxt.Text.Replace(" ", "") = "" And PhoneTxt.Text.Replace(" ", "") = "" Then
            MsgBox("شماره تلفن همراه یا ثابت را بررسی کنید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
            Exit Sub
        End If
        Try
            ' CLng is only a numeric test and its result is discarded. The KeyPress filter limits
            ' typing, but pasted text can still reach this point.
            If MobileTxt.Text <> "" Then Dim MyMobileTest = CLng(MobileTxt.Text)
        Catch ex As Exception
            MsgBox("شماره موبایل معتبر وارد کنید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
            Exit Sub
        End Try
        Try
            If PhoneTxt.Text <> "" Then Dim MyPhoneTest = CLng(PhoneTxt.Text)
        Catch ex As Exception
            MsgBox("شماره تلفن ثابت معتبر وارد کنید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
            Exit Sub
        End Try
        If FullNameTxt.Text.Replace(" ", "") = "" Then
            MsgBox("نام کامل را وارد کنید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf PhoneTxt.Text.Replace(" ", "") <> "" And PhoneTxt.Text.Length < 7 Then
            Dim MyResult2 = MsgBox("شماره تلفن ثابت 7 کاراکتر" & vbNewLine & " شما هر رقم" & vbCr _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf MobileTxt.Text Is DBNull.Value OrElse MobileTxt.Text.Replace(" ", "") = "" Then
            Dim MyResult2 = MsgBox("شماره تلفن همراه را وارد کنید" & vbCr _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf MobileTxt.Text.Length < 11 Then
            Dim MyResult2 = MsgBox("شماره تلفن همراه 11 کاراکتر" & vbNewLine & " شما هر رقم" & vbCr _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf NumberPlateTxt.Text Is DBNull.Value OrElse NumberPlateTxt.Text.Replace(" ", "") = "" Then
            Dim MyResult2 = MsgBox("شماره پلاک پیک موتور سوار را وارد کنید" & vbCr _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf AddressTxt.Text Is DBNull.Value OrElse AddressTxt.Text.Replace(" ", "") = "" Then
            Dim MyResult2 = MsgBox("آدرس کوتاه  پیک موتور سوار را وارد کنید" & vbCr _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf CBool(MyExecuteQuery("insert into tblPick (FullName,Phone,Mobile,PickNumberPlate,Address)" &
                                 " values ('" & FullNameTxt.Text.Replace("'", "''") & "','" & PhoneTxt.Text.Replace("'", "''") & "','" & MobileTxt.Text.Replace("'", "''") & "','" & NumberPlateTxt.Text.Replace("'", "''") & "','" & AddressTxt.Text.Replace("'", "''") & "')", False, True, True, 30UI, False, True)) Then
            ' Re-reads every courier, numbering rows by ID order. The Persian column aliases
            ' become the grid headers.
            Dim MyLoggerZeus = CType(MyExecuteQuery("select" &
                                                 " ROW_NUMBER() OVER (ORDER BY tblPick.ID) AS RowId" &
                                                 " ,FullName AS 'نام کامل',PickNumberPlate AS 'شماره پلاک',Phone AS 'شماره تلفن ثابت',Mobile AS 'شماره موبایل',Address AS 'آدرس کوتاه پیک موتوری'" &
                                                 " from tblPick", True, True, True, 30UI, False, True), DataTable)
            MyDateGridProperty(True, True)
            ' Binding to another form's grid makes the new courier appear in that list straight
            ' away.
            BankAccountBox.DGVCourier.DataSource = MyLoggerZeus

            Dim MyResult = MsgBox("آیا می خواهید پیک دیگری ثبت کنید ؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Question")
            ' Yes clears the fields for the next entry; any other answer closes the form.
            If MyResult = vbYes Then
                Call SetDefaultValue()
            Else
                Me.Close()
            End If
        Else
            MsgBox(MsgBoxActionMessage, MsgBoxActionStyle, MsgBoxActionType)
        End If

    End Sub
    ''' <summary>
    ''' Number fields switch to English input, while the name, plate and address fields switch to
    ''' Farsi.
    ''' </summary>
    Private Sub txboxgotfocus(sender As Object, e As EventArgs) Handles MobileTxt.GotFocus, PhoneTxt.GotFocus
        EnglishInputAction()
    End Sub
    Private Sub txboxexit(sender As Object, e As EventArgs) Handles FullNameTxt.GotFocus, NumberPlateTxt.GotFocus, AddressTxt.GotFocus
        FarsiInputAction()
    End Sub
    Private Sub InputKeyPress(sender As TextBox, e As KeyPressEventArgs) Handles MobileTxt.KeyPress, PhoneTxt.KeyPress
        ' Control characters stay allowed so that Backspace still works. Every other non-numeric
        ' key is discarded before it reaches the box.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub AddCurier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetDefaultValue()
    End Sub
End Class
End Namespace
