' Form for adding or editing a packing type: name, image, weight, min and max values, and an
' active flag. An empty packing ID puts the form in new-entry mode. Saving a new packing first
' checks PackingTypeList for a duplicate name, then calls PostData. Saving an existing packing
' runs a parameterised UPDATE on the Packing table. Either success shows a confirmation, calls
' GetData(True, True) and closes the form.
Imports System.Data.SqlClient
Imports RenreNo.Data
Imports System.ServiceModel
Imports LanviRa
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices

Namespace RenreNo
Public Class AddPacking
    Dim vKeyboardProcess As Process

    ''' <summary>
    ''' Escape closes the form even when a child control has focus, because Load_all turns on
    ''' KeyPreview.
    ''' </summary>
    Private Sub AddPacking_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub AddCrop_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub Load_all() Handles MyBase.Load
        Try
            KeyPreview = True
            Api_Blxx.GetData()
            ' An empty ID means a new packing, so the image, name and active flag start blank.
            If PackingIDTxt.Text = "" Then
                PicM.Image = Nothing
                TopicTxt.Text = ""
                CBActive.Checked = False
            End If

        Catch ex As Exception
            ErrorMailer(ex, True)
        End Try

        ' This runs even after a caught load error, so the name box gets focus either way.
        Me.TopicTxt.Focus()

    End Sub

    Private Sub AttachM_Click(sender As Button, e As EventArgs) Handles AttachM.Click
        Dim openFileDialog1 As New OpenFileDialog
        '' Set a filter for images.
        openFileDialog1.Filter = "Image Files|*.png;*.bmp;*.jpg"
        openFileDialog1.FilterIndex = 3
        openFileDialog1.RestoreDirectory = True

        ' Call ShowDialog and check for return code.
        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim Datai As New IO.FileInfo(openFileDialog1.FileName)
            ' Length is in bytes. A 600,000-byte file is refused with a warning and the current
            ' image stays; a 400,000-byte file is shown.
            If sender.Name = AttachM.Name And Datai.Length > 500000.0 Then
                Dim pMessage As MsgBoxResult = MsgBox("Bild zu groß (>500KB)", MsgBoxStyle.Exclamation + vbMsgBoxRtlReading + vbMsgBoxRight, Localize.Warning)
            ElseIf sender.Name = AttachM.Name Then
                PicM.ImageLocation = openFileDialog1.FileName
            End If
        End If
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ''Check For Empty Boxes
        If TopicTxt.Text.Replace("SCPrefix", "") = "" Then
            Dim pMessage As MsgBoxResult = MsgBox(Localize.AllBoxesFilled, MsgBoxStyle.Exclamation + vbMsgBoxRtlReading + vbMsgBoxRight, Localize.Warning)
        Else
            If PackingIDTxt.Text = "" Then
                ' The duplicate test strips the marker on both sides, so "SCPrefixBox" clashes
                ' with an existing "Box". This test runs only for new packings.
                If PackingTypeList IsNot Nothing AndAlso PackingTypeList.ToList.FindIndex(Function(x) x.PackingType.Replace("SCPrefix", "") = TopicTxt.Text.Replace("SCPrefix", "")) > -1 Then
                    MsgBox(Localize.ExBlock, MsgBoxStyle.Exclamation + vbMsgBoxRtlReading + vbMsgBoxRight, Localize.Warning)
                Else
                    If PostData(TopicTxt.Text, PicM.Image, NUDWeight.Value, NUDMin.Value, NUDMax.Value, CBActive.Checked, varManager) Then
                        Dim pMessage As MsgBoxResult = MsgBox(Localize.SettingsSaved, vbMsgBoxRtlReading + vbMsgBoxRight, Localize.Inform)
                        GetData(True, True)
                        Me.Close()
                    Else
                        Dim pMessage As MsgBoxResult = MsgBox(CheckIO, CheckIOStyle, CheckIOTitle)
                    End If
                End If
            Else
                ' An existing packing (its ID filled) is written back under that ID.
                If GoodsData.Execute("UPDATE Packing SET PackingName = @p0, Image = @p1, Weight = @p2, MinValue = @p3, MaxValue = @p4, Active = @p5, UserID = @p6 WHERE PackingID = @p7", TopicTxt.Text, GoodsData.ImageBytes(PicM.Image), NUDWeight.Value, NUDMin.Value, NUDMax.Value, CBActive.Checked, varManager, CInt(PackingIDTxt.Text)) Then
                    ' This is reached when the UPDATE succeeds. PackingIDTxt must hold integer
                    ' text, since CInt converts it for the WHERE clause.
                    Dim pMessage As MsgBoxResult = MsgBox(Localize.SettingsSaved, vbMsgBoxRtlReading + vbMsgBoxRight, Localize.Inform)
                    GetData(True, True)
                    Me.Close()
                Else
                    ' A failed save leaves the form open with its entries.
                    Dim pMessage As MsgBoxResult = MsgBox(CheckIO, CheckIOStyle, CheckIOTitle)
                End If
            End If
            ''Check For Empty Boxes
        End If
    End Sub
    Private Sub VirtualKeyboardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' Each click starts a new instance of the on-screen keyboard, osk.exe.
        Dim vKeyboardProcess As Process = Process.Start("osk.exe")
    End Sub

End Class
End Namespace
