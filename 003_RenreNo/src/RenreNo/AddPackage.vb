' Provides a form for adding a new package with a topic, price, active flag and optional picture.
' When the user saves, the topic must not be blank, the price must parse as a non-negative
' integer, and no Packages row may already have the same Topic. Only then does it call
' AddNewPackage with the scaled price, refresh through COMMENTS_UPDATE and close. The price box
' reformats itself with thousands separators as the user types, which is why the commas are
' stripped before parsing.
Imports System.IO

Namespace RenreNo
Public Class AddPackage
    Private KeyboardProcess As Process

    Private Sub AddMeat_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub AddMeat_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub
    Private Sub AddMeat_Load() Handles MyBase.Load
        Try
            ' Lets the form receive key presses before the focused control, so Escape closes it
            ' from any field.
            Me.KeyPreview = True
            SetKeyboardLanguage()
            TopicTxt.Text = ""
            PriceTxt.Text = "0"
            Label4.Text = "מחיר " & Chains & ":"
            ' Moves Label4 so its right edge lines up with Label2's right edge, for example Label2
            ' at X=300 and width 50 with Label4 width 80 gives X=270.
            Label4.Location = New Point(Label2.Location.X - Label4.Width + Label2.Width, Label4.Location.Y)
        Catch ex As Exception
            WriteErrorToFile(ex, True)
        End Try
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        If TopicTxt.Text.Replace(" ", "") = "" Then
            ' The style adds 48 for the exclamation icon, 524288 for right-aligned text and
            ' 1048576 for right-to-left reading.
            MsgBox("יש להזין שם למחלקה", 48 + 524288 + 1048576, "שגיאה")
            Exit Sub
        End If
        Try
            ' The implicit String-to-Integer conversion throws on non-numeric text, and the Catch
            ' below turns that into a message.
            Dim intPrice As Integer = PriceTxt.Text.Replace(",", "")
            If intPrice < 0 Then
                MsgBox("יש להזין מספר גדול מאפס", 48 + 524288 + 1048576, "שגיאה")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("הכנס מחיר תקין", 48 + 524288 + 1048576, "שגיאה")
            Exit Sub
        End Try
        'Validate not exists
        Dim ValidateDT As DataTable = ExecuteDT("SELECT * FROM Packages WHERE Topic = '" & TopicTxt.Text.Replace("'", "''") & "'", True, True, True, 30, False, True)
        If ValidateDT.Rows.Count > 0 Then
            MsgBox("קיים מסלול עם שם זהה למסלול זה, אנא החלף את שם המסלול", 48 + 524288 + 1048576, "שגיאה")
            Exit Sub
        End If
        If AddNewPackage(TopicTxt.Text, PicM.Image, CInt(PriceTxt.Text * PRICEMULTIPLIER), CBActive.Checked, UserId) Then
            MsgBox("מסלול נוסף בהצלחה", 524288 + 1048576, "הצלחה")
            COMMENTS_UPDATE(True, True)
            Me.Close()
        Else
            MsgBox(UNKNOWNERROR, ERRORMESGICO, ERRORMESGTITLE)
        End If
    End Sub

    Private Sub PriceTxt_TextChanged(sender As TextBox, e As EventArgs) Handles PriceTxt.TextChanged
        If sender.TextLength > 1 Then
            Dim CurPoint As Integer
            Dim CurString As String
            Try
                Dim intPrice As Integer = sender.Text.Replace(",", "")
                If intPrice < 0 Then
                    MsgBox("יש להזין מספר גדול מאפס", 48 + 524288 + 1048576, "שגיאה")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("הכנס מחיר תקין", 48 + 524288 + 1048576, "שגיאה")
                sender.Text = ""
                Exit Sub
            End Try
            CurPoint = sender.SelectionStart
            CurString = sender.Text.Replace(",", "")
            ' Setting Text raises TextChanged again with the formatted value, so "1234" becomes
            ' "1,234".
            sender.Text = (CDbl(CurString) * 1).ToString("#,##0")
            ' Puts the caret at the end, because rewriting Text would otherwise move it.
            sender.SelectionStart = sender.TextLength
        End If
    End Sub

    Private Sub KeyboardButt_Click(sender As Object, e As EventArgs)
        ShowKeyboard()
    End Sub
    Private Sub TopicTxt_GotFocus(sender As Object, e As EventArgs) Handles TopicTxt.GotFocus
        SetKeyboardLanguage()
    End Sub
    Private Sub VirtualKeyboardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        Dim P As Process = Process.Start("osk.exe")
    End Sub
    Private Sub AttachM_Click(sender As Button, e As EventArgs) Handles AttachM.Click
        Dim fd As OpenFileDialog = New OpenFileDialog()
        fd.Filter = "GIF Files (.gif)|*.gif|Bitmap Files (.bmp)|*.bmp|jpg files (.jpg)|*.jpg|png files (.png)|*.png|All Pictures Types|*.gif;*.bmp;*.jpg;*.png"
        ' FilterIndex is 1-based, so 3 preselects the jpg filter.
        fd.FilterIndex = 3
        fd.RestoreDirectory = True
        If fd.ShowDialog() = DialogResult.OK Then
            Dim fi = New FileInfo(fd.FileName)
            ' The limit is in bytes, so a file over 500000 bytes is rejected and PicM keeps its
            ' current image.
            If sender.Name = AttachM.Name And fi.Length > 500000.0 Then
                MsgBox("גודל תמונה גדול מ500k יש להקטין את התמונה", 48 + 524288 + 1048576, "שגיאה")
            Else
                If sender.Name = AttachM.Name Then
                    PicM.ImageLocation = fd.FileName
                End If
            End If
        End If
    End Sub


End Class

End Namespace
