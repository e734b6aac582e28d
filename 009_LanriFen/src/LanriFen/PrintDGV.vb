' Prints or previews a DataGridView through one shared PrintDocument, keeping all layout state in
' shared fields of the class. Print_DataGridView resets that state, picks the printer, paper size
' and margins, and attaches exactly one page handler chosen from OfficialPrint and
' TestFontArialOrTahoma.PrintKind. It then shows a preview dialog, or prints directly when
' FastPrint is set. At the start of each job, PrintDoc_BeginPrint reloads images, rebuilds the
' StringFormat set, styles the visible column headers and sums their widths, so the page handler
' sees fresh state. GetRoundedRectPath supplies a rounded-rectangle outline, and PrintTex records
' one positioned text item.
Imports Modules.MainModule, Modules.StringsModule
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.IO
Namespace LanriFen

Partial Public Class PrintDGV

    ''' <summary>
    ''' Shared and WithEvents so the Handles clause on PrintDoc_BeginPrint stays attached for the
    ''' program's lifetime; every job reuses this one document, so page handlers are swapped rather
    ''' than added.
    ''' </summary>
    Public Shared WithEvents PrintDoc As New PrintDocument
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
    ''' <summary>
    ''' Declared as String but initialised with the number 0, so it starts as the text "0".
    ''' </summary>
    Public Shared PagerNumber As String = 0

    ''' <summary>
    ''' Must be set before Print_DataGridView is called; both that method and PrintDoc_BeginPrint
    ''' read it, and a Nothing value ends in an exception that is caught and logged.
    ''' </summary>
    Public Shared datagrid As DataGridView

    Private Shared IsLanguageHre As Boolean = True
    Public Shared PackingDisCount As Boolean
    Private Shared Dis_TaxCile As Short = 0

    'New'''''''''''''''''''''''''
    Public Shared NewFontTitle As New Font(TestFontArialOrTahoma.TextFont, 12, FontStyle.Bold)
    ''' <summary>
    ''' These fonts are built once, when the class is first used, from the family name in
    ''' TestFontArialOrTahoma.TextFont; the sizes are in points.
    ''' </summary>
    Public Shared NewFontText As New Font(TestFontArialOrTahoma.TextFont, 14, FontStyle.Regular)
    Public Shared NewFontHeader As New Font(TestFontArialOrTahoma.TextFont, 11, FontStyle.Bold)
    Public Shared NewFontRows As New Font(TestFontArialOrTahoma.TextFont, 11, FontStyle.Regular)
    Public Shared NewFontFooter As New Font(TestFontArialOrTahoma.TextFont, 11, FontStyle.Regular)
    Public Shared NewFontFooter1 As New Font(TestFontArialOrTahoma.TextFont, 11, FontStyle.Regular)
    Public Shared _PrinterName As String
    Public Shared Place As String
    Public Shared TitleRowCount As Integer
    Public Shared OfficialPrint As Boolean
    Public Shared ColumnCount As Integer
    Private Shared PrintTexList As List(Of PrintTex)

    Public Shared FastPrint As Boolean

    Public Shared Logo As Image
    Private Shared X2myicon_icon As Image
    Private Shared LogoRect As Image

    'End New'''''''''''''''''''''
    Public Shared margins As New Printing.Margins

    Public Shared WaitingOnes As Integer
    Public Shared GuestNo As Integer
    Public Shared FillRect_BorderRect As Boolean

    ''' <summary>
    ''' The StringFormat fields stay Nothing until the first PrintDoc_BeginPrint, which rebuilds
    ''' them for every job.
    ''' </summary>
    Private Shared stringFormatDefault As StringFormat
    Private Shared stringFormat0 As StringFormat
    Private Shared stringFormat1 As StringFormat
    Private Shared stringFormat3 As StringFormat
    Private Shared stringFormat2 As StringFormat
    Private Shared stringFormat4 As StringFormat
    Private Shared stringFormat5 As StringFormat
    Private Shared stringFormat6 As StringFormat
    Private Shared DataCell As DataGridViewCell
    Private Shared TextBoxMain As TextBox
    ''' <summary>
    ''' Sum of the visible column widths, held as a Short. A total above 32767 overflows and throws;
    ''' BeginPrint catches and logs it, leaving the rest of its setup undone.
    ''' </summary>
    Private Shared TotalLen As Short
    Private Shared PageRowCount As Short
    Private Shared isNewPage As Boolean
    Private Shared NumberesColumn As Short
    Private Shared ArrheaderText As New ArrayList
    Private Shared ArrDataGridText As New ArrayList
    Private Shared ArrFooterText As New ArrayList
    Private Shared TotalSUMPage As Short
    Private Shared NewPageRowCount As Short

    Public Shared Sub Print_DataGridView()

        ' Any exception is logged with PrintLOGError(ex, False) and not rethrown, so the caller
        ' gets no signal that printing failed.
        Try
            LordaLix_ClassName = LordaLix_LB & "36198" & LordaLix_RB & LordaLix_End

            ' This sets right-to-left on the grid control itself, so the change is also visible on
            ' screen.
            datagrid.RightToLeft = Windows.Forms.RightToLeft.Yes

            IsLanguageHre = True

            NumberesColumn = 1

            ' These counters are reset here and again in BeginPrint, so the page handler always
            ' starts from the first row and a new page.
            isNewPage = True
            PageRowCount = 0

            ArrheaderText.Clear()
            ArrDataGridText.Clear()
            ArrFooterText.Clear()

            TotalSUMPage = 0
            NewPageRowCount = 0


            ' Using disposes only the dialog; PrintDoc is shared and stays alive for the next
            ' call.
            Using PrintPrev As New PrintPreviewDialog
            PrintPrev.Document = PrintDoc

            PrintDoc.DefaultPageSettings.Margins = margins
            PrintDoc.PrinterSettings.PrinterName = Printer_Jalvabex

            ' A printer with no paper sizes cannot be indexed below, so the method shows an error
            ' box and returns without printing.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox("خطا در پرینتر", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Critical, "خطا")
                Exit Sub
            End If
            ' Removing all three handlers first leaves exactly one PrintPage handler attached.
            ' RemoveHandler on a handler that is not attached does nothing; without these lines,
            ' each call would add another handler and every page would be drawn once per earlier
            ' call.
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintOffical
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintOfNoNAme
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintOfsina

            If OfficialPrint = True Then

                AddHandler PrintDoc.PrintPage, AddressOf PrintOfsina

            Else

                If TestFontArialOrTahoma.PrintKind = PrintKinds.NoName Then

                    AddHandler PrintDoc.PrintPage, AddressOf PrintOfNoNAme

                Else
                    AddHandler PrintDoc.PrintPage, AddressOf PrintOffical

                End If

            End If


            ' This is the fallback when no size named LordaLix_primary is found: the second listed
            ' size, or the only one.
            PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(Math.Min(1, PrintDoc.PrinterSettings.PaperSizes.Count - 1))
            ' The first size whose name matches wins, and Exit For stops the search.
            For i = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                If PrintDoc.PrinterSettings.PaperSizes(i).PaperName = LordaLix_primary Then
                    margins = New Printing.Margins(50, 50, 50, 50)
                    PrintDoc.DefaultPageSettings.Margins = margins

                    PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(i)
                    Exit For


                End If
            Next

            ' With preview, the dialog renders the document itself and its own print button sends
            ' it to the printer. Both dialog results end the method the same way.
            If FastPrint = False Then

                If PrintPrev.ShowDialog = DialogResult.OK Then
                Else
                    Exit Sub
                End If
            Else
                ' Sends the job straight to the printer named in Printer_Jalvabex, with no
                ' preview.
                PrintDoc.Print()
            End If
            End Using

        Catch ex As Exception

            PrintLOGError(ex, False)


        Finally


        End Try

    End Sub

    ''' <summary>
    ''' Runs at the start of every job, including the preview render and a later print from the
    ''' preview window. That is why the row and page counters are reset here as well as in
    ''' Print_DataGridView.
    ''' </summary>
    Private Shared Sub PrintDoc_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try

            ' Each image is loaded only when its file exists beside the executable; otherwise the
            ' previous image, or Nothing, is kept. Disposing the old image first frees its memory
            ' and file lock before the reload.
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & LordaLix_BackGround) Then
                If X2myicon_icon IsNot Nothing Then X2myicon_icon.Dispose()
                X2myicon_icon = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & LordaLix_BackGround)
            End If
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory & LordaLix_ValtetecSignatureBlack) Then
                If LogoRect IsNot Nothing Then LogoRect.Dispose()
                LogoRect = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & LordaLix_ValtetecSignatureBlack)
            End If


            ' One style object is shared by every visible header cell, and it also changes how the
            ' headers look on screen.
            Dim HeaderStyle As New DataGridViewCellStyle With {.Alignment = DataGridViewContentAlignment.MiddleCenter,
                                                               .ForeColor = Color.IndianRed, .BackColor = Color.Ivory}

            ' The formats differ mainly in alignment (Near, Center or Far, horizontally and
            ' vertically) and in whether text runs right to left. All except stringFormatDefault
            ' and stringFormat6 use LineLimit, which drops a partly visible last line instead of
            ' clipping it.
            stringFormatDefault = New StringFormat()
            stringFormat0 = New StringFormat(StringFormatFlags.MeasureTrailingSpaces)

            stringFormatDefault.Alignment = StringAlignment.Center
            stringFormatDefault.LineAlignment = StringAlignment.Center
            stringFormatDefault.Trimming = StringTrimming.EllipsisCharacter
            stringFormatDefault.FormatFlags = StringFormatFlags.DirectionRightToLeft
            stringFormat0 = New StringFormat(StringFormatFlags.LineLimit)
            stringFormat0.Alignment = StringAlignment.Center
            stringFormat0.LineAlignment = StringAlignment.Near
            stringFormat0.Trimming = StringTrimming.EllipsisCharacter

            stringFormat1 = New StringFormat(StringFormatFlags.LineLimit)
            stringFormat1.Alignment = StringAlignment.Near
            stringFormat1.LineAlignment = StringAlignment.Center
            stringFormat1.Trimming = StringTrimming.EllipsisCharacter
            stringFormat1.FormatFlags = StringFormatFlags.DirectionRightToLeft


            stringFormat2 = New StringFormat(StringFormatFlags.LineLimit)
            stringFormat2.Alignment = StringAlignment.Far
            stringFormat2.LineAlignment = StringAlignment.Center
            stringFormat2.Trimming = StringTrimming.EllipsisCharacter
            stringFormat2.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormat3 = New StringFormat(StringFormatFlags.LineLimit)
            stringFormat3.Alignment = StringAlignment.Near
            stringFormat3.LineAlignment = StringAlignment.Center
            stringFormat3.Trimming = StringTrimming.EllipsisCharacter

            stringFormat4 = New StringFormat(StringFormatFlags.LineLimit)
            stringFormat4.Alignment = StringAlignment.Near
            stringFormat4.LineAlignment = StringAlignment.Far
            stringFormat4.Trimming = StringTrimming.EllipsisCharacter
            stringFormat4.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormat5 = New StringFormat(StringFormatFlags.LineLimit)
            stringFormat5.Alignment = StringAlignment.Center
            stringFormat5.LineAlignment = StringAlignment.Near
            stringFormat5.Trimming = StringTrimming.EllipsisCharacter
            stringFormat5.FormatFlags = StringFormatFlags.DirectionRightToLeft

            stringFormat6 = New StringFormat()
            stringFormat6.Alignment = StringAlignment.Center
            stringFormat6.LineAlignment = StringAlignment.Near
            stringFormat6.Trimming = StringTrimming.EllipsisCharacter
            stringFormat6.FormatFlags = StringFormatFlags.DirectionRightToLeft


            ''''''''''''''
            ArrheaderText.Clear()
            ArrDataGridText.Clear()
            ArrFooterText.Clear()

            TotalSUMPage = 0
            NewPageRowCount = 0

            TextBoxMain = New TextBox
            TotalLen = 0

            ' Hidden columns are skipped in both the styling and the width sum; for example,
            ' widths 120 and 200 plus a hidden 80 give TotalLen = 320.
            For Each dataGridViewColumn As DataGridViewColumn In datagrid.Columns
                If Not dataGridViewColumn.Visible Then Continue For

                dataGridViewColumn.HeaderCell.Style = HeaderStyle
                TotalLen += dataGridViewColumn.Width
            Next

            NumberesColumn = 1
            isNewPage = True
            PageRowCount = 0

            ''''''''''''''

        Catch ex As Exception

            PrintLOGError(ex, False)


        Finally


        End Try

    End Sub

    '''''''''''
    Private Shared Function GetRoundedRectPath(x As Single, y As Single, width As Single, height As Single, radius As Single) As GraphicsPath

        Dim RoundRect As New GraphicsPath

        ' The arc diameter is twice the radius, clamped to the shorter side; for example, width
        ' 100, height 20 and radius 15 give a diameter of 30, clamped to 20.
        Dim diameter As Single = radius + radius

        If height < width Then
            If diameter > height Then
                diameter = height
            End If
        Else
            If diameter > width Then
                diameter = width
            End If
        End If

        ' The zero-length lines act as waypoints: GraphicsPath joins each new segment to the
        ' previous end point, so those joins form the straight edges, and the four arcs go
        ' clockwise from the top-left corner.
        RoundRect.StartFigure()
        RoundRect.AddLine(x, y + radius, x, y + radius)
        RoundRect.AddArc(x, y, diameter, diameter, 180, 90)
        RoundRect.AddLine(x + radius, y, x + radius, y)
        RoundRect.AddLine(x + width - radius, y, x + width - radius, y)
        RoundRect.AddArc(x + width - diameter, y, diameter, diameter, 270, 90)
        RoundRect.AddLine(x + width, y + radius, x + width, y + radius)
        RoundRect.AddLine(x + width, y + height - radius, x + width, y + height - radius)
        RoundRect.AddArc(x + width - diameter, y + height - diameter, diameter, diameter, 0, 90)
        RoundRect.AddLine(x + width - radius, y + height, x + width - radius, y + height)
        RoundRect.AddLine(x + radius, y + height, x + radius, y + height)
        RoundRect.AddArc(x, y + height - diameter, diameter, diameter, 90, 90)
        RoundRect.AddLine(x, y + height - radius, x, y + height - radius)

        ' Closing the figure adds the final left edge, from the last waypoint back to the start.
        RoundRect.CloseAllFigures()

        Return RoundRect

    End Function


    ''' <summary>
    ''' One text item to draw: its string, font, brush, target rectangle and format, as held in
    ''' PrintTexList.
    ''' </summary>
    Public Structure PrintTex

        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat

    End Structure


End Class

End Namespace
