' Shows a table in a grid, reveals optional columns the table has, fits its width to the visible
' columns, and raises an event on a row double-click.
Namespace RenreNo
Public Class UCList

    Sub New(DT As DataTable)

        InitializeComponent()
        DGV.DataSource = DT

        If DT.Columns.Contains("Duration") Then DGV.Columns(Col_Duration.Name).Visible = True
        If DT.Columns.Contains("Time") Then DGV.Columns(Col_Time.Name).Visible = True
        If DT.Columns.Contains("Type") Then DGV.Columns(Col_Type.Name).Visible = True

        ' Pending window messages are processed before the visible column widths are summed.
        Application.DoEvents()
        Dim W As Integer = 0
        For i As Integer = 0 To DGV.Columns.Count - 1
            If DGV.Columns(i).Visible = True Then W += DGV.Columns(i).Width
        Next
        ' Two visible columns of 100 and 150 give a width of 250; the height is unchanged.
        Me.Size = New Size(W, Me.Height)
    End Sub

    Public Event Item_selected(ByVal ContractNumber As Integer, ByVal ContractID As Guid)

    Private Sub UCList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub DGV_CellDoubleClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV.CellDoubleClick

        ' Header double-clicks give row index -1 and raise nothing.
        If e.RowIndex < 0 Then Exit Sub

        RaiseEvent Item_selected(sender.Rows(e.RowIndex).Cells(Col_Type.Name).Value, sender.Rows(e.RowIndex).Cells(Col_ID.Name).Value)

    End Sub

End Class
End Namespace
