' A dialog form collects a topic, a price, an optional printer brand, an active flag and a
' picture, then hands them to DoBespoken. Load fills the printer combo from Brands rows whose type
' is 'printers'. Save checks the inputs in order (non-blank topic, non-negative integer price, no
' undeleted Brands row with the same name), stopping at the first failure. On success it refreshes
' the grids and closes. The picture handler stamps LastImageUpdate, and Save passes that stamp on.
Imports System.Windows.Forms

Namespace RenreNo
Public Class AddBespoken
    ''' <summary>
    ''' Stays at its default of 0 unless a picture is chosen or an outside caller sets it.
    ''' </summary>
    Public LastImageUpdate As ULong
    Private ThePrinter As Process
    Private Sub AddBespoken_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This works while a child control has focus because Load turns on KeyPreview.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub AddBespoken_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub
    Private Sub AddBespoken_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.KeyPreview = True
            SetEnglishKeyBoard()
            TopicTxt.Text = ""
            PriceTxt.Text = ""
            Label4.Text = "قیمت(" & MoneyStringAlternat & "):"
            ' Right-aligns Label4 with Label2 after the text change alters its width. For example,
            ' Label2 at X 200 with width 50 and Label4 width 80 gives X 170, so both end at 250.
            Label4.Location = New Point(Label2.Location.X - Label4.Width + Label2.Width, Label4.Location.Y)

            Dim dtb_Printers As DataTable
            dtb_Printers = RunSql("select BrandCode, BrandName from Brands where BrandType='printers'", True, True, True, 30UI, False, True)

            ' Adds a blank row with a DBNull code to act as the "no printer" choice. Save turns
            ' that choice into code 0.
            Dim nRow As DataRow = dtb_Printers.NewRow
            nRow("BrandName") = ""
            nRow("BrandCode") = DBNull.Value
            dtb_Printers.Rows.Add(nRow)

            CB_Printer.DataSource = dtb_Printers
            CB_Printer.DisplayMember = "BrandName"
            CB_Printer.ValueMember = "BrandCode"

            Dim bleh As Boolean = TopicTxt.Focus
        Catch ex As Exception
            Toast(ex, True)
        End Try
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click

        ' Only spaces are stripped, so a topic made only of spaces counts as empty.
        If TopicTxt.Text.Replace(" ", "") = "" Then
            Dim answer As MsgBoxResult = MsgBox("لطفا عنوان را وارد کنید", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه !")
            Exit Sub
        Else
            Try
                ' The implicit string-to-Integer conversion throws on empty, non-numeric or
                ' out-of-range text. The Catch turns that into the invalid-price message.
                Dim bleh As Integer = PriceTxt.Text.Replace(" ", "")
                If bleh < 0 Then
                    Dim answer As MsgBoxResult = MsgBox("فقط عدد بدون منفی وارد کنید !", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه !")
                    Exit Sub
                End If
            Catch ex As Exception
                Dim answer As MsgBoxResult = MsgBox("قیمت نا معبتر است.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه !")
                Exit Sub
            End Try

            ' Single quotes are doubled before concatenation. Only rows with IsDeleted <> 1 count
            ' as duplicates, and under SQL comparison rules a NULL IsDeleted does not match.
            Dim dt As DataTable = RunSql("select BrandName from Brands where BrandName='" & TopicTxt.Text.Replace("'", "''") & "' and IsDeleted <> 1", True, True, True, 30UI, False, True)
            If dt.Rows.Count > 0 Then
                Dim answer As MsgBoxResult = MsgBox("تکراری است دیگر ذخیره نکن!", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه !")
                Exit Sub
            Else

                Dim printerCode As Integer
                ' SelectedValue is Nothing when nothing is selected and DBNull for the blank row.
                ' Both fall back to 0.
                If CB_Printer.SelectedValue IsNot Nothing AndAlso CB_Printer.SelectedValue IsNot DBNull.Value AndAlso IsNumeric(CB_Printer.SelectedValue) Then
                    printerCode = CB_Printer.SelectedValue
                Else
                    printerCode = 0
                End If

                If DoBespoken(TopicTxt.Text, PicM.Image, PriceTxt.Text, CBActive.Checked, printerCode, currentTime, LastImageUpdate) Then
                    Dim answer As MsgBoxResult = MsgBox("ذخیره انجام شد", MsgBoxStyle.ApplicationModal + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "موفق")
                    RefreshDgvs(True, True)
                    Me.Close()
                Else
                    ' On failure the message, icon and title come from the bespokeResult values,
                    ' and the form stays open.
                    Dim answer As MsgBoxResult = MsgBox(bespokeResultMsg, bespokeResultIcon, bespokeResultTitle)
                End If

            End If

        End If

    End Sub


    Private Sub PriceTxt_TextChanged(sender As TextBox, e As EventArgs) Handles PriceTxt.TextChanged
        ' Texts of one character skip validation and formatting here.
        If sender.TextLength > 1 Then
            Dim bleh As Integer
            Try
                bleh = sender.Text.Replace(" ", "")
                If bleh < 0 Then
                    Dim answer As MsgBoxResult = MsgBox("فقط عدد بدون منفی وارد کنید !", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه !")

                    Exit Sub
                End If
            Catch ex As Exception
                Dim answer As MsgBoxResult = MsgBox("قیمت نا معبتر است.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه !")
                sender.Text = ""
                Exit Sub
            End Try

            Dim cursor = sender.SelectionStart
            Dim myString As String = sender.Text.Replace(" ", "")
            ' The "########" format drops leading zeros and grouping, so "0012" becomes "12". A
            ' value of zero formats to an empty string, so "00" clears the box. Setting Text fires
            ' this handler again on the new text.
            sender.Text = (CDbl(myString) * 1).ToString("########")
            ' Moves the caret to the end, because replacing Text resets it.
            sender.SelectionStart = sender.TextLength
        End If
    End Sub

    Private Sub PriceTxt_GotFocus(sender As Object, e As EventArgs)
        SetArabicKeyBoard()
    End Sub

    Private Sub TopicTxt_GotFocus(sender As Object, e As EventArgs) Handles TopicTxt.GotFocus
        SetEnglishKeyBoard()
    End Sub

    Private Sub VirtualKeyboardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' Starts the Windows on-screen keyboard.
        Process.Start("osk.exe")
    End Sub

    Private Sub AttachQR_Click(sender As Button, e As EventArgs) Handles AttachM.Click
        Dim openFD As New OpenFileDialog
        openFD.Filter = "Picture Files (*.jpg;*.jpeg)|*.jpg;*.jpeg|All Files (*.*)|*.*"
        openFD.FilterIndex = 3
        openFD.RestoreDirectory = True
        If openFD.ShowDialog() = DialogResult.OK Then
            Dim fInfo As New IO.FileInfo(openFD.FileName)
            ' The 500000-byte limit is checked before the preview is loaded.
            If sender.Name = AttachM.Name And fInfo.Length > 500000 Then
                Dim answer As MsgBoxResult = MsgBox("حجم عکس نباید بیشتر از 500 کیلو بایت باشد.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "توجه !")
            ElseIf sender.Name = AttachM.Name Then
                PicM.ImageLocation = openFD.FileName

                ' Records when the picture changed, and Save passes this to DoBespoken.
                LastImageUpdate = currentTime
            End If
        End If
    End Sub
End Class
End Namespace
