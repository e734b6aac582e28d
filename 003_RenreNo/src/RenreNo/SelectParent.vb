' Dialog that lets the user pick a goods-type row or clear the choice, then closes. The caller
' reads ParentID, Topic, Cost and Store afterward. DialogResult OK marks a row pick or a clear;
' Escape closes without setting it.
Imports System.Windows.Forms

Namespace RenreNo
Public Class SelectParent

    Public ParentID As Integer
    Public GoodTypeID As Integer
    Public Cost As Long
    Public Store As Long
    Public Topic As String

    Private Sub SelectParent_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectParent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            KeyPreview = True

            Location = New Point(500, 300)

            ' -1 means nothing was chosen. Escape keeps this value because only a row click
            ' assigns another ID.
            ParentID = -1

        Catch ex As Exception
            CurrentLogger.LogException(ex, True)
        End Try
    End Sub

    Private Sub SelectParent_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVGoodType.CellClick
        ' A header click has RowIndex -1 and is ignored.
        If e.RowIndex > -1 Then
            Topic = sender.Rows(e.RowIndex).Cells(Me.TopicCol.Name).Value
            ParentID = sender.Rows(e.RowIndex).Cells(Me.GoodTypeIDCol.Name).Value
            ' A null cost or store cell leaves the field's earlier value unchanged.
            If sender.Rows(e.RowIndex).Cells(Me.CostCol.Name).Value IsNot DBNull.Value Then
                Cost = sender.Rows(e.RowIndex).Cells(Me.CostCol.Name).Value
            End If
            If sender.Rows(e.RowIndex).Cells(Me.StoreCol.Name).Value IsNot DBNull.Value Then
                Store = sender.Rows(e.RowIndex).Cells(Me.StoreCol.Name).Value
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub ClearButt_Click(sender As Object, e As EventArgs) Handles ClearButt.Click
        ' Clearing still returns OK but with ParentID -1, so the caller sees a confirmed empty
        ' choice.
        ParentID = -1
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


End Class
End Namespace
