' Shows the distinct users from vw_Users in a grid, each with a tick box, and ticks the rows whose
' ID is already in UserIDs. When the user saves, it replaces UserIDs with the ticked IDs and
' returns OK. The caller sets UserIDs before opening the dialog and reads it back after an OK
' result.
Namespace RenreNo
Public Class SelectUsers
    ''' <summary>
    ''' Holds the IDs to pre-tick on load and the ticked IDs after a save.
    ''' </summary>
    Public UserIDs As Byte()
    Private Sub SelectUsers_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectUsers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.KeyPreview = True

            Dim DTUSERS As DataTable = DesignUtils.SelectDataTable("select distinct [PersonalID] as 'کاربر شماره',[FullName] as 'کاربر'  from [vw_Users]", True, True, True, 30, False, True)
            If DTUSERS.Rows.Count = 0 Then
                MsgBox("هیچ کاربری برای انتخاب وجود ندارد.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical)
                Me.Close()
                Exit Sub
            End If
            If UserIDs IsNot Nothing Then
                ' The tick column is added only when UserIDs was given.
                If Not DTUSERS.Columns.Contains("انتخاب") Then DTUSERS.Columns.Add("انتخاب", GetType(Boolean))
                For i = 0 To DTUSERS.Rows.Count - 1
                    ' A row is ticked when its PersonalID matches any entry in UserIDs.
                    If UserIDs.ToList.Exists(Function(x As Short) x = DTUSERS.Rows(i)("کاربر شماره")) Then
                        DTUSERS.Rows(i)("انتخاب") = True
                    End If
                Next
            End If
            Me.DGVUsers.DataSource = DTUSERS
        Catch ex As Exception
            WriteError(ex, True)
        End Try
    End Sub

    Private Sub DGVUsers_CellContentClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVUsers.CellClick
        ' A click on the tick column's header (row index -1) toggles every row. The new state
        ' comes from row 0: if it is ticked, all rows are cleared, otherwise all are ticked.
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso sender.Columns(e.ColumnIndex).Name = Me.SelectCol.Name Then
            ' A DBNull cell counts as unticked, so the test checks for it before reading the value
            ' as a Boolean.
            If DGVUsers.Rows(0).Cells(SelectCol.Name).Value IsNot DBNull.Value AndAlso DGVUsers.Rows(0).Cells(SelectCol.Name).Value Then
                For i = 0 To DGVUsers.Rows.Count - 1
                    DGVUsers.Rows(i).Cells(SelectCol.Name).Value = False
                Next
            Else
                For i = 0 To DGVUsers.Rows.Count - 1
                    DGVUsers.Rows(i).Cells(SelectCol.Name).Value = True
                Next
            End If
        End If
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Dim tmp As New List(Of Byte)
        For i = 0 To DGVUsers.Rows.Count - 1
            If DGVUsers.Rows(i).Cells(SelectCol.Name).Value IsNot DBNull.Value AndAlso DGVUsers.Rows(i).Cells(SelectCol.Name).Value Then
                ' Each ticked row's ID is converted to Byte.
                tmp.Add(DGVUsers.Rows(i).Cells(PersonalIDCol.Name).Value)
            End If
        Next
        ' UserIDs is replaced even when nothing is ticked, which leaves an empty array.
        UserIDs = tmp.ToArray
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DGVUsers_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVUsers.DataError
        WriteError(e.Exception, True)
    End Sub
End Class
End Namespace
