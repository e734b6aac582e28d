' Presents address rows from DT_Address in a grid and returns the one the user clicks through
' Address with an OK dialog result. Pressing Enter in the search box filters the grid to addresses
' starting with the typed text. DT_Address must be set before a search runs. Escape closes the
' dialog without setting Address.
Namespace RenreNo
Public Class SelectAddress
    Public Address As String
    Public DT_Address As DataTable

    Private Sub DGVAddress_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVAddress.CellClick
        ' Header clicks report row index -1 and are ignored.
        If e.RowIndex > -1 Then
            Address = DGVAddress.Rows(e.RowIndex).Cells(AddressCol1.Name).Value
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Txt_Search_KeyDown(sender As TextBox, e As KeyEventArgs) Handles Txt_Search.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim SearchText As String = EscapeLikeValue(sender.Text)
            ' With no matches the grid keeps its previous rows, because CopyToDataTable throws on
            ' an empty result.
            If DT_Address.Select("Address Like '" & SearchText & "%'").Count > 0 Then
                DGVAddress.DataSource = DT_Address.Select("Address Like '" & SearchText & "%'").CopyToDataTable
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes text literal inside a DataTable LIKE filter: quotes are doubled, and wildcard or
    ''' bracket characters are bracketed, so "50%" becomes "50[%]".
    ''' </summary>
    Private Shared Function EscapeLikeValue(Value As String) As String
        Dim Escaped As New System.Text.StringBuilder()
        For Each C As Char In Value
            If C = "'"c Then
                Escaped.Append("''")
            ElseIf C = "["c OrElse C = "]"c OrElse C = "*"c OrElse C = "%"c Then
                Escaped.Append("[").Append(C).Append("]")
            Else
                Escaped.Append(C)
            End If
        Next
        Return Escaped.ToString()
    End Function

    Private Sub SelectAddress_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectAddress_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lets the form see Escape even while the search box has focus.
        Me.KeyPreview = True
    End Sub
End Class
End Namespace
