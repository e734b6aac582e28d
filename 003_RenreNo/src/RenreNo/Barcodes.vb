' Lets the user edit the barcode rows of one good in a grid bound to rows read from the Barcodes
' table for GoodID. Load divides each stored price by UserInfo.Currency.Unit for display.
' SaveButt_Click checks every row, multiplies prices back by the unit and saves the bound table.
' If the save fails, it divides them again so the grid stays in display units. The cell handlers
' delete rows and check edited values, RowsAdded stamps GoodID on rows, and the dialog result is
' OK only after a successful save.
Namespace RenreNo
Public Class Barcodes
    ''' <summary>
    ''' The caller must set this before the form loads, because both the query and the new-row
    ''' stamping read it.
    ''' </summary>
    Public GoodID As Integer
    Private Sub Barcodes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Barcodes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any close other than a successful save, including Escape, reports Cancel to the caller.
        If Me.DialogResult <> DialogResult.OK Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub Barcodes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' KeyPreview lets Escape reach the form's KeyDown even while the grid has focus.
            Me.KeyPreview = True

            Dim dt As New DataTable
            DGVBarcodes.Columns(PriceCol.Name).HeaderText = "قیمت فروش (" & Globals.UserInfo.MoneySign & ")"
            dt = DBC.ExecuteCommand("SELECT * FROM Barcodes WHERE GoodID=" & GoodID, True, True, True, 30UI, False, True)
            DGVBarcodes.DataSource = dt
            '# Adjust curr view #
            If DGVBarcodes.RowCount > 0 Then
                For i = 0 To DGVBarcodes.RowCount - 1 'Steps through the recordset 
                    ' Only rows holding both a barcode and a price are converted; for example, a
                    ' stored 50000 with a unit of 10 shows as 5000.
                    If Not DGVBarcodes.Rows(i).IsNewRow AndAlso DGVBarcodes.Rows(i).Cells(BarcodeCol.Name).Value IsNot DBNull.Value AndAlso (DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value IsNot DBNull.Value) Then
                        DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value = DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value / UserInfo.Currency.Unit
                    End If
                Next
            End If
        Catch ex As Exception

            ExceptionHandler(ex, True)
        End Try
    End Sub
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        For Each row As DataGridViewRow In DGVBarcodes.Rows
            If row.IsNewRow Then Continue For
            ' A price that is empty once Helpers.NZW is stripped counts as missing. Checking stops
            ' at the first failing row, which is selected and scrolled into view.
            If row.Cells(PriceCol.Name).Value Is DBNull.Value OrElse row.Cells(PriceCol.Name).Value.ToString.Replace(Helpers.NZW, "") = "" Then
                MsgBox("قیمت فروش را وارد نمائید", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
                DGVBarcodes.ClearSelection()
                DGVBarcodes.Rows(row.Index).Selected = True
                DGVBarcodes.FirstDisplayedScrollingRowIndex = row.Index
                Exit Sub
            End If
            ' A barcode shorter than five characters after stripping Helpers.NZW is rejected, the
            ' same limit CellEndEdit applies.
            If row.Cells(BarcodeCol.Name).Value Is DBNull.Value OrElse row.Cells(BarcodeCol.Name).Value.ToString.Replace(Helpers.NZW, "").Length < 5 Then
                MsgBox("بارکد را وارد نمائید", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
                DGVBarcodes.ClearSelection()
                DGVBarcodes.Rows(row.Index).Selected = True
                DGVBarcodes.FirstDisplayedScrollingRowIndex = row.Index
                Exit Sub
            End If
            If (row.Cells(PriceCol.Name).Value IsNot DBNull.Value) Then
                Try
                    ' A price that cannot convert to Long falls into the Catch; a negative one is
                    ' refused in the branch below.
                    Dim tmp As Long = Convert.ToInt64(row.Cells(PriceCol.Name).Value)
                    If tmp < 0 Then
                        MsgBox("قیمت فروش " & row.Cells(PriceCol.Name).Value & " نامعتبر است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
                        Exit Sub
                    End If
                Catch ex As Exception
                    Dim msg As MsgBoxResult = MsgBox("قیمت فروش " & row.Cells(PriceCol.Name).Value & " نامعتبر می باشد. جهت نهائی کردن آن باید معتبر باشد", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
                    DGVBarcodes.ClearSelection()
                    DGVBarcodes.Rows(row.Index).Selected = True
                    DGVBarcodes.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End Try
            End If
            If (row.Cells(DiscountPerCol.Name).Value IsNot DBNull.Value) Then
                Try
                    ' The discount is only checked for conversion to Long; no range is enforced
                    ' here.
                    Dim tmp As Long = Convert.ToInt64(row.Cells(DiscountPerCol.Name).Value)
                Catch ex As Exception
                    Dim msg As MsgBoxResult = MsgBox("درصد تخفیف " & row.Cells(DiscountPerCol.Name).Value & " نامعتبر می باشد. جهت نهائی کردن آن باید معتبر باشد", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
                    DGVBarcodes.ClearSelection()
                    DGVBarcodes.Rows(row.Index).Selected = True
                    DGVBarcodes.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End Try
            End If
        Next
        If (DGVBarcodes.RowCount > 0) Then
            ' Prices go back to stored units only after every row has passed, so an early Exit Sub
            ' leaves the displayed values untouched; for example, 5000 × 10 = 50000.
            For i = 0 To DGVBarcodes.RowCount - 1 'Steps through the recordset 
                If Not DGVBarcodes.Rows(i).IsNewRow AndAlso DGVBarcodes.Rows(i).Cells(BarcodeCol.Name).Value IsNot DBNull.Value AndAlso DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value IsNot DBNull.Value Then
                    DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value = DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value * UserInfo.Currency.Unit
                End If
            Next
        End If
        ' The grid's bound DataTable is saved, so edits, added rows and rows removed through
        ' DelCol are all written through it.
        Dim updated As Boolean = DBC.SaveDataTable(CType(DGVBarcodes.DataSource, DataTable), "Barcodes", False, Nothing)
        If updated = True Then
            Dim msg As MsgBoxResult = MsgBox("با موفقیت تخصیص یافت", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
            DBC.GetAllTablesData(True, True)
            Me.DialogResult = DialogResult.OK
        Else
            Dim msg As MsgBoxResult = MsgBox("مشکلی در ذخیره بارکد ها به وجود آمده است" & DBC.LastError, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
            ' Dividing back returns the grid to display units, so a second save attempt does not
            ' multiply the prices twice.
            For i = 0 To DGVBarcodes.RowCount - 1
                If Not DGVBarcodes.Rows(i).IsNewRow AndAlso DGVBarcodes.Rows(i).Cells(BarcodeCol.Name).Value IsNot DBNull.Value AndAlso DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value IsNot DBNull.Value Then
                    DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value = DGVBarcodes.Rows(i).Cells(PriceCol.Name).Value / UserInfo.Currency.Unit
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' No Handles clause attaches this method to an event in this class.
    ''' </summary>
    Private Sub SaveButt_GotFocus(sender As Object, e As EventArgs)
        Helpers.SaveButt_Click()
    End Sub

    Private Sub DGV_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVBarcodes.CellClick
        ' A click in DelCol removes the row at once, with no confirmation; the new-row placeholder
        ' is excluded.
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 AndAlso sender.Columns(e.ColumnIndex).Name = DelCol.Name AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
            sender.Rows().RemoveAt(e.RowIndex)
        ElseIf e.RowIndex > -1 AndAlso e.ColumnIndex > -1 AndAlso sender.Columns(e.ColumnIndex).Name = BarcodeCol.Name Then
            ' Clicks in the barcode column go to Helpers.BarCodeDGV_DoubleClick. Every other
            ' click, including header clicks where an index is -1, calls Helpers.SaveButt_Click.
            Helpers.BarCodeDGV_DoubleClick()
        Else
            Helpers.SaveButt_Click()
        End If
    End Sub

    Private Sub DGV_CellEndEdit(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVBarcodes.CellEndEdit
        If e.RowIndex > -1 Then
            If ((sender.Columns(e.ColumnIndex).Name = PriceCol.Name) Or (sender.Columns(e.ColumnIndex).Name = DiscountPerCol.Name)) AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
                ' Blank entries are left alone, and only non-empty text is tested.
                If (sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(Helpers.NZW, "") <> "") Then
                    Try
                        ' The implicit conversion to Long throws on non-numeric text, so the cell
                        ' is cleared and the user is warned.
                        Dim tmp As Long = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    Catch ex As Exception
                        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        MsgBox("قیمت فقط می تواند شامل عدد لاتین باشد", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
                    End Try
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = BarcodeCol.Name AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
                ' A non-empty barcode under five characters is reset to DBNull, which
                ' SaveButt_Click will then report as missing.
                If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(Helpers.NZW, "") <> "" AndAlso (sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(Helpers.NZW, "").Length < 5) Then
                    Dim msg As MsgBoxResult = MsgBox("بارکد معتبر وارد نمائید", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, nicp)
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                End If
            End If

        End If
    End Sub

    Private Sub DGV_RowsAdded(sender As DataGridView, e As DataGridViewRowsAddedEventArgs) Handles DGVBarcodes.RowsAdded
        ' Every row is rescanned on each addition, so rows from data binding and rows typed by the
        ' user all receive GoodID when theirs is null. With And, both conditions are evaluated.
        Dim b = sender.RowCount - 1

        For i = 0 To b 'Steps through the recordset 
            If sender.Rows(i).Cells(GoodIDCol.Name).Value Is DBNull.Value And Not sender.Rows(i).IsNewRow Then
                sender.Rows(i).Cells(GoodIDCol.Name).Value = GoodID
            End If
        Next
    End Sub

End Class
End Namespace
