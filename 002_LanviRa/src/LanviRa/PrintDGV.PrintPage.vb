Imports System.Drawing.Printing
Imports BarcodeImaging

Namespace LanviRa
Partial Public Class PrintDGV

    ''' <summary>
    ''' The order receipt for the default print types (SuType, Refahi).
    ''' </summary>
    Private Shared Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        PrintReceipt(e, False)
    End Sub

    ''' <summary>
    ''' The official receipt: the default receipt with the customer's details under the header.
    ''' </summary>
    Private Shared Sub PrintDocument_PrintPage_Official(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        PrintReceipt(e, True)
    End Sub

    ''' <summary>
    ''' PaType prints the rows without the column header row, centred between the margins.
    ''' </summary>
    Private Shared Sub PrintDocument_PrintPage_PaType(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        ColumnHeader = False
        PrintReceipt(e, False)
    End Sub

    ''' <summary>
    ''' Draws one page: the header block (logo or store name, header text, date and numbers) on
    ''' the first page, then the grid rows from NextRowToPrint on, the last TitleRowCount rows in the
    ''' header font as the summary, and after the last row the footer, barcode and QR code as
    ''' PrintDGV_Haram draws them.
    ''' </summary>
    Private Shared Sub PrintReceipt(ByVal e As Printing.PrintPageEventArgs, ByVal official As Boolean)
        Dim PagerY As Integer = e.MarginBounds.Top
        PrintArray = New List(Of PrintTex)
        Dim am As PrintTex
        am.Brushes = Brushes.Black
        Try
            If _PageNumber = 1 Then
                If Logo IsNot Nothing Then
                    Dim hi As Integer = 60
                    Dim wi As Integer = Logo.Size.Width / Logo.Size.Height * hi
                    e.Graphics.DrawImage(Logo, New Rectangle(e.MarginBounds.Left + (e.MarginBounds.Width - wi) \ 2, PagerY, wi, hi))
                    PagerY += hi
                Else
                    PagerY += QueueLine(e, MyStoreName, New Font("Tahoma", 16, FontStyle.Bold), PagerY, TitleHorizontalL)
                End If
                PagerY += QueueLine(e, HeaderText, NewFontTitle, PagerY, TitleHorizontalL)
                If NotPrintDateTime = False Then PagerY += QueueLine(e, PrintDate & " " & PrintTime, NewFontText, PagerY, TitleHorizontalL)
                PagerY += QueuePair(e, "شماره چاپی", PrintNumber, PagerY)
                If PagerNumber <> "0" Then PagerY += QueuePair(e, "شماره پیجر", PagerNumber, PagerY)
                PagerY += QueuePair(e, "محل", Place, PagerY)
                PagerY += QueuePair(e, "زمان تحویل", DeliveryTime, PagerY)
                PagerY += QueuePair(e, "صندوقدار", UserOnlineName, PagerY)
                If WaitingOnes > 0 Then PagerY += QueuePair(e, "نفرات در انتظار", WaitingOnes, PagerY)
                If GuestNo > 0 Then PagerY += QueuePair(e, "تعداد مهمان", GuestNo, PagerY)
                PagerY += QueuePair(e, "شماره پذیرش", RRN, PagerY)
                If official Then
                    PagerY += QueuePair(e, "نام", FullName, PagerY)
                    PagerY += QueuePair(e, "نام پدر", FatherName, PagerY)
                    PagerY += QueuePair(e, "شرکت", CompanyName, PagerY)
                    PagerY += QueuePair(e, "کد ملی", MelliCode, PagerY)
                    PagerY += QueuePair(e, "موبایل", Mobile, PagerY)
                End If
                PagerY += 5
            End If

            ' Visible columns, right to left, scaled from their grid widths to the margin width.
            Dim cols As New List(Of DataGridViewColumn)
            For Each col As DataGridViewColumn In datagrid.Columns
                If col.Visible Then cols.Add(col)
            Next
            cols.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
            Dim tableWidth As Integer = If(ColumnHeader, e.MarginBounds.Width, e.MarginBounds.Width * 9 \ 10)
            Dim x0 As Integer = e.MarginBounds.Left + (e.MarginBounds.Width - tableWidth) \ 2
            Dim widths(cols.Count - 1) As Integer
            For i As Integer = 0 To cols.Count - 1
                widths(i) = CInt(cols(i).Width / AllPageWidth * tableWidth)
            Next

            If ColumnHeader Then
                Dim x As Integer = x0 + tableWidth
                For i As Integer = 0 To cols.Count - 1
                    x -= widths(i)
                    Dim cellRect As New Rectangle(x, PagerY, widths(i), 30)
                    If FillRect_BorderRect Then e.Graphics.FillRectangle(Brushes.LightGray, cellRect) Else e.Graphics.DrawRectangle(Pens.Black, cellRect)
                    am.Text = cols(i).HeaderText : am.Font = NewFontHeader : am.rect = cellRect : am.TextFormat = TitleHorizontalF
                    PrintArray.Add(am)
                Next
                PagerY += 30
            End If

            Dim lastRow As Integer = datagrid.Rows.Count - 1
            If lastRow >= 0 AndAlso datagrid.Rows(lastRow).IsNewRow Then lastRow -= 1
            While NextRowToPrint <= lastRow
                Dim row As DataGridViewRow = datagrid.Rows(NextRowToPrint)
                Dim rowFont As Font = If(NextRowToPrint > lastRow - TitleRowCount, NewFontHeader, NewFontRows)
                Dim rowHeight As Integer = 0
                For i As Integer = 0 To cols.Count - 1
                    rowHeight = Math.Max(rowHeight, CInt(e.Graphics.MeasureString(CStr(row.Cells(cols(i).Index).FormattedValue), rowFont, widths(i)).Height) + 4)
                Next
                If PagerY + rowHeight > e.MarginBounds.Bottom AndAlso PagerY > e.MarginBounds.Top Then
                    DrawQueue(e)
                    _PageNumber += 1
                    e.HasMorePages = True
                    Exit Sub
                End If
                Dim x As Integer = x0 + tableWidth
                For i As Integer = 0 To cols.Count - 1
                    x -= widths(i)
                    am.Text = CStr(row.Cells(cols(i).Index).FormattedValue) : am.Font = rowFont
                    am.rect = New RectangleF(x, PagerY, widths(i), rowHeight) : am.TextFormat = TitleHorizontalF
                    PrintArray.Add(am)
                Next
                ' The summary rows are set off by a line above the first of them.
                If NextRowToPrint = lastRow - TitleRowCount + 1 Then e.Graphics.DrawLine(Pens.Black, x0, PagerY, x0 + tableWidth, PagerY)
                PagerY += rowHeight
                NextRowToPrint += 1
            End While

            If PrintFooter IsNot Nothing AndAlso PrintFooter.Replace("\n", "") <> "" Then
                PagerY += QueueLine(e, PrintFooter, NewFontFooter, PagerY + 10, TitleVerticalToLV) + 10
            End If

            Dim code As String = PrintDateLock & If(Not PrintNumber Is Nothing AndAlso PrintNumber <> "", PrintNumber, BarcodeNumber)
            If Barcode Then
                If Not BarcodeGenerator.IsEnabled Then
                    e.Graphics.DrawImage(BarcodeGenerator.CreateLinearBarcodeStream(code, 50), e.MarginBounds.Left + 10, PagerY + 10, e.MarginBounds.Width - 20, 50)
                Else
                    Dim barcodeImage As Bitmap = CType(BarcodeGenerator.CreateBarcodeImage(code, 1, 50), Bitmap)
                    e.Graphics.DrawImage(barcodeImage, e.MarginBounds.Left + CInt((e.MarginBounds.Width - barcodeImage.Width) / 2), PagerY + 10, barcodeImage.Width, 50)
                End If
                PagerY += 60
                PagerY += QueueLine(e, code, New Font("Tahoma", 10, FontStyle.Regular), PagerY, TitleVerticalToLV)
            End If
            If QR Then
                Dim receiptQrImage As Image = BarcodeGenerator.CreateQRCode(code, "UTF8", 5, "H", If(theScale = Scale.Small, 2, 3))
                e.Graphics.DrawImage(receiptQrImage, CInt(e.MarginBounds.Left + (e.MarginBounds.Width / 2) - (receiptQrImage.Width / 2)), PagerY + 10, receiptQrImage.Width, receiptQrImage.Height)
                PagerY += receiptQrImage.Height + 15
                PagerY += QueueLine(e, code, New Font("Tahoma", 10, FontStyle.Regular), PagerY, TitleVerticalToLV)
            End If

            DrawQueue(e)
            e.HasMorePages = False
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Queues a text across the margin width at y and returns its measured height (0 for no text).
    ''' </summary>
    Private Shared Function QueueLine(ByVal e As Printing.PrintPageEventArgs, ByVal text As String, ByVal font As Font, ByVal y As Integer, ByVal format As StringFormat) As Integer
        If text Is Nothing OrElse text = "" Then Return 0
        Dim am As PrintTex
        am.Text = text : am.Font = font : am.Brushes = Brushes.Black : am.TextFormat = format
        Dim height As Integer = CInt(e.Graphics.MeasureString(text, font, e.MarginBounds.Width).Height)
        am.rect = New RectangleF(e.MarginBounds.Left, y, e.MarginBounds.Width, height)
        PrintArray.Add(am)
        Return height
    End Function

    ''' <summary>
    ''' Queues a label in the right half and its value in the left half, as PrintDGV_Haram does,
    ''' and returns the row height (0 when the value is empty).
    ''' </summary>
    Private Shared Function QueuePair(ByVal e As Printing.PrintPageEventArgs, ByVal label As String, ByVal value As String, ByVal y As Integer) As Integer
        If value Is Nothing OrElse value = "" Then Return 0
        Dim am As PrintTex
        am.Font = NewFontText : am.Brushes = Brushes.Black
        am.Text = label
        am.rect = New RectangleF(e.MarginBounds.Left + (e.MarginBounds.Width \ 2), y, e.MarginBounds.Width \ 2, 30)
        am.TextFormat = TitleVerticalToFV
        PrintArray.Add(am)
        am.Text = value
        am.rect = New RectangleF(e.MarginBounds.Left, y, e.MarginBounds.Width \ 2, 30)
        am.TextFormat = TitleHorizontalLToFH
        PrintArray.Add(am)
        Return 30
    End Function

    Private Shared Sub DrawQueue(ByVal e As Printing.PrintPageEventArgs)
        For I As Integer = 0 To PrintArray.Count - 1
            e.Graphics.DrawString(PrintArray(I).Text, PrintArray(I).Font, PrintArray(I).Brushes, PrintArray(I).rect, PrintArray(I).TextFormat)
        Next
    End Sub

End Class
End Namespace
