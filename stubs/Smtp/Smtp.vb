' Smtp: a stand-in for the mail server that the program's e-mail (A.extp.SendMail) goes through. A
' small SMTP listener: EHLO/HELO, AUTH LOGIN and PLAIN (any account is taken, and kept with the
' message), MAIL FROM, RCPT TO, DATA, RSET, NOOP and QUIT. Each message is kept as a file in its
' folder (message-<n>.eml): a header saying what it is, who sent it to whom, then the message as
' it came.
'   Smtp.exe [port] [folder]    (default 2525 and ./smtp-data; it listens on 127.0.0.1)
Module Smtp
    Private Folder As String
    Private LastId As Integer
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 2525)
        Folder = Path.GetFullPath(If(args.Length > 1, args(1), "smtp-data"))
        Directory.CreateDirectory(Folder)
        ' Numbers go on from the messages already kept, so a restart overwrites none.
        For Each kept As String In Directory.GetFiles(Folder, "message-*.eml")
            Dim number As Integer
            If Integer.TryParse(Path.GetFileNameWithoutExtension(kept).Substring(8), number) Then LastId = Math.Max(LastId, number)
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Smtp on 127.0.0.1:" & port & ", messages in " & Folder)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        Loop
    End Sub

    ''' <summary>One connection: the commands, one a line, each answered with its reply code.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Try
            ' Latin-1 keeps each byte of an 8-bit message as it came.
            Using stream As NetworkStream = client.GetStream(),
                  reader As New StreamReader(stream, Latin1), writer As New StreamWriter(stream, Latin1) With {.NewLine = vbCrLf, .AutoFlush = True}
                Dim user As String = "", sender As String = Nothing, recipients As New List(Of String)
                writer.WriteLine("220 127.0.0.1 SMTP stand-in ready")
                Do
                    Dim line As String = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
                    Dim rest As String = If(line.Length > verb.Length, line.Substring(verb.Length + 1).Trim(), "")
                    Select Case verb
                        Case "EHLO"
                            writer.WriteLine("250-127.0.0.1 greets " & rest)
                            writer.WriteLine("250-AUTH LOGIN PLAIN")
                            writer.WriteLine("250 8BITMIME")
                        Case "HELO"
                            writer.WriteLine("250 127.0.0.1")
                        Case "AUTH"
                            user = Authenticate(rest, reader, writer)
                        Case "MAIL"
                            sender = Address(rest)
                            recipients.Clear()
                            writer.WriteLine("250 OK")
                        Case "RCPT"
                            If sender Is Nothing Then
                                writer.WriteLine("503 MAIL FROM first")
                            Else
                                recipients.Add(Address(rest))
                                writer.WriteLine("250 OK")
                            End If
                        Case "DATA"
                            If recipients.Count = 0 Then
                                writer.WriteLine("503 RCPT TO first")
                                Continue Do
                            End If
                            writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                            Dim message As New StringBuilder
                            Do
                                Dim dataLine As String = reader.ReadLine()
                                If dataLine Is Nothing OrElse dataLine = "." Then Exit Do
                                ' A line that starts with a dot came with one more (dot-stuffing).
                                message.Append(If(dataLine.StartsWith("."), dataLine.Substring(1), dataLine)).Append(vbCrLf)
                            Loop
                            writer.WriteLine("250 OK kept as " & Keep(user, sender, recipients, message.ToString()))
                            sender = Nothing
                            recipients.Clear()
                        Case "RSET"
                            sender = Nothing
                            recipients.Clear()
                            writer.WriteLine("250 OK")
                        Case "NOOP"
                            writer.WriteLine("250 OK")
                        Case "QUIT"
                            writer.WriteLine("221 Bye")
                            Exit Do
                        Case Else
                            writer.WriteLine("502 Command not implemented")
                    End Select
                Loop
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        Finally
            client.Close()
        End Try
    End Sub

    ''' <summary>AUTH LOGIN (user and password asked for in turn) or PLAIN (both in one); returns the user.</summary>
    Private Function Authenticate(ByVal rest As String, ByVal reader As StreamReader, ByVal writer As StreamWriter) As String
        Dim parts As String() = rest.Split(" "c)
        Dim decode = Function(s As String) Encoding.UTF8.GetString(Convert.FromBase64String(s))
        Select Case parts(0).ToUpperInvariant()
            Case "LOGIN"
                writer.WriteLine("334 " & Convert.ToBase64String(Encoding.ASCII.GetBytes("Username:")))
                Dim user As String = decode(reader.ReadLine())
                writer.WriteLine("334 " & Convert.ToBase64String(Encoding.ASCII.GetBytes("Password:")))
                reader.ReadLine()
                writer.WriteLine("235 Authentication successful")
                Return user
            Case "PLAIN"
                Dim answer As String = If(parts.Length > 1, parts(1), Nothing)
                If answer Is Nothing Then
                    writer.WriteLine("334 ")
                    answer = reader.ReadLine()
                End If
                ' authorisation id NUL user NUL password
                Dim user As String = decode(answer).Split(ChrW(0))(1)
                writer.WriteLine("235 Authentication successful")
                Return user
            Case Else
                writer.WriteLine("504 Unrecognized authentication type")
                Return ""
        End Select
    End Function

    ''' <summary>The address of "FROM:&lt;a@b&gt; ..." or "TO:&lt;a@b&gt;".</summary>
    Private Function Address(ByVal argument As String) As String
        Dim value As String = argument.Substring(argument.IndexOf(":"c) + 1).Trim()
        If value.StartsWith("<") Then value = value.Substring(1, value.IndexOf(">"c) - 1)
        Return value
    End Function

    ''' <summary>Keeps one message as message-n.eml, its envelope at the top; returns the file's name.</summary>
    Private Function Keep(ByVal user As String, ByVal sender As String, ByVal recipients As List(Of String), ByVal message As String) As String
        Dim name As String = "message-" & Threading.Interlocked.Increment(LastId) & ".eml"
        Dim head As String = "X-Kept-By: SMTP stand-in (stubs/Smtp): one e-mail message received on 127.0.0.1" & vbCrLf &
                             "X-Envelope-From: " & sender & vbCrLf &
                             "X-Envelope-To: " & String.Join(", ", recipients) & vbCrLf &
                             "X-Auth-User: " & user & vbCrLf &
                             "X-Received-At: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & vbCrLf
        File.WriteAllText(Path.Combine(Folder, name), head & message, Latin1)
        Console.WriteLine(name & " from " & sender & " to " & String.Join(", ", recipients))
        Return name
    End Function
End Module
