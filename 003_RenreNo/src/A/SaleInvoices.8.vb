Namespace A
Partial Module SaleInvoices





    Function c68767d8bb4cc6138d8fd87b267d82437(dateValue As Integer)
        Dim result As Integer = dateValue

        ' Day above 1 stays in the same month, e.g. 14020315 becomes 14020314.
        If dateValue Mod 100 > 1 Then
            result = dateValue - 1
        ElseIf Math.Floor((dateValue Mod 10000) / 100) > 7 Then
            result = dateValue - 100 + 29
        ElseIf Math.Floor((dateValue Mod 10000) / 100) > 1 Then
            result = dateValue - 100 + 30
        ElseIf Math.Floor((dateValue Mod 10000) / 100) = 1 Then
            If Not c4db225bd6034739866c7356e64b2efe5(Math.Floor(dateValue / 10000) - 1) Then
                result = dateValue - 10000 + 1100 + 28
            Else
                result = dateValue - 10000 + 1100 + 29
            End If
        End If

        Return result
    End Function

    Function c4db225bd6034739866c7356e64b2efe5(year As Integer)
        Dim matcher As New cc51f278aadd92ee27ffbecbc84f66845
        ' Leap status depends only on year Mod 33.
        matcher.c0a605b652deb83418fcd86efc01dd914 = year Mod 33
        Dim leapRemainders = {1, 5, 9, 13, 17, 22, 26, 30}
        If leapRemainders.ToList.FindIndex(AddressOf matcher.c8046831ca625f1f20e5f41b1e97243c0) > -1 Then
            Return True
        Else
            Return False
        End If
    End Function


    Public Sub c655b75af1038690f616382e49d78201d(request As Net.WebRequest, userName As String, password As String)
        Dim credentials As String

        credentials = userName & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & password
        ' Encoding.Default is the machine's ANSI code page, so non-ASCII credentials encode
        ' differently by locale.
        credentials = Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(credentials))

        request.Headers(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855181)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855208) & credentials
    End Sub
    Function c478f7b6b7af7591227eb4866bec7fe88(sender As Object, certificate As Security.Cryptography.X509Certificates.X509Certificate, chain As Security.Cryptography.X509Certificates.X509Chain, policyErrors As Net.Security.SslPolicyErrors) As Boolean
        ' Accepts the certificate only when there are no SSL policy errors.
        Return policyErrors = Net.Security.SslPolicyErrors.None
    End Function

End Module

End Namespace
