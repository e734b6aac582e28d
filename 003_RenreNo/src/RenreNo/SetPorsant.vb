' A form whose grid lets the user delete a row through a delete column after confirming, and which
' closes on Escape.
Imports RenreNo.MyBase
Imports RenreNo.Utility

Namespace RenreNo
Public Class SetPorsant

    ''' <summary>
    ''' Shared, so every instance of this form sees the same payment list.
    ''' </summary>
    Public Shared _Payment As List(Of Payment) = New List(Of Payment)()
#Region "DataGridViewButtonColumn Click "
    Private Sub On_DGV_CellContentClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPayBills.CellClick
        ' Although it is named for content clicks, this handles every cell click, so header clicks
        ' with row index -1 are skipped here.
        If e.RowIndex > -1 Then
            If sender.Columns(e.ColumnIndex).Name = DelCol.Name Then
                ' The uncommitted new row cannot be removed, so it is left alone.
                If Not sender.Rows(e.RowIndex).IsNewRow Then
                    ' Only a Yes answer removes the row.
                    If MsgBox(MeDictionary.GdeleteMessage, vbQuestion + vbYesNo + vbMsgBoxRight + vbMsgBoxRtlReading, MeDictionary.GMainform) = vbYes Then
                        sender.Rows.RemoveAt(e.RowIndex)
                    End If
                End If
            End If
        End If
    End Sub
#End Region
    Public Shared PayCardDone As Boolean
    Public Shared PayCardErore As Boolean
    Dim _AmountSum As Decimal

    Public CourierCost As ULong
    Public AddedValueTax As ULong

    Private Sub SetPorsant_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private _orderStatus As Boolean
    Private Sub SetPorsant_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub
End Class
End Namespace
