' Hides the LB_Search control whenever Escape reaches the form's KeyDown handler.
Imports System.Drawing.Printing
Imports SergeUtils
Imports OnBarcode.Barcode
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Util

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Private Sub MenuWarehousing_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape is the only key checked, and every other key leaves LB_Search as it was.
        If e.KeyCode = Keys.Escape Then LB_Search.Visible = False
    End Sub

End Class
End Namespace
