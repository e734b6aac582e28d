''' <summary>
''' Builds and parses a flat tag-length-value string in which each entry is a two-character tag, a
''' three-digit zero-padded length, then the value. AddEntry appends to both the entry list and the
''' encoded text that ToString returns, while Open fills only the list. GetValue and Print read the
''' list.
''' </summary>
Public Class TlvNode
    Private lst As New List(Of TlvNode)
    Public Tag As String = ""
    Public Value As String = ""
    Private _tagLength As String = ""
    Public Sub AddEntry(ByVal Tag As String, ByVal Value As String)
        If Value Is Nothing Then
            Exit Sub
        Else
            ' For example, tag "A" with value "xyz" adds " A003xyz".
            _tagLength &= Tag.PadLeft(2, " "c) & Value.Length.ToString.PadLeft(3, "0"c) & Value
            lst.Add(New TlvNode() With {.Tag = Tag, .Value = Value})
        End If
    End Sub
    Public Function Open(ByVal d As String) As TlvNode
        While d.Length <> 0
            Dim n = New TlvNode()
            n.Tag = d.Substring(0, 2)
            Dim l = Integer.Parse(d.Substring(2, 3))
            If l > 0 Then n.Value = d.Substring(5, l)
            ' For example, "AB003xyzCD000" yields AB=xyz, then CD with an empty value.
            d = d.Substring(5 + l, d.Length - (5 + l))
            lst.Add(n)
        End While
        Return Me
    End Function

    ''' <summary>
    ''' The value of the first entry added or read under Tag (padding aside), or "" when there is none.
    ''' </summary>
    Public Function GetValue(ByVal Tag As String) As String
        Dim n As TlvNode = lst.Find(Function(x) x.Tag.Trim() = Tag)
        Return If(n Is Nothing, "", n.Value)
    End Function

    Public Function Print(ByVal indent As String) As String
        Dim accum As String = ""
        If lst.Count = 0 Then
            ' A node with no entries prints its own tag and value; otherwise each entry prints one
            ' space deeper.
            Return indent & "Tag=" & Tag & " Value=" & Value & vbCrLf
        Else
            For Each item In lst
                accum &= item.Print(indent & " ") & vbCrLf
            Next
            Return accum
        End If
    End Function
    Public Overrides Function ToString() As String
        Return _tagLength
    End Function
End Class
