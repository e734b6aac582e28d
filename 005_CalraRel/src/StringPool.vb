''' <summary>
''' The library's hidden strings, read through the program's own lookup (A.StringTable) from this
''' assembly's manifest resource.
''' </summary>
Friend Module StringPool
    Friend Function GetString(ByVal index As Integer) As String
        Return A.StringTable.GetString(index)
    End Function
End Module
