' Stand-in for the OnBarcode library's linear barcode (OnBarcode.Barcode.Linear), which can't be had.
' Only the members the program calls (002_LanviRa BarcodeGenerator, 003_RenreNo, 009_LanriFen);
' the bars come from ZXing.Net's Code 128 encoder, drawn to a Graphics or saved as an image.
Imports System.Drawing.Imaging
Imports System.IO

Namespace OnBarcode.Barcode
    Public Enum UnitOfMeasure
        PIXEL
    End Enum

    Public Enum AlignmentHori
        Center
    End Enum

    Public Enum Rotate
        Rotate0
    End Enum

    ''' <summary>
    ''' A Code 128 barcode. Sizes are pixels at Resolution dots per inch: X is the module width, Y
    ''' the bar height. With AutoResize and a BarcodeWidth/BarcodeHeight, the modules and bars are
    ''' fitted into that box and the bars centred in it.
    ''' </summary>
    Public Class Linear
        Public Property Data As String = ""
        Public Property UOM As UnitOfMeasure = UnitOfMeasure.PIXEL
        Public Property X As Single = 1
        Public Property Y As Single = 60
        Public Property LeftMargin As Single
        Public Property RightMargin As Single
        Public Property TopMargin As Single
        Public Property BottomMargin As Single
        Public Property Resolution As Integer = 96
        Public Property BarcodeWidth As Single
        Public Property BarcodeHeight As Single
        Public Property BarAlignment As AlignmentHori = AlignmentHori.Center
        Public Property AutoResize As Boolean
        Public Property Rotate As Rotate = Rotate.Rotate0
        Public Property ShowText As Boolean = True
        Public Property TextFont As Font = New Font(FontFamily.GenericSansSerif, 8)
        Public Property TextMargin As Single = 6
        Public Property Format As ImageFormat = ImageFormat.Png

        Private Function Modules() As Boolean()
            Return New ZXing.OneD.Code128Writer().encode(Data)
        End Function

        Private Function TextHeight(g As Graphics) As Single
            If Not ShowText Then Return 0
            Return g.MeasureString(Data, TextFont).Height + TextMargin
        End Function

        ''' <summary>
        ''' Draws the barcode with its top left corner at the origin of g.
        ''' </summary>
        Public Sub drawBarcode(g As Graphics)
            Dim bars As Boolean() = Modules()
            Dim state = g.Save()
            g.ScaleTransform(g.DpiX / Resolution, g.DpiY / Resolution)
            Dim textH As Single = TextHeight(g)
            Dim moduleW As Single = X
            Dim barH As Single = Y
            Dim boxW As Single = bars.Length * moduleW + LeftMargin + RightMargin
            If AutoResize AndAlso BarcodeWidth > 0 Then
                moduleW = Math.Max(1, Math.Floor((BarcodeWidth - LeftMargin - RightMargin) / bars.Length))
                boxW = BarcodeWidth
            End If
            If AutoResize AndAlso BarcodeHeight > 0 Then barH = BarcodeHeight - TopMargin - BottomMargin - textH
            Dim left As Single = LeftMargin + (boxW - LeftMargin - RightMargin - bars.Length * moduleW) / 2
            For i As Integer = 0 To bars.Length - 1
                If bars(i) Then g.FillRectangle(Brushes.Black, left + i * moduleW, TopMargin, moduleW, barH)
            Next
            If ShowText Then
                Dim fmt As New StringFormat With {.Alignment = StringAlignment.Center}
                g.DrawString(Data, TextFont, Brushes.Black, New RectangleF(0, TopMargin + barH + TextMargin, boxW, textH), fmt)
            End If
            g.Restore(state)
        End Sub

        ''' <summary>
        ''' Writes the barcode as an image in Format (PNG unless set) to the stream.
        ''' </summary>
        Public Sub drawBarcode(stream As Stream)
            Dim bars As Boolean() = Modules()
            Dim w As Integer, h As Integer
            Using probe As New Bitmap(1, 1), pg As Graphics = Graphics.FromImage(probe)
                w = CInt(Math.Ceiling(Math.Max(BarcodeWidth, bars.Length * X + LeftMargin + RightMargin)))
                h = CInt(Math.Ceiling(Math.Max(BarcodeHeight, TopMargin + Y + TextHeight(pg) + BottomMargin)))
            End Using
            Using img As New Bitmap(w, h)
                img.SetResolution(Resolution, Resolution)
                Using g As Graphics = Graphics.FromImage(img)
                    g.Clear(Color.White)
                    drawBarcode(g)
                End Using
                img.Save(stream, Format)
            End Using
            stream.Position = 0
        End Sub
    End Class
End Namespace
