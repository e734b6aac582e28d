' StringPool: this library's name for the program's one hidden-string lookup, A.StringTable
' (003_RenreNo/src/A/StringTable.vb with A.ResourceDecryptor, both compiled into this assembly as
' well), which reads an encoded manifest resource of the assembly it sits in. No such resource ships
' with this library, so a lookup throws: a print whose strings are hidden stops there.
Friend Module StringPool
    Function ReadString(ByVal index As Integer) As String
        Return A.StringTable.GetString(index)
    End Function
End Module

