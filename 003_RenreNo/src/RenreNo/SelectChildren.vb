' Edits the list of child goods for one good, kept as a comma-separated ID string. The caller sets
' GoodTypeID, GoodID and ChildIDs before showing the form. On load, the combo lists other goods of
' the same type, while the grid's lookup column gets all goods, and ChildIDs is split into grid
' rows. Add appends the combo's selection unless it is already listed, and the delete column
' removes a row. Save rebuilds ChildIDs and returns OK, and closing any other way leaves ChildIDs
' unchanged.
Namespace RenreNo
Public Class SelectChildren

    Public GoodTypeID As Integer
    Public GoodID As Integer
    ''' <summary>
    ''' Comma-separated IDs such as "3,7,12", read on load and overwritten only by Save.
    ''' </summary>
    Public ChildIDs As String

    Private Sub SelectChildren_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectChildren_Load() Handles MyBase.Load
        Try
            ' KeyPreview lets the form's KeyDown see Escape even when a child control has focus.
            Me.KeyPreview = True
            Dim GoodsDT As DataTable
            ' GoodID and GoodTypeID go straight into the SQL text, so they must be set before the
            ' form loads.
            GoodsDT = S_P_Select("SELECT dbo.Goods.*, dbo.Category.CategoryName AS CategoryName, dbo.Warranty.WarrantyName AS WarrantyName, dbo.Unite.UniteName AS UniteName, dbo.Tax.Tax AS NTax, dbo.Goods.LastInputPrice, dbo.Goods.Barcode FROM dbo.Unite RIGHT OUTER JOIN dbo.Warranty RIGHT OUTER JOIN dbo.Goods ON dbo.Warranty.ID = dbo.Goods.WarrantyID LEFT OUTER JOIN dbo.Category ON dbo.Goods.CategoryID = dbo.Category.ID LEFT OUTER JOIN dbo.Tax ON dbo.Goods.TaxID = dbo.Tax.ID ON dbo.Unite.ID = dbo.Goods.UniteID WHERE (Goods.ID <> " & GoodID & ") AND GoodTypeID = " & GoodTypeID, True, True, True, 30, False, True)
            CBGood.DataSource = GoodsDT
            CBGood.DisplayMember = "GoodName"
            CBGood.ValueMember = "ID"
            ' The column's lookup is unfiltered, so stored IDs that are missing from the combo
            ' list still display a name.
            GoodsDT = S_P_Select("SELECT dbo.Goods.*, dbo.Category.CategoryName AS CategoryName, dbo.Warranty.WarrantyName AS WarrantyName, dbo.Unite.UniteName AS UniteName, dbo.Tax.Tax AS NTax, dbo.Goods.LastInputPrice, dbo.Goods.Barcode FROM dbo.Unite RIGHT OUTER JOIN dbo.Warranty RIGHT OUTER JOIN dbo.Goods ON dbo.Warranty.ID = dbo.Goods.WarrantyID LEFT OUTER JOIN dbo.Category ON dbo.Goods.CategoryID = dbo.Category.ID LEFT OUTER JOIN dbo.Tax ON dbo.Goods.TaxID = dbo.Tax.ID ON dbo.Unite.ID = dbo.Goods.UniteID", True, True, True, 30, False, True)
            GoodIDCol.DataSource = GoodsDT
            GoodIDCol.DisplayMember = "GoodName"
            GoodIDCol.ValueMember = "ID"
            Dim Strs() As String = ChildIDs.Split(",")
            For i = 0 To Strs.Length - 1
                ' An empty ChildIDs splits into one "", and a trailing comma yields a final "",
                ' and CInt would throw on either.
                If Strs(i) = "" Then Continue For
                Dim j As Integer = DGVChildren.Rows.Add
                DGVChildren.Rows(DGVChildren.Rows.Count - 1).Cells(GoodIDCol.Name).Value = CInt(Strs(i))
            Next
        Catch ex As Exception
            LogException(ex, True)

        End Try
    End Sub

    Private Sub DGVChildren_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVChildren.CellClick
        If e.RowIndex > -1 Then
            ' Header clicks have RowIndex -1, and only a click in the delete column removes the
            ' row.
            If sender.Columns(e.ColumnIndex).Name = DelCol.Name Then
                sender.Rows.RemoveAt(e.RowIndex)
            End If
        End If
    End Sub

    Private Sub AddButt_Click(sender As Object, e As EventArgs) Handles AddButt.Click
        For i = 0 To DGVChildren.Rows.Count - 1
            ' A linear scan keeps each ID in the grid at most once.
            If DGVChildren.Rows(i).Cells(GoodIDCol.Name).Value = CBGood.SelectedValue Then
                MsgBox("این ماده قبلا اضافه شده است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                Exit Sub
            End If
        Next
        Dim j As Integer = DGVChildren.Rows.Add
        DGVChildren.Rows(DGVChildren.Rows.Count - 1).Cells(GoodIDCol.Name).Value = CBGood.SelectedValue
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' For example, rows 3 and 7 give "3,7", and an empty grid gives "".
        ChildIDs = ""
        For i = 0 To DGVChildren.Rows.Count - 1
            ChildIDs &= DGVChildren.Rows(i).Cells(GoodIDCol.Name).Value
            If i <> DGVChildren.Rows.Count - 1 Then
                ChildIDs &= ","
            End If
        Next
        ' An OK result tells the caller that ChildIDs holds the edited list.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handling DataError stops the grid from showing its default error dialog, and the error is
    ''' logged instead.
    ''' </summary>
    Private Sub DGVChildren_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVChildren.DataError
        LogException(e.Exception, True)
    End Sub
End Class
End Namespace
