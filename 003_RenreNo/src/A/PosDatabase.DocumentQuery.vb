' Builds and runs SQL lookups against the SELLTRANS table for one of several document query modes
' and returns the rows found. The mode decides how the filter condition is built: an exact or
' prefix match on a Guid string, or id comparisons plus an optional bill number. It also decides
' which SELECT shape, column and row limit are used. When a Guid is given and nothing is found,
' the mode is stepped up and the lookup repeated, and because mode is ByRef the caller sees the
' mode that produced the returned rows.
Namespace A
    Partial Module PosDatabase
        ''' <summary>
        ''' The result is declared as Object, but what it returns is always the DataTable held in
        ''' result.
        ''' </summary>
        Function QueryDocumentForMode(ByVal billGuid As Guid, ByVal firstId As Integer, ByVal secondId As Integer, ByVal thirdId As Integer, ByVal fourthId As Integer, ByRef mode As DocumentQueryMode, ByVal billNumber As Integer) As Object
            ' Starts as an empty table, so a mode that matches none of the query branches returns
            ' an empty DataTable rather than Nothing.
            Dim result As New DataTable
            Dim sessionColumn As String = "SessionID"
            Dim transColumn As String = "SellTransID"
            Dim tableNameColumn As String = "TableName"
            Dim tableIdColumn As String = "TableID"
            Dim creditColumn As String = "CreditAccount"
            ' The bracketed forms serve as the column reference in the outer WHERE of several
            ' modes, while the plain names are used unbracketed in others.
            Dim transColumnQuoted As String = "[" & transColumn & "]"
            Dim sessionColumnQuoted As String = "[" & sessionColumn & "]"
            ' Runs once unless the Guid retry check at the bottom sends it round again with a
            ' higher mode.
            Do
                ' Both are reset on every pass, so a retried mode builds its condition from
                ' scratch; extra is never filled here and adds nothing to any query.
                Dim condition As String = ""
                Dim extra As String = ""
                ' These six modes share an exact Guid comparison; the other groups below compare
                ' only a fixed-length left part of SellTransID.
                If (mode = DocumentQueryMode.c50b388183e63ed67fd276a729970ed0f) Or (mode = DocumentQueryMode.cf74121f7371c382c6494635a276095e6) Or (mode = DocumentQueryMode.cd1b568261aa6a8fe49e06245f6d714fd) Or (mode = DocumentQueryMode.cb9e93960e2733d1b77e7181f90cdae18) Or (mode = DocumentQueryMode.c7cf57ae3caf10e09fcbbf28d56ccfe3e) Or (mode = DocumentQueryMode.ca9cedaa70cbde02b151a61da674d1cf0) Then
                    ' Comparing a Guid with Nothing tests against Guid.Empty, so an empty Guid
                    ' takes the id-based branch.
                    If billGuid <> Nothing Then
                        condition = " AND SellTransID='" & billGuid.ToString & "'"
                    Else
                        ' The four ids are concatenated as plain numbers in the order TableID,
                        ' SellTransID, TableID, CreditAccount.
                        condition = " AND TableID=" & firstId & " AND [SellTransID]=" & secondId & " AND [TableID]=" & thirdId & " AND CreditAccount=" & fourthId
                        If billNumber > 0 Then
                            ' The bill number is split into all but its last digit and its last
                            ' digit, so 1234 becomes "123-4" and 7 becomes "0-7".
                            condition += " AND SellTransID='" & (billNumber \ 10) & "-" & (billNumber Mod 10)
                        End If
                    End If
                ElseIf (mode = DocumentQueryMode.cce0ac9281585ba7ebfb89a7016f48e70) Or (mode = DocumentQueryMode.c581a1a02c7dbf1ce9446189df5a3b91b) Or (mode = DocumentQueryMode.c161769b3579faabd0cbeaa13b0dea754) Or (mode = DocumentQueryMode.c15b468be3a895a31459fba5b4c16930f) Or (mode = DocumentQueryMode.c8bd064ad4208a14a16e8b11dc603bbe1) Or (mode = DocumentQueryMode.c68cf8785917d0698ba00f94ad5c4cd6d) Then
                    If billGuid <> Nothing Then
                        ' Takes the first 11 characters of SellTransID and compares them with the
                        ' whole Guid string.
                        condition = " AND LEFT(SellTransID,11)='" & billGuid.ToString & "'"
                    Else
                        condition = " AND TableID=" & firstId & " AND [SellTransID]=" & secondId & " AND [TableID]=" & thirdId & " AND CreditAccount=" & fourthId
                        If billNumber > 0 Then
                            ' Unlike the first group, the bill number is appended whole, without
                            ' the dash split.
                            condition += " AND SellTransID='" & billNumber
                        End If
                    End If
                ElseIf mode = DocumentQueryMode.c3411628c4873000b2ad9c208950c2d8b Then
                    If billGuid <> Nothing Then
                        ' Same as the group above but with a 12-character prefix.
                        condition = " AND LEFT(SellTransID,12)='" & billGuid.ToString & "'"
                    Else
                        condition = " AND TableID=" & firstId & " AND [SellTransID]=" & secondId & " AND [TableID]=" & thirdId & " AND CreditAccount=" & fourthId
                        If billNumber > 0 Then
                            condition += " AND SellTransID='" & billNumber
                        End If
                    End If
                ElseIf mode = DocumentQueryMode.c0977daf2a0e641c069b3dd5dfb3f9cfe Then
                    If billGuid <> Nothing Then
                        ' Same pattern with a 13-character prefix.
                        condition = " AND LEFT(SellTransID,13)='" & billGuid.ToString & "'"
                    Else
                        condition = " AND TableID=" & firstId & " AND [SellTransID]=" & secondId & " AND [TableID]=" & thirdId & " AND CreditAccount=" & fourthId
                        If billNumber > 0 Then
                            condition += " AND SellTransID='" & billNumber
                        End If
                    End If
                End If
                ' Second dispatch on the same mode; it appends mode-specific paging text to
                ' condition and picks the outer column and query shape.
                If mode = DocumentQueryMode.c50b388183e63ed67fd276a729970ed0f Then
                    result = ExecuteQuery("SELECT * FROM SELLTRANS WHERE [DocuDate] in " & condition, True, True, True, 30, False, True)
                    Dim suffix As String = "\ORDER BY SellTransID"
                    ' A bill filter from either source leaves the condition with only a trailing
                    ' space; otherwise a LIMIT of 5 is added.
                    If billNumber > 0 OrElse billGuid <> Nothing Then 'โหมดเลือกบิล
                        condition &= " "
                    Else 'อย่างอื่น
                        condition += " LIMIT " & 5 & " OFFSET "
                    End If
                    ' The outer query selects rows whose SessionID is in the inner SellTransID
                    ' list.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & sessionColumnQuoted & " in (SELECT SellTransID FROM SELLTRANS WHERE [DocuDate] in " & condition & suffix & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.cce0ac9281585ba7ebfb89a7016f48e70 Then
                    Dim suffix As String = "\"
                    condition += " LIMIT " & 5 & " OFFSET "
                    ' Same nested shape as above, but the outer column is SellTransID and no
                    ' ordering suffix is added.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & transColumnQuoted & " in (SELECT SellTransID FROM SELLTRANS WHERE [DocuDate] in " & condition & suffix & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.cf74121f7371c382c6494635a276095e6 Then
                    Dim suffix As String = "\ORDER BY SellTransID"
                    condition += " LIMIT " & 6 & " OFFSET "
                    ' Replace with an empty search string leaves the name as it is, so the
                    ' condition follows the column name directly with no IN subquery.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & sessionColumnQuoted.Replace("", "") & "" & condition & suffix & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.c581a1a02c7dbf1ce9446189df5a3b91b Then
                    Dim suffix As String = "\"
                    condition += " LIMIT " & 6 & " OFFSET "
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & transColumnQuoted & " in (SELECT SellTransID FROM SELLTRANS WHERE [DocuDate] in " & condition & suffix & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.c3411628c4873000b2ad9c208950c2d8b Then
                    Dim suffix As String = "ใบส่งของ"
                    ' The outer column here is CreditAccount, and the suffix literal and the
                    ' comparison text are appended after the condition.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & creditColumn & " in (SELECT SellTransID FROM SELLTRANS WHERE [DocuDate] in " & condition & suffix & extra & "\ = '00003'))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.cd1b568261aa6a8fe49e06245f6d714fd Then
                    condition += "" & 5 & " OFFSET "
                    ' These table-column modes add only a number and OFFSET after the condition,
                    ' with no LIMIT keyword and no suffix.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & tableIdColumn & "" & condition & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.cb9e93960e2733d1b77e7181f90cdae18 Then
                    condition += "" & 6 & " OFFSET "
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & tableIdColumn & "" & condition & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.c161769b3579faabd0cbeaa13b0dea754 Then
                    condition += "" & 5 & " OFFSET "
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & tableNameColumn & "" & condition & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.c15b468be3a895a31459fba5b4c16930f Then
                    condition += "" & 6 & " OFFSET "
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & tableNameColumn & "" & condition & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.ca9cedaa70cbde02b151a61da674d1cf0 Then
                    Dim suffix As String = ""
                    condition += " LIMIT " & 7 & " OFFSET "
                    ' Uses a LIMIT of 7 and an empty suffix with the SessionID nested shape.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & sessionColumnQuoted & " in (SELECT SellTransID FROM SELLTRANS WHERE [DocuDate] in " & condition & suffix & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.c7cf57ae3caf10e09fcbbf28d56ccfe3e Then
                    Dim suffix As String = ""
                    condition += "" & 8
                    ' Appends just the number 8, with neither LIMIT nor OFFSET.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & sessionColumnQuoted.Replace("", "") & "" & condition & suffix & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.c68cf8785917d0698ba00f94ad5c4cd6d Then
                    Dim suffix As String = "\"
                    condition += " LIMIT " & 7 & " OFFSET "
                    ' Same limit as the mode above it, but SellTransID is matched directly instead
                    ' of through a subquery.
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & transColumnQuoted & "" & condition & suffix & extra & "))", True, True, True, 30, False, True)
                ElseIf mode = DocumentQueryMode.c8bd064ad4208a14a16e8b11dc603bbe1 Then
                    Dim suffix As String = ""
                    condition += "" & 8
                    result = ExecuteQuery("SELECT * FROM ((SELECT * FROM SELLTRANS WHERE " & transColumnQuoted & " in (SELECT SellTransID FROM SELLTRANS WHERE [DocuDate] in " & condition & suffix & extra & "))", True, True, True, 30, False, True)
                End If
                ' Retries only when a Guid was supplied and the pass returned no rows; for
                ' example, a mode of 12 with no rows becomes 13 and runs once more, and at 13 the
                ' loop ends even if the result is still empty. Without a Guid, the loop always
                ' ends after one pass. And, not AndAlso, joins the last test, so every part is
                ' evaluated.
                If ((billGuid <> Nothing) AndAlso (result.Rows.Count = 0)) And mode < 13 Then
                    mode += 1
                Else
                    Exit Do
                End If
            Loop
            ' Returns the table from the last pass, which may be empty once the retries run out.
            Return result
        End Function
    End Module
End Namespace
