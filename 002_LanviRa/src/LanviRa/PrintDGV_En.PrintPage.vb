Imports System.Drawing.Printing
Imports BarcodeImaging

Namespace LanviRa
Partial Public Class PrintDGV_En

    ''' <summary>
    ''' Draws one page of the English receipt: on the first page (IsFirstPage) the logo (Logo, else
    ''' Logo.png, else the store name), the header text, date and numbers; then the grid rows from
    ''' NextRowToPrint on, the last TitleRowCount rows in the header font as the summary, inside a rounded
    ''' frame; after the last row the footer, barcode, QR code and the Print.png mark.
    ''' </summary>
    Private Shared Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim y As Integer = e.MarginBounds.Top
        PrintTexList = New List(Of PrintTex)
        Try
            If IsFirstPage Then
                Dim headLogo As Image = If(Logo, LogoImage)
                If headLogo IsNot Nothing Then
                    Dim hi As Integer = 60
                    Dim wi As Integer = headLogo.Width / headLogo.Height * hi
                    e.Graphics.DrawImage(headLogo, New Rectangle(e.MarginBounds.Left + (e.MarginBounds.Width - wi) \ 2, y, wi, hi))
                    y += hi
                Else
                    y += AddLine(e, MyStoreName, NewFontTitle, y, CenterStringFormat4)
                End If
                y += AddLine(e, HeaderText, NewFontTitle, y, CenterStringFormat4)
                y += AddLine(e, PrintDate & " " & PrintTime, NewFontText, y, CenterStringFormat4)
                y += AddPair(e, "No.", PrintNumber, y)
                If PagerNumber <> "0" Then y += AddPair(e, "Pager", PagerNumber, y)
                y += AddPair(e, "Place", Place, y)
                y += AddPair(e, "Delivery", DeliveryTime, y)
                y += AddPair(e, "Cashier", UserOnlineName, y)
                If WaitingOnes > 0 Then y += AddPair(e, "Waiting", WaitingOnes, y)
                If GuestNo > 0 Then y += AddPair(e, "Guests", GuestNo, y)
                y += 5
            End If
            Dim frameTop As Integer = y

            Dim cols As New List(Of DataGridViewColumn)
            For Each col As DataGridViewColumn In datagrid.Columns
                If col.Visible Then cols.Add(col)
            Next
            cols.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
            Dim widths(cols.Count - 1) As Integer
            For i As Integer = 0 To cols.Count - 1
                widths(i) = CInt(cols(i).Width / width * e.MarginBounds.Width)
            Next
            Dim am As PrintTex
            am.Brushes = Brushes.Black
            Dim x As Integer = e.MarginBounds.Right
            For i As Integer = 0 To cols.Count - 1
                x -= widths(i)
                If FillRect_BorderRect Then e.Graphics.FillRectangle(Brushes.LightGray, x, y, widths(i), 30)
                am.Text = cols(i).HeaderText : am.Font = NewFontHeader
                am.rect = New RectangleF(x, y, widths(i), 30) : am.TextFormat = CenterStringFormat
                PrintTexList.Add(am)
            Next
            y += 30
            e.Graphics.DrawLine(Pens.Black, e.MarginBounds.Left, y, e.MarginBounds.Right, y)

            Dim lastRow As Integer = datagrid.Rows.Count - 1
            If lastRow >= 0 AndAlso datagrid.Rows(lastRow).IsNewRow Then lastRow -= 1
            While NextRowToPrint <= lastRow
                Dim row As DataGridViewRow = datagrid.Rows(NextRowToPrint)
                Dim rowFont As Font = If(NextRowToPrint > lastRow - TitleRowCount, NewFontHeader, NewFontRows)
                Dim rowHeight As Integer = 0
                For i As Integer = 0 To cols.Count - 1
                    rowHeight = Math.Max(rowHeight, CInt(e.Graphics.MeasureString(CStr(row.Cells(cols(i).Index).FormattedValue), rowFont, widths(i)).Height) + 4)
                Next
                If y + rowHeight > e.MarginBounds.Bottom Then
                    e.Graphics.DrawPath(Pens.Black, GraphicsPathGet(e.MarginBounds.Left, frameTop, e.MarginBounds.Width, y - frameTop, 10))
                    DrawTexts(e)
                    IsFirstPage = False
                    newrec2 += 1
                    e.HasMorePages = True
                    Exit Sub
                End If
                x = e.MarginBounds.Right
                For i As Integer = 0 To cols.Count - 1
                    x -= widths(i)
                    am.Text = CStr(row.Cells(cols(i).Index).FormattedValue) : am.Font = rowFont
                    am.rect = New RectangleF(x, y, widths(i), rowHeight) : am.TextFormat = CenterStringFormat
                    PrintTexList.Add(am)
                Next
                If NextRowToPrint = lastRow - TitleRowCount + 1 Then e.Graphics.DrawLine(Pens.Black, e.MarginBounds.Left, y, e.MarginBounds.Right, y)
                y += rowHeight
                NextRowToPrint += 1
            End While
            e.Graphics.DrawPath(Pens.Black, GraphicsPathGet(e.MarginBounds.Left, frameTop, e.MarginBounds.Width, y - frameTop, 10))

            If PrintFooter IsNot Nothing AndAlso PrintFooter <> "" Then y += AddLine(e, PrintFooter, NewFontFooter, y + 10, CenterStringFormat3) + 10
            Dim code As String = PrintDateLock & If(PrintNumber IsNot Nothing AndAlso PrintNumber <> "", PrintNumber, BarcodeNumber)
            If Barcode Then
                e.Graphics.DrawImage(BarcodeGenerator.CreateLinearBarcodeStream(code, 50), e.MarginBounds.Left + 10, y + 10, e.MarginBounds.Width - 20, 50)
                y += 60
                y += AddLine(e, code, NewFontFooter1, y, CenterStringFormat3)
            End If
            If QR Then
                Dim qrImage As Image = BarcodeGenerator.CreateQRCode(code, "UTF8", 5, "H", If(FontPriter = Scale.Small, 2, 3))
                e.Graphics.DrawImage(qrImage, e.MarginBounds.Left + (e.MarginBounds.Width - qrImage.Width) \ 2, y + 10, qrImage.Width, qrImage.Height)
                y += qrImage.Height + 15
            End If
            If LogoImagePrint IsNot Nothing Then
                e.Graphics.DrawImage(LogoImagePrint, New Rectangle(e.MarginBounds.Left + (e.MarginBounds.Width - 40) \ 2, y + 5, 40, 40))
            End If
            DrawTexts(e)
            e.HasMorePages = False
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, False)
        End Try
    End Sub

    Private Shared Function AddLine(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal font As Font, ByVal y As Integer, ByVal format As StringFormat) As Integer
        If text Is Nothing OrElse text.Trim() = "" Then Return 0
        Dim am As PrintTex
        am.Text = text : am.Font = font : am.Brushes = Brushes.Black : am.TextFormat = format
        Dim height As Integer = CInt(e.Graphics.MeasureString(text, font, e.MarginBounds.Width).Height)
        am.rect = New RectangleF(e.MarginBounds.Left, y, e.MarginBounds.Width, height)
        PrintTexList.Add(am)
        Return height
    End Function

    ''' <summary>
    ''' A label at the left and its value at the right of one 30-unit row; nothing for no value.
    ''' </summary>
    Private Shared Function AddPair(ByVal e As PrintPageEventArgs, ByVal label As String, ByVal value As String, ByVal y As Integer) As Integer
        If value Is Nothing OrElse value = "" Then Return 0
        Dim am As PrintTex
        am.Font = NewFontText : am.Brushes = Brushes.Black
        am.Text = label
        am.rect = New RectangleF(e.MarginBounds.Left, y, e.MarginBounds.Width \ 2, 30)
        am.TextFormat = CenterStringFormat5
        PrintTexList.Add(am)
        am.Text = value
        am.rect = New RectangleF(e.MarginBounds.Left + e.MarginBounds.Width \ 2, y, e.MarginBounds.Width \ 2, 30)
        am.TextFormat = CenterStringFormat6
        PrintTexList.Add(am)
        Return 30
    End Function

    Private Shared Sub DrawTexts(ByVal e As PrintPageEventArgs)
        For i As Integer = 0 To PrintTexList.Count - 1
            e.Graphics.DrawString(PrintTexList(i).Text, PrintTexList(i).Font, PrintTexList(i).Brushes, PrintTexList(i).rect, PrintTexList(i).TextFormat)
        Next
    End Sub

End Class
End Namespace
