' SyncApi: a stand-in for the REST server that the AldaNix sync service (001_App) talks to. A small
' HTTP listener: every POST (the ping, the documents, records and tickets, the multipart images and
' the payment answers) is kept in its data folder under a new id, and the id is the answer; every GET
' is answered with the download list it was given (download.json in the data folder, "[]" without
' one). The paths are the service's own and are taken as they come.
'   SyncApi.exe [prefix] [data folder]    (default http://127.0.0.1:18083/ and ./syncapi-data)
Module SyncApi
    Private DataFolder As String
    Private LastId As Integer

    Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:18083/")
        DataFolder = Path.GetFullPath(If(args.Length > 1, args(1), "syncapi-data"))
        Directory.CreateDirectory(DataFolder)
        ' Ids go on from those already kept, so a restart answers no id twice.
        For Each kept As String In Directory.GetFiles(DataFolder, "upload-*")
            Dim number As Integer
            If Integer.TryParse(Path.GetFileNameWithoutExtension(kept).Substring(7), number) Then LastId = Math.Max(LastId, number)
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("SyncApi on " & prefix & ", data in " & DataFolder)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim reply As String
        If request.HttpMethod = "GET" Then
            Dim list As String = Path.Combine(DataFolder, "download.json")
            reply = If(File.Exists(list), File.ReadAllText(list), "[]")
            context.Response.ContentType = "application/json"
        Else
            Dim body As Byte()
            Using buffer As New MemoryStream
                request.InputStream.CopyTo(buffer)
                body = buffer.ToArray()
            End Using
            Dim id As Integer = Threading.Interlocked.Increment(LastId)
            Dim kind As String = "body"
            If request.ContentType IsNot Nothing AndAlso request.ContentType.StartsWith("multipart/form-data") Then
                body = FirstPart(body, request.ContentType)
                kind = "file"
            End If
            File.WriteAllBytes(Path.Combine(DataFolder, "upload-" & id & "." & kind), body)
            File.AppendAllText(Path.Combine(DataFolder, "uploads.tsv"), id & vbTab & request.HttpMethod & vbTab & request.Url.AbsolutePath & vbTab & request.ContentType & vbTab & User(request) & vbTab & body.Length & vbLf)
            reply = id.ToString
        End If
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(reply)
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>
    ''' The user name of a Basic Authorization header, or "" without one.
    ''' </summary>
    Private Function User(ByVal request As HttpListenerRequest) As String
        Dim header As String = request.Headers("Authorization")
        If header Is Nothing OrElse Not header.StartsWith("Basic ") Then Return ""
        Return Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6))).Split(":"c)(0)
    End Function

    ''' <summary>
    ''' The content of the first part of a multipart/form-data body: what lies between the blank line
    ''' after the part's headers and the next boundary.
    ''' </summary>
    Private Function FirstPart(ByVal body As Byte(), ByVal contentType As String) As Byte()
        Dim boundary As Byte() = Encoding.ASCII.GetBytes("--" & contentType.Substring(contentType.IndexOf("boundary=") + 9).Trim(""""c))
        Dim start As Integer = IndexOf(body, Encoding.ASCII.GetBytes(vbCrLf & vbCrLf), IndexOf(body, boundary, 0))
        If start < 0 Then Return body
        start += 4
        Dim finish As Integer = IndexOf(body, boundary, start)
        If finish < 0 Then finish = body.Length + 2
        Return body.Skip(start).Take(finish - 2 - start).ToArray()
    End Function

    Private Function IndexOf(ByVal data As Byte(), ByVal pattern As Byte(), ByVal from As Integer) As Integer
        If from < 0 Then Return -1
        For i As Integer = from To data.Length - pattern.Length
            Dim j As Integer = 0
            While j < pattern.Length AndAlso data(i + j) = pattern(j)
                j += 1
            End While
            If j = pattern.Length Then Return i
        Next
        Return -1
    End Function
End Module
