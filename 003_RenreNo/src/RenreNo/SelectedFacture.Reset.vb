' Clears every row from the selected-items grid when the reset button is clicked, then passes
' CalFacture a zero total.
Imports System.Drawing.Printing
Imports LanviRa
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Security.AccessControl
Imports Newtonsoft.Json.Linq
Imports System.Net.NetworkInformation
Imports SergeUtils
Imports ThoughtWorks
Imports System.Drawing.Imaging
Imports LanviRa.CommProtocols
Imports System.Data.SqlClient
Imports LanviRa.RegistryNT
Imports OnBarcode
Imports OnBarcode.Barcode

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Private Sub Butt_Reset_Click(sender As Object, e As EventArgs) Handles Butt_Reset.Click
        Dim lastIndex As Integer = DGV_SelectedStuffs.Rows.Count - 1
        Dim i As Integer
        ' Removing from the last index down keeps the remaining indices valid, and an empty grid
        ' gives -1, so the loop body never runs.
        For i = lastIndex To 0 Step -1
            DGV_SelectedStuffs.Rows.RemoveAt(i)
        Next
        Dim total As Long = 0L
        CalFacture(total)
    End Sub

End Class
End Namespace
