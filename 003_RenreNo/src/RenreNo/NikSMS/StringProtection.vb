Namespace RenreNo.StringProtection
    ''' <summary>
    ''' The hidden-string lookup the NikSMS models (Reference.ModelsAndGroupMessages.vb) name their properties through:
    ''' the program's one table, A.StringTable.GetString, by its index.
    ''' </summary>
    Friend NotInheritable Class Decoder
        Friend Shared Function GetString(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
    End Class
End Namespace
