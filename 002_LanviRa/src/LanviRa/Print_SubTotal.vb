' Lays out and prints an order slip with System.Drawing.Printing. A caller fills the public fields
' and the GroupScopeStructList item array, then calls Print_Goods. Print_Goods sets margins and
' paper, attaches one of three PrintPage handlers (portrait, landscape, or merged single page) to
' the WithEvents PrintDoc, and then either previews or prints straight away. PrintDocument raises
' BeginPrint at the start of each run, and BeginPrint builds the StringFormat fields the handlers
' use. Each handler draws boxes, lines and images at once but queues its text as PrintTex entries
' and draws them all last, so text lies over any fill. Only the portrait handler spans pages; it
' carries listIndex and SecondPage from one PrintPage call to the next.
Imports System.Drawing.Printing
Imports BarcodeImaging

Namespace LanviRa
''' <summary>
''' Holds the print settings and the item data as public fields, and keeps per-run layout state in
''' private fields shared by the PrintPage handlers.
''' </summary>
Public Class Print_SubTotal

    '-------- class属性定義 --------
    Public WithEvents PrintDoc As PrintDocument = New PrintDocument
    ''' <summary>
    ''' BeginPrint rebuilds these seven formats for every print run. The handlers pass them to
    ''' DrawString, so they must exist before any page is laid out.
    ''' </summary>
    Dim tfstr1, tfstr2, tfstr3, tfstr4, tfstr5, tfstr6, tfstr7 As StringFormat
    Public MyName As String = ""
    Public PrintDate As String = ""
    Public PrintTime As String = ""
    Public PrintNumber As String = ""
    Public TotalPrice As String = ""
    Public HeaderText As String = ""
    Public PrintFooter As String = ""
    ''' <summary>
    ''' Assigned to PrinterSettings.PrinterName. If that printer reports no paper sizes, Print_Goods
    ''' shows a message and stops.
    ''' </summary>
    Public PrinterName As String
    ''' <summary>
    ''' Packs two margins into one number: top = PrinterMargin \ 1000 and right = PrinterMargin Mod
    ''' 1000. For example, 12030 gives a top of 12 and a right of 30.
    ''' </summary>
    Public PrinterMargin As Integer
    ''' <summary>
    ''' The Integer 0 becomes the string "0". The portrait handler treats "0", "" and Nothing as "no
    ''' pager number".
    ''' </summary>
    Public PagerNumber As String = 0
    ''' <summary>
    ''' Print_Goods sets this True; the portrait and merged handlers then draw Logo when it is not
    ''' Nothing.
    ''' </summary>
    Dim LogoPrint As Boolean
    ''' <summary>
    ''' Text queued during one PrintPage call. Each handler starts a new list and draws every entry
    ''' at the end of the call, or at a page break.
    ''' </summary>
    Dim myTextList As List(Of PrintTex)
    ''' <summary>
    ''' Index of the next item the portrait handler lays out. It is kept between PrintPage calls so
    ''' a new page resumes where the last one stopped.
    ''' </summary>
    Dim listIndex As Short
    ''' <summary>
    ''' Set True at the first page break. On later pages the portrait handler skips the logo,
    ''' header, number and table-header sections.
    ''' </summary>
    Dim SecondPage As Boolean
    ''' <summary>
    ''' True sends the document straight to the printer; False opens a print preview instead.
    ''' </summary>
    Public FastPrint As Boolean
    Public Logo As Image
    ''' <summary>
    ''' The images load when the object is created. If either file is missing, Image.FromFile throws
    ''' and construction fails. The path is joined by Path.Combine: under Mono the picture loader
    ''' takes a backslash as part of the file's name.
    ''' </summary>
    Dim uLogo As Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resource", "Valtetec.png"))
    Dim Pager As Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resource", "Page.png"))

    ''' <summary>
    ''' Option flags for the slip. Landscape and MergePrint choose the page handler; TableHeader and
    ''' BarcodeforReadyPlace add sections to the portrait page.
    ''' </summary>
    Public Structure PrintType
        Public QR As Boolean
        Public Barcode As Boolean
        Public TableHeader As Boolean
        Public BespokenShow As Boolean
        Public Landscape As Boolean
        Public ElseGoodTypeShow As Boolean
        Public WaitingTimeShow As Boolean
        Public CashierNameShow As Boolean
        Public PayBillShow As Boolean
        Public ShowPrinterName As Boolean
        Public HeaderKioskOrder As Boolean
        Public ShowChildasSubtitle As Boolean
        Public PlaceShow As Boolean
        Public ItemsNumber As Boolean
        Public TotalNumber As Boolean
        Public FillRect_BorderRect As Boolean
        Public MergePrint As Boolean
        Public WaitingOnes As Boolean
        Public GuestNo As Boolean
        Public BarcodeforReadyPlace As Boolean
        Public ReadyforDelivery As Boolean
        Public NotShowReadyforDeliveryOrderNo As Boolean
        Public DiffDelivery As Boolean
        Public NotPrintDateTime As Boolean
    End Structure

    ''' <summary>
    ''' One deferred DrawString call: the text, font, brush, layout rectangle and format, queued in
    ''' myTextList.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure

    ''' <summary>
    ''' One line item. Name and Dish form the title, Scoop entries are grouped and counted, Bespoken
    ''' entries are joined, and Number is the quantity shown in the left column.
    ''' </summary>
    Public Structure GroupScopeStruct
        Public Name As String
        Public Dish As String
        Public Bespoken() As String
        Public Number As Decimal
        Public Scoop() As String
        Public LayoutIndex As Integer
    End Structure

    ''' <summary>
    ''' The handlers loop over this array. It has to be set before printing; if it is Nothing, the
    ''' handler throws, and the Catch logs the exception.
    ''' </summary>
    Public GroupScopeStructList() As GroupScopeStruct
    ''' <summary>
    ''' Put in front of PrintNumber to form the string encoded in the portrait barcode.
    ''' </summary>
    Public PrintDateLock As String = ""
    ''' <summary>
    ''' In the portrait header, True fills the box black and prints white text; False draws an
    ''' outline and prints black text.
    ''' </summary>
    Public Header_Fill As Boolean
    Public thePrintType As PrintType


    ''' <summary>
    ''' Prepares PrintDoc for one job and starts it. Preview or printing then raises BeginPrint and
    ''' the chosen PrintPage handler. Exceptions are logged through BarcodeGenerator.LogException
    ''' instead of being thrown to the caller.
    ''' </summary>
    Public Sub Print_Goods()
        Try
            LogoPrint = True

            ' The Using block disposes the preview dialog when printing or the preview ends, and
            ' also on each Exit Sub.
            Using printPreviewDlg As New PrintPreviewDialog
            printPreviewDlg.Document = PrintDoc

            ' Resets the portrait page state, so a new job starts at the first item with the full
            ' header.
            SecondPage = False
            listIndex = 0

            Dim newMargin As Margins = New Margins ' Margins(左,右,上,下)
            ' Left and bottom stay 0. The A4 branch below replaces these margins whenever the
            ' printer offers A4.
            newMargin = New Margins(0, PrinterMargin Mod 1000, PrinterMargin \ 1000, 0)
            PrintDoc.DefaultPageSettings.Margins = newMargin


            PrintDoc.PrinterSettings.PrinterName = PrinterName
            ' An empty paper-size list is treated as a failed printer lookup; the job stops before
            ' any handler is attached.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox("プリンタの検出に失敗しました", Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRight Or Microsoft.VisualBasic.MsgBoxStyle.MsgBoxRtlReading Or Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If

            '_____ 向き _____'
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPage
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPageLandScape
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPage4In1
            ' The three RemoveHandler calls above detach any handler left from an earlier call, so
            ' only the one added here runs. Landscape is checked first, so it wins when MergePrint
            ' is also set.
            If thePrintType.Landscape Then
                AddHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPageLandScape
            ElseIf thePrintType.MergePrint Then
                ' The items of several printers merged into one job go on one page.
                AddHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPage4In1
            Else
                AddHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPage
            End If

            ' The first listed size is the fallback used when no paper is named "A4".
            PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(0)

            ' On the first size named exactly "A4", that paper and uniform 50 margins replace the
            ' PrinterMargin values.
            For i As Integer = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                '_____ サイズ _____'
                If PrintDoc.PrinterSettings.PaperSizes(i).PaperName = "A4" Then
                    newMargin = New Margins(50, 50, 50, 50)
                    PrintDoc.DefaultPageSettings.Margins = newMargin
                    PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(i)
                    Exit For
                End If
            Next

            ' In preview mode the dialog renders the pages itself. Any result other than OK just
            ' ends the call.
            If FastPrint = False Then
                If printPreviewDlg.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            Else
                PrintDoc.Print()
            End If
            End Using


        Catch ex As Exception
            ' The True argument is passed to the shared logger, which handles the exception on
            ' this path and on every handler below.
            BarcodeGenerator.LogException(ex, True)
        Finally
        End Try

    End Sub


    ''' <summary>
    ''' Runs at the start of each print or preview run, before the first PrintPage. It builds the
    ''' formats that fix where each queued string sits in its rectangle.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try
            '_____ テーブル定義_____'
            Dim dgvHeaderStyleGridView As New DataGridViewCellStyle
            dgvHeaderStyleGridView.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvHeaderStyleGridView.ForeColor = Color.IndianRed
            dgvHeaderStyleGridView.BackColor = Color.Ivory

            tfstr2 = New StringFormat
            tfstr2.Alignment = StringAlignment.Near
            tfstr2.LineAlignment = StringAlignment.Center
            tfstr2.Trimming = StringTrimming.EllipsisCharacter
            ' With DirectionRightToLeft, Near means the right edge and Far the left edge. So
            ' tfstr5 and tfstr6 put text on the right, and tfstr7 puts it on the left.
            tfstr2.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ' Setting FormatFlags afterwards replaces the LineLimit flag passed here. Of these
            ' formats, only tfstr4 keeps LineLimit.
            tfstr3 = New StringFormat(StringFormatFlags.LineLimit)
            tfstr3.Alignment = StringAlignment.Center
            tfstr3.LineAlignment = StringAlignment.Center
            tfstr3.Trimming = StringTrimming.EllipsisCharacter
            tfstr3.FormatFlags = StringFormatFlags.DirectionRightToLeft

            tfstr4 = New StringFormat(StringFormatFlags.LineLimit)
            ' Without the right-to-left flag, Far here means the right edge, the opposite side
            ' from tfstr7.
            tfstr4.Alignment = StringAlignment.Far
            tfstr4.LineAlignment = StringAlignment.Center
            tfstr4.Trimming = StringTrimming.EllipsisCharacter

            tfstr7 = New StringFormat(StringFormatFlags.LineLimit)
            tfstr7.Alignment = StringAlignment.Far
            tfstr7.LineAlignment = StringAlignment.Center
            tfstr7.Trimming = StringTrimming.EllipsisCharacter
            tfstr7.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ' Puts text at the right edge and the bottom of its rectangle; it is used for labels
            ' that sit beside a larger value.
            tfstr5 = New StringFormat(StringFormatFlags.LineLimit)
            tfstr5.Alignment = StringAlignment.Near
            tfstr5.LineAlignment = StringAlignment.Far
            tfstr5.Trimming = StringTrimming.EllipsisCharacter
            tfstr5.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ' Puts text at the right edge and the top of its rectangle; it is used for item titles
            ' and for values placed left of a label.
            tfstr6 = New StringFormat(StringFormatFlags.LineLimit)
            tfstr6.Alignment = StringAlignment.Near
            tfstr6.LineAlignment = StringAlignment.Near
            tfstr6.Trimming = StringTrimming.EllipsisCharacter
            tfstr6.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ' Centred across the rectangle and top-aligned; it is used for the text under the
            ' barcode.
            tfstr1 = New StringFormat()
            tfstr1.Alignment = StringAlignment.Center
            tfstr1.LineAlignment = StringAlignment.Near
            tfstr1.Trimming = StringTrimming.EllipsisCharacter
            tfstr1.FormatFlags = StringFormatFlags.DirectionRightToLeft
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Portrait handler. It lays out sections from top to bottom while topIndex1 tracks the next
    ''' free y. It can end a page partway through the items and ask for another page, resuming from
    ''' listIndex.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim topIndex1 As Short
        topIndex1 = e.MarginBounds.Top
        ' The list is rebuilt on every call, so each page draws only its own text.
        myTextList = New List(Of PrintTex)
        Try
            Dim pageBounds As RectangleF
            Dim leftColumnWidth As Integer = 50
            Dim VisibleQty As Boolean

            Dim onePrintText As PrintTex
            Dim rectOuter As Rectangle
            Dim myPaperSize As Size
            '------ 会社ロゴ印刷 ------'
            Dim maxHeight As Integer
            ' The logo, 100 by 100, is centred between the margins and drawn on the first page
            ' only.
            If SecondPage = False And Not Logo Is Nothing And LogoPrint Then

                rectOuter = New Rectangle((e.MarginBounds.Right + e.MarginBounds.Left - 100) / 2, topIndex1 + 30, 100, 100)
                myPaperSize = Logo.Size()

                e.Graphics.DrawImage(Logo, rectOuter)
                topIndex1 += 100
            End If

            '=================================================
            '【印刷タイトル】
            Dim pageBoundsTop As Integer = topIndex1
            ' pageBoundsTop holds the y where the header begins; the header box and its text both
            ' anchor to it.
            pageBounds = New RectangleF(e.MarginBounds.Left, topIndex1, e.MarginBounds.Width, 40)

            If SecondPage = False And HeaderText <> "" Then
                maxHeight = CInt(e.Graphics.MeasureString(HeaderText, New Font("Meiryo", 14, FontStyle.Bold), e.MarginBounds.Width).Height)
                ' The fill or outline is drawn now, but the header text is only queued. Since
                ' queued text is drawn last, the white text lands on top of the black fill.
                If Header_Fill Then
                    e.Graphics.FillRectangle(Brushes.Black, New Rectangle(e.MarginBounds.Left + 5, pageBoundsTop, e.MarginBounds.Width - 10, maxHeight))
                    onePrintText.Brushes = Brushes.White
                Else
                    e.Graphics.DrawRectangle(Pens.Black, New Rectangle(e.MarginBounds.Left + 5, pageBoundsTop, e.MarginBounds.Width - 10, maxHeight))
                    onePrintText.Brushes = Brushes.Black

                End If

                onePrintText.Text = HeaderText
                onePrintText.Font = New Font("Meiryo", 14, FontStyle.Bold)
                onePrintText.rect = New RectangleF(e.MarginBounds.Left + 5, pageBoundsTop - 5, e.MarginBounds.Width - 10, maxHeight)
                onePrintText.TextFormat = tfstr3
                myTextList.Add(onePrintText)

                topIndex1 += maxHeight
            End If
            '=================================================
            '【印刷日付】
            If SecondPage = False Then
                ' With a print number, the right side shows the label and the number; otherwise it
                ' shows only PrintDate. PrintTime goes on the left of the same row in both cases.
                If PrintNumber IsNot Nothing AndAlso PrintNumber <> "" Then
                    onePrintText.Text = "印刷番号"
                    onePrintText.Font = New Font("Meiryo", 14, FontStyle.Bold)
                    onePrintText.Brushes = Brushes.Black
                    onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1 + 10, e.MarginBounds.Width, 40)
                    onePrintText.TextFormat = tfstr5
                    myTextList.Add(onePrintText)

                    ' maxHeight here holds the label's width, not a height. The number's rectangle
                    ' is narrowed by that width so the right-aligned number ends just left of the
                    ' label.
                    maxHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, New Font("Meiryo", 14, FontStyle.Bold), e.MarginBounds.Width).Width)

                    onePrintText.Text = PrintNumber
                    onePrintText.Font = New Font("Meiryo", 24, FontStyle.Bold)
                    onePrintText.Brushes = Brushes.Black
                    ' Width minus the label width, aligned by tfstr6 to the right edge, so the
                    ' 24pt number sits directly beside its label.
                    onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1, e.MarginBounds.Width - maxHeight, 50)
                    onePrintText.TextFormat = tfstr6
                    myTextList.Add(onePrintText)
                Else
                    onePrintText.Text = PrintDate
                    onePrintText.Font = New Font("Meiryo", 14, FontStyle.Bold)
                    onePrintText.Brushes = Brushes.Black
                    onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1 + 8, e.MarginBounds.Width, 30)
                    onePrintText.TextFormat = tfstr5
                    myTextList.Add(onePrintText)
                End If

                '印刷時間
                onePrintText.Text = PrintTime
                ' PrintTime uses tfstr7, so it prints at the left end of the same row as the date
                ' or number.
                onePrintText.Font = New Font("Meiryo", 16, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1 + 8, e.MarginBounds.Width, 30)
                onePrintText.TextFormat = tfstr7
                myTextList.Add(onePrintText)

                topIndex1 += 25
            End If

            If SecondPage = False Then
                ' The pager row uses the same label-and-value pairing as the print number: the
                ' label's measured width narrows the value's rectangle.
                If PagerNumber IsNot Nothing AndAlso PagerNumber <> "0" AndAlso PagerNumber <> "" Then
                    '【呼出番号】
                    onePrintText.Text = "呼出番号:"
                    onePrintText.Font = New Font("Meiryo", 10, FontStyle.Bold)
                    maxHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width).Width)
                    onePrintText.Brushes = Brushes.Black
                    onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1 + 14, e.MarginBounds.Width, 30)
                    onePrintText.TextFormat = tfstr5
                    myTextList.Add(onePrintText)

                    onePrintText.Text = PagerNumber
                    onePrintText.Font = New Font("Meiryo", 14, FontStyle.Bold)
                    onePrintText.Brushes = Brushes.Black
                    onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1 + 12, e.MarginBounds.Width - maxHeight, 40)
                    onePrintText.TextFormat = tfstr6
                    myTextList.Add(onePrintText)
                    topIndex1 += 5
                End If
            End If

            If SecondPage = False Then

                ' With a print number, PrintDate moves to the left of the next row, and a box is
                ' drawn around the whole number block.
                If PrintNumber IsNot Nothing AndAlso PrintNumber <> "" Then

                    onePrintText.Text = PrintDate
                    onePrintText.Font = New Font("Meiryo", 14, FontStyle.Bold)
                    onePrintText.Brushes = Brushes.Black
                    onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1 + 8, e.MarginBounds.Width, 30)
                    onePrintText.TextFormat = tfstr7
                    myTextList.Add(onePrintText)
                    ' The box starts 30 above the current y and is 70 high, or 25 and 65 when
                    ' PagerNumber is "0". An empty PagerNumber therefore also takes the 30/70
                    ' size.
                    Dim boxTop As Integer = topIndex1 - If(PagerNumber <> "0", 30, 25)
                    e.Graphics.DrawRectangle(Pens.Black, New Rectangle(e.MarginBounds.Left, boxTop, e.MarginBounds.Width, If(PagerNumber <> "0", 70, 65)))
                    topIndex1 += 50

                End If
                ' Leaves a 20-unit gap before the table or the items.
                topIndex1 += 20
            End If

            ' Header row for the table: a 50-wide left column for quantity and a title cell, each
            ' outlined.
            If SecondPage = False And thePrintType.TableHeader Then
                '=================================================
                '【テーブルヘッダー部】
                onePrintText.Text = "順番"
                onePrintText.Font = New Font("Meiryo", 12, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1, leftColumnWidth, 30)
                onePrintText.TextFormat = tfstr3
                myTextList.Add(onePrintText)

                onePrintText.Text = "品名"
                onePrintText.Font = New Font("Meiryo", 12, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(e.MarginBounds.Left + 100, topIndex1, e.MarginBounds.Width - leftColumnWidth, 30)
                onePrintText.TextFormat = tfstr3
                myTextList.Add(onePrintText)

                e.Graphics.DrawRectangle(Pens.Black, e.MarginBounds.Left, topIndex1, e.MarginBounds.Width, 30)
                e.Graphics.DrawRectangle(Pens.Black, e.MarginBounds.Left, topIndex1, leftColumnWidth, 30)

                topIndex1 += 30
            End If

            '明細部
            Dim rectInner As Rectangle = New Rectangle
            ' Resumes at listIndex, which can be greater than 0 when a page break ended the
            ' previous page.
            Do While listIndex <= GroupScopeStructList.Count - 1

                Dim currentItem As GroupScopeStruct = GroupScopeStructList(listIndex)

                '=================================================
                '商品名Line
                Dim stCount As Integer = 0

                ' The dish, when not empty, is added in full-width parentheses, for example a Name
                ' of "Ramen" with a Dish of "Large" gives "Ramen（Large）".
                onePrintText.Text = currentItem.Name & If(currentItem.Dish IsNot Nothing AndAlso currentItem.Dish <> "", "（" & currentItem.Dish & "）", "")
                onePrintText.Font = New Font("Meiryo", 13, FontStyle.Bold)

                ' Height of the wrapped title in the column to the right of the 50-wide quantity
                ' column; it sets this item's first row.
                Dim titleHeight As Integer = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width - leftColumnWidth).Height)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(e.MarginBounds.Left + leftColumnWidth, topIndex1, e.MarginBounds.Width - leftColumnWidth, titleHeight)
                onePrintText.TextFormat = tfstr6
                myTextList.Add(onePrintText)
                Dim optionsHeight As Integer = 0
                ' The option text starts empty for each item. optionsHeight is also 0 unless options or
                ' requests exist, so the quantity cell then spans only the title height.
                onePrintText.Text = ""
                ' Options and requests share one PrintTex that starts as "" for each item.
                ' Requests are appended after the options.
                If currentItem.Scoop IsNot Nothing AndAlso currentItem.Scoop IsNot DBNull.Value AndAlso currentItem.Scoop.Length Then

                    Dim optionsText As String = ""

                    Dim optionCounts As New List(Of Integer)
                    Dim optionNames As New List(Of String)

                    ' Groups repeated Scoop entries in order of first appearance, counting each
                    ' group.
                    For si As Integer = 0 To currentItem.Scoop.Length - 1
                        Dim optionPosition As Integer = optionNames.FindIndex(Function(s As String) s = currentItem.Scoop(si))
                        If optionPosition > -1 Then
                            optionCounts(optionPosition) += 1
                        Else
                            optionNames.Add(currentItem.Scoop(si))
                            optionCounts.Add(1)
                        End If
                    Next

                    ' For example, Scoop {"A","B","A"} gives names [A,B] with counts [2,1], so
                    ' optionsText becomes "A.count:2）┃B". A count of 1 adds no suffix.
                    For si As Integer = 0 To optionCounts.Count - 1
                        optionsText &= If(si > 0, "┃", "") & optionNames(si) & If(optionCounts(si) = 1, "", ".count:" & optionCounts(si) & "）")
                    Next

                    ' With the empty start text this gives "(A.count:2）┃B)" for the example above.
                    onePrintText.Text &= "(" & optionsText & ")"

                    onePrintText.Font = New Font("Meiryo", 10, FontStyle.Bold)
                    optionsHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width - leftColumnWidth).Height)
                    onePrintText.Brushes = Brushes.Black
                    onePrintText.rect = New Rectangle(e.MarginBounds.Left + leftColumnWidth, topIndex1 + titleHeight, e.MarginBounds.Width - leftColumnWidth, optionsHeight)
                    onePrintText.TextFormat = tfstr6
                    VisibleQty = True
                End If

                ' Requests are appended to the same text. The font changes to 14pt, and the height
                ' is measured again over the combined string, so when both exist the whole line
                ' prints at 14pt.
                If currentItem.Bespoken IsNot Nothing AndAlso currentItem.Bespoken IsNot DBNull.Value AndAlso currentItem.Bespoken.Length Then
                    onePrintText.Text &= "(" & String.Join("┃", currentItem.Bespoken) & ")"
                    onePrintText.Font = New Font("Meiryo", 14, FontStyle.Bold)
                    optionsHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width - leftColumnWidth).Height)
                    onePrintText.Brushes = Brushes.Black
                    onePrintText.rect = New Rectangle(e.MarginBounds.Left + leftColumnWidth, topIndex1 + titleHeight, e.MarginBounds.Width - leftColumnWidth, optionsHeight)
                    onePrintText.TextFormat = tfstr6
                    VisibleQty = True
                End If

                ' The option/request entry is queued only once VisibleQty is set; optionsHeight
                ' alone decides how far the item grows.
                If VisibleQty Then myTextList.Add(onePrintText)

                onePrintText.Text = currentItem.Number
                onePrintText.Font = New Font("Meiryo", 16, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                ' The quantity cell spans the title and option heights, centred in the 50-wide
                ' left column.
                onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1, leftColumnWidth, titleHeight + optionsHeight)
                onePrintText.TextFormat = tfstr3
                myTextList.Add(onePrintText)

                ' Two outlines per item: the quantity column and the full-width row. Both take
                ' their top and height from the quantity rectangle.
                e.Graphics.DrawRectangle(Pens.Black, e.MarginBounds.Left, onePrintText.rect.Top, leftColumnWidth, onePrintText.rect.Height)

                rectInner = New Rectangle(e.MarginBounds.Left, CInt(onePrintText.rect.Top), e.MarginBounds.Width, CInt(onePrintText.rect.Height))
                e.Graphics.DrawRectangle(Pens.Black, rectInner)

                ' For example, a title of 25 with options of 20 moves the next item down 45.
                topIndex1 += titleHeight + optionsHeight

                ' The check runs after the item's boxes are drawn. With MarginBounds.Top 50 and
                ' Height 1000, an item that ends at 1060 triggers the break.
                If topIndex1 >= e.MarginBounds.Height + e.MarginBounds.Top Then
                    SecondPage = True
                    For i As Integer = 0 To myTextList.Count - 1
                        e.Graphics.DrawString(myTextList(i).Text, myTextList(i).Font, myTextList(i).Brushes, myTextList(i).rect, myTextList(i).TextFormat)
                    Next
                    e.HasMorePages = True
                    ' listIndex is not advanced, so the item that crossed the bottom is laid out
                    ' again at the top of the next page. SecondPage suppresses the header sections
                    ' there.
                    Exit Sub
                End If

                listIndex += 1
            Loop


            '=================================================

            If thePrintType.BarcodeforReadyPlace Then
                ' Encodes PrintDateLock followed by PrintNumber. The same string is printed under
                ' the barcode.
                Dim newString As String = PrintDateLock & PrintNumber
                Dim bitmap As Bitmap
                ' When BarcodeGenerator.IsEnabled is False, the linear image is stretched to the
                ' margin width minus 20. Otherwise the generated bitmap keeps its own width and is
                ' centred.
                If Not BarcodeGenerator.IsEnabled Then
                    e.Graphics.DrawImage(BarcodeGenerator.CreateLinearBarcodeStream(newString, 50), e.MarginBounds.Left + 10, topIndex1 + 10, e.MarginBounds.Width - 20, 50)
                Else
                    bitmap = BarcodeGenerator.CreateBarcodeImage(newString, 1, 50)
                    e.Graphics.DrawImage(bitmap, e.MarginBounds.Left + CInt((e.MarginBounds.Width - bitmap.Width) / 2), topIndex1 + 10, bitmap.Width, 50)
                End If
                topIndex1 += 55

                '印刷番号
                onePrintText.Text = newString
                onePrintText.Font = New Font("Arial", 10, FontStyle.Regular)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1, e.MarginBounds.Width, 20)
                onePrintText.TextFormat = tfstr1
                myTextList.Add(onePrintText)
                topIndex1 += 30
            End If

            ' The footer is split on carriage returns only. Each piece prints only if it carries
            ' one of the two markers.
            Dim fs As String() = If(PrintFooter Is Nothing, Nothing, PrintFooter.Split(vbCr))

            If (fs IsNot Nothing AndAlso fs.Length > 0) Then

                For i As Integer = 0 To fs.Length - 1
                    Dim lineHeight As Integer
                    ' A line with "＃Text" prints in 14pt regular, and a line with only "＊" prints
                    ' in 16pt bold. Both markers are removed from the text, and lines with neither
                    ' marker are not printed.
                    If fs(i).Contains("＃Text") Then
                        onePrintText.Text = fs(i).Replace("＃Text", "").Replace("＊", "")
                        onePrintText.Font = New Font("MeiryoUI", 14, FontStyle.Regular)
                        onePrintText.Brushes = Brushes.Black
                        lineHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width).Height)

                        onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1, e.MarginBounds.Width, lineHeight)
                        onePrintText.TextFormat = tfstr3
                        myTextList.Add(onePrintText)
                        topIndex1 += lineHeight
                    ElseIf fs(i).Contains("＊") Then
                        onePrintText.Text = fs(i).Replace("＃Text", "").Replace("＊", "")
                        onePrintText.Font = New Font("Meiryo", 16, FontStyle.Bold)
                        onePrintText.Brushes = Brushes.Black
                        lineHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width).Height)

                        onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1, e.MarginBounds.Width, lineHeight)
                        onePrintText.TextFormat = tfstr3
                        myTextList.Add(onePrintText)
                        topIndex1 += lineHeight
                    End If
                Next
            End If

            ' A 3-wide rule 15 below the last section closes the slip, drawn before the queued
            ' text.
            Dim p As Pen = New Pen(Color.Black, 3)
            e.Graphics.DrawLine(p, e.MarginBounds.Left, topIndex1 + 15, e.MarginBounds.Right, topIndex1 + 15)

            For i As Integer = 0 To myTextList.Count - 1
                e.Graphics.DrawString(myTextList(i).Text, myTextList(i).Font, myTextList(i).Brushes, myTextList(i).rect, myTextList(i).TextFormat)
            Next
            ' This is reached only when every item fitted, so the job ends on this page.
            e.HasMorePages = False

        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try

    End Sub
    ''' <summary>
    ''' Merged single-page handler. It prints every item in one pass with no page breaks, ignoring
    ''' listIndex and SecondPage, and it folds options and requests into each title line.
    ''' </summary>
    Private Sub PrintDoc_PrintPage4In1(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim topIndex1 As Short
        topIndex1 = e.MarginBounds.Top
        myTextList = New List(Of PrintTex)

        Try
            Dim leftColumnWidth As Integer = 50
            Dim onePrintText As PrintTex

            Dim rectOuter As Rectangle
            Dim myPaperSize As Size
            '------ 会社ロゴ印刷 ------'
            If Not Logo Is Nothing And LogoPrint Then

                ' The logo is drawn whenever it is set and LogoPrint is True; there is no
                ' first-page check here.
                rectOuter = New Rectangle((e.MarginBounds.Right + e.MarginBounds.Left - 100) / 2, topIndex1 + 30, 100, 100)
                myPaperSize = Logo.Size()

                e.Graphics.DrawImage(Logo, rectOuter)
                topIndex1 += 100
            End If

            If HeaderText <> "" Then
                Dim maxHeight = CInt(e.Graphics.MeasureString(HeaderText, New Font("Meiryo", 14, FontStyle.Bold), e.MarginBounds.Width).Height)
                onePrintText.Text = HeaderText
                onePrintText.Font = New Font("Meiryo", 14, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                ' The header rectangle starts at y 0, not at topIndex1. topIndex1 still advances
                ' by the measured height.
                onePrintText.rect = New RectangleF(e.MarginBounds.Left, 0, e.MarginBounds.Width, maxHeight)
                onePrintText.TextFormat = tfstr3
                myTextList.Add(onePrintText)

                topIndex1 += maxHeight
            End If

            ' This removes the markers from the HeaderText field itself, after the header entry
            ' was queued with the original text. Later calls see the stripped value, so this ＊
            ' test no longer matches.
            If HeaderText.Contains("＊") Then
                HeaderText = HeaderText.Replace("＃Text", "").Replace("＊", "").Replace("＃", "")
                ' The pager picture, 60 by 50, is centred on half the margin width, measured from
                ' x 0.
                e.Graphics.DrawImage(Pager, New RectangleF((e.MarginBounds.Width / 2) - 30, topIndex1 + 10, 60, 50))
                topIndex1 += 60
            End If

            '=================================================
            '【印刷番号】
            Dim maxWidth As Integer = 0
            onePrintText.Text = PrintNumber
            onePrintText.Font = New Font("Meiryo", 24, FontStyle.Bold)
            onePrintText.Brushes = Brushes.Black
            onePrintText.rect = New RectangleF(e.MarginBounds.Left, topIndex1, e.MarginBounds.Width - maxWidth, 50)
            ' maxWidth is 0, so the number spans the full width and tfstr6 puts it at the right
            ' edge.
            onePrintText.TextFormat = tfstr6
            myTextList.Add(onePrintText)

            topIndex1 += 25

            ' Together with the 25 above, this leaves 65 below the number before the first item.
            topIndex1 += 40
            Dim rectInner As Rectangle = New Rectangle
            For Each currentItem As GroupScopeStruct In GroupScopeStructList
                Dim stCount As Integer = 0
                onePrintText.Text = currentItem.Name & If(currentItem.Dish IsNot Nothing AndAlso currentItem.Dish <> "", "（" & currentItem.Dish & "）", "")
                ' Same grouping and count suffix as the portrait handler, but wrapped in
                ' full-width parentheses and added to the title itself.
                If currentItem.Scoop IsNot Nothing AndAlso currentItem.Scoop IsNot DBNull.Value AndAlso currentItem.Scoop.Length Then

                    Dim optionsText As String = ""
                    Dim optionCounts As New List(Of Integer)
                    Dim optionNames As New List(Of String)

                    For i As Integer = 0 To currentItem.Scoop.Length - 1
                        Dim optionPosition As Integer = optionNames.FindIndex(Function(s As String) s = currentItem.Scoop(i))
                        If optionPosition > -1 Then
                            optionCounts(optionPosition) += 1
                        Else
                            optionNames.Add(currentItem.Scoop(i))
                            optionCounts.Add(1)
                        End If
                    Next

                    For i As Integer = 0 To optionCounts.Count - 1
                        optionsText &= If(i > 0, "┃", "") & optionNames(i) & If(optionCounts(i) = 1, "", ".count:" & optionCounts(i) & "）")
                    Next

                    onePrintText.Text &= "（" & optionsText & "）"
                End If

                If currentItem.Bespoken IsNot Nothing AndAlso currentItem.Bespoken IsNot DBNull.Value AndAlso currentItem.Bespoken.Length Then
                    ' Requests are joined with "|" and also go inline in the title, so one
                    ' measured block holds the whole item.
                    onePrintText.Text &= "（" & String.Join("|", currentItem.Bespoken) & "）"
                End If

                onePrintText.Font = New Font("MeiryoUI", 20, FontStyle.Bold)
                Dim titleHeight As Integer = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width - leftColumnWidth).Height)
                onePrintText.Brushes = Brushes.Black
                ' The x positions for title and quantity start from page coordinate 0 and
                ' leftColumnWidth, not from MarginBounds.Left.
                onePrintText.rect = New RectangleF(leftColumnWidth, topIndex1, e.MarginBounds.Width - leftColumnWidth, titleHeight)
                onePrintText.TextFormat = tfstr6
                myTextList.Add(onePrintText)

                onePrintText.Text = currentItem.Number
                onePrintText.Font = New Font("Meiryo", 20, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                ' The quantity takes the same height as the wrapped title, so each item's row
                ' height comes from its text.
                onePrintText.rect = New RectangleF(0, topIndex1, leftColumnWidth, titleHeight)
                onePrintText.TextFormat = tfstr3
                myTextList.Add(onePrintText)

                rectInner = New Rectangle(e.MarginBounds.Left, CInt(onePrintText.rect.Top), e.MarginBounds.Width, CInt(onePrintText.rect.Height))
                topIndex1 += titleHeight
            Next

            '【Footer 印刷】
            If PrintFooter IsNot Nothing AndAlso PrintFooter <> "" Then

                ' The footer prints as one wrapped block. Markers are not interpreted here, unlike
                ' in the portrait handler.
                Dim maxHeight As Integer

                onePrintText.Text = PrintFooter
                onePrintText.Font = New Font("Meiryo", 10, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                maxHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, New Font("Meiryo", 10, FontStyle.Bold), e.MarginBounds.Width).Height)
                onePrintText.rect = New RectangleF(0, topIndex1, e.MarginBounds.Width, maxHeight)
                onePrintText.TextFormat = tfstr6
                myTextList.Add(onePrintText)
                topIndex1 += maxHeight

            End If

            Dim p As Pen = New Pen(Color.Black, 3)
            e.Graphics.DrawLine(p, e.MarginBounds.Left, topIndex1 + 15, e.MarginBounds.Right, topIndex1 + 15)

            For i As Integer = 0 To myTextList.Count - 1
                e.Graphics.DrawString(myTextList(i).Text, myTextList(i).Font, myTextList(i).Brushes, myTextList(i).rect, myTextList(i).TextFormat)
            Next
            ' The merged layout always finishes in one page.
            e.HasMorePages = False

        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try

    End Sub
    ''' <summary>
    ''' Landscape handler. It rotates the drawing by -90 degrees and lays items out in columns of up
    ''' to 8 slots, each new column further down the physical page. It rotates back before drawing
    ''' the final rule.
    ''' </summary>
    Private Sub PrintDoc_PrintPageLandScape(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim topIndex1 As Short
        topIndex1 = e.MarginBounds.Top
        ' After the rotation, x in the rotated space becomes -y on paper. Negative leftIndex
        ' values therefore move down the physical page; for example, -120 lands 120 below the top.
        Dim leftIndex As Short = -120
        myTextList = New List(Of PrintTex)
        Dim rowOffset, maxWidth As Integer
        Dim onePrintText As PrintTex

        Try
            ' Rotating by -90 maps a point (x, y) to (y, -x). topIndex1 now runs across the paper,
            ' and leftIndex runs down it.
            e.Graphics.RotateTransform(-90)

            '=================================================
            '【印刷番号】
            Dim maxLineHeight As Integer
            ' With a header, a 120-wide band holds the name, number and time; rowOffset 0 then
            ' lets the first item column take all 8 slots.
            If HeaderText <> "" Then
                rowOffset = 0
                leftIndex = -120
                Dim heightestName As String = HeaderText.Replace("＃Text", "").Replace("＊", "").Replace("＃", "")
                '------ 会社ロゴ印刷 ------'
                If HeaderText.Contains("＊") Then

                    ' The pager picture is scaled to width 60 with its aspect ratio kept. For
                    ' example, a 200 by 100 image is drawn 60 by 30, and topIndex1 moves 40.
                    e.Graphics.DrawImage(Pager, New RectangleF(leftIndex + 30, topIndex1 + 10, 60, Pager.Size().Height * 60 / Pager.Size().Width))
                    topIndex1 += 10 + (Pager.Size().Height * 60 / Pager.Size().Width)
                End If
                ' The header name is measured wrapped to 120, the width of the band.
                Dim fsHeight As Integer = CInt(e.Graphics.MeasureString(heightestName, New Font("Meiryo", 18, FontStyle.Bold), 120).Height)
                onePrintText.Text = heightestName
                onePrintText.Font = New Font("Meiryo", 18, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(leftIndex, topIndex1, 120, fsHeight)
                onePrintText.TextFormat = tfstr3
                myTextList.Add(onePrintText)
                topIndex1 += fsHeight
                Dim pageBounds As RectangleF = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, 40)
                onePrintText.Text = "印刷番号"
                onePrintText.Font = New Font("Meiryo", 12, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(leftIndex, topIndex1, 120, 50)
                onePrintText.TextFormat = tfstr5
                myTextList.Add(onePrintText)

                ' maxLineHeight holds the label's width. The number's rectangle is shifted 50 left
                ' and narrowed by the label width so the number sits before the label.
                maxLineHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width).Width)

                onePrintText.Text = PrintNumber
                onePrintText.Font = New Font("Meiryo", 24, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(leftIndex - 50, topIndex1, 120 - maxLineHeight + 50, 50)
                onePrintText.TextFormat = tfstr6
                myTextList.Add(onePrintText)
                topIndex1 += 50

                onePrintText.Text = PrintTime
                onePrintText.Font = New Font("Meiryo", 16, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                ' The time is placed at topIndex MarginBounds.Width - 50, the far end of the band,
                ' right-aligned by tfstr4.
                onePrintText.rect = New RectangleF(leftIndex, e.MarginBounds.Width - 50, 120 - maxLineHeight / 2, 50)
                onePrintText.TextFormat = tfstr4
                myTextList.Add(onePrintText)

                ' Item columns start from -10 along the band, and maxWidth restarts so the first
                ' item column measures only its own lines.
                topIndex1 = -10
                maxWidth = 0
            Else

                ' Without a header, the number row starts at 0 and the items start below it at 60,
                ' sharing the first column.
                leftIndex = 0

                onePrintText.Text = "印刷番号"
                onePrintText.Font = New Font("Meiryo", 12, FontStyle.Bold)

                ' The label width shifts the number and the time further toward negative x so they
                ' stand side by side.
                maxLineHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width).Width)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(leftIndex - 130, topIndex1, 120, 40)
                onePrintText.TextFormat = tfstr5
                myTextList.Add(onePrintText)

                ' maxWidth adds up the widths of the number row's pieces, so the first column's
                ' box is at least as wide as that row.
                maxWidth = maxLineHeight


                onePrintText.Text = PrintNumber
                onePrintText.Font = New Font("Meiryo", 24, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                ' Starts from the label's x and moves left by the label width.
                onePrintText.rect = New RectangleF(onePrintText.rect.X - maxLineHeight, topIndex1 - 5, 120, 50)
                onePrintText.TextFormat = tfstr6
                myTextList.Add(onePrintText)
                maxWidth += maxLineHeight + 5

                onePrintText.Text = PrintTime
                onePrintText.Font = New Font("Meiryo", 16, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(onePrintText.rect.X - maxLineHeight - 10, topIndex1, 120, 50)
                onePrintText.TextFormat = tfstr4
                myTextList.Add(onePrintText)

                maxLineHeight = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width).Width)
                maxWidth += maxLineHeight + 10 + 5


                ' Items start at 60, below the number row. rowOffset 2 counts that row as two
                ' slots, so the first column holds 6 items.
                topIndex1 = 60

                rowOffset = 2
            End If


            Dim rectInner As Rectangle = New Rectangle
            Dim topCounts As Integer = 0

            ' Each item queues two entries, a name line and a quantity; the column-closing code
            ' below relies on that count.
            For Each currentItem As GroupScopeStruct In GroupScopeStructList

                ' rectInner takes the previous entry's top and height, with x at the current
                ' column's leftIndex; only its Left is used when the column closes.
                rectInner = New Rectangle(leftIndex, CInt(onePrintText.rect.Top), 0, CInt(onePrintText.rect.Height))
                ' Name, quantity and dish, separated by full-width spaces, on one 18pt line.
                onePrintText.Text = currentItem.Name & "　" & currentItem.Number & "　" & If(currentItem.Dish IsNot Nothing, currentItem.Dish, "")
                onePrintText.Font = New Font("MeiryoUI", 18, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(leftIndex - 15, topIndex1 + 5, e.MarginBounds.Width, 50)
                onePrintText.TextFormat = tfstr6
                myTextList.Add(onePrintText)

                ' nameHeight is a width, measured against twice the margin width. maxWidth keeps
                ' the widest line in the column.
                Dim nameHeight As Integer = CInt(e.Graphics.MeasureString(onePrintText.Text, onePrintText.Font, e.MarginBounds.Width * 2).Width)
                If maxWidth < nameHeight Then maxWidth = nameHeight

                onePrintText.Text = CStr(currentItem.Number)
                onePrintText.Font = New Font("Meiryo", 20, FontStyle.Bold)
                onePrintText.Brushes = Brushes.Black
                onePrintText.rect = New RectangleF(leftIndex + 15, topIndex1, e.MarginBounds.Width, 50)
                ' The quantity again in 20pt with tfstr7, so it sits at the left end of the line.
                onePrintText.TextFormat = tfstr7
                myTextList.Add(onePrintText)

                ' Each item takes 35 along the column.
                topIndex1 += 35

                topCounts += 1

                ' A column closes when its slot count, plus rowOffset, reaches a multiple of 8, or
                ' at the last item. For example, with rowOffset 0 and 8 items, the one close comes
                ' at topCounts 8.
                If ((topCounts + rowOffset) Mod 8 = 0) Or (topCounts = GroupScopeStructList.Length) Then
                    ' The box runs from rectInner.Left - maxWidth to rectInner.Left, and spans the
                    ' whole margin width along the column.
                    rectInner = New Rectangle(rectInner.Left - maxWidth, 0, maxWidth, e.MarginBounds.Width)

                    e.Graphics.DrawRectangle(Pens.Black, rectInner)
                    Dim closedColumnEntries As Integer

                    ' closedColumnEntries counts the PrintTex entries in the column just closed, two per item.
                    ' For example, with rowOffset 2 and 10 items, the first close at topCounts 6
                    ' gives 12, and the last close at 10 gives (12 Mod 8) * 2 = 8, which is 4
                    ' items.
                    closedColumnEntries = If((topCounts + rowOffset) Mod 8 = 0,
                                If(topCounts > 8 - rowOffset, 16, (8 - rowOffset) * 2),
                                If((topCounts + rowOffset) > 8, ((topCounts + rowOffset) Mod 8) * 2, (topCounts Mod 8) * 2))

                    ' The column's entries are rewritten in place: the text is cut at the first
                    ' "(", and each rectangle moves left by maxWidth and takes maxWidth as its
                    ' width, so the text fills the box.
                    For i As Integer = 1 To closedColumnEntries
                        onePrintText.Text = myTextList(myTextList.Count - i).Text.Split("("c)(0)
                        onePrintText.Font = myTextList(myTextList.Count - i).Font
                        onePrintText.Brushes = myTextList(myTextList.Count - i).Brushes
                        onePrintText.rect = myTextList(myTextList.Count - i).rect
                        onePrintText.rect.X -= maxWidth
                        onePrintText.TextFormat = myTextList(myTextList.Count - i).TextFormat
                        onePrintText.rect.Width = maxWidth
                        myTextList(myTextList.Count - i) = onePrintText
                    Next

                    ';線引き
                    If HeaderText = "" Then
                        ' The rule under the number row is drawn only when there is no header and
                        ' only for the first column, where that row sits.
                        If ((topCounts + rowOffset) <= 8) Then
                            Dim p As Pen = New Pen(Color.Black, 3)
                            e.Graphics.DrawLine(p, leftIndex, 60, -maxWidth, 60)
                        End If
                    End If

                    ' The next column starts 5 beyond this one. maxWidth and topIndex1 reset so
                    ' the new column measures and places its own items.
                    leftIndex += -maxWidth - 5
                    maxWidth = 0
                    topIndex1 = -10
                End If

            Next

            ' Drawn while the rotation is still active, so the queued rectangles land in the
            ' rotated layout.
            For i As Integer = 0 To myTextList.Count - 1
                e.Graphics.DrawString(myTextList(i).Text, myTextList(i).Font, myTextList(i).Brushes, myTextList(i).rect, myTextList(i).TextFormat)
            Next

            ' Undoes the -90 rotation, so the rule below uses normal page coordinates.
            e.Graphics.RotateTransform(90)

            ' The next column's leftIndex is the negative of the paper y just past the last
            ' column. For example, two columns 200 wide starting at 0 leave leftIndex at -410,
            ' which puts the rule at 415.
            topIndex1 = -leftIndex

            rectInner = New Rectangle
            Dim p2 As Pen = New Pen(Color.Black, 3)

            e.Graphics.DrawLine(p2, e.MarginBounds.Left, topIndex1 + 5, e.MarginBounds.Right, topIndex1 + 5)

            ' The landscape layout always finishes in one page.
            e.HasMorePages = False

        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try

    End Sub
End Class
End Namespace
