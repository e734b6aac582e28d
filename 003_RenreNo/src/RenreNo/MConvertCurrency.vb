Namespace RenreNo
    ' The hidden-string lookup (A.StringTable.GetString, by the text's offset in the table) under the name
    ' the warehousing screen reads its messages and SQL by (MenuWarehousing.AddLine.vb). No table ships, so a
    ' lookup stops there.
    Partial Public Module StringLookups
        Public Function MConvertCurrency(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
    End Module
End Namespace
