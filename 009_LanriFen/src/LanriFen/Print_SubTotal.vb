' Sets up and starts printing a subtotal receipt through a PrintDocument. Callers fill the public
' text and printer fields, then call Print_Goods. Print_Goods sets margins, printer and paper
' size, attaches one PrintPage handler chosen by a configuration flag, and then either shows a
' preview or prints directly. BeginPrint fires before the first page and builds the shared
' StringFormat fields that the page handler draws with.
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace LanriFen
Partial Public Class Print_SubTotal
    Public WithEvents PrintDoc As New Drawing.Printing.PrintDocument

#Region "Init"

    Public MyName As String = ""
    Public PrintDate As String = ""
    Public PrintTime As String = ""
    Public PrintNumber As String = ""
    Public TotalPrice As String = ""
    Public HeaderText As String = ""
    Public PrintFooter As String = ""
    Public PrinterName As String
    Public PrinterMargin As Integer
    Public PagerNumber As String = 0
    Dim Pag_Print As Boolean

#End Region

    Dim PrintStringArryList As List(Of PrintTex)
    Dim ArrayCount As Short
    Dim MustLoadFactor As Boolean
    Public FastPrint As Boolean

    ''' <summary>
    ''' Both images load when the object is constructed, so a missing file makes construction itself
    ''' throw.
    ''' </summary>
    Dim myLogo As Image = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory + "images\TemplatePrint\Logo.png")
    Dim myLogo_rasterize As Image = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory + "images\TemplatePrint\Logo_rasterize.png")
    Public Logo As Drawing.Image

    Dim CenterFormat, CenterLeft, RightFormat, RightMid, LeftFormat, LeftBottom As StringFormat

    Dim LeftTopFormat As StringFormat
    Public GroupScopeStructList() As GroupScopeStruct
    Public PrintDateLock As String = ""
    Public Header_Fill As Boolean

    Public Sub Print_Goods()
        Dim printpreview As PrintPreviewDialog = Nothing
        Dim pageMargin As Drawing.Printing.Margins
        Try
            Pag_Print = True
            printpreview = New PrintPreviewDialog
            printpreview.Document = PrintDoc
            Me.MustLoadFactor = False
            ArrayCount = 0
            pageMargin = New Drawing.Printing.Margins()
            ' PrinterMargin packs two values: the remainder modulo 1000 is the right margin and
            ' the integer quotient is the top margin. For example, 25030 gives right 30 and top
            ' 25, with left and bottom set to 0.
            pageMargin = New Drawing.Printing.Margins(0, (PrinterMargin Mod 1000), (PrinterMargin \ 1000), 0)

            PrintDoc.DefaultPageSettings.Margins = pageMargin
            PrintDoc.PrinterSettings.PrinterName = PrinterName
            ' A printer with no paper sizes is treated as not detected. Returning here still runs
            ' Finally, which disposes the preview.
            If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                MsgBox(Resources.msg.PrinterNotDetected6, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Resources.msg.Error1)
                Return
            End If

            ' Removing all three handlers first stops repeated calls from stacking handlers, which
            ' would draw every page more than once. Removing a handler that was never attached has
            ' no effect.
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintValthermPos
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintA4
            RemoveHandler PrintDoc.PrintPage, AddressOf PrintDoc_PrintPage_KFC

            If CFG.k10.ToRaster Then
                AddHandler PrintDoc.PrintPage, AddressOf PrintA4
            Else
                AddHandler PrintDoc.PrintPage, AddressOf PrintValthermPos
            End If

            ' Falls back to the printer's first paper size. The loop below replaces it only when a
            ' size named exactly "a4" exists, and in that case it also overrides the packed
            ' margins with 50 on every side.
            PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(0)

            For Index As Integer = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                If PrintDoc.PrinterSettings.PaperSizes(Index).PaperName = "a4" Then
                    pageMargin = New Drawing.Printing.Margins(50, 50, 50, 50)
                    PrintDoc.DefaultPageSettings.Margins = pageMargin

                    PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes(Index)

                    Exit For
                End If
            Next

            ' In preview mode the dialog renders the pages itself through PrintDoc. Sending to the
            ' printer then happens from inside the dialog, and FastPrint skips the dialog
            ' entirely.
            If Not FastPrint Then

                If printpreview.ShowDialog <> DialogResult.OK Then
                    Exit Sub
                End If
            Else
                PrintDoc.Print()
            End If

        Catch ex As Exception
            ' Failures are logged here rather than passed to the caller.
            CFG.modLog(ex, True)
        Finally
            If printpreview IsNot Nothing Then printpreview.Dispose()
        End Try
    End Sub

    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint

        Dim dg As New System.Windows.Forms.DataGridViewCellStyle()
        Try

            dg.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            dg.ForeColor = Drawing.Color.IndianRed
            dg.BackColor = Drawing.Color.Ivory

            ' Under DirectionRightToLeft, Near means the right edge and Far means the left edge.
            ' So RightFormat aligns text to the left, while RightMid, which lacks the flag, aligns
            ' it to the right.
            CenterLeft = New Drawing.StringFormat()
            CenterLeft.Alignment = StringAlignment.Near
            CenterLeft.LineAlignment = StringAlignment.Center
            CenterLeft.Trimming = StringTrimming.EllipsisCharacter
            CenterLeft.FormatFlags = StringFormatFlags.DirectionRightToLeft


            ' The LineLimit flag shows only whole lines that fit the layout rectangle, and the
            ' ellipsis trimming marks text that was cut.
            LeftTopFormat = New Drawing.StringFormat(StringFormatFlags.LineLimit)
            LeftTopFormat.Alignment = StringAlignment.Center
            LeftTopFormat.LineAlignment = StringAlignment.Center
            LeftTopFormat.Trimming = StringTrimming.EllipsisCharacter
            LeftTopFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            RightMid = New Drawing.StringFormat(StringFormatFlags.LineLimit)
            RightMid.Alignment = StringAlignment.Far
            RightMid.LineAlignment = StringAlignment.Center
            RightMid.Trimming = StringTrimming.EllipsisCharacter

            RightFormat = New Drawing.StringFormat(StringFormatFlags.LineLimit)
            RightFormat.Alignment = StringAlignment.Far
            RightFormat.LineAlignment = StringAlignment.Center
            RightFormat.Trimming = StringTrimming.EllipsisCharacter
            RightFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            LeftFormat = New Drawing.StringFormat(StringFormatFlags.LineLimit)
            LeftFormat.Alignment = StringAlignment.Near
            LeftFormat.LineAlignment = StringAlignment.Far
            LeftFormat.Trimming = StringTrimming.EllipsisCharacter
            LeftFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            LeftBottom = New Drawing.StringFormat(StringFormatFlags.LineLimit)
            LeftBottom.Alignment = StringAlignment.Near
            LeftBottom.LineAlignment = StringAlignment.Near
            LeftBottom.Trimming = StringTrimming.EllipsisCharacter
            LeftBottom.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ' CenterFormat centres horizontally and anchors text to the top of its rectangle.
            CenterFormat = New Drawing.StringFormat()
            CenterFormat.Alignment = StringAlignment.Center
            CenterFormat.LineAlignment = StringAlignment.Near
            CenterFormat.Trimming = StringTrimming.EllipsisCharacter
            CenterFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

        Catch ex As Exception
            CFG.modLog(ex, True)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Holds one group of receipt data: a name, a dish, string arrays for Bespoken and Scoop, a
    ''' decimal Number and a layout position index.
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
    ''' Holds one piece of text to draw, together with the font, brush, target rectangle and
    ''' StringFormat it should use.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Drawing.Font
        Public Brushes As Drawing.Brush
        Public rect As Drawing.RectangleF
        Public TextFormat As Drawing.StringFormat
    End Structure

End Class
End Namespace
