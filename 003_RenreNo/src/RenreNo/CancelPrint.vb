' Prints a one-page cancellation slip with GDI+. Print_DataGridView sets margins, printer and
' paper size on PrintDoc, then either shows a preview or prints at once. The PrintDocument then
' raises BeginPrint, which builds the shared StringFormat objects, and PrintPage, which draws the
' logo, the boxes and the text blocks queued in texts. The public fields (strings, FastPrint,
' FillRect_BorderRect, Logo, PrinterMargin, PrinterName) must be set before Print_DataGridView is
' called, because the handlers read them while the page renders.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Namespace RenreNo
Public Class CancelPrint

    ''' <summary>
    ''' The format fields are Shared and are created in PrintDoc_BeginPrint, which fires before any
    ''' PrintPage, so they stay Nothing until a print job starts and are common to all instances.
    ''' </summary>
    Private Shared MyStringFormat As StringFormat
    Private Shared MyStringFormat2 As StringFormat
    Private Shared MyStringFormat3 As StringFormat
    Private Shared MyStringFormat4 As StringFormat
    Private Shared MyStringFormat5 As StringFormat
    Private Shared MyStringFormat6 As StringFormat
    Private Shared MyStringFormat7 As StringFormat

    Public WithEvents PrintDoc As New PrintDocument()
    Public MyName As String = ""
    Public PrintDate As String = ""
    Public PrintTime As String = ""
    Public PrintNumber As String = ""
    Public DeliveryTime As String = ""
    Public TotalPrice As String = ""
    Private IsPrintAll As Boolean
    ''' <summary>
    ''' The texts list is rebuilt at the start of every PrintPage and drawn in order after the
    ''' boxes, so later entries paint over earlier ones.
    ''' </summary>
    Private Shared texts As List(Of PrintTex)
    Private gState As Drawing2D.GraphicsState
    Public FastPrint As Boolean
    Public PrinterName As String
    Public Logo As Image
    Public PrinterMargin As Integer
    ''' <summary>
    ''' Loaded when the object is constructed; Image.FromFile throws if the file cannot be read, so
    ''' construction itself fails in that case.
    ''' </summary>
    Private CancelImage As Image = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & CstSystem.C_FOLDER_IMAGE & "stamp9.png")
    Public FillRect_BorderRect As Boolean

    ''' <summary>
    ''' PrintTex is a Structure, so texts.Add stores a copy; PrintPage can refill one Tex variable
    ''' for each block without changing the blocks already queued.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure


    Public Sub Print_DataGridView()
        Dim MyPrint As PrintPreviewDialog = Nothing
        Try
            IsPrintAll = True
            MyPrint = New PrintPreviewDialog()
            MyPrint.Document = PrintDoc
            Dim m As New System.Drawing.Printing.Margins()
            'For margin adjustment
            m = New Margins(0, PrinterMargin Mod 1000, PrinterMargin \ 1000, 0)
            PrintDoc.DefaultPageSettings.Margins = m
            PrintDoc.PrinterSettings.PrinterName = PrinterName

            ' A printer that reports no paper sizes gets a warning, and the method returns before
            ' anything is printed.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox(CstLang.L_CantPrintNotice, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, CstLang.L_ErrTitle)
                Exit Sub
            End If

            ' The first paper size the printer reports is used; a first size of no area (CUPS
            ' queues list their custom size first, 0 x 0) gives way to the next one that has one.
            PrintDoc.DefaultPageSettings.PaperSize = If(PrintDoc.PrinterSettings.PaperSizes.Cast(Of PaperSize)().FirstOrDefault(Function(p) p.Width > 0 AndAlso p.Height > 0), PrintDoc.PrinterSettings.PaperSizes(0))

            ' With FastPrint off, printing is started from the preview dialog's own controls, so
            ' its result is ignored; otherwise Print sends the job straight to PrinterName.
            If FastPrint = False Then
                If MyPrint.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
            Else
                PrintDoc.Print()
            End If

        Catch ex As Exception
            ErrHand.WriteErr(ex, True)
        Finally
            ' The dialog is disposed on every path, including the early Exit Sub and exceptions.
            If MyPrint IsNot Nothing Then MyPrint.Dispose()
        End Try
    End Sub

    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal ev As Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try

            Dim dataGridViewCellStyle1 As New DataGridViewCellStyle()

            dataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter
            dataGridViewCellStyle1.ForeColor = Color.IndianRed
            dataGridViewCellStyle1.BackColor = Color.Ivory
            ' Format summary: 2 centres both ways; 3 sits at the far edge; 4 sits at the near
            ' edge; 5 uses right-to-left, so its near edge is the right side, and it aligns to the
            ' bottom; 6 is top-centred. LineLimit keeps only lines that fit whole in the
            ' rectangle.
            MyStringFormat = New StringFormat()
            MyStringFormat.Alignment = StringAlignment.Near
            MyStringFormat.LineAlignment = StringAlignment.Center
            MyStringFormat.Trimming = StringTrimming.EllipsisCharacter
            MyStringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            MyStringFormat2 = New StringFormat(StringFormatFlags.LineLimit)
            MyStringFormat2.Alignment = StringAlignment.Center
            MyStringFormat2.LineAlignment = StringAlignment.Center
            MyStringFormat2.Trimming = StringTrimming.EllipsisCharacter


            MyStringFormat3 = New StringFormat(StringFormatFlags.LineLimit)
            MyStringFormat3.Alignment = StringAlignment.Far
            MyStringFormat3.LineAlignment = StringAlignment.Center
            MyStringFormat3.Trimming = StringTrimming.EllipsisCharacter

            MyStringFormat4 = New StringFormat(StringFormatFlags.LineLimit)
            MyStringFormat4.Alignment = StringAlignment.Near
            MyStringFormat4.LineAlignment = StringAlignment.Center
            MyStringFormat4.Trimming = StringTrimming.EllipsisCharacter


            MyStringFormat5 = New StringFormat(StringFormatFlags.LineLimit)
            MyStringFormat5.Alignment = StringAlignment.Near
            MyStringFormat5.LineAlignment = StringAlignment.Far
            MyStringFormat5.Trimming = StringTrimming.EllipsisCharacter
            MyStringFormat5.FormatFlags = StringFormatFlags.DirectionRightToLeft

            MyStringFormat6 = New StringFormat(StringFormatFlags.LineLimit)
            MyStringFormat6.Alignment = StringAlignment.Center
            MyStringFormat6.LineAlignment = StringAlignment.Near
            MyStringFormat6.Trimming = StringTrimming.EllipsisCharacter
            MyStringFormat6.FormatFlags = StringFormatFlags.DirectionRightToLeft

        Catch ex As Exception
            ErrHand.WriteErr(ex, True)
        Finally
        End Try
    End Sub

    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        Dim ph As Short = e.MarginBounds.Top '//Page-Header
        texts = New List(Of PrintTex)
        Try

            Dim bmp2 As New Bitmap(e.MarginBounds.Width, e.MarginBounds.Height)

            Dim Tex As New PrintTex
            Dim Right As Single = e.MarginBounds.Right

            ' The logo box is centred between the margins. With Left 0 and Right 300, x = (300 + 0
            ' - 100) / 2 = 100, so the 100-wide image spans 100 to 200.
            If Logo Is Nothing = False And IsPrintAll = True Then
                Dim b As Rectangle = New Rectangle((e.MarginBounds.Right + e.MarginBounds.Left - 100) / 2, ph + 30, 100, 100)
                Dim logosize As Size = Logo.Size
                e.Graphics.DrawImage(Logo, b)
                ph += 100
            End If
            Dim MainR As New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, 50)
            Tex.Text = PrintDate
            Tex.Font = New System.Drawing.Font("Tahoma", 14, FontStyle.Bold)
            Tex.Brushes = Brushes.Black
            ' The date band starts at the left margin and uses format 3, so it lands at the right
            ' end of the top row. The time shares y 20 in the left half.
            Tex.rect = New RectangleF(e.MarginBounds.Left, 20, e.MarginBounds.Width, 40)
            Tex.TextFormat = MyStringFormat3
            texts.Add(Tex)

            Tex.Text = PrintTime
            Tex.Font = New System.Drawing.Font("Tahoma", 16, FontStyle.Bold)
            Tex.Brushes = Brushes.Black
            Tex.rect = New RectangleF(0, 20, e.MarginBounds.Width / 2, 30)
            Tex.TextFormat = MyStringFormat4
            texts.Add(Tex)

            Tex.Text = MyName
            Tex.Font = New System.Drawing.Font("Tahoma", 16, FontStyle.Bold)
            Tex.Brushes = Brushes.Black
            Tex.rect = New RectangleF(0, 50, e.MarginBounds.Width, 50)
            Dim TextW As Integer
            Using measureFont As New System.Drawing.Font("Tahoma", 16, FontStyle.Bold)
                ' The measured name width defines TextR, a rectangle centred on the page. For
                ' example, a width of 400 and a TextW of 120 give x = 200 - 60 = 140.
                TextW = e.Graphics.MeasureString(MyName, measureFont, e.MarginBounds.Width).Width
            End Using
            Dim TextR As New Rectangle(e.MarginBounds.Width / 2 - (TextW / 2), Tex.rect.Top, TextW, Tex.rect.Height)
            Tex.TextFormat = MyStringFormat2
            texts.Add(Tex)
            ' The label is white only when the box behind it is filled black, and black on the
            ' outlined box, so it reads on either background.
            Tex.Text = CstLang.L_CancelSell
            Tex.Font = New System.Drawing.Font("Tahoma", 48, FontStyle.Bold)
            If Me.FillRect_BorderRect Then
                Tex.Brushes = Brushes.White
            Else
                Tex.Brushes = Brushes.Black
            End If
            Tex.rect = New RectangleF(0, 100, e.MarginBounds.Width, 200)
            Tex.TextFormat = MyStringFormat2
            texts.Add(Tex)

            Tex.Text = CstLang.L_ASANAND_Number
            Tex.Font = New System.Drawing.Font("Tahoma", 22, FontStyle.Bold)
            Tex.Brushes = Brushes.Black
            Tex.rect = New RectangleF(e.MarginBounds.Width / 2, 280, e.MarginBounds.Width / 2, 80)
            Tex.TextFormat = MyStringFormat4
            texts.Add(Tex)

            Tex.Text = PrintNumber
            Tex.Font = New System.Drawing.Font("Tahoma", 36, FontStyle.Bold)
            Tex.Brushes = Brushes.Black
            Tex.rect = New RectangleF(0, 280, e.MarginBounds.Width / 2, 80)
            ' Format 5 runs right-to-left, so the number sits at the right edge of the left half
            ' and at the bottom of its band. This places it beside its label in the right half.
            Tex.TextFormat = MyStringFormat5
            texts.Add(Tex)


            ph += 150

            'make area
            If Me.FillRect_BorderRect Then
                ' The boxes are drawn before the strings so that the text lands on top of them.
                e.Graphics.FillRectangle(Brushes.Black, New RectangleF(5, 130, e.MarginBounds.Width - 10, 135))
            Else
                e.Graphics.DrawRectangle(Pens.Black, New Rectangle(5, 130, e.MarginBounds.Width - 10, 135))
            End If
            Dim pathPen As Pen = New Pen(Color.Black, 3)
            Using roundPath As GraphicsPath = RoundedRect(0, 75, e.MarginBounds.Width, 300, 20)
                e.Graphics.DrawPath(pathPen, roundPath)
            End Using
            ' The rounded border's top edge at y 75 crosses the name band (y 50 to 100). Filling
            ' TextR white erases that stretch of border, and the name is then drawn into the gap.
            ' This call must come after DrawPath and before the DrawString loop.
            e.Graphics.FillRectangle(Brushes.White, TextR)
            e.Graphics.DrawLine(pathPen, e.MarginBounds.Left, 400, e.MarginBounds.Right, 400)
            For i As Integer = 0 To texts.Count - 1
                e.Graphics.DrawString(texts(i).Text, texts(i).Font, texts(i).Brushes, texts(i).rect, texts(i).TextFormat)
            Next
            ' Each block was given its own Font, so each is disposed once, after all drawing is
            ' done. The brushes are system brushes and are left alone.
            For i As Integer = 0 To texts.Count - 1
                texts(i).Font.Dispose()
            Next
            pathPen.Dispose()
            bmp2.Dispose()

            ' The slip always prints as a single page.
            e.HasMorePages = False
        Catch ex As Exception
            ErrHand.WriteErr(ex, True)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Builds a closed path for the rectangle x, y, w, h with rounded corners. Each arc has
    ''' diameter d = 2c, capped at the shorter side. For the call in PrintPage, h is 300 and c is
    ''' 20, so d is 40. The zero-length AddLine calls only add points; GraphicsPath joins
    ''' consecutive segments with straight edges, and those joins form the sides.
    ''' </summary>
    Private Function RoundedRect(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal c As Single) As GraphicsPath
        Dim path As New GraphicsPath()

        Dim d As Single = c + c
        If (h < w) Then
            If d > h Then
                d = h
            End If
        Else
            If d > w Then
                d = w
            End If
        End If
        path.StartFigure()
        path.AddLine(x, y + c, x, y + c)

        path.AddArc(x, y, d, d, 180, 90)
        path.AddLine(x + c, y, x + c, y)
        path.AddLine(x + w - c, y, x + w - c, y)

        path.AddArc(x + w - d, y, d, d, 270, 90)
        path.AddLine(x + w, y + c, x + w, y + c)
        path.AddLine(x + w, y + h - c, x + w, y + h - c)

        path.AddArc(x + w - d, y + h - d, d, d, 0, 90)
        path.AddLine(x + w - c, y + h, x + w - c, y + h)
        path.AddLine(x + c, y + h, x + c, y + h)

        path.AddArc(x, y + h - d, d, d, 90, 90)
        path.AddLine(x, y + h - c, x, y + h - c)

        ' CloseAllFigures joins the end of the last arc back to the starting point, which
        ' completes the left side.
        path.CloseAllFigures()
        Return path
    End Function
End Class
End Namespace
