' Moved out of MenuPayroll.12.vb: the column chooser (Col_Chooser_Frm, the SelectColumns dialog of the
' touch-screen issue) waits for that dialog to come into the build.
Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

    Private Sub Butt_ColSelect_Click(sender As Button, e As EventArgs)
        ' Closes any earlier instance before the chooser is shown again for the chosen grid.
        Col_Chooser_Frm.Close()
        If sender.Name = Butt_ColSelect.Name Then
            Col_Chooser_Frm.DGV = DGV_Wages
            If Col_Chooser_Frm.ShowDialog() = DialogResult.OK Then
                ' The wages grid's column layout is stored separately from the contract grid's
                ' "_A" layout.
                CI_Display = Col_Chooser_Frm.Col_DisplayIndexes
                CI_Value = Col_Chooser_Frm.Col_Values
                CI_Name = Col_Chooser_Frm.Col_Name
                DGV_Wages = Col_Chooser_Frm.DGV
                ' The chosen grid is passed back to TotalRowStyle once its columns have changed.
                Dim X112 As New TotalRowStyle(DGV_Wages)
            End If
        ElseIf sender.Name = Butt_ColSelect_C.Name Then
            Col_Chooser_Frm.DGV = DGV_Contract
            If Col_Chooser_Frm.ShowDialog() = DialogResult.OK Then
                CI_Display_A = Col_Chooser_Frm.Col_DisplayIndexes
                CI_Value_A = Col_Chooser_Frm.Col_Values
                CI_Name_A = Col_Chooser_Frm.Col_Name
                DGV_Contract = Col_Chooser_Frm.DGV
                Dim X112 As New TotalRowStyle(DGV_Contract)
            End If
        End If
    End Sub
End Class
End Namespace
