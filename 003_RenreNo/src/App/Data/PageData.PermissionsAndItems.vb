' Loads lookup data into module-level state that other code reads. LoadPermissions reads one
' table, sets individual Permissions flags by matching each row's name column, and rebuilds
' InvoiceTables.PermissionEntries with one entry per row. BuildLookupTable creates a fixed
' four-row in-memory table. LoadPageItems rebuilds the PageItems array from a second table. Each
' loader replaces its array or table on every successful call, so callers should read these
' members only after the matching load has run.
Namespace App.Data
Partial Module PageData
    ''' <summary>
    ''' Both options are passed straight to GetDataTable with fixed arguments. Any exception is
    ''' caught and logged, not rethrown, so a failure partway through leaves PermissionEntries
    ''' partly filled.
    ''' </summary>
    Public Sub LoadPermissions(Optional optionA As Boolean = True, Optional optionB As Boolean = True)
        Try
            Dim table As DataTable = GetDataTable(LocalizedText.GetText(824645), True, optionA, optionB, 30, False, True)
            ' On a null or empty result the method returns early, and the previous entries and
            ' flags stay as they were.
            If table Is Nothing OrElse table.Rows.Count = 0 Then Exit Sub
            ' ReDim without Preserve discards earlier entries, giving fresh default elements at
            ' indexes 0 to Count-1.
            ReDim InvoiceTables.PermissionEntries(table.Rows.Count - 1)
            Dim pc As Integer = 0
            For Each row As DataRow In table.Rows
                ' Each row's name is tested against a chain of text values, and at most one flag
                ' is set. A DBNull value becomes False. Rows matching no branch still get an entry
                ' below.
                If row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2494) Then
                    Permissions.Flag01 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2469) Then
                    Permissions.Flag02 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(292601) Then
                    Permissions.Flag03 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(292487) Then
                    Permissions.Flag04 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(275705) Then
                    Permissions.Flag05 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(275734) Then
                    Permissions.Flag06 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2365) Then
                    Permissions.Flag07 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(89383) Then
                    Permissions.Flag08 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(89358) Then
                    Permissions.Flag09 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(292626) Then
                    Permissions.Flag10 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2183) Then
                    Permissions.Flag11 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2348) Then

                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2523) Then
                    Permissions.Flag12 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2538) Then
                    Permissions.Flag13 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(292460) Then
                    Permissions.Flag14 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                ElseIf row(LocalizedText.GetText(824684)) = LocalizedText.GetText(292400) Then
                    Permissions.Flag15 = CBool(If(IsDBNull(row(LocalizedText.GetText(96433))), False, row(LocalizedText.GetText(96433))))
                End If
                ' The entry is filled for every row, whether or not a flag matched. A DBNull id
                ' makes CInt throw, which jumps to the Catch and stops the loop.
                InvoiceTables.PermissionEntries(pc).Id = CInt(row(LocalizedText.GetText(179729)))
                InvoiceTables.PermissionEntries(pc).Name = CStr(row(LocalizedText.GetText(824684)))

                ' Contains here is a substring search on the user's id list, so the id is wrapped
                ' in the same text on both sides before searching. IsListed is only ever set to
                ' True; because ReDim gave fresh elements, unlisted entries stay False.
                If InvoiceTables.CurrentUser.PermissionIds IsNot Nothing AndAlso InvoiceTables.CurrentUser.PermissionIds.Contains(CStr(LocalizedText.GetText(3485) & row(LocalizedText.GetText(179729)) & LocalizedText.GetText(3485))) Then
                    InvoiceTables.PermissionEntries(pc).IsListed = True
                End If
                ' This is a second test on the same name as the first flag branch. PrimaryFlagSet
                ' is set only when the value is True and is never cleared here, so once set it
                ' stays True across later calls.
                If row(LocalizedText.GetText(824684)) = LocalizedText.GetText(2494) Then
                    If row(LocalizedText.GetText(96433)) IsNot DBNull.Value AndAlso row(LocalizedText.GetText(96433)) = True Then Permissions.PrimaryFlagSet = True
                End If
                pc += 1
            Next
        Catch ex As Exception
            ' The exception's Source is overwritten before logging, so the log shows this fixed
            ' text rather than the original source.
            ex.Source = LocalizedText.GetText(824701)
            LogError(ex, True)
        End Try
    End Sub
    Public LookupTable As DataTable
    ''' <summary>
    ''' Each call replaces LookupTable with a new table. The id column is the primary key, so adding
    ''' a duplicate id would throw. Four rows are added with ids 0 to 3, each paired with a
    ''' looked-up caption.
    ''' </summary>
    Public Sub BuildLookupTable()

        LookupTable = New DataTable

        Dim idColumn As DataColumn = LookupTable.Columns.Add(LocalizedText.GetText(137209), Type.GetType(LocalizedText.GetText(137522)))
        LookupTable.PrimaryKey = {LookupTable.Columns(LocalizedText.GetText(137209))}
        ' No type is given for this column, so it defaults to String.
        Dim nameColumn As DataColumn = LookupTable.Columns.Add(LocalizedText.GetText(10565))
        Dim row As DataRow = LookupTable.NewRow
        row(LocalizedText.GetText(137209)) = 0
        row(LocalizedText.GetText(10565)) = LocalizedText.GetText(137600)
        LookupTable.Rows.Add(row)
        row = LookupTable.NewRow
        row(LocalizedText.GetText(137209)) = 1
        row(LocalizedText.GetText(10565)) = LocalizedText.GetText(137609)
        LookupTable.Rows.Add(row)
        row = LookupTable.NewRow
        row(LocalizedText.GetText(137209)) = 2
        row(LocalizedText.GetText(10565)) = LocalizedText.GetText(137622)
        LookupTable.Rows.Add(row)
        row = LookupTable.NewRow
        row(LocalizedText.GetText(137209)) = 3
        row(LocalizedText.GetText(10565)) = LocalizedText.GetText(137041)
        LookupTable.Rows.Add(row)
    End Sub
    Public PageItems() As PageItem
    ''' <summary>
    ''' This method has no Try, so unlike LoadPermissions, conversion errors propagate to the
    ''' caller. A null table leaves PageItems unchanged.
    ''' </summary>
    Public Sub LoadPageItems(Optional optionA As Boolean = True, Optional optionB As Boolean = True)
        Dim table As DataTable = GetDataTable(LocalizedText.GetText(3292), True, optionA, optionB, 30, False, True)
        If table IsNot Nothing Then
            ' With zero rows, ReDim PageItems(-1) produces an empty array rather than Nothing.
            ReDim PageItems(table.Rows.Count - 1)
            Dim pc As Integer = 0
            For Each row As DataRow In table.Rows
                PageItems(pc).Id = CInt(row(LocalizedText.GetText(3383)))
                PageItems(pc).Name = CStr(row(LocalizedText.GetText(282754)))
                PageItems(pc).GroupId = CInt(row(LocalizedText.GetText(282817)))
                PageItems(pc).Caption = CStr(row(LocalizedText.GetText(3349)))
                ' A DBNull value leaves IsFlagged at the fresh element's default.
                If row(LocalizedText.GetText(282963)) IsNot DBNull.Value Then PageItems(pc).IsFlagged = CBool(row(LocalizedText.GetText(282963)))
                ' A DBNull value here means Enabled, whereas a DBNull permission flag above means
                ' False.
                If row(LocalizedText.GetText(96433)) IsNot DBNull.Value Then
                    PageItems(pc).Enabled = CBool(row(LocalizedText.GetText(96433)))
                Else
                    PageItems(pc).Enabled = True
                End If
                ' These three columns are optional. Each is checked with Columns.Contains before
                ' reading, so a table without them still loads, and a missing or null value leaves
                ' the field at its default.
                If row.Table.Columns.Contains(LocalizedText.GetText(283029)) Then If row(LocalizedText.GetText(283029)) IsNot DBNull.Value Then PageItems(pc).ExtraValue1 = CInt(row(LocalizedText.GetText(283029)))
                If row.Table.Columns.Contains(LocalizedText.GetText(89324)) Then If row(LocalizedText.GetText(89324)) IsNot DBNull.Value Then PageItems(pc).ExtraValue2 = CInt(row(LocalizedText.GetText(89324)))
                If row.Table.Columns.Contains(LocalizedText.GetText(265203)) Then If row(LocalizedText.GetText(265203)) IsNot DBNull.Value Then PageItems(pc).ExtraValue3 = CInt(row(LocalizedText.GetText(265203)))
                pc += 1
            Next
        End If
    End Sub
End Module
End Namespace
