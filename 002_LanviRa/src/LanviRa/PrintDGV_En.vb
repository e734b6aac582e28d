' Prints the rows of a shared DataGridView through one shared PrintDocument, and every setting
' lives in shared fields that callers fill in before printing. Print_DataGridView resets the
' paging counters and item lists and points the document at PrinterName. It then picks a paper
' size and margins, and either shows a print preview or prints at once when FastPrint is set. Each
' print run raises BeginPrint, which reloads the logo images, rebuilds the StringFormat objects,
' clears the lists again and totals the visible column widths before PrintDoc_PrintPage draws the
' pages. Exceptions in both entry points are logged and not rethrown.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports BarcodeImaging

Namespace LanviRa
Partial Public Class PrintDGV_En
    ''' <summary>
    ''' These formats are built in BeginPrint, so they are Nothing until the first print run starts;
    ''' each one is a different mix of horizontal and vertical alignment.
    ''' </summary>
    Private Shared CenterStringFormat As StringFormat
    Private Shared CenterStringFormat4 As StringFormat
    Private Shared CenterStringFormat1 As StringFormat
    Private Shared CenterStringFormat2 As StringFormat
    Private Shared CenterStringFormat5 As StringFormat
    Private Shared CenterStringFormat6 As StringFormat
    Private Shared CenterStringFormat7 As StringFormat
    Private Shared CenterStringFormat3 As StringFormat
    ''' <summary>
    ''' One document is shared by every caller. WithEvents lets the Handles clause on BeginPrint
    ''' attach by itself, while PrintPage is wired by hand in Print_DataGridView.
    ''' </summary>
    Public Shared WithEvents PrintDoc As New PrintDocument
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
    Public Shared PagerNumber As String = 0
    ''' <summary>
    ''' This must be assigned before Print_DataGridView runs, because the first statement there
    ''' dereferences it and BeginPrint walks its columns.
    ''' </summary>
    Public Shared datagrid As DataGridView
    Public Shared PackingDisCount As Boolean
    Public Shared NewFontTitle As Font = New Font("Arial", 12, FontStyle.Bold)
    Public Shared NewFontText As Font = New Font("Arial", 14, FontStyle.Regular)
    Public Shared NewFontHeader As Font = New Font("Arial",
    11, FontStyle.Bold)
    Public Shared NewFontRows As Font = New Font("Arial", 11, FontStyle.Regular)
    Public Shared NewFontFooter As Font = New Font("Arial",
    11, FontStyle.Regular)
    Public Shared NewFontFooter1 As Font = New Font("Arial",
     11, FontStyle.Regular)
    Public Shared _PrinterName As String
    Public Shared Place As String
    Public Shared TitleRowCount As Integer
    Public Shared OfficialPrint As Boolean

    Private Shared CellToPrint As DataGridViewCell
    Private Shared txt As TextBox
    ''' <summary>
    ''' Holds the summed width of the visible columns, recomputed at the start of every print run.
    ''' </summary>
    Private Shared width As Short
    Private Shared IsPrintNow As Boolean = True
    Public Shared ColumnCount As Integer
    Private Shared numRows As Short = 0
    Private Shared tryName As Short
    Private Shared tryIndex As Short
    Private Shared AllItemList As ArrayList = New ArrayList
    Private Shared mybyte_font As ArrayList = New ArrayList
    Private Shared ListPrint As ArrayList = New ArrayList
    ''' <summary>
    ''' NextRowToPrint, newrec2 and IsFirstPage are paging state, reset both by Print_DataGridView
    ''' and by BeginPrint so that each run starts from the first row.
    ''' </summary>
    Private Shared NextRowToPrint As Short
    Private Shared newrec2 As Short
    Private Shared IsFirstPage As Boolean
    Private Shared PrintTexList As List(Of PrintTex)
    Public Shared FastPrint As Boolean
    Public Shared Logo As Image
    Private Shared LogoImage As Image
    Private Shared LogoImagePrint As Image
    ''' <summary>
    ''' Shared and persistent. Once the named paper size is found, this is replaced with 50 on every
    ''' side, in hundredths of an inch, and later calls keep that value.
    ''' </summary>
    Public Shared margins As New Margins()
    Public Shared WaitingOnes As Integer
    Public Shared GuestNo As Integer
    Public Shared FillRect_BorderRect As Boolean
    ''' <summary>
    ''' Bundles everything one DrawString call needs, so text pieces can be collected first and
    ''' drawn later.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure
    Public Enum Scale
        Small = 0
        Large = 1
    End Enum
    Private Shared FontPriter As Scale = Scale.Small
    Public Shared QR As Boolean
    Public Shared Barcode As Boolean
    Public Shared BespokenShow As Boolean
    Public Shared PrinterName As String
    Public Shared MyStoreName As String
    Public Shared PriceUnitTopic As String

    ''' <summary>
    ''' Builds a closed rounded-rectangle outline from four quarter-circle arcs in the corners. The
    ''' zero-length AddLine calls add no visible length; the path connects each segment to the next,
    ''' and CloseAllFigures joins the last arc back to the first.
    ''' </summary>
    Private Shared Function GraphicsPathGet(X As Single, Y As Single, width As Single, height As Single, radius As Single) As GraphicsPath
        Dim returnPath As New GraphicsPath()
        ' Content is the arc diameter, capped by the shorter side so the corners cannot overlap.
        ' For example, radius 10 on a 100 by 15 box gives 20, which is clamped to 15.
        Dim Content As Single = radius + radius
        If height < width Then
            If Content > height Then Content = height
        Else
            If Content > width Then Content = width
        End If
        returnPath.StartFigure()
        returnPath.AddLine(X, Y + radius, X, Y + radius)
        returnPath.AddArc(X, Y, Content, Content, 180, 90)
        returnPath.AddLine(X + radius, Y, X + radius, Y)
        returnPath.AddLine(X + width - radius, Y, X + width - radius, Y)
        returnPath.AddArc(X + width - Content, Y, Content, Content, 270, 90)
        returnPath.AddLine(X + width, Y + radius, X + width, Y + radius)
        returnPath.AddLine((X + width), (Y + height - radius), (X + width), (Y + height - radius))
        returnPath.AddArc(X + width - Content, Y + height - Content, Content, Content, 0, 90)
        returnPath.AddLine((X + width - radius), (Y + height), (X + width - radius), (Y + height))
        returnPath.AddLine(X + radius, Y + height, X + radius, Y + height)
        returnPath.AddArc(X, Y + height - Content, Content, Content, 90, 90)
        returnPath.AddLine(X, Y + height - radius, X, Y + height - radius)
        returnPath.CloseAllFigures()
        Return returnPath
    End Function

    ''' <summary>
    ''' Entry point for a print job. The grid, PrinterName and the header and footer fields must
    ''' already be set.
    ''' </summary>
    Public Shared Sub Print_DataGridView()
        Try
            ' Forces right-to-left layout on the grid itself, so the change stays after printing.
            datagrid.RightToLeft = System.Windows.Forms.RightToLeft.Yes
            IsPrintNow = True
            newrec2 = 1
            IsFirstPage = True
            NextRowToPrint = 0
            AllItemList.Clear()
            mybyte_font.Clear()
            ListPrint.Clear()
            tryIndex = 0
            tryName = 0
            ' The Using block disposes the preview dialog whether it was shown or FastPrint
            ' skipped it.
            Using PrintPreviewDialog As New PrintPreviewDialog
            PrintPreviewDialog.Document = PrintDoc ' Set the document
            PrintDoc.DefaultPageSettings.Margins = margins
            PrintDoc.PrinterSettings.PrinterName = PrinterName
            ' An empty paper list is treated as no usable printer: a critical right-to-left
            ' message box is shown and nothing prints.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox("فقط با پرینتر نصب شده اقدام به پرینت نمائید", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "پرینتر")
                Exit Sub
            End If
            ' Removing before adding keeps exactly one PrintPage subscription, however many times
            ' this method is called; removing a handler that is not attached does nothing.
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPage
            AddHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPage
            ' Defaults to the second paper size when there is one. With 5 sizes, Math.Min(1, 4)
            ' picks index 1; with a single size, Math.Min(1, 0) picks index 0.
            PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(Math.Min(1, PrintDoc.PrinterSettings.PaperSizes.Count - 1))
            ' If a paper with this exact name exists, it overrides the default and sets half-inch
            ' margins; the first match wins.
            For size1 = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                If PrintDoc.PrinterSettings.PaperSizes.Item(size1).PaperName = "Valtetec80m" Then
                    margins = New Margins(50, 50, 50, 50)
                    PrintDoc.DefaultPageSettings.Margins = margins
                    PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(size1)
                    Exit For
                End If
            Next

            Dim result As DialogResult
            ' FastPrint sends the document straight to the printer. Otherwise the preview renders
            ' it, and the user may print from there.
            If Not FastPrint Then
                result = PrintPreviewDialog.ShowDialog() ' Show the dialog.
                If result <> DialogResult.OK Then Exit Sub
            Else
                PrintDoc.Print()
            End If
            End Using
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, False)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Runs at the start of every rendering pass, including the preview and any print started from
    ''' the preview, so all per-run state is rebuilt here and not only in Print_DataGridView.
    ''' </summary>
    Private Shared Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint

        Try
            ' Image.FromFile keeps the file open while the image lives, so the previous copy is
            ' disposed before reloading. A missing file keeps whatever image was loaded before.
            If File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "Logo.png") Then
                If LogoImage IsNot Nothing Then LogoImage.Dispose()
                LogoImage = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "Logo.png")
            End If

            If File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "Print.png") Then
                If LogoImagePrint IsNot Nothing Then LogoImagePrint.Dispose()
                LogoImagePrint = Image.FromFile(System.AppDomain.CurrentDomain.BaseDirectory & "Print.png")
            End If

            ' Every visible header cell gets this centered style, which changes how the live grid
            ' looks as well as the printout.
            Dim CourtDataGridViewCellStyle As DataGridViewCellStyle
            CourtDataGridViewCellStyle = New DataGridViewCellStyle()
            CourtDataGridViewCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            CourtDataGridViewCellStyle.ForeColor = System.Drawing.Color.IndianRed
            CourtDataGridViewCellStyle.BackColor = Color.Ivory
            CenterStringFormat = New StringFormat
            CenterStringFormat4 = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)

            CenterStringFormat.Alignment = StringAlignment.Center
            CenterStringFormat.LineAlignment = StringAlignment.Center
            CenterStringFormat.Trimming = StringTrimming.EllipsisCharacter

            CenterStringFormat4 = New StringFormat(StringFormatFlags.LineLimit)
            CenterStringFormat4.Alignment = StringAlignment.Center
            CenterStringFormat4.LineAlignment = StringAlignment.Near
            CenterStringFormat4.Trimming = StringTrimming.EllipsisCharacter

            CenterStringFormat5 = New StringFormat(StringFormatFlags.LineLimit)
            CenterStringFormat5.Alignment = StringAlignment.Near
            CenterStringFormat5.LineAlignment = StringAlignment.Center
            CenterStringFormat5.Trimming = StringTrimming.EllipsisCharacter

            CenterStringFormat6 = New StringFormat(StringFormatFlags.LineLimit)
            CenterStringFormat6.Alignment = StringAlignment.Far
            CenterStringFormat6.LineAlignment = StringAlignment.Center
            CenterStringFormat6.Trimming = StringTrimming.EllipsisCharacter

            CenterStringFormat7 = New StringFormat(StringFormatFlags.LineLimit)
            CenterStringFormat7.Alignment = StringAlignment.Near
            CenterStringFormat7.LineAlignment = StringAlignment.Center
            CenterStringFormat7.Trimming = StringTrimming.EllipsisCharacter

            CenterStringFormat2 = New StringFormat(StringFormatFlags.LineLimit)
            CenterStringFormat2.Alignment = StringAlignment.Near
            CenterStringFormat2.LineAlignment = StringAlignment.Far
            CenterStringFormat2.Trimming = StringTrimming.EllipsisCharacter

            CenterStringFormat1 = New StringFormat(StringFormatFlags.LineLimit)
            CenterStringFormat1.Alignment = StringAlignment.Center
            CenterStringFormat1.LineAlignment = StringAlignment.Near
            CenterStringFormat1.Trimming = StringTrimming.EllipsisCharacter

            CenterStringFormat3 = New StringFormat With {
            .Alignment = StringAlignment.Center,
                .LineAlignment = StringAlignment.Near,
                .Trimming = StringTrimming.EllipsisCharacter
            }
            ' Cleared again because a print started from the preview dialog begins a new run
            ' without passing through Print_DataGridView.
            AllItemList.Clear()
            mybyte_font.Clear()
            ListPrint.Clear()
            tryIndex = 0
            tryName = 0
            ' A new TextBox is created on every run.
            txt = New TextBox
            width = 0

            ' Hidden columns are skipped, so they get no header style and add nothing to the total
            ' width.
            For Each col As DataGridViewColumn In datagrid.Columns
                If Not col.Visible Then
                    Continue For
                End If
                col.HeaderCell.Style = CourtDataGridViewCellStyle
                width += col.Width
            Next

            ' Resets the paging state so the next PrintPage call starts on the first page at row
            ' 0.
            newrec2 = 1
            IsFirstPage = True
            NextRowToPrint = 0

        Catch ex As Exception
            BarcodeGenerator.LogException(ex, False)
        Finally
        End Try
    End Sub

End Class
End Namespace
