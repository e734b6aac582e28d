Imports System.IO
Imports System.Data.SqlClient

Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the file to convert. Both conversion buttons derive the second path from it by
    ''' replacing string 2300 with string 2321, so it must contain that text. Otherwise Replace
    ''' returns it unchanged and both paths name the same file.
    ''' </summary>
    Dim aAddressOfConvertToTelsarexFormatFile As String

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangetomdbButt.Click
        ' Writes the stripped copy to the replaced path and leaves the file at the stored path in
        ' place.
        ReverseFile(aAddressOfConvertToTelsarexFormatFile, aAddressOfConvertToTelsarexFormatFile.Replace(StringTable.GetString(2300), StringTable.GetString(2321)))
        MsgBox(StringTable.GetString(8125), MsgBoxStyle.MsgBoxRtlReading, StringTable.GetString(10099))
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangetoASIButt.Click
        ' The stored path is cleared first and then rebuilt from the replaced path. That source is
        ' deleted only after the build, so its order after BuildTelsarexFormatFile must stay.
        DeleteOriginalFile(aAddressOfConvertToTelsarexFormatFile)

        BuildTelsarexFormatFile(aAddressOfConvertToTelsarexFormatFile.Replace(StringTable.GetString(2300), StringTable.GetString(2321)), aAddressOfConvertToTelsarexFormatFile)
        Me.DeleteOriginalFile(aAddressOfConvertToTelsarexFormatFile.Replace(StringTable.GetString(2300), StringTable.GetString(2321)))
        MsgBox(StringTable.GetString(8125), MsgBoxStyle.MsgBoxRtlReading, StringTable.GetString(10099))
    End Sub

    ''' <summary>
    ''' Reverses BuildTelsarexFormatFile by dropping the first and last byte. For example, a 12-byte
    ''' file gives 10 bytes from offsets 1 to 10.
    ''' </summary>
    Public Sub ReverseFile(ByVal convertedFileAddress As String, ByVal originalFileAddress As String)
        If FileIO.FileSystem.FileExists(convertedFileAddress) = True Then
            Try
                Dim infilestream As New FileStream(convertedFileAddress, FileMode.Open)
                ' The output is created and truncated before any bytes are read. If a later step
                ' fails, an empty or partial output file remains.
                Dim outfilestream As New FileStream(originalFileAddress, FileMode.Create)
                Dim buff(CInt(infilestream.Length - 1)) As Byte
                infilestream.Read(buff, 0, CInt(infilestream.Length))
                infilestream.Close()
                ' A file shorter than 2 bytes gives a negative count here. One longer than Integer
                ' range fails in CInt. Both are caught below and shown in a message box.
                outfilestream.Write(buff, 1, buff.Length - 2)
                outfilestream.Flush()
                outfilestream.Close()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        End If
    End Sub

    Public Sub DeleteOriginalFile(ByVal FileAddress As String)
        If FileIO.FileSystem.FileExists(FileAddress) = True Then
            FileIO.FileSystem.DeleteFile(FileAddress)
        End If
    End Sub
    ''' <summary>
    ''' The output is always the input length plus 2 bytes. The array upper bound is Length + 1, so
    ''' a 10-byte input gives a 12-byte buffer.
    ''' </summary>
    Public Sub BuildTelsarexFormatFile(ByVal originalFileAddress As String, ByVal ConvertedFileName As String)
        If FileIO.FileSystem.FileExists(originalFileAddress) = True Then
            Dim infilestream As New FileStream(originalFileAddress, FileMode.Open)
            Dim outfilestream As New FileStream(ConvertedFileName, FileMode.Create)
            Dim buff(CInt(infilestream.Length + 1)) As Byte
            buff(0) = 71
            buff(1) = 85
            ' The input is read starting at offset 1, and the final buffer byte stays 0.
            ' ReverseFile depends on this layout.
            Dim a As Integer = infilestream.Read(buff, 1, CInt(infilestream.Length))
            infilestream.Close()
            outfilestream.Write(buff, 0, buff.Length)
            outfilestream.Flush()
            outfilestream.Close()
        End If


    End Sub


    Private Sub ExecuteTotalCommand(ByVal connectionBuilder As SqlConnectionStringBuilder, ByVal TotalCommand As String)
        Try
            ' Only DataSource, UserID and Password are taken from the builder. Other builder
            ' settings are not carried over to this connection.
            Dim theconnection As New SqlConnection(StringTable.GetString(21277) + connectionBuilder.DataSource + StringTable.GetString(21347) + connectionBuilder.UserID + StringTable.GetString(21362) + connectionBuilder.Password)
            Try
                theconnection.Open()
                Dim aSqlCommand As New SqlCommand
                aSqlCommand = New SqlCommand
                aSqlCommand.Connection = theconnection
                aSqlCommand.CommandType = CommandType.Text
                ' The batch is split on string 30179. Any copy of the separator left inside a
                ' piece is removed before that piece runs.
                Dim sqlCommandSplitered() As String = MySplit(TotalCommand, StringTable.GetString(30179))

                For item As Integer = 0 To sqlCommandSplitered.Length - 1
                    ' Each command has its own Try. A failing command is reported and the loop
                    ' goes on with the next one, and commands that already ran are not undone.
                    Try
                        aSqlCommand.CommandText = sqlCommandSplitered(item).Replace(StringTable.GetString(30179), "")
                        aSqlCommand.ExecuteNonQuery()
                    Catch ex As Exception
                        ' Errors whose message equals string 30184 are skipped silently. All other
                        ' errors show the command text with the message.
                        If ex.Message <> StringTable.GetString(30184) Then
                            MsgBox(sqlCommandSplitered(item) + StringTable.GetString(30237) + ex.Message)
                        End If
                    End Try

                Next
            Finally
                If theconnection IsNot Nothing Then
                    theconnection.Dispose()
                End If
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
