Namespace RenreNo
    Public Module StringLookups
        ''' <summary>
        ''' The start's hidden-string lookup (also called Lan, EncodedStrings.GetString and
        ''' PubLib.LanguageManager.Caption in other files): A.StringTable.GetString by its index.
        ''' </summary>
        Public Function rm(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
    End Module
End Namespace
