' Provides a modal input dialog that gathers a text value and, optionally, a day/month/year picked
' from three combo boxes. The caller sets the public fields before showing it, and Load copies
' them into the controls. Enter, from the form or the text box, and the OK button all go through
' OKButt_Click. It sets DialogResult to OK only when every visible input passes its checks;
' otherwise the dialog stays open.
Namespace RenreNo
Public Class theInputBox
    Public NumberOnly As Boolean
    Public [Decimal] As Boolean
    Public Minus As Boolean
    Public EnterActive As Boolean = True
    Public Defualt_Txt As String = ""
    Public Defualt_Date As Integer
    Public InputTxt_Optional As Boolean
    ''' <summary>
    ''' KeyPreview lets the form see keys first, so Enter is skipped while InputTxt has focus;
    ''' InputTxt_KeyDown handles that case, and this keeps OKButt_Click from running twice.
    ''' </summary>
    Private Sub theInputBox_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter AndAlso EnterActive AndAlso Not InputTxt.Focused Then
            OKButt_Click(OKButt, Nothing)
        End If
    End Sub

    Private Sub theInputBox_Load() Handles MyBase.Load
        Try

            Me.KeyPreview = True

            InputTxt.Text = Defualt_Txt


            ' Zero means no date was supplied, so PvrV is split into parts instead: the last two
            ' digits are the day, the next two the month, and the rest the year. A combo that
            ' already has a selection keeps it.
            If Defualt_Date = 0 Then
                If CB_Initial_Day.SelectedIndex = -1 Then CB_Initial_Day.Text = (PvrV Mod 100).ToString("00")
                If CB_Initial_Month.SelectedIndex = -1 Then CB_Initial_Month.Text = (Math.Floor(PvrV / 100) Mod 100).ToString("00")
                If CB_Initial_Year.SelectedIndex = -1 Then CB_Initial_Year.Text = Math.Floor(PvrV / 10000)
            Else
                ' Defualt_Date uses the same packing, so 57840615 gives year 5784, month 06 and
                ' day 15.
                CB_Initial_Year.Text = Defualt_Date \ 10000
                CB_Initial_Month.Text = ((Defualt_Date Mod 10000) \ 100).ToString("00")
                CB_Initial_Day.Text = (Defualt_Date Mod 100).ToString("00")

            End If

            If NumberOnly Then
                InputTxt.TextAlign = HorizontalAlignment.Center
                InputTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
                InputTxt.Font = New Font("Arial", InputTxt.Font.Size)
            End If

        Catch ex As Exception
            ProjectErrorSave(ex, True)
        End Try
    End Sub

    Private Sub OKButt_Click(sender As Object, e As EventArgs) Handles OKButt.Click
        ' Spaces are stripped first, so text made only of spaces counts as empty and OK silently
        ' does nothing unless the field is optional or hidden.
        If InputTxt.Text.Replace(" ", "") = "" And InputTxt.Visible And Not InputTxt_Optional Then
            Exit Sub
        Else
            If CB_Initial_Day.Visible Then
                ' A SelectedIndex of -1 rejects typed text that matches no list item.
                ' CB_Initial_TextChanged turns matching typed text into a selection.
                If CB_Initial_Day.SelectedIndex = -1 OrElse IsNumeric(CB_Initial_Day.Text) = False OrElse CInt(CB_Initial_Day.Text) > 31 OrElse CInt(CB_Initial_Day.Text) < 1 Then
                    MsgBox("לא הוזן מספר יום בחודש בטווח מתאים בקלט התאריך", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption)
                    Exit Sub
                End If
            End If

            If CB_Initial_Month.Visible Then

                If CB_Initial_Month.SelectedIndex = -1 OrElse IsNumeric(CB_Initial_Month.Text) = False OrElse CInt(CB_Initial_Month.Text) > 12 OrElse CInt(CB_Initial_Month.Text) < 1 Then
                    Dim result As MsgBoxResult = MsgBox("לא הוזן מספר חודש בטווח מתאים בקלט התאריך", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption)
                    Exit Sub
                End If
            End If

            If CB_Initial_Year.Visible Then
                If CB_Initial_Year.SelectedIndex = -1 Then
                    Dim result As MsgBoxResult = MsgBox("לא הוזנו שנת שנתון", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption)
                    Exit Sub
                End If
            End If

            ' These cross-field checks run only after the three single-field checks have passed. A
            ' year whose value minus 999 is not divisible by 4 rejects day 30 or 31 in month 12.
            ' Any month above 6 rejects day 31.
            If CB_Initial_Day.Visible Then
                If (CInt(CB_Initial_Year.SelectedItem) - 999) Mod 4 <> 0 AndAlso CInt(CB_Initial_Month.Text) = 12 AndAlso CInt(CB_Initial_Day.Text) > 29 Then

                    Dim result As MsgBoxResult = MsgBox("שנה זו אינה שנה מעוברת - לא ניתן לכתוב יותר מ-29 בחודש אדר", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption)
                    Exit Sub
                End If

                If CInt(CB_Initial_Month.Text) > 6 AndAlso CInt(CB_Initial_Day.Text) > 30 Then

                    Dim result As MsgBoxResult = MsgBox("ניתן לכתוב ב-30 ימים רק עד מרחשוון", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption)
                    Exit Sub
                End If
            End If

            ' Setting DialogResult closes the modal dialog with OK; every failure path above exits
            ' before this line.
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    Private Sub InputTxt_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles InputTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            If EnterActive Then OKButt_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub InputTxt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles InputTxt.KeyPress
        If NumberOnly Then
            ' With NumberOnly set, a key is dropped unless it is a digit, a control key such as
            ' Backspace, a '.' when Decimal is set, or a '-' when Minus is set. Letters are then
            ' dropped again as a second check.
            If (Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar)) AndAlso Not ([Decimal] And e.KeyChar.ToString = ".") AndAlso Not (Minus And e.KeyChar.ToString = "-") Then
                e.Handled = True
            End If
            Dim strkey As Char = e.KeyChar
            If Char.IsLetter(strkey) = True Then
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Appends a space and puts the caret at the end, so typing continues after it.
    ''' </summary>
    Private Sub Butt_FullNameAdd_Click(sender As Object, e As EventArgs) Handles Butt_FullNameAdd.Click
        InputTxt.Text += " "
        InputTxt.Focus()
        InputTxt.SelectionStart = CInt(InputTxt.TextLength)
    End Sub

    ''' <summary>
    ''' Selects the item whose text exactly equals the typed text, which is what the SelectedIndex
    ''' checks in OKButt_Click require.
    ''' </summary>
    Private Sub CB_Initial_TextChanged(sender As ComboBox, e As EventArgs) Handles CB_Initial_Month.TextChanged, CB_Initial_Day.TextChanged, CB_Initial_Year.TextChanged
        For i = 0 To (sender.Items.Count - 1)
            If sender.Text = sender.Items(i) Then
                sender.SelectedItem = sender.Items(i)
            End If
        Next

    End Sub
End Class

End Namespace
