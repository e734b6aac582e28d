' Looks up a category's image by id in Common.Categories, returning Nothing when no category
' matches or the lookup throws.
Namespace A
Partial Module Utility

    Public Function GetCategoryImage(ByVal category_id As Integer)
        Try
            Dim index = Common.Categories.ToList.FindIndex(Function(m) m.CategoryId = category_id)
            If index > -1 Then
                Return Common.Categories(index).Image
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' Source is overwritten so the logged error names this function.
            ex.Source = "GetCategoryImage"
            LogError(ex, True)
            Return Nothing
        End Try
    End Function

End Module
End Namespace
