Imports System.Drawing.Printing
Imports BarcodeImaging

Namespace LanviRa
Partial Public Class PrintDGVCopy
    Private DrawingPicture As Boolean

    ''' <summary>
    ''' Draws one page of the copy grid Dgv: on the first page (every page with AllPage) the logo
    ''' at LogoLocation, the title, the two rows of right, centre and left texts and
    ''' Top_Print_List; then the columns of RevColList scaled from GrWidth to the margin width, in
    ''' the copy's order from left to right (the copy holds them reversed), and the rows from RowPos
    ''' on (the last TitleRowCount rows in the header font on a grey fill). After the last row:
    ''' Bottom_Print_List, the footer texts, Print_List at its own rectangles and the hand mark
    ''' (ShowHand). DrawFooter closes each page when _DrawFooter is set.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Each page is drawn once more on a picture of the page, kept in Images (the pages an e-mail sends).
        If Not DrawingPicture Then
            ' Mono gives a landscape page's bounds upright.
            Dim size As Size = e.PageBounds.Size, at As Integer() = {RowPos, pOnePrintPre, PageNo}
            If e.PageSettings.Landscape <> (size.Width > size.Height) Then size = New Size(size.Height, size.Width)
            Dim picture As New Bitmap(size.Width, size.Height)
            DrawingPicture = True
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(Color.White)
                PrintDoc_PrintPage(sender, New PrintPageEventArgs(g, e.MarginBounds, e.PageBounds, e.PageSettings))
            End Using
            DrawingPicture = False
            Images.Add(picture) : RowPos = at(0) : pOnePrintPre = at(1) : PageNo = at(2)
        End If
        PrintList = New List(Of PrintTex)
        Dim y As Integer = e.MarginBounds.Top
        Try
            If pOnePrintPre = 1 OrElse AllPage Then
                Dim pageLogo As Image = If(LogoImage, Logo)
                If LogoShow AndAlso pageLogo IsNot Nothing Then
                    Dim hi As Integer = 60, wi As Integer = CInt(pageLogo.Width / pageLogo.Height * 60)
                    Dim lx As Integer = e.MarginBounds.Right - wi
                    If LogoLocation \ 10 = 1 Then lx = e.MarginBounds.Left + (e.MarginBounds.Width - wi) \ 2
                    If LogoLocation \ 10 = 3 Then lx = e.MarginBounds.Left
                    e.Graphics.DrawImage(pageLogo, New Rectangle(lx, y, wi, hi))
                End If
                y += Math.Max(Add(e, PrintTitle, NewFontTitle, New Rectangle(e.MarginBounds.Left, y, e.MarginBounds.Width, 0), StrFormat), If(LogoShow AndAlso pageLogo IsNot Nothing, 60, 0))
                y += TextRow(e, y, PrintTextRight, PrintTextCenter, PrintTextLeft)
                y += TextRow(e, y, PrintTextRight_, PrintTextCenter_, If(PrintTextLeft_Copy <> "", PrintTextLeft_Copy, PrintTextLeft_))
                For Each row As Print_Full_Text In Top_Print_List
                    y += FullTextRow(e, y, row)
                Next
                y += 5
            End If

            Dim cols As New List(Of DataGridViewColumn)
            For Each Col As DataGridViewColumn In Dgv.Columns
                If Col.Visible AndAlso RevColList.Contains(Col.HeaderText) Then cols.Add(Col)
            Next
            Dim widths(cols.Count - 1) As Integer
            For i As Integer = 0 To cols.Count - 1
                widths(i) = CInt(cols(i).Width / GrWidth * e.MarginBounds.Width)
            Next
            If cols.Count > 0 Then
                Dim x As Integer = e.MarginBounds.Left
                For i As Integer = 0 To cols.Count - 1
                    e.Graphics.FillRectangle(Brushes.Gainsboro, x, y, widths(i), 30)
                    e.Graphics.DrawRectangle(Pens.Black, x, y, widths(i), 30)
                    Add(e, cols(i).HeaderText, NewFontHeader, New Rectangle(x, y, widths(i), 30), StrFormat)
                    x += widths(i)
                Next
                y += 30
            End If

            Dim lastRow As Integer = Dgv.Rows.Count - 1
            If lastRow >= 0 AndAlso Dgv.Rows(lastRow).IsNewRow Then lastRow -= 1
            While RowPos <= lastRow AndAlso cols.Count > 0
                Dim row As DataGridViewRow = Dgv.Rows(RowPos)
                Dim isTitle As Boolean = RowPos > lastRow - TitleRowCount
                Dim rowFont As Font = If(isTitle, NewFontHeader, NewFontRows)
                Dim rowHeight As Integer = If(AutoHeight, 0, Dgv.RowTemplate.Height)
                For i As Integer = 0 To cols.Count - 1
                    If TypeOf row.Cells(cols(i).Index).Value Is Image Then Continue For
                    rowHeight = Math.Max(rowHeight, CInt(e.Graphics.MeasureString(CStr(row.Cells(cols(i).Index).FormattedValue), rowFont, widths(i)).Height) + 6)
                Next
                If y + rowHeight > e.MarginBounds.Bottom AndAlso RowPos > 0 Then
                    EndPage(e)
                    e.HasMorePages = True
                    Exit Sub
                End If
                Dim x As Integer = e.MarginBounds.Left
                For i As Integer = 0 To cols.Count - 1
                    Dim cell As New Rectangle(x, y, widths(i), rowHeight)
                    If isTitle Then e.Graphics.FillRectangle(Brushes.Gainsboro, cell)
                    e.Graphics.DrawRectangle(Pens.Black, cell)
                    If TypeOf row.Cells(cols(i).Index).Value Is Image Then
                        e.Graphics.DrawImage(CType(row.Cells(cols(i).Index).Value, Image), cell)
                    Else
                        Add(e, CStr(row.Cells(cols(i).Index).FormattedValue), rowFont, cell, StrFormat)
                    End If
                    x += widths(i)
                Next
                y += rowHeight
                RowPos += 1
            End While

            y += 5
            For Each row As Print_Full_Text In Bottom_Print_List
                y += FullTextRow(e, y, row)
            Next
            y += TextRow(e, y, PrintFooterRight, PrintFooterCenter, PrintFooterLeft)
            Add(e, PrintFooter, NewFontFooter, New Rectangle(e.MarginBounds.Left, y, e.MarginBounds.Width, 0), LeftStrFormat)
            For Each item As Print_Text In Print_List
                DrawItem(e, item, item.RectAngle)
            Next
            If ShowHand Then e.Graphics.DrawImage(HandImage, e.MarginBounds.Right - 32, e.MarginBounds.Bottom - 32, 32, 32)
            EndPage(e)
            e.HasMorePages = False
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        End Try
    End Sub

    Private Sub EndPage(ByVal e As PrintPageEventArgs)
        For Each t As PrintTex In PrintList
            e.Graphics.DrawString(t.Text, t.Font, t.Brushes, t.rect, t.TextFormat)
        Next
        If _DrawFooter Then DrawFooter(e, PageNo)
        pOnePrintPre += 1
        PageNo += 1
    End Sub

    ''' <summary>
    ''' Queues text in rect; a rect of height 0 takes the measured height, which is returned.
    ''' </summary>
    Private Function Add(ByVal e As PrintPageEventArgs, ByVal text As String, ByVal font As Font, ByVal rect As Rectangle, ByVal format As StringFormat) As Integer
        If text Is Nothing OrElse text = "" Then Return 0
        Dim t As PrintTex
        Dim height As Integer = If(rect.Height > 0, rect.Height, CInt(e.Graphics.MeasureString(text, font, rect.Width).Height))
        t.Text = text : t.Font = font : t.Brushes = Brushes.Black : t.TextFormat = format
        t.rect = New RectangleF(rect.X, rect.Y, rect.Width, height)
        PrintList.Add(t)
        Return height
    End Function

    ''' <summary>
    ''' One row of three texts: right, centre and left thirds of the margin width.
    ''' </summary>
    Private Function TextRow(ByVal e As PrintPageEventArgs, ByVal y As Integer, ByVal right As String, ByVal center As String, ByVal left As String) As Integer
        Dim third As Integer = e.MarginBounds.Width \ 3
        Return Math.Max(Add(e, right, NewFontText, New Rectangle(e.MarginBounds.Left + 2 * third, y, third, 0), GetDataGridFormater(RTLDirection.RTL, Alignment.Right)),
               Math.Max(Add(e, center, NewFontText, New Rectangle(e.MarginBounds.Left + third, y, third, 0), GetDataGridFormater(RTLDirection.RTL, Alignment.Center)),
                        Add(e, left, NewFontText, New Rectangle(e.MarginBounds.Left, y, third, 0), GetDataGridFormater(RTLDirection.RTL, Alignment.Left))))
    End Function

    ''' <summary>
    ''' One Print_Full_Text row: its three texts in the thirds of the margin width, the row filled,
    ''' boxed or lined as its flags say.
    ''' </summary>
    Private Function FullTextRow(ByVal e As PrintPageEventArgs, ByVal y As Integer, ByVal row As Print_Full_Text) As Integer
        Dim third As Integer = e.MarginBounds.Width \ 3
        Dim parts As Print_Text() = {row.Text_Left, row.Text_Center, row.Text_Right}
        Dim height As Integer = 0
        For i As Integer = 0 To 2
            If parts(i).Text <> "" Then height = Math.Max(height, CInt(e.Graphics.MeasureString(parts(i).Text, If(parts(i).Font, NewFontText), third).Height))
        Next
        Dim rowRect As New Rectangle(e.MarginBounds.Left, y, e.MarginBounds.Width, height)
        If row.Fill_Rect Then e.Graphics.FillRectangle(Brushes.Gainsboro, rowRect)
        If row.Rect Then e.Graphics.DrawRectangle(Pens.Black, rowRect)
        If row.Line_Top Then e.Graphics.DrawLine(Pens.Black, rowRect.Left, rowRect.Top, rowRect.Right, rowRect.Top)
        If row.Line_H Then e.Graphics.DrawLine(Pens.Black, rowRect.Left, rowRect.Bottom, rowRect.Right, rowRect.Bottom)
        For i As Integer = 0 To 2
            If row.Line_V AndAlso i > 0 Then e.Graphics.DrawLine(Pens.Black, rowRect.Left + i * third, rowRect.Top, rowRect.Left + i * third, rowRect.Bottom)
            DrawItem(e, parts(i), New Rectangle(rowRect.Left + i * third, y, third, height))
        Next
        Return height
    End Function

    ''' <summary>
    ''' One Print_Text in rect: filled with its brush (Fill_Rect), boxed (Rect), then its text in
    ''' its font, direction and alignment.
    ''' </summary>
    Private Sub DrawItem(ByVal e As PrintPageEventArgs, ByVal item As Print_Text, ByVal rect As Rectangle)
        If item.Fill_Rect Then e.Graphics.FillRectangle(If(item.Col, Brushes.Gainsboro), rect)
        If item.Rect Then e.Graphics.DrawRectangle(Pens.Black, rect)
        Add(e, item.Text, If(item.Font, NewFontText), rect, GetDataGridFormater(item.Direction, item.Alignment))
    End Sub

End Class
End Namespace
