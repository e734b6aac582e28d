' Loads several lookup tables through getTB and copies each row into module-level arrays, with one
' loader per table. Every loader follows the same path: fetch a DataTable named by
' LocalizedText.GetText, then, only when it exists and has rows, ReDim the target array to the row
' count and fill it row by row using a running index. When the table is missing or empty, the
' target keeps whatever an earlier call left there, so an empty load never clears data. Each
' loader writes only its own targets. LoadAndSplitEntries also sorts its rows into lists held in
' InvoiceTables.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Namespace App.Data
Partial Module PageData

    ''' <summary>
    ''' Each array stays Nothing until its loader first finds rows. After that it holds one element
    ''' per row of the last non-empty load.
    ''' </summary>
    Public DetailedItems() As DetailedItem
    Public BasicItems() As BasicItem
    Public NamedItems() As NamedItem
    Public FlaggedItems() As FlaggedItem
    Public OptionalItems() As OptionalItem

    ''' <summary>
    ''' Fills InvoiceTables.itemNamas_First and itemNamas_Second from two tables and sorts every
    ''' entry of each into three lists by its Name. The two halves run independently, so if only the
    ''' first table has rows, the second array and its lists keep their previous contents.
    ''' </summary>
    Sub LoadAndSplitEntries(Optional ByVal isPers As Boolean = True, Optional ByVal isLocal As Boolean = True)
        Dim idx As Integer = 0
        Dim dtb As DataTable = getTB(LocalizedText.GetText(824720), True, isPers, isLocal, 30UI, False, True)

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ' Rows.Count - 1 is the upper bound, so 4 rows give indices 0 to 3. ReDim without
            ' Preserve drops any earlier entries.
            ReDim InvoiceTables.itemNamas_First(CInt(dtb.Rows.Count - 1))
            ' The lists are recreated once per load rather than per row, so they hold only entries
            ' from this table's current rows.
            InvoiceTables.listNoUse = New List(Of InvoiceTables.NameEntry)
            InvoiceTables.listUses = New List(Of InvoiceTables.NameEntry)
            InvoiceTables.listRest = New List(Of InvoiceTables.NameEntry)

            idx = 0

            'itemNamas_First

            For Each row As DataRow In dtb.Rows

                InvoiceTables.itemNamas_First(idx).Id = row(LocalizedText.GetText(278049))
                InvoiceTables.itemNamas_First(idx).Name = row(LocalizedText.GetText(10565))
                InvoiceTables.itemNamas_First(idx).Title = row(LocalizedText.GetText(1455))
                InvoiceTables.itemNamas_First(idx).Description = row(LocalizedText.GetText(278204))

                ' All four fields are set before the entry is added, so each list receives the
                ' completed entry. A Name matching neither localized value falls to listRest, so
                ' the three lists together take every row exactly once.
                Select Case InvoiceTables.itemNamas_First(idx).Name
                    Case LocalizedText.GetText(824872)
                        InvoiceTables.listNoUse.Add(InvoiceTables.itemNamas_First(idx))

                    Case LocalizedText.GetText(824881)
                        InvoiceTables.listUses.Add(InvoiceTables.itemNamas_First(idx))

                    Case Else
                        InvoiceTables.listRest.Add(InvoiceTables.itemNamas_First(idx))

                End Select

                idx += 1
            Next
        End If

        dtb = getTB(LocalizedText.GetText(824888), True, isPers, isLocal, 30UI, False, True)

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ' This repeats the first table's pattern, writing the 2-suffixed array and lists, with
            ' the same two Name values deciding the split.
            ReDim InvoiceTables.itemNamas_Second(CInt(dtb.Rows.Count - 1))
            InvoiceTables.listNoUse2 = New List(Of InvoiceTables.NameEntry)
            InvoiceTables.listUses2 = New List(Of InvoiceTables.NameEntry)
            InvoiceTables.listRest2 = New List(Of InvoiceTables.NameEntry)

            idx = 0

            'itemNamas_Second

            For Each row As DataRow In dtb.Rows

                InvoiceTables.itemNamas_Second(idx).Id = row(LocalizedText.GetText(278049))
                InvoiceTables.itemNamas_Second(idx).Name = row(LocalizedText.GetText(10565))
                InvoiceTables.itemNamas_Second(idx).Title = row(LocalizedText.GetText(1455))
                InvoiceTables.itemNamas_Second(idx).Description = row(LocalizedText.GetText(278204))

                Select Case InvoiceTables.itemNamas_Second(idx).Name
                    Case LocalizedText.GetText(824872)
                        InvoiceTables.listNoUse2.Add(InvoiceTables.itemNamas_Second(idx))

                    Case LocalizedText.GetText(824881)
                        InvoiceTables.listUses2.Add(InvoiceTables.itemNamas_Second(idx))

                    Case Else
                        InvoiceTables.listRest2.Add(InvoiceTables.itemNamas_Second(idx))
                End Select

                idx += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills InvoiceTables.itemNamaDets with one entry per row, reading an id, a code and an active
    ''' flag.
    ''' </summary>
    Sub LoadFlagEntries(Optional ByVal isPers As Boolean = True, Optional ByVal isLocal As Boolean = True)
        Dim dtb As DataTable = getTB(LocalizedText.GetText(293945), True, isPers, isLocal, 30UI, False, True)
        Dim idx As Integer

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ReDim InvoiceTables.itemNamaDets(CInt(dtb.Rows.Count - 1))
            idx = 0

            For Each row As DataRow In dtb.Rows
                ' Id and Code have no DBNull guard, so these columns are expected to hold values.
                ' Only Active has a fallback.
                InvoiceTables.itemNamaDets(idx).Id = row(LocalizedText.GetText(263627))
                InvoiceTables.itemNamaDets(idx).Code = row(LocalizedText.GetText(15464))
                ' A null Active becomes False, so every entry ends with a definite flag.
                InvoiceTables.itemNamaDets(idx).Active = If(row(LocalizedText.GetText(96433)) Is DBNull.Value, False, row(LocalizedText.GetText(96433)))
                idx += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills NamedItems with one entry per row of its table.
    ''' </summary>
    Sub LoadNamedEntries(Optional ByVal isPers As Boolean = True, Optional ByVal isLocal As Boolean = True)
        Dim dtb As DataTable = getTB(LocalizedText.GetText(824995), True, isPers, isLocal, 30UI, False, True)
        Dim idx As Integer

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ReDim NamedItems(CInt(dtb.Rows.Count - 1))
            idx = 0

            For Each row As DataRow In dtb.Rows
                NamedItems(idx).Id = row(LocalizedText.GetText(193916))
                ' A null Name becomes an empty string and a null Active becomes False, so sparse
                ' rows still yield fully set elements.
                NamedItems(idx).Name = If(row(LocalizedText.GetText(10565)) Is DBNull.Value, "", row(LocalizedText.GetText(10565)))
                NamedItems(idx).Active = If(row(LocalizedText.GetText(96433)) Is DBNull.Value, False, row(LocalizedText.GetText(96433)))
                idx += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills BasicItems with one entry per row of its table.
    ''' </summary>
    Sub LoadBasicEntries(Optional ByVal isPers As Boolean = True, Optional ByVal isLocal As Boolean = True)
        Dim dtb As DataTable = getTB(LocalizedText.GetText(825120), True, isPers, isLocal, 30UI, False, True)
        Dim idx As Integer

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ReDim BasicItems(CInt(dtb.Rows.Count - 1))
            idx = 0

            For Each row As DataRow In dtb.Rows
                BasicItems(idx).Id = row(LocalizedText.GetText(178737))
                BasicItems(idx).Code = row(LocalizedText.GetText(15464))
                ' Null columns are skipped here rather than replaced, which leaves Active and Note
                ' at the defaults the ReDim gave the fresh element.
                If Not row(LocalizedText.GetText(96433)) Is DBNull.Value Then BasicItems(idx).Active = row(LocalizedText.GetText(96433))
                If Not row(LocalizedText.GetText(178868)) Is DBNull.Value Then BasicItems(idx).Note = row(LocalizedText.GetText(178868))
                idx += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills OptionalItems with one entry per row. This is the only loader that tolerates a missing
    ''' column.
    ''' </summary>
    Sub LoadOptionalEntries(Optional ByVal isPers As Boolean = True, Optional ByVal isLocal As Boolean = True)
        Dim dtb As DataTable = getTB(LocalizedText.GetText(825203), True, isPers, isLocal, 30UI, False, True)
        Dim idx As Integer

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ReDim OptionalItems(CInt(dtb.Rows.Count - 1))
            idx = 0

            For Each row As DataRow In dtb.Rows

                OptionalItems(idx).Id = row(LocalizedText.GetText(265203))
                OptionalItems(idx).Name = row(LocalizedText.GetText(10565))
                ' Columns.Contains is checked first so tables without this column still load.
                ' AndAlso stops before the row indexer, which would throw for an unknown column
                ' name. Without the column, or with a null value, Category keeps its default.
                If row.Table.Columns.Contains(LocalizedText.GetText(326904)) AndAlso Not row(LocalizedText.GetText(326904)) Is DBNull.Value Then
                    OptionalItems(idx).Category = row(LocalizedText.GetText(326904))
                End If
                OptionalItems(idx).Active = If(row(LocalizedText.GetText(96433)) Is DBNull.Value, False, row(LocalizedText.GetText(96433)))
                idx += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills FlaggedItems with an id, a name and an active flag per row, defaulting a null flag to
    ''' False.
    ''' </summary>
    Sub LoadFlaggedItems(Optional ByVal isPers As Boolean = True, Optional ByVal isLocal As Boolean = True)
        Dim dtb As DataTable = getTB(LocalizedText.GetText(825310), True, isPers, isLocal, 30UI, False, True)
        Dim idx As Integer

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ReDim FlaggedItems(CInt(dtb.Rows.Count - 1))
            idx = 0

            For Each row As DataRow In dtb.Rows
                FlaggedItems(idx).Id = row(LocalizedText.GetText(49658))
                FlaggedItems(idx).Name = row(LocalizedText.GetText(10565))
                FlaggedItems(idx).Active = If(row(LocalizedText.GetText(96433)) Is DBNull.Value, False, row(LocalizedText.GetText(96433)))
                idx += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills DetailedItems, the widest entry, and gives every optional column its own fallback
    ''' value.
    ''' </summary>
    Sub LoadDetailedItems(Optional ByVal isPers As Boolean = True, Optional ByVal isLocal As Boolean = True)
        Dim dtb As DataTable = getTB(LocalizedText.GetText(825413), True, isPers, isLocal, 30UI, False, True)
        Dim idx As Integer

        If dtb IsNot Nothing AndAlso dtb.Rows.Count <> 0 Then
            ReDim DetailedItems(CInt(dtb.Rows.Count - 1))
            idx = 0

            For Each row As DataRow In dtb.Rows
                DetailedItems(idx).Id = row(LocalizedText.GetText(167704))
                DetailedItems(idx).Name = row(LocalizedText.GetText(10565))
                ' Id and Name are read unguarded, while the remaining columns get fixed fallbacks
                ' when null. For example, a row with null details, precision and amount yields "",
                ' 3 and 0.
                DetailedItems(idx).Details = If(row(LocalizedText.GetText(209380)) Is DBNull.Value, "", row(LocalizedText.GetText(209380)))
                DetailedItems(idx).Precision = If(row(LocalizedText.GetText(89345)) Is DBNull.Value, 3, row(LocalizedText.GetText(89345)))
                DetailedItems(idx).Amount = If(row(LocalizedText.GetText(51855)) Is DBNull.Value, 0, row(LocalizedText.GetText(51855)))
                DetailedItems(idx).Unit = If(row(LocalizedText.GetText(135330)) Is DBNull.Value, "", row(LocalizedText.GetText(135330)))
                DetailedItems(idx).Active = If(row(LocalizedText.GetText(96433)) Is DBNull.Value, False, row(LocalizedText.GetText(96433)))
                DetailedItems(idx).IsDefault = If(row(LocalizedText.GetText(208769)) Is DBNull.Value, False, row(LocalizedText.GetText(208769)))
                ' A null picture becomes a zero-length byte array rather than Nothing, so
                ' Picture.Length reads 0 instead of failing.
                DetailedItems(idx).Picture = If(row(LocalizedText.GetText(148665)) Is DBNull.Value, New Byte(-1) {}, row(LocalizedText.GetText(148665)))
                DetailedItems(idx).SortOrder = If(row(LocalizedText.GetText(28795)) Is DBNull.Value, 0, row(LocalizedText.GetText(28795)))
                ' ParentId and Reference fall back to 0 when null, the same as SortOrder above.
                DetailedItems(idx).ParentId = If(row(LocalizedText.GetText(572605)) Is DBNull.Value, 0, row(LocalizedText.GetText(572605)))
                DetailedItems(idx).Reference = If(row(LocalizedText.GetText(568931)) Is DBNull.Value, 0, row(LocalizedText.GetText(568931)))
                idx += 1
            Next
        End If

    End Sub
End Module
End Namespace
