Imports System.Drawing
Imports System.Drawing.Printing

Namespace LanriFen
Partial Public Class PrintAboutUs

    ''' <summary>
    ''' The about-us slip: the picture Printer\PrintAboutUs.jpg across the page's width, on one
    ''' page.
    ''' </summary>
    Private Shared Sub PrintAboutUs_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Try
            Dim width As Single = e.MarginBounds.Width
            e.Graphics.DrawImage(PrintImage, New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, width, PrintImage.Height * width / PrintImage.Width))
            e.HasMorePages = False
        Catch ex As Exception
            ex.Source = "PrintAboutUs_PrintPage"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
