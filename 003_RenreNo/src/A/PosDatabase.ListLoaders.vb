' Fills several module-level arrays from the database so that the rest of the module can share
' them. Each loader runs one query, whose text comes from the
' c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb lookup, and passes its
' openConnection and closeConnection flags straight to ExecuteQuery. It then resizes its array to
' the row count and copies each row's columns into the entry with the same index. Column names
' come from the same lookup. A missing or empty result leaves the array as it was, so data from an
' earlier load survives; any other result replaces the whole array.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports SergeUtils
Imports A.c1b57895ba0b67ae8de8e16d02e8326c4
Imports CalraRel.PosDatabase

Namespace A
Partial Module PosDatabase
#Region "al-osnaa"

    ''' <summary>
    ''' Stays Nothing until LoadSubtotalGoods gets at least one row back, so readers must allow for
    ''' a Nothing array.
    ''' </summary>
    Public SubtotalGoods() As SubtotalGood
    ''' <summary>
    ''' Rebuilds SubtotalGoods from a single query; the two optional flags let a caller chain
    ''' several loaders without reopening or closing the connection between them.
    ''' </summary>
    Public Sub LoadSubtotalGoods(Optional openConnection As Boolean = True, Optional closeConnection As Boolean = True)
        Dim dt As DataTable = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(823457), True, openConnection, closeConnection, 30, False, True)
        ' Both a Nothing table and a zero-row table skip the rebuild, leaving the previous array
        ' untouched rather than clearing it.
        If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then
            ' ReDim without Preserve throws away the old entries, so each field starts from its
            ' default and only the columns assigned below change it.
            ReDim SubtotalGoods(0 To dt.Rows.Count - 1)
            ' rowIndex follows the row order of the DataTable, so entry n matches row n of the result.
            Dim rowIndex = 0
            For Each Row As DataRow In dt.Rows
                ' EntryId and DisplayName are copied without a DBNull check, so the query is
                ' expected to return them non-null for every row.
                SubtotalGoods(rowIndex).EntryId = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(89324))
                SubtotalGoods(rowIndex).DisplayName = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565))
                ' For these optional columns a DBNull value is skipped, leaving the field as ReDim
                ' set it instead of writing a fallback.
                If Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(89230)) IsNot DBNull.Value Then SubtotalGoods(rowIndex).c80b9bff58140952b9922d9f1da7d08e0 = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(89230))
                ' The colour is only built when a property, read late-bound through CallByName
                ' under a name from the lookup, equals 4. The value's items 0 to 3 then go to
                ' Color.FromArgb as alpha, red, green and blue, so (255, 200, 0, 0) gives an
                ' opaque red. Each item must lie within 0 to 255, or FromArgb throws.
                If Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567979)) IsNot DBNull.Value AndAlso CallByName(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567979)), c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(781439), CallType.Get) = 4 Then SubtotalGoods(rowIndex).cabadd209869185225c9aac2ddf8c45e4 = Color.FromArgb(CInt(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567979))(0)), CInt(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567979))(1)), CInt(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567979))(2)), CInt(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567979))(3)))
                If Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(179712)) IsNot DBNull.Value Then SubtotalGoods(rowIndex).cf87228518bc0384c162263083c6b6bc3 = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(179712))
                ' Here a DBNull ready flag keeps the ReDim default, whereas ExtraCatalog and the
                ' last loader substitute True.
                If Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433)) IsNot DBNull.Value Then SubtotalGoods(rowIndex).IsReadyFlag = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433))
                If Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567224)) IsNot DBNull.Value Then SubtotalGoods(rowIndex).cab53d83e1dc9a4d642028d2b8951d3b9 = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567224))
                If Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567593)) IsNot DBNull.Value Then SubtotalGoods(rowIndex).c5931ff77b6ed48f63995358af4983b00 = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(567593))
                rowIndex = rowIndex + 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Filled by LoadPagerPatterns; like the other arrays it is only replaced when the query
    ''' returns rows.
    ''' </summary>
    Public PagerPatterns() As PagerPattern
    ''' <summary>
    ''' Same load pattern as LoadSubtotalGoods, but only EntryId is taken unconditionally.
    ''' </summary>
    Public Sub LoadPagerPatterns(Optional openConnection As Boolean = True, Optional closeConnection As Boolean = True)

        Dim dt As DataTable = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(824363), True, openConnection, closeConnection, 30, False, True)
        If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then
            ReDim PagerPatterns(0 To dt.Rows.Count - 1)
            Dim rowIndex = 0
            For Each Row As DataRow In dt.Rows
                PagerPatterns(rowIndex).EntryId = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(267575))
                ' Unlike SubtotalGoods, DisplayName is guarded here, so a pattern row may have no
                ' name and keep the ReDim default.
                If Not Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565)) Is DBNull.Value Then PagerPatterns(rowIndex).DisplayName = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565))
                If Not Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433)) Is DBNull.Value Then PagerPatterns(rowIndex).IsReadyFlag = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433))
                If Not Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(280699)) Is DBNull.Value Then PagerPatterns(rowIndex).cb87d93ae7eb2823f6758b945f6731946 = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(280699))
                If Not Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(193916)) Is DBNull.Value Then PagerPatterns(rowIndex).c721d57809c068ed7895efed83fc39d3d = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(193916))
                rowIndex = rowIndex + 1
            Next
        End If
    End Sub
#End Region
#Region "7eda"
#Region "Brands & kinds & Models"
    ''' <summary>
    ''' Holds the FoodTypeDetail entries loaded by the method below.
    ''' </summary>
    Public ce7c2c520ff568652f00e898993a5d94d() As FoodTypeDetail
    ''' <summary>
    ''' Loads only an identifier and a display name per row; both are read without DBNull checks.
    ''' </summary>
    Public Sub cdb870a7fe1d8af080e83d39ae53e051d(Optional openConnection As Boolean = True, Optional closeConnection As Boolean = True)

        Dim dt As DataTable = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(824488), True, openConnection, closeConnection, 30, False, True)
        If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then
            ReDim ce7c2c520ff568652f00e898993a5d94d(0 To dt.Rows.Count - 1)
            Dim rowIndex = 0
            For Each Row As DataRow In dt.Rows
                ce7c2c520ff568652f00e898993a5d94d(rowIndex).EntryId = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(574687))
                ce7c2c520ff568652f00e898993a5d94d(rowIndex).DisplayName = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565))
                rowIndex = rowIndex + 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Filled by LoadExtraCatalog with one OrderLineExtra per row.
    ''' </summary>
    Public ExtraCatalog() As OrderLineExtra
    ''' <summary>
    ''' Unlike the earlier loaders, this one writes fallbacks for null columns, so every entry gets
    ''' a definite RawQuantity and IsReadyFlag.
    ''' </summary>
    Public Sub LoadExtraCatalog(Optional openConnection As Boolean = True, Optional closeConnection As Boolean = True)

        Dim dt As DataTable = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(824553), True, openConnection, closeConnection, 30, False, True)
        If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then
            ReDim ExtraCatalog(0 To dt.Rows.Count - 1)
            Dim rowIndex = 0
            For Each Row As DataRow In dt.Rows
                ExtraCatalog(rowIndex).EntryId = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(146933))
                ExtraCatalog(rowIndex).DisplayName = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565))
                ' A DBNull quantity becomes 0 rather than leaving the field untouched.
                ExtraCatalog(rowIndex).RawQuantity = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) Is DBNull.Value, 0, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)))
                ' A DBNull ready flag becomes True, so an entry counts as ready unless the row
                ' says otherwise.
                ExtraCatalog(rowIndex).IsReadyFlag = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433)) Is DBNull.Value, True, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433)))
                ' The column is looked up on the row's table first, so queries that do not return
                ' it still load; then PackedIdPrice keeps its ReDim default, and a present but
                ' DBNull value becomes 0.
                If Row.Table.Columns.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3383)) Then ExtraCatalog(rowIndex).PackedIdPrice = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3383)) Is DBNull.Value, 0, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3383)))
                rowIndex = rowIndex + 1
            Next
        End If
    End Sub
    Public c78677a9b47d9574e3c0f6ad5b8ead252() As ca325af99f1235b614350707ce0097186
    ''' <summary>
    ''' Loads entries whose four list fields are parsed from comma-separated text into Integer
    ''' arrays, next to the same quantity and ready-flag fallbacks used in LoadExtraCatalog.
    ''' </summary>
    Public Sub c1860f3a6fed2219a26119db74809caf6(Optional openConnection As Boolean = True, Optional closeConnection As Boolean = True)

        Dim dt As DataTable = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(824600), True, openConnection, closeConnection, 30, False, True)
        If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then
            ReDim c78677a9b47d9574e3c0f6ad5b8ead252(0 To dt.Rows.Count - 1)
            Dim rowIndex = 0
            For Each Row As DataRow In dt.Rows
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).EntryId = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(575542))
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).DisplayName = Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(10565))
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).RawQuantity = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) Is DBNull.Value, 0, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)))
                ' The field is Nothing when the column is DBNull or becomes empty once the lookup
                ' string is removed. Otherwise the original text is split on commas and each part
                ' goes through CInt, so "3,7,12" gives {3, 7, 12}, while an empty part such as in
                ' "3,,7" makes CInt throw and stops the load.
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).c7ee244dbe91080456576cf24104c8274 = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144810)) Is DBNull.Value OrElse Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144810)).ToString.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") = "", Nothing, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144810)).ToString.Split(",").ToList.ConvertAll(Function(x As String) CInt(x)).ToArray)
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).c824e9c01bc38951cee8787bd4e8ec0e0 = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1183)) Is DBNull.Value OrElse Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1183)).ToString.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") = "", Nothing, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1183)).ToString.Split(",").ToList.ConvertAll(Function(x As String) CInt(x)).ToArray)
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).c465cca3bba501d4f47e290be5f86a8ed = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144867)) Is DBNull.Value OrElse Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144867)).ToString.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") = "", Nothing, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(144867)).ToString.Split(",").ToList.ConvertAll(Function(x As String) CInt(x)).ToArray)
                ' This field also checks for Nothing before DBNull; the parsing matches the three
                ' fields above.
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).c035ba4b6238e29eb1d29be17428db963 = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148757)) Is Nothing OrElse Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148757)) Is DBNull.Value OrElse Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148757)).ToString.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "") = "", Nothing, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(148757)).ToString.Split(",").ToList.ConvertAll(Function(x As String) CInt(x)).ToArray)
                ' As in LoadExtraCatalog, a DBNull ready flag defaults to True.
                c78677a9b47d9574e3c0f6ad5b8ead252(rowIndex).IsReadyFlag = If(Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433)) Is DBNull.Value, True, Row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(96433)))
                rowIndex = rowIndex + 1
            Next
        End If
    End Sub
#End Region
#End Region
End Module
End Namespace
