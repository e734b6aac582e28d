' Extracts the text inside the first balanced pair of marker characters in a string, with both
' markers read from the lookup table. It also holds a routine that tags any caught exception
' before passing it to the database error log.
Namespace A
Partial Module SaleInvoices
    Public Function StripOuterBrackets(ByVal bracketed As String) As String
        ' depth counts opening markers that are still unmatched, and startIndex is set only when
        ' depth goes from 0 to 1, so nested pairs never move it.
        Dim depth As Integer = 0
        Dim startIndex As Integer = 0
        Dim endIndex As Integer = 0
        For i As Integer = 0 To bracketed.Length - 1
            If CStr(bracketed(i)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194) Then
                If depth = 0 Then startIndex = i
                depth = depth + 1
            ElseIf CStr(bracketed(i)) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191) Then
                ' A closing marker that comes before any opener pushes depth below zero, so later
                ' pairs never return to zero. For example, ")(a)" falls through and gives "".
                depth = depth - 1
                If depth = 0 Then
                    endIndex = i
                    ' startIndex holds the first opening character, so the slice runs from just
                    ' after it to just before the closing character: "x(ab)c" gives "ab".
                    bracketed = bracketed.Substring(startIndex + 1, endIndex - startIndex - 1)
                    startIndex = endIndex + 1
                    Return bracketed
                End If
            End If
        Next
        ' Reached only when no pair closed. Text with neither marker comes back unchanged, while
        ' unbalanced text, such as an opener with no closer, gives an empty string.
        If Not bracketed.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)) AndAlso Not bracketed.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)) Then
            Return bracketed
        Else
            Return ""
        End If
    End Function

    Private Sub ProcessValues(ByVal values As Integer())
        Try
        Catch ex As Exception
            ' The exception's Source is replaced with a lookup-table value before it is logged.
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(852733)
            PosDatabase.WriteErrorLog(ex, True)
        End Try
    End Sub
End Module
End Namespace
