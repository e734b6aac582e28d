Imports System.Drawing.Printing
Imports BarcodeImaging

Namespace LanviRa
Partial Public Class PrintDocs
    ''' <summary>
    ''' The footer's labels: the signature lines (the labels of AddDocs' preparer and verifier
    ''' boxes), the company line of a multi-page document, and the page number "page N of M".
    ''' </summary>
    Public RegulatorTxt As String = "تهیه کننده: ", VerifierTxt As String = "تأیید کننده: "
    Public printManager As String = ""
    Public printNumberTxt As String = "صفحه ", printPageNumberFromNTxt As String = " از "

    ''' <summary>
    ''' Draws one page of document r1 (one grid of dgvx): the title, the centre text and the
    ''' document's right and left texts, the visible columns whose header is in HeaderText, scaled
    ''' from their widths to the margin width from left to right (the grids hold the table's columns
    ''' reversed), then the rows from RowSum
    ''' on (the last TitleRowCount rows in the header font), and after the last row the footer
    ''' texts. Each document starts on a new page; DrawFooter closes every page.
    ''' </summary>
    Private Sub dcc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Try
            PrintTex_ = New List(Of PrintTex)
            Dim y As Integer = e.MarginBounds.Top
            If Logo IsNot Nothing Then e.Graphics.DrawImage(Logo, New Rectangle(e.MarginBounds.Left, y, 60, 60))
            y += AddText(e, PrintTitle, NewFontTitle, e.MarginBounds.Left, y, e.MarginBounds.Width, stringFormatAlignmentCenterRL)
            y += AddText(e, If(ItemOf(PrintTextCenter_, r1) <> "", ItemOf(PrintTextCenter_, r1), PrintTextCenter), NewFontTitle, e.MarginBounds.Left, y, e.MarginBounds.Width, stringFormatAlignmentCenterRL)
            Dim half As Integer = e.MarginBounds.Width \ 2
            Dim rightText As String = If(ItemOf(PrintTextRight_, r1) <> "", ItemOf(PrintTextRight_, r1), PrintTextRight)
            Dim leftText As String = If(ItemOf(PrintTextLeft_, r1) <> "", ItemOf(PrintTextLeft_, r1), PrintTextLetf)
            y += Math.Max(AddText(e, rightText, NewFontText, e.MarginBounds.Left + half, y, half, stringFormatAlignmentLeftRL),
                          AddText(e, leftText, NewFontText, e.MarginBounds.Left, y, half, stringFormatAlignmentLeft)) + 5

            Dim dgv As DataGridView = dgvx(r1)
            Dim cols As New List(Of DataGridViewColumn)
            Dim sum As Integer = 0
            For Each col As DataGridViewColumn In dgv.Columns
                If col.Visible AndAlso HeaderText.Contains(col.HeaderText) Then cols.Add(col) : sum += col.Width
            Next
            Dim widths(cols.Count - 1) As Integer
            For i As Integer = 0 To cols.Count - 1
                widths(i) = CInt(cols(i).Width / sum * e.MarginBounds.Width)
            Next
            Dim x As Integer = e.MarginBounds.Left
            For i As Integer = 0 To cols.Count - 1
                e.Graphics.FillRectangle(Brushes.Gainsboro, x, y, widths(i), 30)
                e.Graphics.DrawRectangle(Pens.Black, x, y, widths(i), 30)
                AddText(e, cols(i).HeaderText, NewFontHeader, x, y + 5, widths(i), stringFormatAlignmentCenterRL)
                x += widths(i)
            Next
            y += 30

            Dim lastRow As Integer = dgv.Rows.Count - 1
            If lastRow >= 0 AndAlso dgv.Rows(lastRow).IsNewRow Then lastRow -= 1
            While RowSum <= lastRow
                Dim rowFont As Font = If(RowSum > lastRow - TitleRowCount, NewFontHeader, NewFontRows)
                Dim texts(cols.Count - 1) As String, fonts(cols.Count - 1) As Font
                Dim rowHeight As Integer = 25
                For i As Integer = 0 To cols.Count - 1
                    texts(i) = CStr(dgv.Rows(RowSum).Cells(cols(i).Index).FormattedValue)
                    fonts(i) = rowFont
                    ' A number wider than its column is printed Exeed_Number_FontSize points smaller.
                    If Exeed_Number_FontSize > 0 AndAlso IsNumeric(texts(i)) AndAlso e.Graphics.MeasureString(texts(i), rowFont).Width > widths(i) Then
                        fonts(i) = New Font(rowFont.FontFamily, rowFont.Size - Exeed_Number_FontSize, rowFont.Style)
                    End If
                    rowHeight = Math.Max(rowHeight, CInt(e.Graphics.MeasureString(texts(i), fonts(i), widths(i)).Height) + 6)
                Next
                If y + rowHeight > e.MarginBounds.Bottom Then
                    EndPage(e)
                    curPage += 1
                    e.HasMorePages = True
                    Exit Sub
                End If
                x = e.MarginBounds.Left
                For i As Integer = 0 To cols.Count - 1
                    e.Graphics.DrawRectangle(Pens.Black, x, y, widths(i), rowHeight)
                    AddText(e, texts(i), fonts(i), x, y + 3, widths(i), If(IsNumeric(texts(i)), stringFormatAlignmentLeft, stringFormatAlignmentRL))
                    x += widths(i)
                Next
                y += rowHeight
                RowSum += 1
            End While

            y += 5
            y += Math.Max(AddText(e, If(ItemOf(PrintFooterRight_, r1) <> "", ItemOf(PrintFooterRight_, r1), PrintFooterRight), NewFontFooter, e.MarginBounds.Left + half, y, half, stringFormatAlignmentLeftRL),
                          AddText(e, PrintFooterLeft, NewFontFooter, e.MarginBounds.Left, y, half, stringFormatAlignmentLeft))
            y += AddText(e, PrintFooterCenter, NewFontFooter, e.MarginBounds.Left, y, e.MarginBounds.Width, stringFormatAlignmentCenterRL)
            AddText(e, PrintFooter, NewFontFooter, e.MarginBounds.Left, y, e.MarginBounds.Width, stringFormatAlignmentRL)
            EndPage(e)

            RowSum = 0
            r1 += 1
            e.HasMorePages = r1 < dgvx.Length
            If e.HasMorePages Then curPage += 1
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try
    End Sub

    Private Sub EndPage(ByVal e As PrintPageEventArgs)
        DrawFooter(e, curPage)
        For Each t As PrintTex In PrintTex_
            e.Graphics.DrawString(t.Text, t.Font, t.Brushes, t.rect, t.TextFormat)
        Next
    End Sub

    ''' <summary>
    ''' Queues text in a box of the given width at (x, y) and returns its measured height.
    ''' </summary>
    Private Function AddText(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal font As Font, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal format As StringFormat) As Integer
        If text Is Nothing OrElse text = "" Then Return 0
        Dim t As PrintTex
        Dim height As Integer = CInt(e.Graphics.MeasureString(text, font, width).Height)
        t.Text = text : t.Font = font : t.Brushes = Brushes.Black : t.TextFormat = format
        t.rect = New RectangleF(x, y, width, height)
        PrintTex_.Add(t)
        Return height
    End Function

    Private Shared Function ItemOf(ByVal texts As String(), ByVal index As Integer) As String
        If texts Is Nothing OrElse index >= texts.Length OrElse texts(index) Is Nothing Then Return ""
        Return texts(index)
    End Function
End Class
End Namespace
