' Handles a menu item choice by splitting its Tag on commas, storing the first part as the
' selected POS ID and passing the second part to PayCard_Func.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.ServiceModel
Imports CalraRel
Imports Newtonsoft.Json

Namespace RenreNo
Partial Public Class SetPayBill
    Inherits System.Windows.Forms.Form


    Public Sub SelectedPOSID(ByVal sender As System.Windows.Forms.ToolStripMenuItem, ByVal e As System.EventArgs)
        ' The Tag needs two numeric comma-separated parts: "3,7" sets the ID to 3, and a missing
        ' or non-numeric part throws.
        A.AppState.Terminal.SelectedPOSID = CShort(sender.Tag.ToString.Split(","c)(0))
        ' With Tag "3,7", PayCard_Func receives 7 after the POS ID is already stored.
        Dim result As Object = PayCard_Func(CInt(sender.Tag.ToString.Split(","c)(1)))
    End Sub




End Class
End Namespace
