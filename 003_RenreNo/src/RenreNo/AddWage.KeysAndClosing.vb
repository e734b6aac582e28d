' Closes the form when Escape is pressed and opens a PDF document with the system's default
' viewer.
Namespace RenreNo
Partial Public Class AddWage
    Inherits System.Windows.Forms.Form

    Private Sub AddWage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub AddWage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub Form_Shown22(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The path is joined with no separator added, so both folder values must already end in
        ' one for the file to be found.
        Process.Start(Component.DBFolder + Component.BackNamesFolder + "بنود المركز الرئيسي و الوظيفة.pdf")
    End Sub
End Class
End Namespace
