' Decodes a marker-delimited string into a modDefinitions.EncodedItem. ParseEncodedItem walks the
' text once and remembers the latest three-character marker and where it began. When a '*' or '/'
' terminator follows, the text between marker and terminator goes into the field that marker
' selects. A '^@-' field holds a numeric property id, which is matched against
' modDefinitions.PropertyDefinitions to fill the item's descriptive fields.
Namespace A
Partial Module modNiku
    Private Function ParseEncodedItem(text As String) As modDefinitions.EncodedItem
        Dim result As New modDefinitions.EncodedItem
        Dim marker As String = ""
        Dim pos1 = 0
        For i As Integer = 0 To text.Length - 1
            ' Keeps text(i + 2) within the string on the last characters.
            If i + 2 < text.Length Then
                'a three-character marker found
                Select Case text.Substring(i, 3)
                    Case "^@^", "^@#", "^@&", "^@+", "^@*", "^@-", "^@/"
                        marker = text.Substring(i, 3)
                        ' pos1 is one past the marker start, so pos1 + 2 below is the first
                        ' character after the marker; i += 2 plus the loop step skip the marker,
                        ' so the '*' or '/' inside '^@*' and '^@/' never ends a field.
                        pos1 = i + 1
                        i += 2
                        Continue For

                End Select
            End If

            Select Case text(i)
                Case "*", "/"
                    Select Case marker
                        Case "^@+"
                            ' Example: for "^@+Bolt*", the marker gives pos1 = 1 and the '*' at i
                            ' = 7 gives Substring(3, 4) = "Bolt".
                            result.Name = text.Substring(pos1 + 2, i - pos1 - 2)
                        Case "^@#"
                            result.Code = text.Substring(pos1 + 2, i - pos1 - 2)
                        Case "^@&"
                            result.Quantity = text.Substring(pos1 + 2, i - pos1 - 2)
                        Case "^@/"
                            ' '^@&' replaces Quantity, while '^@/' adds half its value and '^@*'
                            ' adds all of it, so their order in the text changes the total.
                            result.Quantity += text.Substring(pos1 + 2, i - pos1 - 2) / 2
                        Case "^@*"
                            result.Quantity += text.Substring(pos1 + 2, i - pos1 - 2)
                        Case "^@-"
                            Dim data As String = text.Substring(pos1 + 2, i - pos1 - 2).Replace("|", "").Replace("~", "").Replace("$", "")
                            ' The '|', '~' and '$' characters are removed before conversion, and a
                            ' zero id skips the lookup.
                            result.PropertyId = CInt(text.Substring(pos1 + 2, i - pos1 - 2).Replace("|", "").Replace("~", "").Replace("$", ""))
                            If result.PropertyId Then
                                For i2 As Integer = 0 To modDefinitions.PropertyDefinitions.Length - 1
                                    ' The first definition that MatchesDefinition accepts supplies
                                    ' these fields, overwriting any Code read earlier.
                                    Dim indexes = modDefinitions.PropertyDefinitions.ToList.FindIndex(Function(definition) MatchesDefinition(definition, result))
                                    If indexes > -1 Then
                                        result.Title = modDefinitions.PropertyDefinitions(indexes).Titles(0)
                                        result.Code = modDefinitions.PropertyDefinitions(indexes).Code
                                        result.UnitKind = CDec(modDefinitions.PropertyDefinitions(indexes).Unit)
                                        result.GroupId = modDefinitions.PropertyDefinitions(indexes).Group
                                        result.ValueFormat = modDefinitions.PropertyDefinitions(indexes).ValueFormat
                                        result.Prefix = modDefinitions.PropertyDefinitions(indexes).Prefix
                                        result.Suffix = modDefinitions.PropertyDefinitions(indexes).Suffix
                                        result.Flags = modDefinitions.PropertyDefinitions(indexes).Flags
                                        result.Extra = modDefinitions.PropertyDefinitions(indexes).Extra
                                        Exit For
                                    End If
                                Next
                            End If
                        ' '^@^' fields and terminators with no pending marker store nothing.
                        Case Else

                    End Select

                    ' A field with no terminator is dropped, and a marker followed by another
                    ' marker is replaced by the later one.
                    marker = ""
            End Select
        Next
        Return result
    End Function

End Module


End Namespace
