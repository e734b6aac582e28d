' Builds and prints a receipt-style page from a DataGridView and a set of shared public fields,
' using one shared PrintDocument. Print_DataGridView resets the paging state, picks the printer
' and paper, attaches one PrintPage handler chosen by OfficialPrint and _thePrintType, and then
' either prints at once or shows a preview. The BeginPrint handler runs at the start of each print
' job: it rebuilds the StringFormats, sums the visible column widths and resets the counters
' again. PrintDGV_Haram lays out a single page by moving a vertical cursor, queuing text into
' PrintArray, and drawing barcode, QR, a rounded border from RoundedRect and the logo before the
' queued text. All state lives in Shared fields, so callers set datagrid, PrinterName, the flags
' and the texts before calling Print_DataGridView.
Imports System.Drawing.Printing
Imports System.IO
Imports BarcodeImaging

Namespace LanviRa
Partial Public Class PrintDGV

    ''' <summary>
    ''' Text layouts that are rebuilt on every BeginPrint. PrintDGV_Haram uses TitleHorizontalL for
    ''' centred lines, TitleVerticalToFV for a label in the right half, TitleHorizontalLToFH for its
    ''' value in the left half, and TitleVerticalToLV for centred trailing lines.
    ''' </summary>
    Private Shared TitleHorizontalF As StringFormat
    Private Shared TitleHorizontalL As StringFormat
    Private Shared TitleVertical As StringFormat

    Private Shared TitleHorizontalFToFH As StringFormat
    Private Shared TitleHorizontalLToFH As StringFormat
    Private Shared TitleVerticalToFV As StringFormat

    Private Shared TitleVerticalToLV As StringFormat
    Private Shared TitleHorizontalRowsToLH As StringFormat


    Private Shared BackColorRow As DataGridViewCell
    Private Shared RowControl As TextBox

    ''' <summary>
    ''' Sum of the visible column widths, computed in BeginPrint. It is a Short, so a total above
    ''' 32767 throws OverflowException, which that handler's Try catches and logs.
    ''' </summary>
    Private Shared AllPageWidth As Short
    ''' <summary>
    ''' Index of the next grid row. Both Print_DataGridView and BeginPrint reset it to 0, and the
    ''' row loop in PrintDGV_Haram advances it.
    ''' </summary>
    Private Shared NextRowToPrint As Short
    Private Shared IsTopPat As Boolean
    ''' <summary>
    ''' Starts at 1 for each job. PrintDGV_Haram prints the header block when this is 1 or when the
    ''' paper is wide.
    ''' </summary>
    Private Shared _PageNumber As Short

    Private Shared ColumnArrayList As ArrayList = New ArrayList
    Private Shared ColumnWidths As ArrayList = New ArrayList
    Private Shared FirstHeightPrinting As ArrayList = New ArrayList
    Private Shared _HeightPrinting As Short
    ''' <summary>
    ''' Counts the rows the row loop passes over while on page 1.
    ''' </summary>
    Private Shared _WhiteRow As Short

    ''' <summary>
    ''' Declared WithEvents so that BeginPrint can bind through Handles. PrintPage handlers are
    ''' instead attached and detached by hand in Print_DataGridView.
    ''' </summary>
    Public Shared WithEvents PrintDoc As PrintDocument = New PrintDocument
    Public Shared MyName As String = ""
    Public Shared HeaderText As String = ""
    Public Shared PrintDateLock As String = ""
    Public Shared PrintDate As String = ""
    Public Shared PrintTime As String = ""
    Public Shared PrintNumber As String = ""
    Public Shared BarcodeNumber As String = ""
    Public Shared DeliveryTime As String = ""
    Public Shared TotalPrice As String = ""
    Public Shared PrintFooter As String = ""
    Public Shared UserOnlineName As String = ""
    Public Shared RRN As String = ""
    Public Shared PagerNumber As String = CStr(0)

    Public Shared datagrid As DataGridView
    Public Shared NotPrintDateTime As Boolean = False

    ''' <summary>
    ''' When True, the layout starts at the left margin. When False, PrintDGV_Haram centres the
    ''' total visible grid width inside the margins.
    ''' </summary>
    Private Shared ColumnHeader As Boolean = True
    Public Shared PackingDisCount As Boolean
    Private Shared AllPageHeight As Short = 0

    ''' <summary>
    ''' Created once when the type is first used, from Settings.PrintFont. A later change to that
    ''' setting does not reach these fonts.
    ''' </summary>
    Public Shared NewFontTitle As Font = New Font(Settings.PrintFont, 12, FontStyle.Bold)
    Public Shared NewFontText As Font = New Font(Settings.PrintFont, 14, FontStyle.Regular)
    Public Shared NewFontHeader As Font = New Font(Settings.PrintFont, 11, FontStyle.Bold)
    Public Shared NewFontRows As Font = New Font(Settings.PrintFont, 11, FontStyle.Regular)
    Public Shared NewFontFooter As Font = New Font(Settings.PrintFont, 11, FontStyle.Regular)
    Public Shared _PrinterName As String
    Public Shared Place As String
    Public Shared TitleRowCount As Integer
    Public Shared OfficialPrint As Boolean
    Public Shared ColumnCount As Integer
    ''' <summary>
    ''' Per-page queue of text to draw. PrintDGV_Haram replaces it with a new list at the start of
    ''' each page.
    ''' </summary>
    Private Shared PrintArray As List(Of PrintTex)
    Public Shared FastPrint As Boolean
    Public Shared Logo As Image

    ''' <summary>
    ''' One deferred DrawString call. It is queued so the text can be drawn after the border and
    ''' logo, and so appears on top of them.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure


    Private Shared signImage As Image
    Private Shared MiddleLogo As Image = My.Resources.Hand
    ''' <summary>
    ''' Applied to the page settings on each print. Print_DataGridView overwrites this field with 50
    ''' on every side when it finds the matching paper, so later calls keep those margins.
    ''' </summary>
    Public Shared margins As Margins = New Margins()
    Public Shared WaitingOnes As Integer
    Public Shared GuestNo As Integer

    Enum Scale
        Small = 0
        Large = 1
    End Enum
    Public Shared FillRect_BorderRect As Boolean
    Enum _PrintType
        SuType = 0
        PaType = 3
        Refahi = 4
        Haram = 5
    End Enum


    ''' <summary>
    ''' Selects the last argument, 2 or 3, that is passed to CreateQRCode in PrintDGV_Haram.
    ''' </summary>
    Public Shared theScale As Scale = Scale.Small
    Public Shared _thePrintType As _PrintType
    Public Shared QR As Boolean
    Public Shared Barcode As Boolean
    Public Shared BespokenShow As Boolean

    Public Shared PrinterName As String
    Public Shared MyStoreName As String
    Public Shared PriceUnitTopic As String
    Public Shared FullName As String
    Public Shared FatherName As String
    Public Shared CompanyName As String
    Public Shared MelliCode As String
    Public Shared Mobile As String

    ''' <summary>
    ''' Entry point. Callers must first assign datagrid and PrinterName. Errors are logged, not
    ''' rethrown, so the caller gets no failure signal.
    ''' </summary>
    Shared Sub Print_DataGridView()
        Try
            ' Forces right-to-left on the grid itself. The setting stays on the grid after
            ' printing.
            datagrid.RightToLeft = System.Windows.Forms.RightToLeft.Yes

            ' Resets the paging state, so a new print never continues from where a previous job
            ' stopped.
            ColumnHeader = True
            _PageNumber = 1
            IsTopPat = True
            NextRowToPrint = 0
            ColumnArrayList.Clear()
            ColumnWidths.Clear()
            FirstHeightPrinting.Clear()
            _HeightPrinting = 0
            _WhiteRow = 0

            ' Using disposes the preview dialog on every exit path, including the early Exit Sub
            ' statements.
            Using PRT As New PrintPreviewDialog
            PRT.Document = PrintDoc

            PrintDoc.DefaultPageSettings.Margins = margins

            PrintDoc.PrinterSettings.PrinterName = PrinterName

            ' An empty paper list for the named printer means no page can be set up. A message box
            ' is shown and nothing is printed.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox("لطفا اتصال برای پرینتر نمایندگی را بررسی نمائید", +vbCritical + vbMsgBoxRight + vbMsgBoxRtlReading, "خطا")
                Exit Sub
            End If
            ' All four handlers are detached before exactly one is attached, so repeated calls
            ' never stack handlers. Detaching a handler that is not attached does nothing.
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDocument_PrintPage
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDocument_PrintPage_PaType
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDocument_PrintPage_Official
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDGV_Haram
            If OfficialPrint Then
                AddHandler PrintDoc.PrintPage, AddressOf PrintDocument_PrintPage_Official
            Else
                If _thePrintType = _PrintType.PaType Then
                    AddHandler PrintDoc.PrintPage, AddressOf PrintDocument_PrintPage_PaType
                ElseIf _thePrintType = _PrintType.Haram Then
                    AddHandler PrintDoc.PrintPage, AddressOf PrintDGV_Haram
                Else
                    AddHandler PrintDoc.PrintPage, AddressOf PrintDocument_PrintPage
                End If
            End If
            ' The second listed size, or the only one.
            PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(Math.Min(1, PrintDoc.PrinterSettings.PaperSizes.Count - 1))

            ' A paper named "PaATypes" overrides the default size and sets 50 margins. Example:
            ' with three sizes, index 1 is the default; if index 2 carries that name, index 2 is
            ' used.
            For i As Integer = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                If PrintDoc.PrinterSettings.PaperSizes(i).PaperName = "PaATypes" Then
                    margins = New Margins(50, 50, 50, 50)
                    PrintDoc.DefaultPageSettings.Margins = margins

                    PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(i)
                    Exit For
                End If
            Next
            ' FastPrint sends the job straight to the printer. Otherwise the preview dialog
            ' renders the pages, which runs BeginPrint and the PrintPage handler during
            ' ShowDialog.
            If Not (FastPrint = True) Then

                ' Any dialog result other than OK leaves the method.
                If PRT.ShowDialog = DialogResult.OK Then Else : Exit Sub

            Else
                PrintDoc.Print()
            End If
            End Using
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs before the first page of each print job, both for preview rendering and for real
    ''' printing. That is why it resets the counters even though Print_DataGridView already did.
    ''' </summary>
    Private Shared Sub PrintDoc_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try
            ' Reloads the optional logo file for each job. The previous image is disposed first to
            ' release its file, since Image.FromFile keeps the file open.
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "PrintLogo3.png") Then
                If signImage IsNot Nothing Then signImage.Dispose()
                signImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "PrintLogo3.png")
            End If


            ' Header style that is applied below to the header cell of each visible column.
            Dim style As New DataGridViewCellStyle
            style.Alignment = DataGridViewContentAlignment.MiddleCenter
            style.ForeColor = Color.IndianRed
            style.BackColor = Color.Ivory

            TitleHorizontalF = New StringFormat()
            TitleHorizontalL = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)

            TitleHorizontalF.Alignment = StringAlignment.Center
            TitleHorizontalF.LineAlignment = StringAlignment.Center
            TitleHorizontalF.Trimming = StringTrimming.EllipsisCharacter
            TitleHorizontalF.FormatFlags = StringFormatFlags.DirectionRightToLeft


            TitleHorizontalL = New StringFormat(StringFormatFlags.LineLimit)
            TitleHorizontalL.Alignment = StringAlignment.Center
            TitleHorizontalL.LineAlignment = StringAlignment.Near
            TitleHorizontalL.Trimming = StringTrimming.EllipsisCharacter


            TitleHorizontalFToFH = New StringFormat(StringFormatFlags.LineLimit)
            TitleHorizontalFToFH.Alignment = StringAlignment.Near
            TitleHorizontalFToFH.LineAlignment = StringAlignment.Center
            TitleHorizontalFToFH.Trimming = StringTrimming.EllipsisCharacter
            TitleHorizontalFToFH.FormatFlags = StringFormatFlags.DirectionRightToLeft


            TitleVertical = New StringFormat(StringFormatFlags.LineLimit)
            TitleVertical.Alignment = StringAlignment.Far
            TitleVertical.LineAlignment = StringAlignment.Center
            TitleVertical.Trimming = StringTrimming.EllipsisCharacter
            TitleVertical.FormatFlags = StringFormatFlags.DirectionRightToLeft

            TitleHorizontalRowsToLH = New StringFormat(StringFormatFlags.LineLimit)
            TitleHorizontalRowsToLH.Alignment = StringAlignment.Near
            TitleHorizontalRowsToLH.LineAlignment = StringAlignment.Center
            TitleHorizontalRowsToLH.Trimming = StringTrimming.EllipsisCharacter


            TitleVerticalToFV = New StringFormat(StringFormatFlags.LineLimit)
            TitleVerticalToFV.Alignment = StringAlignment.Near
            TitleVerticalToFV.LineAlignment = StringAlignment.Far
            TitleVerticalToFV.Trimming = StringTrimming.EllipsisCharacter
            TitleVerticalToFV.FormatFlags = StringFormatFlags.DirectionRightToLeft

            TitleHorizontalLToFH = New StringFormat(StringFormatFlags.LineLimit)
            TitleHorizontalLToFH.Alignment = StringAlignment.Center
            TitleHorizontalLToFH.LineAlignment = StringAlignment.Near
            TitleHorizontalLToFH.Trimming = StringTrimming.EllipsisCharacter
            TitleHorizontalLToFH.FormatFlags = StringFormatFlags.DirectionRightToLeft

            TitleVerticalToLV = New StringFormat()
            TitleVerticalToLV.Alignment = StringAlignment.Center
            TitleVerticalToLV.LineAlignment = StringAlignment.Near
            TitleVerticalToLV.Trimming = StringTrimming.EllipsisCharacter
            TitleVerticalToLV.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ColumnArrayList.Clear()
            ColumnWidths.Clear()
            FirstHeightPrinting.Clear()
            _HeightPrinting = 0
            _WhiteRow = 0

            ' A new TextBox is created for every job.
            RowControl = New TextBox
            AllPageWidth = 0
            ' Hidden columns are skipped, so AllPageWidth is the width of what would actually be
            ' printed.
            For Each col As DataGridViewColumn In datagrid.Columns
                If col.Visible = False Then Continue For
                col.HeaderCell.Style = style
                AllPageWidth += col.Width
            Next

            _PageNumber = 1
            IsTopPat = True
            NextRowToPrint = 0
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, False)
        Finally

        End Try


    End Sub



    ''' <summary>
    ''' Renders one page with header, footer, barcode, QR code and border. It always ends the job
    ''' after that page.
    ''' </summary>
    Private Shared Sub PrintDGV_Haram(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        ' Vertical cursor. Each block draws at PagerY and then adds its own height.
        Dim PagerY As Short = e.MarginBounds.Top
        Dim padding As Pen
        padding = New Pen(Color.Black, 3)
        PrintArray = New List(Of PrintTex)
        Dim WidthAllPage As Short
        ' In the centring case, the example of visible widths 300, left margin 50 and margin width
        ' 700 gives (-300 + 700 + 100) / 2 = 250. That spans 250 to 550 around the margin centre
        ' of 400.
        If ColumnHeader Then
            WidthAllPage = e.MarginBounds.Left
        Else
            Dim ALLWidth As Integer
            For Each col As DataGridViewColumn In datagrid.Columns
                If col.Visible = False Then
                Else
                    ALLWidth = ALLWidth + col.Width
                End If
            Next

            WidthAllPage = (-ALLWidth + e.MarginBounds.Width + (2 * e.MarginBounds.Left)) / 2
        End If
        Dim am As PrintTex
        Dim oRectangle As Rectangle
        Dim receiptQrImage As Image
        Dim barcodeImage As Bitmap
        Try
            oRectangle = New Rectangle
            ' PaperSize.Width is in hundredths of an inch, so on paper wider than 5 inches the
            ' header block repeats on every page.
            If _PageNumber = 1 OrElse PrintDoc.DefaultPageSettings.PaperSize.Width > 500 Then
                ' A zero-size placeholder at the horizontal centre, used when there is no logo and
                ' no store name.
                oRectangle = New Rectangle(e.MarginBounds.Left + (e.MarginBounds.Width / 2), PagerY, 0, 0)
                Dim wi As Integer = 70
                Dim hi As Integer = 60
                If Logo IsNot Nothing Then
                    ' Height is chosen from the aspect ratio and width is derived from it. A
                    ' 200×400 logo has ratio 0.5, which is not below 0.5, so hi is 100 and wi is
                    ' 50. A 300×100 logo keeps hi at 60 and gets wi 180.
                    If Logo.Size.Width / Logo.Size.Height < 0.5 Then
                        hi = 160
                    ElseIf Logo.Size.Width / Logo.Size.Height < 1 Then
                        hi = 100
                    End If
                    wi = Logo.Size.Width / Logo.Size.Height * hi
                    oRectangle = New Rectangle(e.MarginBounds.Left + (e.MarginBounds.Width / 2) - (wi / 2), PagerY, wi, hi)
                Else
                    ' Without a logo, the store name becomes the header. oRectangle is sized to
                    ' the measured text so the white fill later clears the border line behind it.
                    am.Text = MyStoreName
                    am.Font = New Font("Tahoma", 16, FontStyle.Bold)
                    wi = e.Graphics.MeasureString(am.Text, am.Font, e.MarginBounds.Width).Width
                    hi = e.Graphics.MeasureString(am.Text, am.Font, e.MarginBounds.Width).Height

                    am.Brushes = Brushes.Black
                    am.rect = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width, hi)
                    am.TextFormat = TitleHorizontalL
                    PrintArray.Add(am)
                    oRectangle = New Rectangle(e.MarginBounds.Left + (e.MarginBounds.Width / 2) - (wi / 2), PagerY, wi, hi)

                    hi += 1
                End If
                PagerY += hi
                ' The date and time line takes a fixed 40 units.
                If NotPrintDateTime = False Then
                    am.Text = PrintDate & " " & PrintTime
                    am.Font = New Font("Tahoma", 14, FontStyle.Bold)
                    am.Brushes = Brushes.Black
                    am.rect = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width, 40)
                    am.TextFormat = TitleHorizontalL
                    PrintArray.Add(am)
                    PagerY += 40
                End If
                ' A labelled row: the label is right-aligned in the right half and the value is
                ' centred in the left half. Both halves use integer division of the margin width.
                If RRN <> "" Then
                    am.Text = "شماره پذیرش"
                    am.Font = New Font("Tahoma", 14, FontStyle.Bold)
                    am.Brushes = Brushes.Black
                    am.rect = New RectangleF(e.MarginBounds.Left + (e.MarginBounds.Width \ 2), PagerY, e.MarginBounds.Width \ 2, 40)
                    am.TextFormat = TitleVerticalToFV
                    PrintArray.Add(am)
                    am.Text = RRN
                    am.Font = New Font("Tahoma", 14, FontStyle.Bold)
                    am.Brushes = Brushes.Black
                    am.rect = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width \ 2, 40)
                    am.TextFormat = TitleHorizontalLToFH
                    PrintArray.Add(am)
                    PagerY += 40

                End If
                ' Same two-half layout as the RRN row, applied to PrintNumber.
                If PrintNumber <> "" Then
                    am.Text = "شماره چاپی "
                    am.Font = New Font("Tahoma", 14, FontStyle.Bold)
                    am.Brushes = Brushes.Black
                    am.rect = New RectangleF(e.MarginBounds.Left + (e.MarginBounds.Width \ 2), PagerY, e.MarginBounds.Width \ 2, 40)
                    am.TextFormat = TitleVerticalToFV
                    PrintArray.Add(am)
                    am.Text = PrintNumber
                    am.Font = New Font("Tahoma", 14, FontStyle.Bold)
                    am.Brushes = Brushes.Black
                    am.rect = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width \ 2, 40)
                    am.TextFormat = TitleHorizontalLToFH
                    PrintArray.Add(am)
                    PagerY += 40

                End If

            End If

            '@Line Rows ---------------------------------------------------------------------------------
            While (True)
                ' This loop draws nothing. It only advances NextRowToPrint and, on page 1, counts
                ' _WhiteRow. It stops TitleRowCount + 1 rows before the end. Example: 10 rows and
                ' TitleRowCount 2 means it stops once NextRowToPrint reaches 7, after rows 0 to 6.
                If NextRowToPrint > datagrid.Rows.Count - 1 Then
                    Exit While
                Else
                    If NextRowToPrint >= datagrid.Rows.Count - 1 - TitleRowCount Then
                        Exit While
                    End If
                End If

                Dim ColumnChecker As Boolean
                ColumnChecker = False
                Dim row As DataGridViewRow = datagrid.Rows(NextRowToPrint)
                Dim HeightwithDESC As Boolean
                HeightwithDESC = False
                NextRowToPrint += 1

                If _PageNumber = 1 Then
                    _WhiteRow += 1
                End If
            End While
            ' Only rf's width is used, as the wrap width when measuring the footer.
            Dim rf As RectangleF = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width, 80)

            ' The footer is skipped when it is Nothing, or when it holds only literal
            ' two-character backslash-n sequences, since VB strings do not treat "\n" as an
            ' escape.
            If PrintFooter IsNot Nothing Then
                If PrintFooter.Replace("\n", "") <> "" Then
                    am.Text = PrintFooter
                    am.Font = NewFontFooter
                    ' The measured wrapped height becomes both the footer's rectangle height and
                    ' the amount the cursor advances.
                    Dim HeightOfPrint As Integer = CInt(e.Graphics.MeasureString(am.Text, am.Font, CInt(rf.Width)).Height)
                    am.Brushes = Brushes.Black
                    am.rect = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width, HeightOfPrint)
                    am.TextFormat = TitleVerticalToLV
                    PrintArray.Add(am)
                    PagerY += HeightOfPrint
                End If
            End If


            If Barcode Then
                ' The encoded text is PrintDateLock followed by PrintNumber, or by BarcodeNumber
                ' when PrintNumber is Nothing or empty. The QR code below uses the same rule.
                Dim BarcodeString = PrintDateLock & If(Not PrintNumber Is Nothing AndAlso PrintNumber <> "", PrintNumber, BarcodeNumber)
                If Not BarcodeGenerator.IsEnabled Then
                    ' This branch stretches the image to the margin width minus 20. The other
                    ' branch centres the image at its own width. Both force the height to 50.
                    e.Graphics.DrawImage(BarcodeGenerator.CreateLinearBarcodeStream(BarcodeString, 50), e.MarginBounds.Left + 10, PagerY + 10, e.MarginBounds.Width - 20, 50)
                Else
                    barcodeImage = CType(BarcodeGenerator.CreateBarcodeImage(BarcodeString, 1, 50), Bitmap)
                    e.Graphics.DrawImage(barcodeImage, e.MarginBounds.Left + CInt((e.MarginBounds.Width - barcodeImage.Width) / 2), PagerY + 10, barcodeImage.Width, 50)
                End If
                ' Advances 55 for the barcode, then 30 more after the 20-unit caption.
                PagerY += 55
                am.Text = BarcodeString
                am.Font = New Font("Tahoma", 10, FontStyle.Regular)
                am.Brushes = Brushes.Black
                am.rect = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width, 20)
                am.TextFormat = TitleVerticalToLV
                PrintArray.Add(am)
                PagerY += 30
            End If

            If QR Then
                Dim qrstring = PrintDateLock & If(Not PrintNumber Is Nothing AndAlso PrintNumber <> "", PrintNumber, BarcodeNumber)
                If theScale = Scale.Small Then
                    receiptQrImage = BarcodeGenerator.CreateQRCode(qrstring, "UTF8", 5, "H", 2)
                Else
                    receiptQrImage = BarcodeGenerator.CreateQRCode(qrstring, "UTF8", 5, "H", 3)
                End If

                ' The image is centred horizontally and drawn 10 below the cursor. The cursor then
                ' advances by the image height plus 5, and by 20 more for the caption.
                e.Graphics.DrawImage(receiptQrImage, CInt(e.MarginBounds.Left + (e.MarginBounds.Width / 2) - (receiptQrImage.Width / 2)), PagerY + 10, receiptQrImage.Width, receiptQrImage.Height)
                PagerY += (receiptQrImage.Height + 5)
                am.Text = qrstring
                am.Font = New Font("Tahoma", 10, FontStyle.Regular)
                am.Brushes = Brushes.Black
                am.rect = New RectangleF(e.MarginBounds.Left, PagerY, e.MarginBounds.Width, 20)
                am.TextFormat = TitleVerticalToLV
                PrintArray.Add(am)
                PagerY += 20
            End If

            ' An empty trailing item at the end of the queue.
            am.Text = ""
            am.Font = New Font(Settings.PrintFont, 8, FontStyle.Regular)
            am.Brushes = Brushes.Black
            am.rect = New RectangleF(e.MarginBounds.Left, PagerY + 40, e.MarginBounds.Width, 40)
            am.TextFormat = TitleVerticalToLV
            PrintArray.Add(am)

            ' The border starts at the vertical middle of the logo box and ends 25 below the final
            ' cursor. Example: box top 50, height 100 and PagerY 400 give a top of 100 and a
            ' height of 325. The white fill that follows then hides the border behind the logo.
            e.Graphics.DrawPath(padding, RoundedRect(e.MarginBounds.Left, oRectangle.Top + (oRectangle.Height / 2), e.MarginBounds.Width, PagerY - oRectangle.Top - (oRectangle.Height / 2) + 25, 20))
            e.Graphics.FillRectangle(Brushes.White, oRectangle)
            If Logo IsNot Nothing Then
                e.Graphics.DrawImage(Logo, oRectangle)
            End If


            ' Queued text is drawn last, so it lies above the border, the white fill and the logo.
            For I As Short = 0 To PrintArray.Count - 1

                e.Graphics.DrawString(PrintArray(I).Text, PrintArray(I).Font, PrintArray(I).Brushes, PrintArray(I).rect, PrintArray(I).TextFormat)
            Next

            ' Always a single page. Rows not reached by the row loop are not carried to another
            ' page.
            e.HasMorePages = False
        Catch ex As Exception
            ' On failure, whatever was already drawn stays on the page and the exception is only
            ' logged.
            BarcodeGenerator.LogException(ex, False)
        End Try

    End Sub


    ''' <summary>
    ''' Builds a closed rounded-rectangle path. The caller draws it and owns it. Consecutive
    ''' segments in a GraphicsPath are joined by straight lines, so the zero-length AddLine calls
    ''' act as waypoints that form the sides.
    ''' </summary>
    Private Shared Function RoundedRect(ByVal x As Single, ByVal y As Single, ByVal width As Single,
                               ByVal height As Single, ByVal radius As Single) _
    As System.Drawing.Drawing2D.GraphicsPath
        Dim path As New System.Drawing.Drawing2D.GraphicsPath

        ' The corner diameter is clamped to the shorter side. Example: radius 20 with height 30
        ' gives diameter 30, while the waypoint offsets still use radius 20.
        Dim diameter As Single = radius + radius

        ' Adjust for small dimensions.
        If height < width Then
            If diameter > height Then diameter = height
        Else
            If diameter > width Then diameter = width
        End If

        ' Start the figure.
        path.StartFigure()

        ' Make the arc that defines the upper left corner.
        path.AddLine(x, y + radius, x, y + radius)
        ' Angles are measured clockwise from the positive x-axis. The corners are swept from 180
        ' (upper left), 270 (upper right), 0 (lower right) and 90 (lower left), each through 90
        ' degrees.
        path.AddArc(x, y, diameter, diameter, 180, 90)
        path.AddLine(x + radius, y, x + radius, y)

        ' Make the top side.
        path.AddLine(x + width - radius, y, x + width - radius, y)

        ' Make the arc that defines the upper right corner.
        path.AddArc(x + width - diameter, y, diameter, diameter, 270, 90)
        path.AddLine(x + width, y + radius, x + width, y + radius)

        ' Make the right side.
        path.AddLine(x + width, y + height - radius, x + width, y + height - radius)

        ' Make the arc that defines the lower right corner.
        path.AddArc(x + width - diameter, y + height - diameter, diameter, diameter, 0, 90)
        path.AddLine(x + width - radius, y + height, x + width - radius, y + height)

        ' Make the bottom side.
        path.AddLine(x + radius, y + height, x + radius, y + height)

        ' Make the arc that defines the lower left corner.
        path.AddArc(x, y + height - diameter, diameter, diameter, 90, 90)
        path.AddLine(x, y + height - radius, x, y + height - radius)

        ' Close the figure.
        path.CloseAllFigures()

        ' The path is not disposed here, and PrintDGV_Haram passes it straight into DrawPath.
        Return path
    End Function

End Class
End Namespace
