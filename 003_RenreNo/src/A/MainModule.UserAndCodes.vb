' Holds module-wide helpers for the signed-in user's rights, code lookups and a quantity total.
' HasRight searches the shared Items array and checks the matching Id against CurrentUser.UserP,
' so Items must be filled before rights are checked. CodeExists queries the cached codes table.
' The converters map fixed pooled strings to other pooled strings.
Namespace A
Partial Module MainModule
    ''' <summary>
    ''' Shared array that HasRight searches. It stays Nothing until other code assigns it.
    ''' </summary>
    Public Items() As ItemRecord
    ''' <summary>The signed-in user (GB.CurrentUser), whose UserP lists the rights.</summary>
    Public ReadOnly Property CurrentUser As Global.RenreNo.GB.UserInfo
        Get
            Return Global.RenreNo.GB.CurrentUser
        End Get
    End Property
    ''' <summary>
    ''' An unrecognised value yields Nothing rather than an error.
    ''' </summary>
    Public Function ConvertCode(ByVal value As String) As String
        Select Case value
            Case StringPool.GetString(89655)
                Return StringPool.GetString(856113)
            Case StringPool.GetString(856285)
                Return StringPool.GetString(856290)
            Case StringPool.GetString(856456)
                Return StringPool.GetString(856461)
            Case StringPool.GetString(856599)
                Return StringPool.GetString(856604)
            Case StringPool.GetString(856723)
                Return StringPool.GetString(856728)
            Case StringPool.GetString(856864)
                Return StringPool.GetString(856869)
            Case Else
                Return Nothing
        End Select
    End Function
    Public Function ConvertType(ByVal value As String) As String
        Select Case value
            Case StringPool.GetString(9781)
                Return StringPool.GetString(856999)
            Case StringPool.GetString(25083)
                Return StringPool.GetString(857076)
            Case StringPool.GetString(168231)
                Return StringPool.GetString(857131)
            Case StringPool.GetString(168268)
                Return StringPool.GetString(857174)
            Case StringPool.GetString(168305)
                Return StringPool.GetString(857223)
            Case StringPool.GetString(168345)
                Return StringPool.GetString(857266)
            Case StringPool.GetString(168385)
                Return StringPool.GetString(857325)
            Case StringPool.GetString(168365)
                Return StringPool.GetString(857390)
            Case StringPool.GetString(168325)
                Return StringPool.GetString(857455)
            Case StringPool.GetString(20714)
                Return Nothing
            Case StringPool.GetString(19146)
                Return StringPool.GetString(857570)
            Case StringPool.GetString(19151)
                Return StringPool.GetString(857629)
            Case StringPool.GetString(15061)
                Return StringPool.GetString(857652)
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Has no declared return type, so the DataTable comes back as Object. The extra row is
    ''' appended at the end of the query result: one column gets language text 104 and the other
    ''' gets DBNull.
    ''' </summary>
    Public Function GetListWithBlank()
        Dim table As DataTable = CType(ExecuteQuery(StringPool.GetString(695640), True, True, True, 30UI, False, True), DataTable)
        Dim row As DataRow = table.NewRow
        row(StringPool.GetString(10565)) = Str_Language_Txt(104)
        row(StringPool.GetString(89345)) = DBNull.Value
        table.Rows.Add(row)
        Return table
    End Function
    ''' <summary>
    ''' Each item counts Quantity times (Level + 1). For example, Quantity 3 at Level 2 adds 9, and
    ''' Level 0 counts once.
    ''' </summary>
    Public Function CalculateTotal(ByVal lineItems() As Db.LineItem) As Integer
        Dim total As Integer
        Try
            For Each item As Db.LineItem In lineItems
                total += item.Quantity * (item.Level + 1)
            Next
        Catch ex As Exception
            ex.Source = StringPool.GetString(857705)
            LogError(ex, True)
        End Try
        Return total
    End Function

    Public Function HasRight(ByVal code As String) As Boolean
        Dim matcher As New CodeMatcher With {.Code = (code)}
        Try
            Dim index As Integer = Items.ToList.FindIndex(AddressOf matcher.IsMatch)

            ' The right is granted when UserP equals one pooled value outright, or when it
            ' contains the Id wrapped on both sides in the same pooled string.
            If CurrentUser.UserP IsNot Nothing AndAlso (CurrentUser.UserP = StringPool.GetString(136372) OrElse CurrentUser.UserP.Contains(StringPool.GetString(3485) & CStr(If(index = -1, 0, Items(index).Id)) & StringPool.GetString(3485))) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ex.Source = StringPool.GetString(857752)
            LogError(ex, True)
        End Try
    End Function

    Public Function CodeExists(ByVal code As String) As Boolean
        Try
            ' Doubling single quotes keeps the code a valid literal inside the Select filter. A
            ' Nothing table gives False, and so does a logged exception.
            If Db.Cache.CodesTable IsNot Nothing AndAlso _
            Db.Cache.CodesTable.Select(StringPool.GetString(857765) & Replace(code, "'", "''") & StringPool.GetString(3647)).Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ex.Source = StringPool.GetString(857786)
            LogError(ex, True)
        End Try
    End Function

End Module
End Namespace
