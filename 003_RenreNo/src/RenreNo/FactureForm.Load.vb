' On load, fits the grid to the form, selects RBPurchase, then applies LbCheck's state.
Namespace RenreNo
Partial Public Class FactureForm
    Inherits System.Windows.Forms.Form

    Private Sub FactureForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DGVFacture.Height = Me.Height - DGVFacture.Location.Y - 70
        RBPurchase.Checked = True
        ' Called directly with Nothing arguments, so the handler cannot rely on sender or e.
        LbCheck_CheckedChanged(Nothing, Nothing)
    End Sub
End Class
End Namespace
