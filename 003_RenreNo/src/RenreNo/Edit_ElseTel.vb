' Lets the user edit a comma-separated list of extra phone numbers passed in and out through the
' public ElseTels field. On load, the string is split into a one-column DataTable bound to
' DGVTels, one row per non-blank entry. The user can edit cells, which are checked to be numeric,
' or delete rows with the delete column. Saving rebuilds ElseTels from the grid rows and sets the
' OK result. Every close sets the result to Cancel.
Namespace RenreNo
Public Class Edit_ElseTel
    ''' <summary>
    ''' Read by Load and overwritten by SaveButt_Click; the caller reads it back after the form
    ''' closes.
    ''' </summary>
    Public ElseTels As String
    Private Sub Edit_ElseTels_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub Edit_ElseTels_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Edit_ElseTels_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Lets the form's KeyDown see Escape even while the grid has focus.
            Me.KeyPreview = True

            Dim dt As New DataTable
            dt.Columns.Add(Loc(18235))

            ' Blank pieces are skipped, so "1,,2" gives two rows.
            If Not ElseTels Is Nothing AndAlso ElseTels.Replace(Loc(3402), "") <> "" Then
                Dim telnumbers() As String = ElseTels.Split(","c)
                For i = 0 To telnumbers.Length - 1
                    If telnumbers(i).Replace(Loc(3402), "") = "" Then Continue For
                    Dim dr As DataRow = dt.NewRow
                    dr(Loc(18235)) = telnumbers(i)
                    dt.Rows.Add(dr)

                Next
            End If

            DGVTels.DataSource = dt

        Catch ex As Exception
            CatchError(ex, True)
        End Try
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ElseTels = ""
        ' Stops before the last row, which is the grid's empty new-entry row.
        For i = 0 To DGVTels.RowCount - 2
            If DGVTels.Rows(i).Cells(Loc(18283)).Value.ToString.Replace(Loc(3402), "") = "" Then Continue For
            ElseTels &= DGVTels.Rows(i).Cells(Loc(18283)).Value
            ElseTels &= Loc(3485)
        Next
        ' Each number was followed by the separator, so the last character is dropped to remove
        ' the trailing one.
        If ElseTels.Contains(Loc(3485)) Then
            ElseTels = ElseTels.Substring(0, ElseTels.Length - 1)

        End If

        Me.DialogResult = DialogResult.OK


    End Sub

    Private Sub TestButt_Click(sender As Object, e As EventArgs)
        RunTest()
    End Sub

    Private Sub DGVTels_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGVTels.CellClick
        ' Ignores header clicks (index -1) and the uncommitted new row, which cannot be removed.
        If e.RowIndex > -1 _
            AndAlso DGVTels.Columns(e.ColumnIndex).Name = DelCol.Name _
            AndAlso Not DGVTels.Rows(e.RowIndex).IsNewRow Then

            DGVTels.Rows.RemoveAt(e.RowIndex)

        End If
    End Sub

    Private Sub DGVTels_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGVTels.CellEndEdit

        If e.RowIndex > -1 AndAlso DGVTels.Columns(e.ColumnIndex).Name = TelNumberCol.Name AndAlso Not DGVTels.Rows(e.RowIndex).IsNewRow Then

            If DGVTels.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(Loc(3402), "") <> "" Then

                Dim tel As Long
                Try
                    ' Converting the cell to Long throws on non-numeric or too-long input, such as
                    ' "12a".
                    tel = DGVTels.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                Catch ex As Exception
                    DGVTels.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                    MsgBox(Loc(17560), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Loc(3478))
                End Try
            End If

        End If
    End Sub
End Class
End Namespace
