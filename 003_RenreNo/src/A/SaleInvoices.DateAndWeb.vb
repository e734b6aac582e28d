' Steps yyyymmdd Persian calendar dates back one day using a 33-year leap cycle, and prepares
' outgoing web requests with a Base64 credential header and a certificate check that passes only
' error-free validation.
Namespace A
Partial Module SaleInvoices





    Function PreviousPersianDay(dateValue As Integer)
        Dim result As Integer = dateValue

        ' When the day is 1 but the month is outside 1 to 12, no branch matches and the value is
        ' returned unchanged.
        If dateValue Mod 100 > 1 Then
            result = dateValue - 1
        ElseIf Math.Floor((dateValue Mod 10000) / 100) > 7 Then
            result = dateValue - 100 + 29
        ElseIf Math.Floor((dateValue Mod 10000) / 100) > 1 Then
            result = dateValue - 100 + 30
        ElseIf Math.Floor((dateValue Mod 10000) / 100) = 1 Then
            ' Month 1 rolls back to month 12 of the previous year, on day 29 or 30 depending on
            ' leap year, so 14030101 becomes 14021229 when 1402 is not leap.
            If Not IsPersianLeapYear(Math.Floor(dateValue / 10000) - 1) Then
                result = dateValue - 10000 + 1100 + 28
            Else
                result = dateValue - 10000 + 1100 + 29
            End If
        End If

        Return result
    End Function

    Function IsPersianLeapYear(year As Integer)
        Dim matcher As New LeapRemainderMatcher
        ' A year counts as leap when its remainder modulo 33 appears in the list below.
        matcher.TargetRemainder = year Mod 33
        Dim leapRemainders = {1, 5, 9, 13, 17, 22, 26, 30}
        If leapRemainders.ToList.FindIndex(AddressOf matcher.MatchesRemainder) > -1 Then
            Return True
        Else
            Return False
        End If
    End Function


    Public Sub SetBasicAuthHeader(request As Net.WebRequest, userName As String, password As String)
        Dim credentials As String

        credentials = userName & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & password
        ' Encoding.Default follows the machine's code page, so non-ASCII credentials can produce
        ' different bytes on different hosts.
        credentials = Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(credentials))

        request.Headers(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855181)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855208) & credentials
    End Sub
    Function AcceptCertificateWithoutErrors(sender As Object, certificate As Security.Cryptography.X509Certificates.X509Certificate, chain As Security.Cryptography.X509Certificates.X509Chain, policyErrors As Net.Security.SslPolicyErrors) As Boolean
        ' The certificate is accepted only when validation reported no SSL policy errors.
        Return policyErrors = Net.Security.SslPolicyErrors.None
    End Function

End Module

End Namespace
