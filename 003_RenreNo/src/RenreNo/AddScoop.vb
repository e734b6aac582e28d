' Collects a new entry's topic, two pictures and an active flag, then saves it through
' UpdateSqlAddScoop. The attach buttons load pictures into PicM and PicFruit, and SaveButtClick
' checks the fields, rejects duplicate names and writes the record. clearFields resets the form on
' load and after each save. vK holds the on-screen keyboard process from one button click to the
' next and until the form closes.
Imports System.IO
Imports Newtonsoft.Json


Namespace RenreNo
Public Class AddScoop
    ''' <summary>
    ''' Set by VirtualKeyboardButtClick, and disposed when it is replaced or the form closes.
    ''' </summary>
    Private vK As Diagnostics.Process

    Private Sub AddScoop_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape reaches the form even while a control has focus, because clearFields turns on
        ' KeyPreview.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub AddScoop_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Dispose frees only the Process object's handle; the keyboard window itself stays open.
        If vK IsNot Nothing Then vK.Dispose()
    End Sub

    Private Sub clearFields()
        Try
            Me.KeyPreview = True
            MenuManager.tmrRemvScpProgBar()
            ' An empty ScoopIDTxt marks a new entry, and only then are the fields reset.
            If ScoopIDTxt.Text = "" Then
                PicM.Image = Nothing
                PicFruit.Image = Nothing
                TopicTxt.Text = ""
                CBActive.Checked = False
            End If
        Catch ex As Exception
            ResendReport(ex, True)
        End Try
        TopicTxt.Focus()
    End Sub

    ''' <summary>
    ''' Both attach buttons share this handler, and the sender's Name chooses both the size cap and
    ''' the picture box.
    ''' </summary>
    Private Sub AttachButtClick(sender As Button, e As EventArgs) Handles AttachM.Click, AttachL.Click
        Using DialogBrowse As New OpenFileDialog With {
            .Filter = "JPEG files(*.jpg;*.gif;*.png;*.bmp)|*.jpg;*.gif;*.png;*.bmp|PDF files(*.pdf)|*.pdf",
            .FilterIndex = 3,
            .RestoreDirectory = True
        }
        If DialogBrowse.ShowDialog = DialogResult.OK Then
            Dim FI As New FileInfo(DialogBrowse.FileName)

            ' Sizes are in bytes, so a 600,000-byte file is refused for AttachM but accepted for
            ' AttachL, whose cap is 2,000,000.
            If sender.Name = AttachM.Name And FI.Length > 500000.0 Then
                MsgBox("The selected image is too big.(Parameters: length <500 KB and height <2,000 PXls)", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
            ElseIf sender.Name = AttachL.Name And FI.Length > 2000000.0 Then
                MsgBox("The selected image is too big.(Parameters: length <500 KB and height <2,000 PXls)", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
            Else

                If sender.Name = AttachM.Name Then
                    ' ImageLocation loads the file, which gives the box the Image that
                    ' SaveButtClick checks for.
                    PicM.ImageLocation = DialogBrowse.FileName
                ElseIf sender.Name = AttachL.Name Then
                    PicFruit.ImageLocation = DialogBrowse.FileName
                End If
            End If
        End If
        End Using
    End Sub

    Private Sub SaveButtClick(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' The topic, then PicM, then PicFruit are checked, and only the first failure is reported.
        ' Removing spaces makes a topic of only spaces count as empty.
        If TopicTxt.Text.Replace(" ", "") = "" Then
            MsgBox("חייב למלא שם משתמש!", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf PicM.Image Is Nothing OrElse PicM.Image Is DBNull.Value Then
            MsgBox("חייב למלא תמונת גביע!", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
        ElseIf PicFruit.Image Is Nothing OrElse PicFruit.Image Is DBNull.Value Then
            MsgBox("חייב למלא תמונת פרי!", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
        Else
            If ScoopIDTxt.Text = "" Then
                ' Spaces are ignored but case is not: "Big Cup" matches an existing "BigCup",
                ' while "bigcup" does not.
                If itmoItems IsNot Nothing AndAlso itmoItems.ToList().FindIndex(Function(ctx) ctx.item_name.Replace(" ", "") = TopicTxt.Text.Replace(" ", "")) > -1 Then
                    MsgBox("This name already exists. please choose a new one.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
                Else
                    ' If this returns False, the retry message is shown and the form stays open.
                    If UpdateSqlAddScoop(TopicTxt.Text, PicM.Image, CBActive.Checked, UserID, PicFruit.Image) Then
                        Dim answer As MsgBoxResult = MsgBox("העדכון הצליח" & vbCrLf & "האם להזין גביע נוסף?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Update")
                        ' The list is refreshed after the question is answered but before the
                        ' answer is acted on, so it holds the new name either way.
                        RefreshItmoItems(True, True)
                        If answer = MsgBoxResult.Yes Then
                            clearFields()
                        Else
                            Me.Close()
                        End If
                    Else
                        MsgBox(TryAgainMsg, TryAgainStyle, TryAgainTitle)
                    End If
                End If
            Else
            End If
        End If
    End Sub
    Private Sub VirtualKeyboardButtClick(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        If vK IsNot Nothing Then vK.Dispose()
        vK = Diagnostics.Process.Start("osk")
    End Sub
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing at load also turns on KeyPreview and puts focus in TopicTxt.
        clearFields()
    End Sub
End Class
End Namespace
