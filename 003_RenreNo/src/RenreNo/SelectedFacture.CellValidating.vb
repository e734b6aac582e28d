' Validates each edit in the selected-items grid before it is committed. A failing edit is
' discarded with CancelEdit, and e.Cancel is never set. Store, number and bespoken-ID cells must
' be numeric where required. For the listed facture types, while ChangeUpdateFacture is True,
' Components2.StuffRemainCount_ForChangeFacture is asked whether the row's item, and each item in
' its bespoken-ID list, would keep enough remaining stock. Discount and tax cells must be empty,
' or numeric and not above 100.
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The stock-remaining checks below run only while this is True; as a Boolean field it starts
    ''' False.
    ''' </summary>
    Private ChangeUpdateFacture As Boolean

    ''' <summary>
    ''' The parameter named DataGridView1 is the grid that raised the event, DGV_SelectedStuffs.
    ''' CancelEdit throws away the pending value so the cell keeps its committed one.
    ''' </summary>
    Private Sub DataGridView1_CellValidating(DataGridView1 As DataGridView, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGV_SelectedStuffs.CellValidating
        ' Stock checks run only for these seven FactoreTypeID values. For any other type, store,
        ' number and bespoken edits get only the numeric test.
        Dim HaveStoreCount As Boolean = (FactoreTypeID = 2 Or FactoreTypeID = 3 Or FactoreTypeID = 5 Or FactoreTypeID = 7 Or FactoreTypeID = 8 Or FactoreTypeID = 12 Or FactoreTypeID = 11)
        If DataGridView1.Columns(e.ColumnIndex).Name = StoreIDCol.Name Or DataGridView1.Columns(e.ColumnIndex).Name = NumberCol.Name Or DataGridView1.Columns(e.ColumnIndex).Name = BespokenIDsCol.Name Then
            ' The store column skips the numeric test. A number or bespoken-ID edit that IsNumeric
            ' rejects is discarded.
            If DataGridView1.Columns(e.ColumnIndex).Name = StoreIDCol.Name = False AndAlso Not IsNumeric(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue) Then
                DataGridView1.CancelEdit()
            ElseIf HaveStoreCount Then
                ' Store edits are always checked. Number and bespoken edits are checked only when
                ' the edited text differs from the committed value, so an unchanged cell triggers
                ' no lookup.
                If DataGridView1.Columns(e.ColumnIndex).Name = StoreIDCol.Name OrElse DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue <> DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then
                    Dim ChangeCount As Decimal
                    Dim ChangeStoreID As Integer
                    ' Skipped while Convert_Facture is True, or when the row has no committed
                    ' store or number yet.
                    If Convert_Facture = False AndAlso DataGridView1.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value IsNot DBNull.Value AndAlso DataGridView1.Rows(e.RowIndex).Cells(NumberCol.Name).Value IsNot DBNull.Value Then
                        ChangeCount = CDec(DataGridView1.Rows(e.RowIndex).Cells(NumberCol.Name).Value)
                        ChangeStoreID = DataGridView1.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value
                        ' The count comes from the committed number cell, unless that cell is the
                        ' one being edited; then the new value is checked. The store always comes
                        ' from the committed cell value.
                        If DataGridView1.Columns(e.ColumnIndex).Name = NumberCol.Name Then ChangeCount = e.FormattedValue
                        If ChangeStoreID > 0 Then
                            ' The store ID goes to the check after integer division by ten, so 123
                            ' becomes 12. When FactureDate differs from Components2.MaxDate, the
                            ' check first runs at that date and time. Only if that passes does it
                            ' run again with date and time zero. MsgStr, as passed to the failing
                            ' check, is shown.
                            Dim MsgStr As String

                            '=========================================بررسی کم شدن اجناس در یک تاریخ خاص بدلیل اصلاح فاکتور
                            '=========================================بررسی کم شدن اجناس بدلیل اصلاح فاکتور
                            If ChangeUpdateFacture AndAlso ((FactureDate <> Components2.MaxDate AndAlso Components2.StuffRemainCount_ForChangeFacture(DataGridView1.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value, ChangeStoreID \ 10, ChangeCount, MsgStr, 0, FactureDate, FactureTime) = False) OrElse Components2.StuffRemainCount_ForChangeFacture(DataGridView1.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value, ChangeStoreID \ 10, ChangeCount, MsgStr, 0, 0, 0) = False) Then
                                MsgBox(MsgStr, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, CommercialName)
                                DataGridView1.CancelEdit()
                            Else
                                Dim BespokenIDCol() As String
                                If DataGridView1.Columns(e.ColumnIndex).Name = BespokenIDsCol.Name Then
                                    ' While the bespoken column is being edited its new text is
                                    ' split; otherwise the committed list is. Entries are
                                    ' separated by backticks.
                                    BespokenIDCol = DataGridView1.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).EditedFormattedValue.ToString.Split("`")
                                Else
                                    BespokenIDCol = DataGridView1.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value.ToString.Split("`")
                                End If
                                For I = 0 To BespokenIDCol.Length - 1
                                    ' Each numeric entry packs an item and a multiplier. For
                                    ' 2000345, the part Mod 1000000 is 345, giving item ID 3452,
                                    ' and 2000345 \ 1000000 + 1 = 3 multiplies the count, so a
                                    ' count of 4 checks 12. Empty and non-numeric entries are
                                    ' skipped.
                                    If BespokenIDCol(I) <> "" AndAlso IsNumeric(BespokenIDCol(I)) Then
                                        '=========================================بررسی کم شدن اجناس در یک تاریخ خاص بدلیل اصلاح فاکتور
                                        '=========================================بررسی کم شدن اجناس بدلیل اصلاح فاکتور
                                        If Convert_Facture = False AndAlso ChangeUpdateFacture AndAlso ((FactureDate <> Components2.MaxDate AndAlso Components2.StuffRemainCount_ForChangeFacture((CDbl(BespokenIDCol(I)) Mod 1000000) * 10 + 2, ChangeStoreID \ 10, ChangeCount * (CLng(BespokenIDCol(I)) \ 1000000 + 1), MsgStr, 0, FactureDate, FactureTime) = False) OrElse Components2.StuffRemainCount_ForChangeFacture((CDbl(BespokenIDCol(I)) Mod 1000000) * 10 + 2, ChangeStoreID \ 10, ChangeCount * (CLng(BespokenIDCol(I)) \ 1000000 + 1), MsgStr, 0, 0, 0) = False) Then
                                            Dim Result As MsgBoxResult = MsgBox(MsgStr, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, CommercialName)
                                            DataGridView1.CancelEdit()
                                            ' Stops at the first failing entry, so each edit shows
                                            ' one message at most.
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf DataGridView1.Columns(e.ColumnIndex).Name = DiscountPerCol.Name Or DataGridView1.Columns(e.ColumnIndex).Name = TaxCol.Name Or DataGridView1.Columns(e.ColumnIndex).Name = PriceCol.Name Then
            ' Price edits reach this branch but get no checks here.
            If DataGridView1.Columns(e.ColumnIndex).Name = DiscountPerCol.Name Or DataGridView1.Columns(e.ColumnIndex).Name = TaxCol.Name Then
                ' An empty or DBNull discount or tax is accepted as it is.
                If DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue Is DBNull.Value OrElse DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue = "" Then Exit Sub
                If Not IsNumeric(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue) Then
                    Dim Result As MsgBoxResult = MsgBox(GrillingLanguage(43843), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, CommercialName)
                    DataGridView1.CancelEdit()
                ElseIf DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue > 100 Then
                    ' Only the upper bound is enforced. 150 is rejected, 100 passes, and negative
                    ' values are not checked.
                    Dim Result As MsgBoxResult = MsgBox(GrillingLanguage(43845), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, CommercialName)
                    DataGridView1.CancelEdit()
                End If
            End If
        End If
    End Sub
End Class
End Namespace
