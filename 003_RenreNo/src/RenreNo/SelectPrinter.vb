' A printer-picker dialog: the caller sets PrinterName to preselect a printer, shows the form, and
' on an OK result reads the chosen name back from the same field.
Namespace RenreNo
Public Class SelectPrinter
    Public PrinterName As String
    Private Sub SelectPrinter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each na In Printing.PrinterSettings.InstalledPrinters
            CBPrinter.Items.Add(na)
        Next
        CBPrinter.SelectedItem = PrinterName
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles SelectButt.Click
        ' Overwrites the caller's preset name with the current selection.
        Me.PrinterName = CStr(CBPrinter.SelectedItem)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
