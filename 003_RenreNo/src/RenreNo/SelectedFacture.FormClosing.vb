' Closes the facture form and returns focus to FrontOffice. It removes the host tab, reruns
' FrontOffice's facture search when the dialog ended with OK, and reselects the matching row in
' DGV_Facture. It also saves the current column widths of DGV_SelectedStuffs into Widths.
' FormClosing runs before FormClosed, so an OK close can trigger the search in both handlers.
Imports System.Data.SqlClient
Imports System.Math
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Private Sub SelectedFacture_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Parent_Tab IsNot Nothing Then FrontOffice.TabControl_Factures.TabPages.Remove(Parent_Tab)
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then FrontOffice.SearchFactureButt_Click(FrontOffice.SearchFactureButt, Nothing)
        ' Reselection by My.Settings.SelectedFactureID happens only when the removed host tab is
        ' the facture tab.
        If Parent_Tab IsNot Nothing AndAlso Parent_Tab.Name = FrontOffice.Tab_Facture.Name Then
            For i = 0 To FrontOffice.DGV_Facture.Rows.Count - 1
                ' Only the first row whose ID matches is selected and scrolled to the top, then
                ' the loop stops.
                If My.Settings.SelectedFactureID = CType(FrontOffice.DGV_Facture.Rows(i).Cells(FrontOffice.FactureIDCol.Name).Value, Guid) Then
                    FrontOffice.DGV_Facture.Rows(i).Selected = True
                    FrontOffice.DGV_Facture.FirstDisplayedScrollingRowIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub SelectedFacture_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' ReDim without Preserve resizes Widths to the current column count and drops its old
        ' values, so five columns give indices 0 to 4.
        ReDim Widths(DGV_SelectedStuffs.Columns.Count - 1)
        For i = 0 To Widths.Length - 1
            Widths(i) = DGV_SelectedStuffs.Columns(i).Width
        Next
        ' The panel is undocked first because a docked control's size is set by layout, which
        ' would override the 2x2 size.
        FrontOffice.Panel_Facture.Dock = DockStyle.None
        FrontOffice.Panel_Facture.Size = New Size(2, 2)
        If Me.DialogResult = Windows.Forms.DialogResult.OK AndAlso FrontOffice.CBFactoreType.SelectedValue IsNot Nothing Then FrontOffice.SearchFactureButt_Click(FrontOffice.SearchFactureButt, Nothing)
        ' The row ID is read from the column named by AcLang.GetString(29465). The DBNull checks
        ' on both sides keep an empty ID from being compared.
        If ro IsNot Nothing AndAlso Not ro(AcLang.GetString(29465)) Is DBNull.Value Then
            For i = 0 To FrontOffice.DGV_Facture.Rows.Count - 1
                If FrontOffice.DGV_Facture.Rows(i).Cells(FrontOffice.FactureIDCol.Name).Value IsNot DBNull.Value AndAlso ro(AcLang.GetString(29465)) = FrontOffice.DGV_Facture.Rows(i).Cells(FrontOffice.FactureIDCol.Name).Value Then
                    FrontOffice.DGV_Facture.Rows(i).Selected = True
                    FrontOffice.DGV_Facture.FirstDisplayedScrollingRowIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub


    Private Sub SelectedFacture_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            LB_Search.Visible = False
            Me.Close()
        End If
    End Sub

End Class
End Namespace
