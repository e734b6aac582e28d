' Checks cell edits in the received-goods and inventory grids before they are committed.
' Number-style columns must hold numeric text. Only non-admin users have their status-ID edits
' checked against the row's status text and its current status ID. A rejected edit shows a
' bilingual warning and is rolled back with CancelEdit, which restores the cell's earlier value.
Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    '###############################################################################################################
    '***************************************************************************************************************
    '   <<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< EVENT TABLES >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    '***************************************************************************************************************
    '###############################################################################################################

    Private Sub Tbl_Enter_Validating(ByVal Table As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGVRecieveGood.CellValidating, DGV_Inventory.CellValidating

        ' Skips header cells (row index -1) and the grid's new-row placeholder.
        If e.RowIndex > -1 AndAlso
            Not Table.Rows(e.RowIndex).IsNewRow Then

            ' Any column other than the status ID whose name contains "Col_" or "Txt_" takes this
            ' numeric branch; the status ID column goes to the status branch.
            If (Table.Columns(e.ColumnIndex).Name.Contains("Col_") Or _
                Table.Columns(e.ColumnIndex).Name.Contains("Txt_")) AndAlso _
                Table.Columns(e.ColumnIndex).Name <> Col_StatusID.Name Then
                ' IsNumeric accepts text such as "12.5" but rejects "abc" or a blank cell.
                If Not IsNumeric(e.FormattedValue) Then

                    Dim result As MsgBoxResult = MsgBox("Nilai Tidak Valid, Silahkan Masukkan Angka" & Chr(13) & _
                                                        "Invalid Value, Please Insert Number", 16 + 32 + 524288 + 1048576, "Warning")

                    Table.CancelEdit()
                End If

            ElseIf Table.Columns(e.ColumnIndex).Name = Col_StatusID.Name Then
                ' e.FormattedValue is the newly typed text, while the row's cells still hold the
                ' committed values. A non-admin who types "1" on a row whose status text is
                ' "Menunggu Disetujui" and whose stored ID is not yet "1" is refused.
                If Not AuthAdmin AndAlso e.FormattedValue = "1" And _
                    Table.Rows(e.RowIndex).Cells.Item(Col_Status.Name).FormattedValue = "Menunggu Disetujui" And _
                    Table.Rows(e.RowIndex).Cells.Item(Col_StatusID.Name).FormattedValue.ToString.Replace("_", "") <> "1".Replace("_", "") Then

                    Dim result As MsgBoxResult = MsgBox("Anda belum mempunyai Hak Akses untuk menyetujui, Silahkan Ubah Kehalaman Pengguna" & Chr(13) & _
                    "You don't have access to Approve, Please Change to Admin Access or User Access", 16 + 32 + 524288 + 1048576, "Warning")
                    Table.CancelEdit()

                ElseIf Not AuthAdmin AndAlso _
                    (Table.Rows(e.RowIndex).Cells.Item(Col_Status.Name).FormattedValue <> "Menunggu Disetujui" And _
                    Table.Rows(e.RowIndex).Cells.Item(Col_StatusID.Name).FormattedValue.ToString.Replace("_", "") = "1".Replace("_", "")) Then

                    ' Reached for a non-admin when the stored ID is already "1" and the status
                    ' text is anything other than "Menunggu Disetujui", whatever value was typed.
                    Dim result As MsgBoxResult = MsgBox("Transaksi yang akan diubah Statusnya Sudah pernah di Setujui" & Chr(13) & _
                                                        "This items already Approved", 16 + 32 + 524288 + 1048576, "Warning")
                    Table.CancelEdit()

                ElseIf Not AuthAdmin AndAlso _
                    (e.FormattedValue <> "1" And _
                    Table.Rows(e.RowIndex).Cells.Item(Col_StatusID.Name).FormattedValue = "1") Then

                    ' Because the branch above takes every other stored-"1" case, this one only
                    ' fires when the status text is "Menunggu Disetujui" and a non-admin types
                    ' something other than "1".
                    Dim result As MsgBoxResult = MsgBox("Status Tidak bisa di Ubah" & Chr(13) & _
                                                        "Status can't change", 16 + 32 + 524288 + 1048576, "Warning")
                    Table.CancelEdit()

                End If
            End If
        End If


    End Sub
End Class
End Namespace
