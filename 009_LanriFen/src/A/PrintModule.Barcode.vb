' Produces barcode images for printing. Each CreateBarcode overload configures a Linear generator
' and renders it onto an oversized white canvas or into a stream. It then copies only one
' horizontal band of that rendering into a new Bitmap, returned as Object, which the caller then
' owns. DrawBinaryBarcode paints bars itself from a digit string. The width-and-height overload
' reads the shared PrintConfig, so that field must be filled before calling it.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports OnBarcode.Barcode

Namespace A
    Partial Module PrintModule

        ''' <summary>
        ''' Module-wide settings shared by every caller; the width-and-height CreateBarcode overload
        ''' takes its text font name from here.
        ''' </summary>
        Public PrintConfig As SettingsRecord

        ''' <summary>
        ''' Paints one vertical line per character of bits, barWidth pixels thick and barHeight
        ''' tall, black for "1" and white otherwise. Each character goes through CDbl, so a
        ''' non-numeric character throws InvalidCastException.
        ''' </summary>
        Private Function DrawBinaryBarcode(bits As String, barWidth As UShort, barHeight As UShort) As Image
            Dim blackPen, whitePen As Pen
            Dim x As Integer
            Dim g As Graphics
            Dim bmp As Bitmap
            Dim bottom As Integer
            Dim totalWidth As Integer = 0
            Dim bounds As Rectangle

            ' The image width is the character count times barWidth; for example "101" with
            ' barWidth 2 gives a 6-pixel-wide bitmap.
            For Each ch As String In bits
                totalWidth += barWidth
            Next

            bounds = New Rectangle(1, 1, totalWidth, barHeight)
            bmp = New Bitmap(totalWidth, barHeight)
            g = Graphics.FromImage(bmp)
            x = 0
            bottom = 0
            blackPen = New Pen(Color.Black)
            whitePen = New Pen(Color.White)
            blackPen.Width = barWidth
            whitePen.Width = barWidth
            bottom += barHeight

            For Each bit As String In bits
                ' x advances before drawing, so the first line is centred at barWidth rather than
                ' 0; with barWidth 2 the lines fall at x = 2, 4, 6.
                x += barWidth
                If CDbl(bit) = 1 Then
                    g.DrawLine(blackPen, x, 1, x, bottom)
                Else
                    g.DrawLine(whitePen, x, 1, x, bottom)
                End If
            Next

            g.Dispose()
            blackPen.Dispose()
            whitePen.Dispose()
            Return bmp
        End Function

        ''' <summary>
        ''' Fixed-size variant: the barcode is 300 pixels wide at resolution 90, with text shown,
        ''' and the result is always 300×60.
        ''' </summary>
        Public Function CreateBarcode(data As String) As Object
            Dim barcode As Linear = New Linear()
            barcode.Data = data
            barcode.UOM = UnitOfMeasure.PIXEL
            barcode.X = 1.0F
            barcode.Y = 80.0F
            barcode.LeftMargin = 0.0F
            barcode.RightMargin = 0.0F
            barcode.TopMargin = 0.0F
            barcode.BottomMargin = 0.0F
            barcode.Resolution = 90
            barcode.BarcodeWidth = 300.0F
            barcode.BarcodeHeight = 80.0F
            barcode.BarAlignment = AlignmentHori.Center
            barcode.AutoResize = True
            barcode.Rotate = Rotate.Rotate0
            barcode.ShowText = True
            barcode.TextFont = New Font(StringTable.GetString(40789), 8.0F, FontStyle.Regular)
            barcode.TextMargin = 6.0F
            barcode.Format = ImageFormat.Gif

            ' The generator draws onto a 300×100 canvas cleared to white so any unpainted area
            ' stays white.
            Dim source As New Bitmap(300, 100, PixelFormat.Format24bppRgb)
            Dim result As Bitmap
            Dim g As Graphics = Graphics.FromImage(source)
            g.Clear(Color.White)
            barcode.drawBarcode(g)

            result = New Bitmap(300, 60, PixelFormat.Format24bppRgb)
            Dim resultGraphics As Graphics = Graphics.FromImage(result)
            Dim destRect As Rectangle = New Rectangle(0, 0, 300, 60)
            ' Copies source rows 40 to 99 into the 60-row result, discarding the top 40 rows of
            ' the rendering.
            resultGraphics.DrawImage(source, destRect, New Rectangle(0, 40, 300, 60), GraphicsUnit.Pixel)
            resultGraphics.Dispose()
            g.Dispose()
            source.Dispose()
            Return result
        End Function

        ''' <summary>
        ''' Caller-sized variant: the generator works at double resolution and size, and text is
        ''' hidden. Only the lower half of a canvas twice the requested height is kept.
        ''' </summary>
        Public Function CreateBarcode(data As String, width As Integer, height As Integer) As Object
            Dim barcode As Linear = New Linear()
            barcode.Data = data
            barcode.UOM = UnitOfMeasure.PIXEL
            barcode.X = 1.0F
            barcode.Y = height
            barcode.LeftMargin = 0.0F
            barcode.RightMargin = 0.0F
            barcode.TopMargin = 0.0F
            barcode.BottomMargin = 0.0F

            Dim source, result As Bitmap
            Dim g, resultGraphics As Graphics
            ' With scale 2, width 200 and height 50, the generator gets resolution 180,
            ' BarcodeWidth 400 and BarcodeHeight 200.
            Dim scale As Integer = 2

            barcode.Resolution = 90 * scale
            barcode.BarcodeWidth = width * scale
            barcode.BarcodeHeight = height * scale * 2
            barcode.BarAlignment = AlignmentHori.Center
            barcode.AutoResize = True
            barcode.Rotate = Rotate.Rotate0
            barcode.ShowText = False
            barcode.TextFont = New Font(PrintConfig.FontName, 10.0F, FontStyle.Regular)
            barcode.TextMargin = 6.0F
            barcode.Format = ImageFormat.Gif

            ' The canvas is width by twice the height, so the example above draws onto 200×100.
            source = New Bitmap(width, height * 2)
            g = Graphics.FromImage(source)
            g.Clear(Color.White)
            barcode.drawBarcode(g)

            result = New Bitmap(width, height)
            resultGraphics = Graphics.FromImage(result)
            Dim destRect As Rectangle = New Rectangle(0, 0, width, height)
            ' Takes rows height to 2×height−1 of the canvas, so in the example rows 50 to 99
            ' become the 50-row result.
            resultGraphics.DrawImage(source, destRect, New Rectangle(0, height, width, height), GraphicsUnit.Pixel)
            resultGraphics.Dispose()
            g.Dispose()
            source.Dispose()
            Return result
        End Function

        ''' <summary>
        ''' Uses the generator's defaults for everything except data, bar width and height. The
        ''' output width therefore follows whatever width the generator produced, not a caller
        ''' value.
        ''' </summary>
        Public Function CreateBarcode(data As String, height As Integer) As Object
            Dim barcode As Linear
            Dim stream As MemoryStream
            Dim img As Image
            Dim result As Bitmap
            Dim g As Graphics

            barcode = New Linear()
            barcode.Data = data
            barcode.X = 1.0F
            ' The bars are rendered twice as tall as requested so the lower half can be cut out
            ' below, as in the other overloads.
            barcode.Y = height * 2
            barcode.ShowText = False
            stream = New MemoryStream()
            barcode.drawBarcode(stream)
            img = Image.FromStream(stream)
            result = New Bitmap(img.Width, height)
            g = Graphics.FromImage(result)
            Dim destRect As Rectangle = New Rectangle(0, 0, img.Width, height)
            ' Copies the lower half of the decoded image, rows height to 2×height−1, into the
            ' result.
            g.DrawImage(img, destRect, New Rectangle(0, height, img.Width, height), GraphicsUnit.Pixel)
            g.Dispose()
            ' The image is disposed before its stream because an Image loaded with
            ' Image.FromStream needs that stream open for as long as the image is in use.
            img.Dispose()
            stream.Dispose()
            Return result
        End Function

        ''' <summary>
        ''' Enumeration-like type: the private constructor limits instances to the two shared
        ''' values, and ToString yields each one's looked-up text.
        ''' </summary>
        Public Class TextOption
            Private optionText As String

            Public Shared ReadOnly Primary As TextOption = New TextOption(StringTable.GetString(41919))
            Public Shared ReadOnly Secondary As TextOption = New TextOption(StringTable.GetString(41972))

            Private Sub New(text As String)
                optionText = text
            End Sub

            Public Overrides Function ToString() As String
                Return optionText
            End Function
        End Class

        Partial Friend Class IntPair

            Public First As Integer
            Public Second As Integer

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Copy constructor; a Nothing source leaves both fields at zero instead of throwing.
            ''' </summary>
            <DebuggerNonUserCode()>
            Public Sub New(source As IntPair)
                If source IsNot Nothing Then
                    Second = source.Second
                    First = source.First
                End If
            End Sub

            Partial Friend Class PairRecord 'Record Class
                ''' <summary>
                ''' Record pairing two indexes with a reference to an IntPair.
                ''' </summary>
                Public FirstIndex As Integer
                Public SecondIndex As Integer
                Public Pair As IntPair
            End Class

        End Class

    End Module

End Namespace
