' Dialog for choosing printers: on load it fills the grid from Printers_View and pre-checks rows
' whose ID is already in PrinterIDs. Clicking the select column's header checks or clears every
' row. Saving writes the checked IDs back into PrinterIDs and returns OK. The caller sets
' PrinterIDs before showing the form and reads it after OK.
Imports RenreNo.PublicVars

Namespace RenreNo
Public Class SelectPrinters
    Public PrinterIDs As Byte()
    Private Sub Escape(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectStores_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.KeyPreview = True
            Dim DTF As DataTable = GetData("SELECT * FROM Printers_View", True, True, True, 30UI, False, True)
            ' With no printers there is nothing to choose, so it warns and closes without setting
            ' DialogResult.
            If DTF.Rows.Count = 0 Then
                MsgBox("هشدار : پرینتری تعریف نشده است", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading)
                Me.Close()
            Else
                If PrinterIDs IsNot Nothing Then
                    For R As Integer = 0 To DTF.Rows.Count - 1 Step 1
                        ' Marks a row as selected when its ID appears in the incoming PrinterIDs;
                        ' the view must expose a Selected column.
                        If PrinterIDs.ToList.Exists(Function(i As Short) i = DTF.Rows(R).Item("ID")) Then DTF.Rows(R).Item("Selected") = True
                    Next
                End If
                DGVStore.DataSource = DTF
            End If
        Catch ex As Exception
            ShowError(ex, True)
        End Try
    End Sub

    Private Sub DGVStore_CellContentClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVStore.CellClick
        If e.RowIndex = -1 And sender.Columns.Item(e.ColumnIndex).Name = Me.SelectCol.Name Then
            ' The first row's state decides the toggle: if it is checked, every row is cleared;
            ' otherwise every row is checked.
            If Me.DGVStore.Rows.Count > 0 AndAlso Me.DGVStore.Rows(0).Cells(Me.SelectCol.Name).Value IsNot DBNull.Value AndAlso CBool(Me.DGVStore.Rows(0).Cells(Me.SelectCol.Name).Value) = True Then
                For i As Integer = 0 To Me.DGVStore.Rows.Count - 1 Step 1
                    Me.DGVStore.Rows(i).Cells(Me.SelectCol.Name).Value = False
                Next
            Else
                For i As Integer = 0 To Me.DGVStore.Rows.Count - 1 Step 1
                    Me.DGVStore.Rows(i).Cells(Me.SelectCol.Name).Value = True
                Next
            End If
        End If
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Dim L As New List(Of Byte)

        For R As Integer = 0 To Me.DGVStore.Rows.Count - 1 Step 1
            ' A DBNull cell counts as unchecked.
            If Me.DGVStore.Rows(R).Cells(Me.SelectCol.Name).Value IsNot DBNull.Value AndAlso CBool(Me.DGVStore.Rows(R).Cells(Me.SelectCol.Name).Value) = True Then
                L.Add(Me.DGVStore.Rows(R).Cells(Me.StoreIDCol.Name).Value)
            End If
        Next

        ' If nothing is checked, PrinterIDs becomes an empty array rather than Nothing.
        Me.PrinterIDs = L.ToArray
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DGVStore_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVStore.DataError
        ShowError(e.Exception, True)
    End Sub

End Class
End Namespace
