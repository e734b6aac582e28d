Namespace A
    ''' <summary>The hidden-string lookup under the name the report and invoice screens call it by.</summary>
    Public Module Txt
        Public Function AT(ByVal index As Integer) As String
            Return StringTable.GetString(index)
        End Function
    End Module
End Namespace
