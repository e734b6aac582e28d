Namespace RenreNo
Public Class SelectSN_Child
    ''' <summary>
    ''' Set by the caller before showing the form; the search query only returns rows with this
    ''' StuffID.
    ''' </summary>
    Public StuffID As Integer
    Public SN As String
    Private Sub SelectSN_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectStuff_Load() Handles Me.Load
        ' Lets the form's KeyDown see Escape even when a child control has focus.
        Me.KeyPreview = True
    End Sub

    Private Sub DGV_Stuff_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV_SN.CellClick
        ' Index -1 is a header click, which is ignored.
        If e.RowIndex > -1 Then
            SN = CStr(sender.Rows(e.RowIndex).Cells(SNCol.Name).Value)
            ' OK tells the caller that SN now holds the picked value.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Txt_Search_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Search.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Single quotes are doubled so the typed text stays inside the LIKE literal, which
            ' matches it anywhere in SN.
            Dim sq As Object = DB.GetTable("SELECT * FROM qrySN WHERE SN LIKE '%" & Txt_Search.Text.Replace("'", "''") & "%' AND StuffID=" & StuffID, True, True, True, 30UI, False, True)

            DGV_SN.DataSource = sq


        End If
    End Sub


End Class
End Namespace
