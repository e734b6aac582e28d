' Prepares a DataGridView for printing and sends it either through a preview dialog or, when
' FastPrint is set, straight to the printer. Callers fill the shared fields first (the grid in
' datagrid, margins, printer, header and footer texts, fonts) and then call Print_DataGridView.
' That method resets the pagination state, picks a paper size and attaches PrintText_Management to
' the PrintPage event. Each print job then raises BeginPrint, which reloads the logo images,
' rebuilds the string formats and recomputes the width of the visible columns before any page is
' drawn. All state is Shared, so every call works on the same fields and one job's settings carry
' into the next.
#Region " Imports "

Imports System.IO
Imports System.Collections
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text.TextRenderingHint
Imports System.Drawing.Printing
Imports System.Windows.Forms


#End Region

Namespace LanriFen
Partial Public Class PrintDGV_En

    ''' <summary>
    ''' Bundles what one text drawing needs (text, font, brush, target rectangle and format) so a
    ''' text and its layout travel together as one item, as in the PrintTexts list.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure

    ''' <summary>
    ''' These formats are Nothing until the first print job starts, because PrintDoc_BeginPrint
    ''' creates them fresh for every job.
    ''' </summary>
    Private Shared Center_ENFarsiStringFormat As StringFormat
    Private Shared MultilineTextStringFormat As StringFormat
    Private Shared Near_ENEnglishStringFormat As StringFormat
    Private Shared Near_ENFarsiStringFormat As StringFormat
    Private Shared Far_ENFarsiStringFormat As StringFormat
    Private Shared Near_ENNearStringFormat As StringFormat
    Private Shared Center_ENNearStringFormat As StringFormat
    Private Shared Center_ENTopStringFormat As StringFormat
    Private Shared CurrentPrintCell As DataGridViewCell
    Private Shared txb As TextBox
    ''' <summary>
    ''' Sum of the widths of the visible columns, rebuilt in BeginPrint; being a Short it cannot
    ''' exceed 32767.
    ''' </summary>
    Private Shared DGVTotalWidth As Short
    Private Shared RowCountPrint As Short
    ''' <summary>
    ''' The pagination counters and row lists below are reset both by Print_DataGridView and by
    ''' PrintDoc_BeginPrint, so each job starts from the first page with empty lists.
    ''' </summary>
    Private Shared IsNewPage As Boolean
    Private Shared PageNumberCount As Short
    Private Shared WaitingRoe As New ArrayList()
    Private Shared filledrowheight As New ArrayList()
    Private Shared RowsHeightCalcArray As New ArrayList()
    Private Shared rx As Short
    Private Shared TextY As Short

    ''' <summary>
    ''' WithEvents lets PrintDoc_BeginPrint bind through Handles; the PrintPage handler is attached
    ''' at run time instead.
    ''' </summary>
    Public Shared WithEvents PrintDoc As New Drawing.Printing.PrintDocument()

    Public Shared MyName As String = ""
    Public Shared HeaderText As String = ""
    Public Shared PrintDateLock As String = ""
    Public Shared PrintDate As String = ""
    Public Shared PrintTime As String = ""
    Public Shared PrintNumber As String = ""
    Public Shared DeliveryTime As String = ""
    Public Shared TotalPrice As String = ""
    Public Shared PrintFooter As String = ""
    Public Shared UserOnlineName As String = ""
    Public Shared PagerNumber As String = CStr(0)

    Public Shared datagrid As DataGridView
    Private Shared printedflg As Boolean = True
    Public Shared PackingDisCount As Boolean
    Private Shared PrintPageNumber As Short = 0


    ''' <summary>
    ''' All fonts use the family held in KSharedData.BahnschriftFontFamily; as Shared fields they
    ''' are created once when the class is first used and callers may replace them.
    ''' </summary>
    Public Shared NewFontTitle As New Font(KSharedData.BahnschriftFontFamily, 12, FontStyle.Bold)
    Public Shared NewFontText As New Font(KSharedData.BahnschriftFontFamily, 14, FontStyle.Regular)
    Public Shared NewFontHeader As New Font(KSharedData.BahnschriftFontFamily, 11, FontStyle.Bold)
    Public Shared NewFontRows As New Font(KSharedData.BahnschriftFontFamily, 11, FontStyle.Regular)
    Public Shared NewFontFooter As New Font(KSharedData.BahnschriftFontFamily, 11, FontStyle.Regular)
    Public Shared NewFontFooter1 As New Font(KSharedData.BahnschriftFontFamily, 11, FontStyle.Regular)
    Public Shared _PrinterName As String
    Public Shared Place As String

    Public Shared TitleRowCount As Integer
    Public Shared OfficialPrint As Boolean
    Public Shared ColumnCount As Integer

    Private Shared PrintTexts As List(Of PrintTex)

    Public Shared FastPrint As Boolean

    Public Shared Logo As Image

    Private Shared LogoImage As Image
    Private Shared KIOSK_Logo_Header As Image
    ''' <summary>
    ''' Applied to the document on every call; the CHS80 branch overwrites this shared field with 50
    ''' on each side, and that value then stays for later calls.
    ''' </summary>
    Public Shared margins As New Printing.Margins()

    Public Shared WaitingOnes As Integer
    Public Shared GuestNo As Integer
    Public Shared FillRect_BorderRect As Boolean


    Public Shared Sub Print_DataGridView()
        Try
            ' Forces right-to-left layout on the grid before anything is printed.
            datagrid.RightToLeft = RightToLeft.Yes
            printedflg = True
            PageNumberCount = 1
            IsNewPage = True
            RowCountPrint = 0
            WaitingRoe.Clear()
            filledrowheight.Clear()
            RowsHeightCalcArray.Clear()
            rx = 0
            TextY = 0
            ' The Using block disposes only the preview dialog; the shared PrintDocument stays
            ' alive for later calls.
            Using printPreview As New PrintPreviewDialog()
            printPreview.Document = PrintDoc
            PrintDoc.DefaultPageSettings.Margins = margins
            PrintDoc.PrinterSettings.PrinterName = PrinterName
            ' A printer that reports no paper sizes cannot be given one below, so an error box is
            ' shown and the method returns before any printing.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox($"چاپگر اطلاعاتی ذخیره نکرده است

 " & vbCrLf & " یک بار چاپ متنی انجام دهید و مجدد اقدام کنید", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                Exit Sub
            End If
            ' Removing before adding keeps a single PrintPage subscription however many times this
            ' method runs; RemoveHandler on a handler that is not attached does nothing.
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintText_Management
            AddHandler PrintDoc.PrintPage, AddressOf PrintText_Management
            ' Math.Min picks the second paper size when there are at least two and the first when
            ' there is only one: a count of 5 gives index 1, a count of 1 gives index 0.
            PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(Math.Min(1, PrintDoc.PrinterSettings.PaperSizes.Count - 1))

            ' A paper named exactly "CHS80" overrides that default; the first match sets margins
            ' of 50 (hundredths of an inch) and its paper size, then stops the search.
            For index As Integer = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                If PrintDoc.PrinterSettings.PaperSizes(index).PaperName = "CHS80" Then
                    margins = New Printing.Margins(50, 50, 50, 50)
                    PrintDoc.DefaultPageSettings.Margins = margins
                    PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(index)
                    Exit For
                End If
            Next

            ' The preview dialog renders the document itself and prints from its own button, so
            ' once it closes there is nothing left to do whatever the result.
            If Not FastPrint Then
                Dim dlgresult As DialogResult = printPreview.ShowDialog()
                If dlgresult <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            Else
                ' FastPrint skips the preview and sends the job to the selected printer at once.
                PrintDoc.Print()
            End If
            End Using
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so the caller gets no sign that printing
            ' failed.
            Class_Error.Error_log(ex, False)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Runs at the start of every print job, including the preview's rendering pass and a later
    ''' print from the preview, so everything the page handler reads is rebuilt here.
    ''' </summary>
    Private Shared Sub PrintDoc_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDoc.BeginPrint

        Try

            ' Logos are read from the application directory; the earlier image is disposed first
            ' because Image.FromFile keeps its file open until disposal, and a missing file leaves
            ' the earlier image (or Nothing) in place.
            If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "KIOSK_Logo.PNG") Then
                If LogoImage IsNot Nothing Then LogoImage.Dispose()
                LogoImage = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "KIOSK_Logo.PNG")
            End If

            If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "KIOSK_Logo_Header.Png") Then
                If KIOSK_Logo_Header IsNot Nothing Then KIOSK_Logo_Header.Dispose()
                KIOSK_Logo_Header = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & "KIOSK_Logo_Header.Png")
            End If

            ' One style instance is shared by every visible header cell, giving centered IndianRed
            ' text on Ivory.
            Dim HeaderStyle As New DataGridViewCellStyle()

            HeaderStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            HeaderStyle.ForeColor = Color.IndianRed
            HeaderStyle.BackColor = Color.Ivory

            ' Each format pairs a horizontal Alignment with a vertical LineAlignment and ends
            ' overlong text in an ellipsis; the LineLimit formats show only whole lines that fit
            ' the rectangle.
            Center_ENFarsiStringFormat = New StringFormat()
            MultilineTextStringFormat = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)
            Center_ENFarsiStringFormat.Alignment = StringAlignment.Center
            Center_ENFarsiStringFormat.LineAlignment = StringAlignment.Center
            Center_ENFarsiStringFormat.Trimming = StringTrimming.EllipsisCharacter

            MultilineTextStringFormat = New StringFormat(StringFormatFlags.LineLimit)
            MultilineTextStringFormat.Alignment = StringAlignment.Center
            MultilineTextStringFormat.LineAlignment = StringAlignment.Near
            MultilineTextStringFormat.Trimming = StringTrimming.EllipsisCharacter

            Near_ENEnglishStringFormat = New StringFormat(StringFormatFlags.LineLimit)
            Near_ENEnglishStringFormat.Alignment = StringAlignment.Near
            Near_ENEnglishStringFormat.LineAlignment = StringAlignment.Center
            Near_ENEnglishStringFormat.Trimming = StringTrimming.EllipsisCharacter
            Far_ENFarsiStringFormat = New StringFormat(StringFormatFlags.LineLimit)
            Far_ENFarsiStringFormat.Alignment = StringAlignment.Far
            Far_ENFarsiStringFormat.LineAlignment = StringAlignment.Center
            Far_ENFarsiStringFormat.Trimming = StringTrimming.EllipsisCharacter
            Near_ENFarsiStringFormat = New StringFormat(StringFormatFlags.LineLimit)
            Near_ENFarsiStringFormat.Alignment = StringAlignment.Near
            Near_ENFarsiStringFormat.LineAlignment = StringAlignment.Center
            Near_ENFarsiStringFormat.Trimming = StringTrimming.EllipsisCharacter
            Near_ENNearStringFormat = New StringFormat(StringFormatFlags.LineLimit)
            Near_ENNearStringFormat.Alignment = StringAlignment.Near
            Near_ENNearStringFormat.LineAlignment = StringAlignment.Far
            Near_ENNearStringFormat.Trimming = StringTrimming.EllipsisCharacter
            Center_ENNearStringFormat = New StringFormat(StringFormatFlags.LineLimit)
            Center_ENNearStringFormat.Alignment = StringAlignment.Center
            Center_ENNearStringFormat.LineAlignment = StringAlignment.Near
            Center_ENNearStringFormat.Trimming = StringTrimming.EllipsisCharacter
            Center_ENTopStringFormat = New StringFormat()
            Center_ENTopStringFormat.Alignment = StringAlignment.Center
            Center_ENTopStringFormat.LineAlignment = StringAlignment.Near
            Center_ENTopStringFormat.Trimming = StringTrimming.EllipsisCharacter

            ' A second job on the same document, such as printing from the preview after it has
            ' rendered, must start again from the first row and page, hence the reset here as
            ' well.
            WaitingRoe.Clear()
            filledrowheight.Clear()
            RowsHeightCalcArray.Clear()
            rx = 0
            TextY = 0

            txb = New TextBox()
            DGVTotalWidth = 0
            ' Hidden columns are skipped, so they neither take the header style nor add to the
            ' total width.
            For Each dataGridViewColumn As DataGridViewColumn In datagrid.Columns
                If (Not dataGridViewColumn.Visible) Then
                    Continue For
                End If
                dataGridViewColumn.HeaderCell.Style = HeaderStyle
                DGVTotalWidth = DGVTotalWidth + dataGridViewColumn.Width
            Next

            PageNumberCount = 1 ''new page
            IsNewPage = True
            RowCountPrint = 0
        Catch ex As Exception
            Class_Error.Error_log(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a closed path for a rectangle with rounded corners. Each arc uses a diameter of twice
    ''' CornerDiameter, clamped to the shorter side: with CornerDiameter 10, width 100 and height
    ''' 15, the diameter of 20 becomes 15.
    ''' </summary>
    Private Shared Function RoundedRectangle(ByVal NewX As Single, ByVal NewY As Single, ByVal RectWidth As Single, ByVal RectHeight As Single, ByVal CornerDiameter As Single) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim diameter As Single = CornerDiameter + CornerDiameter
        If RectHeight < RectWidth Then
            If diameter > RectHeight Then
                diameter = RectHeight
            End If

        Else
            If diameter > RectWidth Then
                diameter = RectWidth
            End If

        End If

        path.StartFigure()
        ' The zero-length AddLine calls only add points; GraphicsPath joins each new segment to
        ' the previous end point, which draws the straight edges between the arcs.
        path.AddLine(NewX, NewY + CornerDiameter, NewX, NewY + CornerDiameter)
        path.AddArc(NewX, NewY, diameter, diameter, 180, 90)
        path.AddLine(NewX + CornerDiameter, NewY, NewX + CornerDiameter, NewY)
        path.AddLine(NewX + RectWidth - CornerDiameter, NewY, NewX + RectWidth - CornerDiameter, NewY)
        path.AddArc(NewX + RectWidth - diameter, NewY, diameter, diameter, 270, 90)
        path.AddLine(NewX + RectWidth, NewY + CornerDiameter, NewX + RectWidth, NewY + CornerDiameter)
        path.AddLine(NewX + RectWidth, NewY + RectHeight - CornerDiameter, NewX + RectWidth, NewY + RectHeight - CornerDiameter)
        path.AddArc(NewX + RectWidth - diameter, NewY + RectHeight - diameter, diameter, diameter, 0, 90)
        path.AddLine(NewX + RectWidth - CornerDiameter, NewY + RectHeight, NewX + RectWidth - CornerDiameter, NewY + RectHeight)
        path.AddLine(NewX + CornerDiameter, NewY + RectHeight, NewX + CornerDiameter, NewY + RectHeight)
        path.AddArc(NewX, NewY + RectHeight - diameter, diameter, diameter, 90, 90)
        path.AddLine(NewX, NewY + RectHeight - CornerDiameter, NewX, NewY + RectHeight - CornerDiameter)
        ' Closing the figure joins the last point back to the start, which draws the left edge.
        path.CloseAllFigures()
        Return path
    End Function

End Class
End Namespace
