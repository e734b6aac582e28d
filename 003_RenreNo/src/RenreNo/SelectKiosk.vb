' A dialog that lets the user pick active kiosks from a grid and, optionally, set a vending ID,
' discount percentage and price for each one. The caller fills the four public arrays before
' showing the form. Load reads the active kiosks, ticks the rows whose Kiosk_ID is in KioskIDs and
' copies in the matching entries of the other arrays. On save, the ticked rows are written back
' into new arrays, DialogResult becomes OK, and the caller reads the arrays again. The arrays are
' parallel: index i in each one refers to the same kiosk.
Namespace RenreNo
Public Class SelectKiosk
    ''' <summary>
    ''' Serves as both input and output. On return it holds the ticked kiosks in grid row order, and
    ''' the other three arrays follow the same indexes.
    ''' </summary>
    Public KioskIDs As Byte()
    Public VendingIDs As Byte()
    Public DiscountPers As Byte()
    Public Prices As UInt32()

    Private Sub SelectKiosk_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SelectKiosk_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.KeyPreview = True
            ' The grid and the code below use the columns Kiosk_ID and Selected, so the query
            ' result must contain both.
            Dim KiosksDT As DataTable = M.ReadRecordsOf("SELECT * FROM dbo.Kiosk WHERE IsActive = 1", True, True, True, 30, False, True)

            If KiosksDT.Rows.Count = 0 Then
                MsgBox("دستگاهی یافت نشد.", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading)
                Me.Close()
                Exit Sub
            End If

            If KioskIDs IsNot Nothing Then

                For rowI = 0 To KiosksDT.Rows.Count - 1
                    ' The position found here indexes all parallel arrays. For example, with
                    ' KioskIDs = {3, 7}, the row whose Kiosk_ID is 7 gets index 1 and takes
                    ' VendingIDs(1), DiscountPers(1) and Prices(1).
                    Dim kioskidI = KioskIDs.ToList.FindIndex(Function(kid As Short) kid = KiosksDT.Rows(rowI).Item("Kiosk_ID"))
                    If kioskidI > -1 Then
                        KiosksDT.Rows(rowI).Item("Selected") = True
                        If VendingIDs IsNot Nothing Then
                            KiosksDT.Rows(rowI).Item(VendingIDCol.DataPropertyName) = VendingIDs(kioskidI)
                        End If
                        If DiscountPers IsNot Nothing AndAlso DiscountPers.Length > kioskidI Then
                            KiosksDT.Rows(rowI).Item(DiscountPerCol.DataPropertyName) = DiscountPers(kioskidI)
                        End If
                        If Prices IsNot Nothing AndAlso Prices.Length > kioskidI Then
                            KiosksDT.Rows(rowI).Item(PriceCol.DataPropertyName) = Prices(kioskidI)
                        End If
                    End If
                Next

            End If

            DGVKiosk.DataSource = KiosksDT
        Catch ex As Exception
            M.ShowError(ex, True)
        End Try
    End Sub

    Private Sub DGVKiosk_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVKiosk.CellClick

        ' Clicking the Select column header toggles every row. The first row's current value
        ' decides the direction: if it is ticked, all rows are cleared; otherwise all are ticked.
        If e.RowIndex = -1 And sender.Columns(e.ColumnIndex).Name = SelectCol.Name Then
            If DGVKiosk.Rows(0).Cells(SelectCol.Name).Value IsNot DBNull.Value AndAlso CType(DGVKiosk.Rows(0).Cells(SelectCol.Name).Value, Boolean) Then
                For i = 0 To DGVKiosk.Rows.Count - 1
                    DGVKiosk.Rows(i).Cells(SelectCol.Name).Value = False
                Next
            Else
                For i = 0 To DGVKiosk.Rows.Count - 1
                    DGVKiosk.Rows(i).Cells(SelectCol.Name).Value = True
                Next
            End If
        End If

    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Dim KioskIDsTmp, VendingIDsTmp, DiscountPersTmp As New List(Of Byte)
        Dim PricesTmp As New List(Of UInt32)

        For row = 0 To DGVKiosk.Rows.Count - 1


            ' A DBNull Select cell counts as unticked, so that row is skipped.
            If DGVKiosk.Rows(row).Cells(SelectCol.Name).Value IsNot DBNull.Value AndAlso CType(DGVKiosk.Rows(row).Cells(SelectCol.Name).Value, Boolean) Then

                ' A kiosk ID above 255 does not fit in a Byte. The row is reported and left out,
                ' and saving goes on with the remaining rows.
                If DGVKiosk.Rows(row).Cells(KioskIDCol.Name).Value > CByte(255) Then
                    MsgBox("Kiosk یافت نشد.", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, Nothing)
                Else

                    KioskIDsTmp.Add(DGVKiosk.Rows(row).Cells(KioskIDCol.Name).Value)
                    ' A hidden or empty cell is stored as 0, which keeps each list the same length
                    ' as KioskIDsTmp.
                    If DGVKiosk.Columns(VendingIDCol.Name).Visible AndAlso DGVKiosk.Rows(row).Cells(VendingIDCol.Name).Value IsNot DBNull.Value Then
                        VendingIDsTmp.Add(DGVKiosk.Rows(row).Cells(VendingIDCol.Name).Value)
                    Else
                        VendingIDsTmp.Add(0)
                    End If

                    If DGVKiosk.Columns(DiscountPerCol.Name).Visible AndAlso DGVKiosk.Rows(row).Cells(DiscountPerCol.Name).Value IsNot DBNull.Value Then
                        DiscountPersTmp.Add(DGVKiosk.Rows(row).Cells(DiscountPerCol.Name).Value)
                    Else
                        DiscountPersTmp.Add(0)
                    End If

                    If DGVKiosk.Columns(PriceCol.Name).Visible AndAlso DGVKiosk.Rows(row).Cells(PriceCol.Name).Value IsNot DBNull.Value Then
                        PricesTmp.Add(DGVKiosk.Rows(row).Cells(PriceCol.Name).Value)
                    Else
                        PricesTmp.Add(0)
                    End If

                End If

            Else
                Continue For
            End If

        Next

        KioskIDs = KioskIDsTmp.ToArray
        ' The vending column's visibility decides whether all three side arrays are returned. When
        ' the column is hidden they become Nothing, which Load then skips.
        If DGVKiosk.Columns(VendingIDCol.Name).Visible Then
            VendingIDs = VendingIDsTmp.ToArray
            DiscountPers = DiscountPersTmp.ToArray
            'indexes of prices are corresponds to VendingIDsTmp
            Prices = PricesTmp.ToArray
        Else
            VendingIDs = Nothing
            DiscountPers = Nothing
            Prices = Nothing
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DGVKiosk_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVKiosk.DataError
        M.ShowError(e.Exception, True)
        MsgBox(e.Exception.ToString)
        ' After the error is shown, the bad cell is reset to DBNull, so SaveButt_Click reads it as
        ' empty and stores 0.
        sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
    End Sub

End Class
End Namespace
