' Handles the cell events shared by the product-setting grids on this form. A double click on a
' writable photo cell loads a size-checked JPEG into the row and passes its bytes to ApplyImage.
' On a color cell it stores the picked color as four ARGB bytes and paints the cell with it. Value
' changes flag the row through its IsChanged-bound column, recompute the package total label, and
' tie the bespoke grid's mandatory flag to its default flag. After DGVGoodType binds, the stored
' color bytes are painted back onto the cells, and DGVGood's latest sort column and order are kept
' in two fields.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

#Region "Tag_TablePOS"
#End Region


#Region "Macro & Modules"

#Region "Events"

    ''' <summary>
    ''' Runs on content double clicks in seven grids and ignores read-only columns and the header
    ''' row (index -1). The editor depends on whether the column's DataPropertyName contains "Photo"
    ''' or "Color"; any other column does nothing.
    ''' </summary>
    Private Sub DGVAllUserControl_CellClick(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs) Handles DGVBespoken.CellContentDoubleClick, DGVGood.CellContentDoubleClick, DGVGoodType.CellContentDoubleClick, DGVIngredient.CellContentDoubleClick, DGVPackage.CellContentDoubleClick, DGVPackings.CellContentDoubleClick, DGVScoops.CellContentDoubleClick
        Try
            If sender.Columns(e.ColumnIndex).ReadOnly = True OrElse e.RowIndex = -1 Then Exit Sub
            Dim OpenFile As New OpenFileDialog
            Dim ColorDialogForColor As New ColorDialog
            If sender.Columns(e.ColumnIndex).DataPropertyName.Contains("Photo") Then
                OpenFile.Filter = "JPeg Image|*.jpg"
                If OpenFile.ShowDialog = DialogResult.OK Then
                    Dim imgfileinfo As New IO.FileInfo(OpenFile.FileName)
                    ' The limits are in bytes: 100000 for DGVIngredient and 500000 for the other
                    ' grids. A 250000-byte file is refused in DGVIngredient but accepted
                    ' elsewhere. A refused file only shows a message and changes nothing in the
                    ' row.
                    If sender.Name = DGVIngredient.Name AndAlso imgfileinfo.Length > 100000 Then
                        Dim result As MsgBoxResult = MsgBox("Image Moraja - تصویر برای تناسب استانداردسازی میشود - تصویر زیر صد کیلوبایت برای محصول", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "Error")
                    ElseIf imgfileinfo.Length > 500000 Then
                        Dim result As MsgBoxResult = MsgBox("Image Moraja - تصویر برای تناسب استانداردسازی میشود - تصویر زیر پونصد کیلوبایت برای محصول", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "Error")
                    Else
                        ' The Finally block closes the file stream even when reading, ApplyImage
                        ' or decoding throws.
                        Dim fs = New IO.FileStream(OpenFile.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                        Try
                        Dim br = New IO.BinaryReader(fs)
                        ' The buffer is sized to the whole file length, so one Read call is meant
                        ' to fill it.
                        Dim bytes = New Byte(fs.Length - 1) {}
                        Dim bytesRead = fs.Read(bytes, 0, bytes.Length)
                        ' The raw file bytes go to ApplyImage with the row's IngredientIDCol2
                        ' value and the number 1, before the cell shows the decoded image.
                        ApplyImage(bytes, sender.Rows(e.RowIndex).Cells(IngredientIDCol2.Name).Value, 1)
                        Dim ms = New IO.MemoryStream(bytes)
                        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Image.FromStream(ms)
                        Finally
                            fs.Close()
                        End Try
                        ' The row is flagged by finding the column whose DataPropertyName is
                        ' exactly "IsChanged", so the grids' differing column names don't matter.
                        ' A grid without such a column gets no flag.
                        For Each Column As DataGridViewColumn In sender.Columns
                            If Column.DataPropertyName = "IsChanged" Then
                                sender.Rows(e.RowIndex).Cells(Column.Name).Value = Changed
                                Exit For
                            End If
                        Next
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).DataPropertyName.Contains("Color") Then
                ' Cancelling the dialog leaves the row untouched.
                If ColorDialogForColor.ShowDialog = DialogResult.Cancel Then Exit Sub
                ' The byte order is A, R, G, B, which DGV_BindingCompleteForColorButton passes
                ' back to Color.FromArgb in the same order.
                Dim argbColor(3) As Byte
                argbColor(0) = ColorDialogForColor.Color.A
                argbColor(1) = ColorDialogForColor.Color.R
                argbColor(2) = ColorDialogForColor.Color.G
                argbColor(3) = ColorDialogForColor.Color.B
                ' The bytes and styles go to the row's ColorCol1 cell. Fore and back colors are
                ' equal, selected or not, so the cell shows a solid swatch.
                sender.Rows(e.RowIndex).Cells(ColorCol1.Name).Value = argbColor
                sender.Rows(e.RowIndex).Cells(ColorCol1.Name).Style.BackColor = ColorDialogForColor.Color
                sender.Rows(e.RowIndex).Cells(ColorCol1.Name).Style.SelectionBackColor = ColorDialogForColor.Color
                sender.Rows(e.RowIndex).Cells(ColorCol1.Name).Style.ForeColor = ColorDialogForColor.Color
                sender.Rows(e.RowIndex).Cells(ColorCol1.Name).Style.SelectionForeColor = ColorDialogForColor.Color
            End If
        Catch ex As Exception
            ' Any exception from the dialogs, file reading or cell writes is passed to ShowErr
            ' instead of propagating out of the event.
            ShowErr(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Of the data errors in six grids, only one in DGVGood's PrinterIDsCol3 column is acted on.
    ''' The offending value is shown and then replaced with DBNull. For every other grid and column
    ''' the handler does nothing.
    ''' </summary>
    Private Sub DGV_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVBespoken.DataError, DGVGood.DataError, DGVGood_Ingredient.DataError, DGVIngredient.DataError, DGVIngredientType.DataError, DGVPackageGood.DataError
        If sender.Name = DGVGood.Name And sender.Columns(e.ColumnIndex).Name = PrinterIDsCol3.Name Then
            Dim Result As MsgBoxResult = MsgBox(sender.Columns(e.ColumnIndex).Name & " with value :<" & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, MsgBoxStyle.OkOnly)
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            Return
        End If
    End Sub

    ''' <summary>
    ''' While _isPaste or _isLastKeyDown is True, the CellValueChanged handler skips all of its
    ''' work.
    ''' </summary>
    Dim _isPaste As Boolean
    Dim _isLastKeyDown As Boolean
    ''' <summary>
    ''' Set to True by each edit that the change handler processes; nothing in this file resets it.
    ''' </summary>
    Dim _cellChangeFlag As Boolean
    ''' <summary>
    ''' Handles value changes in nine grids; changes on the header row are ignored.
    ''' </summary>
    Private Shadows Sub DGVAllUserControl_CellValueChanged(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs) Handles DGVBespoken.CellValueChanged, DGVGood.CellValueChanged, DGVGoodType.CellValueChanged, DGVGood_Ingredient.CellValueChanged, DGVIngredient.CellValueChanged, DGVPackage.CellValueChanged, DGVPackageGood.CellValueChanged, DGVPackings.CellValueChanged, DGVScoops.CellValueChanged
        Try

            If _isLastKeyDown = False And _isPaste = False AndAlso e.RowIndex > -1 Then
                _cellChangeFlag = True

                ' Skipped when the edited column's Name contains "IsChanged", because writing that
                ' cell again would raise this event once more.
                If Not sender.Columns(e.ColumnIndex).Name.Contains("IsChanged") Then
                    For Each Column As DataGridViewColumn In sender.Columns
                        If Column.DataPropertyName = "IsChanged" Then
                            sender.Rows(e.RowIndex).Cells(Column.Name).Value = Changed
                            Exit For
                        End If
                    Next
                End If

                ' Only edits to the discount or number column trigger the recompute, and the total
                ' covers every row of the sender, not just the edited one.
                If sender.Columns(e.ColumnIndex).Name = DiscountPerCol6.Name OrElse sender.Columns(e.ColumnIndex).Name = NumberCol6.Name Then
                    If sender.RowCount > 0 Then
                        Dim Total As Decimal
                        For Index As Integer = 0 To sender.RowCount - 1
                            ' Price 20000, number 3, discount 10 gives 20000 * 3 * 0.9 = 54000.
                            Total += sender.Rows(Index).Cells(Me.PriceCol6.Name).Value * sender.Rows(Index).Cells(Me.NumberCol6.Name).Value * (1 - (sender.Rows(Index).Cells(Me.DiscountPerCol6.Name).Value / 100))
                        Next
                        ' "#,#0" groups thousands and drops fractions, so 54000 shows as "54,000"
                        ' followed by the default currency.
                        TotalCostLbPackage.Text = Total.ToString("#,#0") & AppAttribute.DefaultCurrency
                    End If
                End If

                ' Checking Mandatory in the bespoke grid also checks Default; unchecking Mandatory
                ' leaves Default as it is.
                If sender.Name = DGVBespoken.Name AndAlso DGVBespoken.Columns(e.ColumnIndex).Name = MandatoryCol_Bes.Name AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then sender.Rows(e.RowIndex).Cells(DefualtCol_Bes.Name).Value = True

            End If
        Catch ex As Exception
            ShowErr(ex, True)
        End Try


    End Sub
    ''' <summary>
    ''' Both fields are written by DGVSorted_Event with DGVGood's last sort.
    ''' </summary>
    Dim SortedColumneSender As DataGridViewColumn
    Dim SortedOrder As SortOrder
    ''' <summary>
    ''' Once DGVGoodType finishes binding, each ColorCol1 cell holding bytes is painted from them.
    ''' The bytes {255, 0, 128, 0} give an opaque color with R 0, G 128 and B 0. DBNull cells keep
    ''' the default style.
    ''' </summary>
    Private Sub DGV_BindingCompleteForColorButton(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGVGoodType.DataBindingComplete
        For ordIndex As Integer = 0 To DGVGoodType.Rows.Count - 1
            If DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Value Is DBNull.Value Then Continue For
            Dim argb As System.Drawing.Color = Color.FromArgb(DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Value(0), DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Value(1), DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Value(2), DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Value(3))
            DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Style.BackColor = argb
            DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Style.SelectionBackColor = argb
            DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Style.ForeColor = argb
            DGVGoodType.Rows(ordIndex).Cells(ColorCol1.Name).Style.SelectionForeColor = argb
        Next
    End Sub

    ''' <summary>
    ''' Records the column and direction of the latest sort on DGVGood into the two fields above.
    ''' </summary>
    Private Sub DGVSorted_Event(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.EventArgs) Handles DGVGood.Sorted
        SortedColumneSender = sender.SortedColumn
        SortedOrder = sender.SortOrder
    End Sub

#End Region



#End Region


End Class
End Namespace
