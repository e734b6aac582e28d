' Prints a fixed page through one shared PrintDocument, either straight to the printer or through
' a preview dialog. Print_AboutUs picks the printer from PrinterName, chooses paper and margins,
' and attaches the PrintPage handler. BeginPrint then rebuilds the shared StringFormat fields at
' the start of each job, before any page is drawn. All state is Shared, so PrinterName and
' FastPrint must be set before Print_AboutUs is called. Errors are logged rather than raised.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace LanriFen
Partial Public Class PrintAboutUs
    Public Shared PrinterName As String
    Public Shared PagerNumber As Integer = 0
    Private Shared PrintTexs As List(Of PrintTex)
    ''' <summary>
    ''' Bundles everything needed to draw one piece of text: the string, its font, brush, bounding
    ''' rectangle and format.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As System.Drawing.Font
        Public Brushes As System.Drawing.Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure
    Private Shared StringFormat1 As System.Drawing.StringFormat
    Private Shared StringFormat3 As System.Drawing.StringFormat
    Private Shared StringFormat4 As System.Drawing.StringFormat
    Private Shared StringFormat5 As System.Drawing.StringFormat
    Private Shared StringFormat6 As System.Drawing.StringFormat
    Private Shared StringFormat7 As System.Drawing.StringFormat
    ''' <summary>
    ''' WithEvents lets BeginPrint bind through Handles, and because it is Shared, one document and
    ''' its settings are reused by every call.
    ''' </summary>
    Public Shared WithEvents PrintDoc As New Printing.PrintDocument

    Public Shared Sub Print_AboutUs()
        Try
            Try
                Dim PrintPreview As New PrintPreviewDialog()
                PrintPreview.Document = PrintDoc
                Dim Margins = New Margins(0, 0, 0, 0)
                PrintDoc.DefaultPageSettings.Margins = Margins
                PrintDoc.PrinterSettings.PrinterName = PrinterName
                ' An empty paper size list is used as the sign that no usable printer is behind
                ' PrinterName.
                If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                    MainWindow.MsgShow("هیچ پرینتری متصل نشده است", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    Exit Sub
                End If
                ' Removing before adding keeps a single subscription, so repeated calls do not run
                ' the page handler twice per page.
                RemoveHandler PrintDoc.PrintPage, AddressOf PrintAboutUs_PrintPage
                AddHandler PrintDoc.PrintPage, AddressOf PrintAboutUs_PrintPage
                ' Defaults to the first listed size. A size named exactly CustomPaper, if present,
                ' replaces it and brings 50-unit margins (half an inch, since Margins are in
                ' hundredths of an inch) instead of zero.
                PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(0)
                For i = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                    If PrintDoc.PrinterSettings.PaperSizes(i).PaperName = "CustomPaper" Then
                        Margins = New Margins(50, 50, 50, 50)
                        PrintDoc.DefaultPageSettings.Margins = Margins
                        PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(i)
                        Exit For
                    End If
                Next
                If FastPrint = False Then
                    ' The preview dialog renders the document itself, so no Print call is made on
                    ' this path. A result other than OK simply returns.
                    If Not PrintPreview.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                Else
                    PrintDoc.Print()
                End If
            Catch ex As Exception
                ' Failures are swallowed after logging, so the caller gets no sign that nothing
                ' was printed.
                KioskModule.LogError(ex, False)
            End Try
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Runs at the start of every print job, including preview renders, so the formats exist before
    ''' pages are drawn.
    ''' </summary>
    Private Shared Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try
            Dim CellStyle As DataGridViewCellStyle
            CellStyle = New DataGridViewCellStyle()
            CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            CellStyle.ForeColor = Color.IndianRed
            CellStyle.BackColor = Color.Ivory
            StringFormat1 = New StringFormat()
            ' With right-to-left direction, Near places text at the right edge of its rectangle.
            StringFormat1.Alignment = StringAlignment.Near
            StringFormat1.LineAlignment = StringAlignment.Center
            StringFormat1.Trimming = StringTrimming.EllipsisCharacter
            StringFormat1.FormatFlags = StringFormatFlags.DirectionRightToLeft
            StringFormat3 = New StringFormat(StringFormatFlags.LineLimit)
            StringFormat3.Alignment = StringAlignment.Center
            StringFormat3.LineAlignment = StringAlignment.Center
            StringFormat3.Trimming = StringTrimming.EllipsisCharacter
            StringFormat3.FormatFlags = StringFormatFlags.DirectionRightToLeft
            StringFormat4 = New StringFormat(StringFormatFlags.LineLimit)
            ' This format is not right-to-left, so Far also means the right edge. StringFormat5
            ' pairs Far with right-to-left and therefore aligns to the left.
            StringFormat4.Alignment = StringAlignment.Far
            StringFormat4.LineAlignment = StringAlignment.Center
            StringFormat4.Trimming = StringTrimming.EllipsisCharacter
            StringFormat5 = New StringFormat(StringFormatFlags.LineLimit)
            StringFormat5.Alignment = StringAlignment.Far
            StringFormat5.LineAlignment = StringAlignment.Center
            StringFormat5.Trimming = StringTrimming.EllipsisCharacter
            StringFormat5.FormatFlags = StringFormatFlags.DirectionRightToLeft
            StringFormat6 = New StringFormat(StringFormatFlags.LineLimit)
            StringFormat6.Alignment = StringAlignment.Near
            StringFormat6.LineAlignment = StringAlignment.Far
            StringFormat6.Trimming = StringTrimming.EllipsisCharacter
            StringFormat6.FormatFlags = StringFormatFlags.DirectionRightToLeft
            StringFormat7 = New StringFormat(StringFormatFlags.LineLimit)
            StringFormat7.Alignment = StringAlignment.Near
            StringFormat7.LineAlignment = StringAlignment.Near
            StringFormat7.Trimming = StringTrimming.EllipsisCharacter
            StringFormat7.FormatFlags = StringFormatFlags.DirectionRightToLeft

        Catch ex As Exception
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' When True, Print_AboutUs sends the job straight to the printer and skips the preview.
    ''' </summary>
    Public Shared FastPrint As Boolean

    ''' <summary>
    ''' Loaded once, when the class is first used. If the file is absent, the type initializer
    ''' throws and the class becomes unusable.
    ''' </summary>
    Private Shared PrintImage As Drawing.Image = Drawing.Image.FromFile(AppDomain.CurrentDomain.BaseDirectory + "Printer\PrintAboutUs.jpg")

End Class
End Namespace
