Namespace A
Partial Module SaleInvoices
    Public Function c8ea5b0c0aab5f9ea98418928250618fa(ByVal c4ae40bcdeedb8d4ccc761839281f83f7 As String) As String
        Dim depth As Integer = 0
        Dim startIndex As Integer = 0
        Dim endIndex As Integer = 0
        For i As Integer = 0 To c4ae40bcdeedb8d4ccc761839281f83f7.Length - 1
            ' The character from key 161194 raises the depth and the one from key 161191 lowers
            ' it.
            If CStr(c4ae40bcdeedb8d4ccc761839281f83f7(i)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) Then
                depth = depth + 1
            ElseIf CStr(c4ae40bcdeedb8d4ccc761839281f83f7(i)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191) Then
                depth = depth - 1
                ' Only the first return to depth zero counts; the method returns at once, so later
                ' pairs are ignored.
                If depth = 0 Then
                    endIndex = i
                    ' startIndex is still 0, so the slice runs from index 1 to just before the
                    ' closing character: "(ab)c" gives "ab".
                    c4ae40bcdeedb8d4ccc761839281f83f7 = c4ae40bcdeedb8d4ccc761839281f83f7.Substring(startIndex + 1, endIndex - startIndex - 1)
                    startIndex = endIndex + 1
                    Return c4ae40bcdeedb8d4ccc761839281f83f7
                End If
            End If
        Next
        ' Reached only when no pair closed. Empty text or text with neither character comes back
        ' unchanged.
        If Not c4ae40bcdeedb8d4ccc761839281f83f7.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)) AndAlso Not c4ae40bcdeedb8d4ccc761839281f83f7.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) Then
            Return c4ae40bcdeedb8d4ccc761839281f83f7
        Else
            Return ""
        End If
    End Function

    Private Sub ProcessValues(ByVal values As Integer())
        Try
        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(852733)
            PosDatabase.WriteErrorLog(ex, True)
        End Try
    End Sub
End Module
End Namespace
