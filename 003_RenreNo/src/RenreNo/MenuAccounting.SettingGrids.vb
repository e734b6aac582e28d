' Handles clicks on the accounting menu's combos and grids by opening shared lookup dialogs and
' writing the chosen ID back into the combo or cell that was clicked. Each lookup form is closed,
' given its mode flags and then shown modally, and only an OK result changes anything. A returned
' ID of zero, or an empty user list, is stored as DBNull so the field is cleared. Grid data errors
' are absorbed by resetting the failing cell according to its column.
Imports System.Data.SqlClient
Imports CalraRel.DataSetMainTableAdapters
Imports LanviRa.FormPrintManager
Imports System.Math
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports SergeUtils.Pritelio

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Private FListOfFacutre As List(Of String)
    Private FListOfFactureRow As List(Of DataGridViewRow)

    ''' <summary>
    ''' Both detail-account combos share this handler; IDType False asks the lookup for a detail
    ''' account rather than a ledger.
    ''' </summary>
    Private Sub CBDetailAccounts1_Doc_Click(sender As ComboBox, e As System.EventArgs) Handles CBDetailAccounts1_Doc.Click, CBDetailAccounts2_Doc.Click
        My.Forms.SearchJorName.Close()
        My.Forms.SearchJorName.IDType = False
        If My.Forms.SearchJorName.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' A returned ID of 0 clears the selection with DBNull, while for example 42 selects
            ' the item whose value is 42.
            sender.SelectedValue = IIf(My.Forms.SearchJorName.DetailAccountID = 0, DBNull.Value, My.Forms.SearchJorName.DetailAccountID)
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this runs on a single CellClick for three grids and picks the lookup mode
    ''' from the clicked column's name; other columns do nothing.
    ''' </summary>
    Private Sub DGV_Treasury_CellDoubleClick(sender As DataGridView, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVFactureType.CellClick, DGVPrimaryCode.CellClick, DGVPrimaryCodeDetail.CellClick
        ' A header click gives RowIndex or ColumnIndex -1, and Rows(-1) or Columns(-1) would throw.
        If e.RowIndex = -1 OrElse e.ColumnIndex = -1 Then
            Exit Sub
        End If
        My.Forms.SearchJorName.Close()
        ' OnlyActive is set for both SearchJorName branches.
        My.Forms.SearchJorName.OnlyActive = True
        If sender.Columns(e.ColumnIndex).Name = LedgerIDColPrimary.Name Then
            ' Ledger columns search by ledger ID and not by parent.
            My.Forms.SearchJorName.IDType = True
            My.Forms.SearchJorName.ParentID = False
            If My.Forms.SearchJorName.ShowDialog = Windows.Forms.DialogResult.OK Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(My.Forms.SearchJorName.LedgerID = 0, DBNull.Value, My.Forms.SearchJorName.LedgerID)
            End If
        ElseIf sender.Columns(e.ColumnIndex).Name = ParentDetailAccountIDColPrimaryDetail.Name Then
            ' Parent detail-account columns search detail accounts with ParentID set.
            My.Forms.SearchJorName.IDType = False
            My.Forms.SearchJorName.ParentID = True
            If My.Forms.SearchJorName.ShowDialog = Windows.Forms.DialogResult.OK Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(My.Forms.SearchJorName.DetailAccountID = 0, DBNull.Value, My.Forms.SearchJorName.DetailAccountID)
            End If
        ElseIf sender.Columns(e.ColumnIndex).Name = UserIDsCol.Name Or sender.Columns(e.ColumnIndex).Name = FullUserIDsCol.Name Or sender.Columns(e.ColumnIndex).Name = AmountUserIDsCol.Name Then
            ' All three user-ID columns share the second lookup form.
            My.Forms.SearchJoringName.Close()
            ' A non-null cell value is passed in first, so the dialog opens with the cell's
            ' current user IDs.
            If Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then
                My.Forms.SearchJoringName.UserIDs = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
            If My.Forms.SearchJoringName.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Nothing or a zero-length result clears the cell instead of storing an empty
                ' value.
                If My.Forms.SearchJoringName.UserIDs Is Nothing OrElse My.Forms.SearchJoringName.UserIDs.Length = 0 Then
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                Else
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = My.Forms.SearchJoringName.UserIDs
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces an unparseable cell value for each known column so the grid does not raise its own
    ''' error.
    ''' </summary>
    Private Sub DGV_DataError(sender As DataGridView, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
        Handles DGV_Treasury.DataError, DGVDoc_Doc.DataError, DGV_Stuff.DataError, DGVPrimaryCode.DataError, DGV_Facture.DataError, DGV_Inventory.DataError
        Try
            If sender.Columns(e.ColumnIndex).Name = CustomerNameCol.Name Then
                ' Customer columns fall back to Guid.Empty rather than DBNull.
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Guid.Empty
            ElseIf sender.Columns(e.ColumnIndex).Name = CustomerIDCol.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Guid.Empty
            ElseIf sender.Columns(e.ColumnIndex).Name = RecorderIDCol_Doc.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            ElseIf sender.Columns(e.ColumnIndex).Name = Col_ReceivedDate_Treasury.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                ' Cancelling the edit drops the rejected date text left in the editor.
                Dim Ret As Boolean = sender.CancelEdit()
            Else
                ' If the cell value is Nothing, ToString throws and the Catch hands that exception
                ' to HandleException.
                MsgBox(sender.Columns(e.ColumnIndex).Name & " : " & e.Exception.Message & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            End If
        Catch ex As Exception
            HandleException(ex, True)
        End Try
    End Sub


    Private Sub Butt_Porsant_Click(sender As Object, e As System.EventArgs) Handles Butt_Porsant.Click
        ' Closing first means the form is shown afresh each time the button is clicked.
        My.Forms.PorsantForm.Close()
        Dim Result As DialogResult = My.Forms.PorsantForm.ShowDialog()
    End Sub

End Class
End Namespace
