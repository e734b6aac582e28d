' Moved out of MenuReport.13.vb: the column chooser (ColumnSelection, the SelectColumns dialog of the
' touch-screen issue) waits for that dialog to come into the build.
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    Private Sub Butt_ColSalesSelect_Click_C(sender As Object, e As EventArgs) Handles Butt_ColSelect_C.Click
        ' The shared selection form is closed before it is set up again, so ShowDialog is never
        ' called while it is still shown.
        ColumnSelection.Close()
        If sender.name = Butt_ColSelect_C.Name Then
            ' The orders grid has priority. The report grid is edited only when the orders grid is
            ' hidden, and nothing happens when neither grid is visible. Each grid saves its layout
            ' under its own setting keys.
            If DGVOrders.Visible = True Then
                ColumnSelection.DGV = DGVOrders
                If ColumnSelection.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Setting.DisplayColumn = ColumnSelection.Col_DisplayIndexes
                    Setting.VisibleColumn = ColumnSelection.Col_Values
                    Setting.TitleColumn = ColumnSelection.Col_Name
                    DGVOrders = ColumnSelection.DGV
                End If
            Else
                If DGVReport.Visible Then
                    ColumnSelection.DGV = DGVReport
                    If ColumnSelection.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Setting.DisplayVente_Col_VIP = ColumnSelection.Col_DisplayIndexes
                        Setting.VisibleVente_Col_VIP = ColumnSelection.Col_Values
                        Setting.TitleVente_Col_VIP = ColumnSelection.Col_Name
                        DGVReport = ColumnSelection.DGV
                    End If
                End If
            End If
        End If
    End Sub
End Class
End Namespace
