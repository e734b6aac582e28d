Namespace RenreNo
    ''' <summary>The commission dialog's texts, the program's resources by name.</summary>
    Friend Module MeDictionary
        Public ReadOnly Property GdeleteMessage As String
            Get
                Return GetTextByKey("GdeleteMessage")
            End Get
        End Property
        Public ReadOnly Property GMainform As String
            Get
                Return GetTextByKey("GMainform")
            End Get
        End Property
    End Module
End Namespace
