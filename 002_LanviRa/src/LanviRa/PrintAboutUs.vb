' Builds and prints a single-page about-us sheet, showing a print preview or sending straight to
' the printer depending on FastPrint. Print_AboutUs picks margins and paper for the chosen printer
' and wires PrintPage1 to the shared PrintDocument. The BeginPrint handler then fills the shared
' StringFormat fields before PrintPage1 runs. PrintPage1 rotates the drawing surface, draws a
' logo, collects text rows in MyPrintTex, draws them, and disposes their fonts.
Imports BarcodeImaging

Namespace LanviRa
Public Class PrintAboutUs
    Shared CellFormatUpRight As StringFormat
    Shared StringFormCenter As StringFormat
    Shared StringFormFar As StringFormat
    Shared StringFormNear As StringFormat
    Shared StringFormNearFar As StringFormat
    Shared StringFormNearNear As StringFormat

    Public Shared WithEvents PrintDoc As New Printing.PrintDocument
    Public Shared PrinterName As String
    Public Shared PagerNumber As Integer = 0
    Shared MyPrintTex As List(Of PrintTex)
    Public Shared FastPrint As Boolean
    ''' <summary>
    ''' Loaded once when the class is first used and reused on every printed page.
    ''' </summary>
    Shared LogoImg As Image = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "\Images\LogoReport.png")

    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure

    ''' <summary>
    ''' PrinterName must be set before this call; if it is Nothing, Contains throws and the Catch
    ''' below logs the exception.
    ''' </summary>
    Public Shared Sub Print_AboutUs()
        Dim MyPrintPrev As PrintPreviewDialog = Nothing
        Try
            MyPrintPrev = New PrintPreviewDialog
            MyPrintPrev.Document = PrintDoc

            Dim myMargins As Printing.Margins = New Printing.Margins

            ' Printer names containing either substring get a 30-unit right margin; all other
            ' printers get zero margins.
            If PrinterName.Contains("Zebra") Or PrinterName.Contains("ZD") Then
                myMargins = New Printing.Margins(0, 30, 0, 0)
            Else
                myMargins = New Printing.Margins(0, 0, 0, 0)
            End If

            PrintDoc.DefaultPageSettings.Margins = myMargins

            PrintDoc.PrinterSettings.PrinterName = PrinterName

            ' A printer that reports no paper sizes is treated as unavailable, so nothing is
            ' printed.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox("The printer you chose is not available.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Print")
                Exit Sub
            End If

            ' Removing the handler before adding it keeps repeated calls from subscribing
            ' PrintPage1 more than once, which would draw the page several times.
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintPage1
            AddHandler PrintDoc.PrintPage, New Printing.PrintPageEventHandler(AddressOf PrintPage1)

            ' Falls back to the printer's first paper size in case A4 is not offered.
            PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(0)

            For cntPaper As Integer = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                If PrintDoc.PrinterSettings.PaperSizes(cntPaper).PaperName = "A4" Then
                    ' When A4 is found, 50-unit margins replace the margins chosen from the
                    ' printer name above.
                    myMargins = New Printing.Margins(50, 50, 50, 50)
                    PrintDoc.DefaultPageSettings.Margins = myMargins
                    PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(cntPaper)
                    Exit For
                End If
            Next

            ' When FastPrint is False the preview dialog drives printing; when True the page goes
            ' straight to the printer.
            If FastPrint = False Then
                If Not MyPrintPrev.ShowDialog() = DialogResult.OK Then Exit Sub
            Else
                PrintDoc.Print()
            End If
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        Finally
            ' Runs on every path, including the early Exit Sub statements, so the dialog is always
            ' released.
            If MyPrintPrev IsNot Nothing Then MyPrintPrev.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the PrintDocument before any PrintPage event, so the StringFormat fields are ready
    ''' before PrintPage1 uses StringFormCenter.
    ''' </summary>
    Private Shared Sub BeginPrint_NewPage1(sender As Object, e As Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try
            Dim CellFormatCenter As New DataGridViewCellStyle
            CellFormatCenter.Alignment = DataGridViewContentAlignment.MiddleCenter
            CellFormatCenter.ForeColor = Color.IndianRed
            CellFormatCenter.BackColor = Color.Ivory

            'create the string format to be used for the line
            CellFormatUpRight = New StringFormat()
            CellFormatUpRight.Alignment = StringAlignment.Near
            CellFormatUpRight.LineAlignment = StringAlignment.Center
            CellFormatUpRight.Trimming = StringTrimming.EllipsisCharacter
            CellFormatUpRight.FormatFlags = StringFormatFlags.DirectionRightToLeft

            StringFormCenter = New StringFormat(StringFormatFlags.LineLimit)
            StringFormCenter.Alignment = StringAlignment.Center
            StringFormCenter.LineAlignment = StringAlignment.Center
            StringFormCenter.Trimming = StringTrimming.EllipsisCharacter
            StringFormCenter.FormatFlags = StringFormatFlags.DirectionRightToLeft
            StringFormFar = New StringFormat(StringFormatFlags.LineLimit)
            StringFormFar.Alignment = StringAlignment.Far
            StringFormFar.LineAlignment = StringAlignment.Center
            StringFormFar.Trimming = StringTrimming.EllipsisCharacter
            StringFormNear = New StringFormat(StringFormatFlags.LineLimit)
            StringFormNear.Alignment = StringAlignment.Far
            StringFormNear.LineAlignment = StringAlignment.Center
            StringFormNear.Trimming = StringTrimming.EllipsisCharacter
            StringFormNear.FormatFlags = StringFormatFlags.DirectionRightToLeft
            StringFormNearFar = New StringFormat(StringFormatFlags.LineLimit)
            StringFormNearFar.Alignment = StringAlignment.Near
            StringFormNearFar.LineAlignment = StringAlignment.Far
            StringFormNearFar.Trimming = StringTrimming.EllipsisCharacter
            StringFormNearFar.FormatFlags = StringFormatFlags.DirectionRightToLeft
            StringFormNearNear = New StringFormat(StringFormatFlags.LineLimit)
            StringFormNearNear.Alignment = StringAlignment.Near
            StringFormNearNear.LineAlignment = StringAlignment.Near
            StringFormNearNear.Trimming = StringTrimming.EllipsisCharacter
            StringFormNearNear.FormatFlags = StringFormatFlags.DirectionRightToLeft
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        Finally

        End Try
    End Sub

    Private Shared Sub PrintPage1(sender As Object, e As Printing.PrintPageEventArgs)
        ' The logo is placed from the top margin, but the text rows below restart at zero.
        Dim yPos As Short = e.MarginBounds.Top
        Dim xPos As Short = -140
        MyPrintTex = New List(Of PrintTex)
        Dim MyPrintData As New PrintTex
        Dim TextHeight As Integer
        Try

            ' After a -90 degree rotation, a point (x, y) lands at device (y, -x). Negative x
            ' values therefore run down the page, and each row's y sets its horizontal position.
            e.Graphics.RotateTransform(-90)
            xPos = -150
            ' The logo is scaled to 120 units wide with its aspect ratio kept. For example, a
            ' 300x100 image becomes 120 wide and 100*120/300 = 40 tall.
            e.Graphics.DrawImage(LogoImg, New RectangleF(xPos + 30, yPos + 10, 120, LogoImg.Size.Height * 120 / LogoImg.Size.Width))

            ' Moves the text column past the logo. With a margin width of 727, xPos becomes -150 -
            ' (200 + 727) = -1077.
            xPos = xPos - (200 + e.MarginBounds.Width)

            yPos = 0
            MyPrintData.Text = "מידע אודותנו"
            MyPrintData.Font = New Font("David", 24, FontStyle.Regular)

            ' Rows are laid out twice the margin width wide, and the measured height is truncated
            ' to whole units when stored in TextHeight.
            TextHeight = e.Graphics.MeasureString(MyPrintData.Text, MyPrintData.Font, e.MarginBounds.Width * 2).Height
            MyPrintData.Brushes = Brushes.Black

            MyPrintData.rect = New RectangleF(xPos, yPos, e.MarginBounds.Width * 2, TextHeight)
            MyPrintData.TextFormat = StringFormCenter
            ' PrintTex is a structure, so Add stores a copy. Reusing MyPrintData for the next row
            ' leaves this entry unchanged.
            MyPrintTex.Add(MyPrintData)


            ' Each row starts where the previous row's measured height ends.
            yPos = yPos + TextHeight

            MyPrintData.Text = "חברה לדוגמה \ חברה שנייה לדוגמה"
            MyPrintData.Font = New Font("David", 18, FontStyle.Regular)

            TextHeight = e.Graphics.MeasureString(MyPrintData.Text, MyPrintData.Font, e.MarginBounds.Width * 2).Height
            MyPrintData.Brushes = Brushes.Black

            MyPrintData.rect = New RectangleF(xPos, yPos, e.MarginBounds.Width * 2, TextHeight)
            MyPrintData.TextFormat = StringFormCenter
            MyPrintTex.Add(MyPrintData)

            yPos = yPos + TextHeight


            MyPrintData.Text = "חברה לדוגמה / רחוב הדוגמה 1 עיר לדוגמה 00000"
            MyPrintData.Font = New Font("David", 18, FontStyle.Regular)

            TextHeight = e.Graphics.MeasureString(MyPrintData.Text, MyPrintData.Font, e.MarginBounds.Width * 2).Height
            MyPrintData.Brushes = Brushes.White

            ' This row is inset 40 units on each side, which makes it 80 units narrower than the
            ' other rows. White text is drawn on a black band.
            MyPrintData.rect = New RectangleF(xPos + 40, yPos, e.MarginBounds.Width * 2 - 80, TextHeight)

            MyPrintData.TextFormat = StringFormCenter
            MyPrintTex.Add(MyPrintData)

            ' The band is filled right away, before the loop below draws any text, so the white
            ' text ends up on top of it.
            e.Graphics.FillRectangle(Brushes.Black, MyPrintData.rect)

            yPos = yPos + TextHeight

            MyPrintData.Text = "03-5550123"
            MyPrintData.Font = New Font("David", 18, FontStyle.Regular)

            TextHeight = e.Graphics.MeasureString(MyPrintData.Text, MyPrintData.Font, e.MarginBounds.Width * 2).Height
            MyPrintData.Brushes = Brushes.Black

            MyPrintData.rect = New RectangleF(xPos, yPos, e.MarginBounds.Width * 2, TextHeight)
            MyPrintData.TextFormat = StringFormCenter
            MyPrintTex.Add(MyPrintData)

            yPos = yPos + TextHeight

            MyPrintData.Text = "www.sample-one.example" & vbCrLf & "www.sample-two.example"
            MyPrintData.Font = New Font("Tahoma", 21, FontStyle.Regular)

            ' The measurement covers both lines of the two-line text, so the row is tall enough
            ' for both.
            TextHeight = e.Graphics.MeasureString(MyPrintData.Text, MyPrintData.Font, e.MarginBounds.Width * 2).Height

            MyPrintData.Brushes = Brushes.Black

            MyPrintData.rect = New RectangleF(xPos, yPos, e.MarginBounds.Width * 2, TextHeight)

            MyPrintData.TextFormat = StringFormCenter
            MyPrintTex.Add(MyPrintData)
            yPos = yPos + TextHeight

            ' Rows are drawn in the order they were added, all under the rotated transform.
            For cntData As Integer = 0 To MyPrintTex.Count - 1
                e.Graphics.DrawString(MyPrintTex(cntData).Text, MyPrintTex(cntData).Font, MyPrintTex(cntData).Brushes, MyPrintTex(cntData).rect, MyPrintTex(cntData).TextFormat)
            Next

            ' Undoes the earlier rotation.
            e.Graphics.RotateTransform(+90)


            ' The sheet always fits on one page.
            e.HasMorePages = False

        Catch ex As Exception : BarcodeGenerator.LogException(ex, True)
        Finally
            ' Every row creates its own Font, so each one is disposed here. The brushes are stock
            ' brushes and are left alone.
            For Each PrintedRow As PrintTex In MyPrintTex
                If PrintedRow.Font IsNot Nothing Then PrintedRow.Font.Dispose()
            Next

        End Try
    End Sub


End Class
End Namespace
