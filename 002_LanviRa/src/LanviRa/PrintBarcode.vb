' Prints one label: a barcode, the encoded text and the PerName text, using values the caller
' first stores in the shared fields Barcode and PerName. Print_Barcode sets the shared
' PrintDocument to PrinterName, picks the paper and margins, hooks PrintPage, and then shows a
' preview or prints at once, depending on FastPrint. BeginPrint builds the string formats that
' PrintPage reads, and PrintDocument runs it before the first page of every job. PrintPage calls
' Generate, which turns the text into a digit pattern with a weighted checksum in EncodePattern.
' That checksum returns from CRCCodeGenterated through the shared field Code_V_Started, and Code39
' then draws the pattern as a bitmap.
Imports System.Drawing.Printing
Imports BarcodeImaging

Namespace LanviRa
Public Class PrintBarcode
    ''' <summary>
    ''' Holds one line of text ready to draw, with its font, brush, layout rectangle and format. It
    ''' is a Structure, so adding it to a list stores a copy. PrintPage can therefore reuse one
    ''' variable for both lines without changing the entry already added.
    ''' </summary>
    Public Structure PrintTex
        Public Text As String
        Public Font As Font
        Public Brushes As Brush
        Public rect As RectangleF
        Public TextFormat As StringFormat
    End Structure

    ''' <summary>
    ''' Assigned to PrintDoc.PrinterSettings.PrinterName on every Print_Barcode call, so it must be
    ''' set before that call.
    ''' </summary>
    Public Shared PrinterName As String

    ''' <summary>
    ''' WithEvents lets BeginPrint attach with a Handles clause, while PrintPage is attached by hand
    ''' in Print_Barcode.
    ''' </summary>
    Public Shared WithEvents PrintDoc As New PrintDocument
    Private Shared RtlTextFormat As StringFormat
    Private Shared CenterTextFormat As StringFormat
    Public Shared PagerNumber As Integer = 0

    ''' <summary>
    ''' Configures the shared document and starts the job. The preview and direct print both end up
    ''' in BeginPrint and then PrintPage, which draw from the shared Barcode and PerName fields.
    ''' </summary>
    Public Shared Sub Print_Barcode()
        Try
            Try
                Dim PrintPreview As New PrintPreviewDialog
                PrintPreview.Document = PrintDoc
                ' Applies the shared margins field before any paper is chosen. That field begins
                ' as the parameterless Margins, which is one inch on each side. After one call
                ' finds the named paper, it holds 50, 50, 50, 50 for every later call.
                PrintDoc.DefaultPageSettings.Margins = margins

                PrintDoc.PrinterSettings.PrinterName = PrinterName
                If PrintDoc.PrinterSettings.PaperSizes.Count = 0 Then
                    MsgBox(StringPool.ReadString(3049), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, StringPool.ReadString(3028))
                    Exit Try
                End If
                ' Removing the handler before adding it keeps PrintPage attached exactly once.
                ' Otherwise each call would add another handler and every page would be drawn once
                ' per earlier call.
                RemoveHandler PrintDoc.PrintPage, AddressOf PrintBarcode_PrintPage
                AddHandler PrintDoc.PrintPage, AddressOf PrintBarcode_PrintPage
                ' Defaults to the first paper size, so the document has a size even when the
                ' search below finds no match.
                PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes.Item(0)
                For i As Integer = 0 To PrintDoc.PrinterSettings.PaperSizes.Count - 1
                    ' Compares each paper name in collection order with pool entry 3098. The first
                    ' exact match wins and ends the loop.
                    If (PrintDoc.PrinterSettings.PaperSizes.Item(i).PaperName = StringPool.ReadString(3098)) Then
                        ' Margins are in hundredths of an inch, so 50 is half an inch per side.
                        ' The assignment replaces the shared field itself, so the value outlasts
                        ' this call.
                        margins = New Margins(50, 50, 50, 50)
                        PrintDoc.DefaultPageSettings.Margins = margins
                        PrintDoc.DefaultPageSettings.PaperSize = PrintDoc.PrinterSettings.PaperSizes.Item(i)
                        Exit For
                    End If
                Next
                ' When FastPrint is False, the preview dialog renders the document by running
                ' BeginPrint and PrintPage. Printing from the dialog runs them again for the
                ' printer. When it is True, Print sends the job straight to the printer with no
                ' dialog.
                If FastPrint = False Then
                    If PrintPreview.ShowDialog() <> DialogResult.OK Then Exit Try
                Else
                    PrintDoc.Print()
                End If
            Catch ex As Exception
                ' Any failure while setting up or printing, for example a printer name that cannot
                ' be used, is passed to BarcodeGenerator.LogException. The Sub then returns
                ' normally.
                BarcodeGenerator.LogException(ex, True)
            End Try
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' PrintDocument raises BeginPrint once per job, before the first PrintPage. That makes it the
    ''' point where the formats PrintPage relies on get rebuilt, and without it RtlTextFormat would
    ''' still be Nothing at the first page.
    ''' </summary>
    Private Shared Sub PrintBarcode_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Try
            Dim CellStyleBarcod As New DataGridViewCellStyle
            CellStyleBarcod.Alignment = DataGridViewContentAlignment.MiddleCenter
            CellStyleBarcod.ForeColor = Color.IndianRed
            CellStyleBarcod.BackColor = Color.Ivory
            ' Both text lines in PrintPage use this format. It centres text both ways inside its
            ' rectangle and trims overflow with an ellipsis.
            PrintBarcode.RtlTextFormat = New StringFormat(StringFormatFlags.LineLimit)
            PrintBarcode.RtlTextFormat.Alignment = StringAlignment.Center
            PrintBarcode.RtlTextFormat.LineAlignment = StringAlignment.Center
            PrintBarcode.RtlTextFormat.Trimming = StringTrimming.EllipsisCharacter
            ' Assigning FormatFlags replaces the LineLimit flag given to the constructor, so only
            ' DirectionRightToLeft remains set.
            PrintBarcode.RtlTextFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft

            ' Unlike RtlTextFormat, this format keeps LineLimit and has no right-to-left flag.
            PrintBarcode.CenterTextFormat = New StringFormat(StringFormatFlags.LineLimit)
            PrintBarcode.CenterTextFormat.Alignment = StringAlignment.Center
            PrintBarcode.CenterTextFormat.LineAlignment = StringAlignment.Center
            PrintBarcode.CenterTextFormat.Trimming = StringTrimming.EllipsisCharacter
        Catch ex As Exception
            BarcodeGenerator.LogException(ex, True)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Shared margin state read at the start of every Print_Barcode call. Print_Barcode overwrites
    ''' it whenever it finds the named paper.
    ''' </summary>
    Public Shared margins As New Printing.Margins
    ''' <summary>
    ''' Rebuilt at the start of every page, so entries never carry over from an earlier page or job.
    ''' </summary>
    Private Shared PrintItems As List(Of PrintTex)

    ''' <summary>
    ''' Draws the whole label on one page, from the top margin down: a barcode image, then the
    ''' encoded text, then PerName. Both text lines are collected in PrintItems first and drawn
    ''' together at the end.
    ''' </summary>
    Private Shared Sub PrintBarcode_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' y is a Short, so each Double or Single added to it below is rounded when assigned back.
        Dim y As Short = e.MarginBounds.Top
        Dim x As Short = -140

        PrintItems = New List(Of PrintTex)

        Dim BarcodText As PrintTex

        Try
            x = 0
            Dim h As Integer = 120

            Dim W As Integer = 40
            Dim rect As New System.Drawing.Rectangle
            ' The text rectangles start half a margin width left of the page origin and span twice
            ' that width. For example, a 650-wide margin area gives x = -325 and a rectangle from
            ' -325 to 975, centred at 325.
            x = x - (e.MarginBounds.Width / 2)
            Dim lineTextHeight As Integer
            Dim CodeText As String
            CodeText = PrintBarcode.Barcode
            Dim QRCodeImage As Bitmap
            ' Scale 1 and height 50 yield a bitmap one pixel wide per pattern digit and 50 pixels
            ' tall. The Image from Generate is held as a Bitmap, which works because Code39
            ' returns a Bitmap.
            QRCodeImage = PrintBarcode.Generate(CodeText, 1, 50)


            ' Centres the image across the margin area, 10 units below the top margin, and scales
            ' its height from 50 to 40. For example, a 650-wide area and a 90-wide image give x =
            ' Left + 280.
            e.Graphics.DrawImage(QRCodeImage, e.MarginBounds.Left + CInt((e.MarginBounds.Width - QRCodeImage.Width) / 2), y + 10, QRCodeImage.Width, 40)
            ' The 50 covers the 10-unit gap plus the 40-unit image height.
            y = y + 50


            ' The first line prints the same text that was encoded, so a reader can check the
            ' barcode by eye.
            BarcodText.Text = CodeText
            BarcodText.Font = New Font(StringPool.ReadString(3369), 9, FontStyle.Regular)
            ' The height is measured with the same width as the layout rectangle, so it matches
            ' the wrapping DrawString will use. The Single result is rounded to Integer, for
            ' example 14.6 becomes 15.
            lineTextHeight = e.Graphics.MeasureString(BarcodText.Text, BarcodText.Font, e.MarginBounds.Width * 2).Height
            BarcodText.Brushes = Brushes.Black
            BarcodText.rect = New RectangleF(x, y, e.MarginBounds.Width * 2, lineTextHeight)
            BarcodText.TextFormat = PrintBarcode.RtlTextFormat
            PrintItems.Add(BarcodText)
            ' Only half the line height is added, so the PerName rectangle starts halfway down the
            ' barcode text's rectangle. For example, y = 150 and height 15 give 157.5, which the
            ' Short rounds to 158.
            y = y + lineTextHeight / 2

            ' The second line reuses the same structure variable. The copy already in PrintItems
            ' keeps the barcode text.
            BarcodText.Text = PrintBarcode.PerName
            BarcodText.Font = New Font(StringPool.ReadString(3382), 8, FontStyle.Regular)
            lineTextHeight = e.Graphics.MeasureString(BarcodText.Text, BarcodText.Font, e.MarginBounds.Width * 2).Height
            BarcodText.Brushes = Brushes.Black
            BarcodText.rect = New RectangleF(x, y, e.MarginBounds.Width * 2, lineTextHeight)
            BarcodText.TextFormat = PrintBarcode.RtlTextFormat
            PrintItems.Add(BarcodText)
            y = y + lineTextHeight

            ' Draws the items in the order they were added, each with its own font, brush,
            ' rectangle and format.
            For i As Integer = 0 To PrintItems.Count - 1
                e.Graphics.DrawString(PrintItems.Item(i).Text, PrintItems.Item(i).Font, PrintItems.Item(i).Brushes, PrintItems.Item(i).rect, PrintItems.Item(i).TextFormat)
            Next

            ' The label is always one page, so the job ends after this handler.
            e.HasMorePages = False
        Catch ex As Exception
            ' A failure in encoding or drawing is logged, and the page keeps whatever was drawn
            ' before the failure.
            BarcodeGenerator.LogException(ex, True)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' True skips the preview dialog and prints directly.
    ''' </summary>
    Public Shared FastPrint As Boolean
    ''' <summary>
    ''' The text PrintPage encodes and prints under the barcode. It must be set before Print_Barcode
    ''' is called.
    ''' </summary>
    Public Shared Barcode As String
    ''' <summary>
    ''' Printed as the second text line, below the encoded text.
    ''' </summary>
    Public Shared PerName As String
    Public Shared AzName As String

    ''' <summary>
    ''' Encodes the text into a module pattern, then draws it at moduleWidth pixels per module and
    ''' _Height pixels tall. The page handler calls it with 1 and 50.
    ''' </summary>
    Public Shared Function Generate(Barcode As String, moduleWidth As UInt16, _Height As UInt16) As Image
        ' EncodePattern returns an Object that holds a String. It is converted to the String
        ' parameter of Code39 when passed.
        Return Code39(EncodePattern(Barcode), moduleWidth, _Height)
    End Function

    ''' <summary>
    ''' Builds the digit pattern in this order: pool entry 2211, a leading "0", one pool pattern per
    ''' recognised character, the checksum pattern, then pool entry 2240. The checksum adds 104 to
    ''' the sum of each key times its position and takes the result mod 103.
    ''' </summary>
    Private Shared Function EncodePattern(_text As String) As Object
        ' Assigning the integer 0 to a String gives "0", so the pattern starts with one white
        ' module before any character. It is therefore never empty.
        Dim _result As String = 0
        Dim _Code_Key As Integer = 0
        Dim _intX As Integer = 0
        Dim _Barwidth As Integer = 0
        Dim _intY As Integer = 0

        ' Each key is the character's code minus 32, from space = 0 to ~ = 94. The checksum
        ' depends on that order. A character outside that range matches no case and is skipped: it
        ' appends nothing and adds nothing to the sum.
        For Each ch As Char In _text
            Select Case ch
                Case " "c
                    _result = _result & StringPool.ReadString(49)
                    _Code_Key = 0
                Case "!"c
                    _result = _result & StringPool.ReadString(72)
                    _Code_Key = 1
                Case """"c
                    _result = _result & StringPool.ReadString(95)
                    _Code_Key = 2
                Case "#"c
                    _result = _result & StringPool.ReadString(118)
                    _Code_Key = 3
                Case "$"c
                    _result = _result & StringPool.ReadString(141)
                    _Code_Key = 4
                Case "%"c
                    _result = _result & StringPool.ReadString(164)
                    _Code_Key = 5
                Case "&"c
                    _result = _result & StringPool.ReadString(187)
                    _Code_Key = 6
                Case "'"c
                    _result = _result & StringPool.ReadString(210)
                    _Code_Key = 7
                Case "("c
                    _result = _result & StringPool.ReadString(233)
                    _Code_Key = 8
                Case ")"c
                    _result = _result & StringPool.ReadString(256)
                    _Code_Key = 9
                Case "*"c
                    _result = _result & StringPool.ReadString(279)
                    _Code_Key = 10
                Case "+"c
                    _result = _result & StringPool.ReadString(302)
                    _Code_Key = 11
                Case ","c
                    _result = _result & StringPool.ReadString(325)
                    _Code_Key = 12
                Case "-"c
                    _result = _result & StringPool.ReadString(348)
                    _Code_Key = 13
                Case "."c
                    _result = _result & StringPool.ReadString(371)
                    _Code_Key = 14
                Case "/"c
                    _result = _result & StringPool.ReadString(394)
                    _Code_Key = 15
                Case "0"c
                    _result = _result & StringPool.ReadString(417)
                    _Code_Key = 16
                Case "1"c
                    _result = _result & StringPool.ReadString(440)
                    _Code_Key = 17
                Case "2"c
                    _result = _result & StringPool.ReadString(463)
                    _Code_Key = 18
                Case "3"c
                    _result = _result & StringPool.ReadString(486)
                    _Code_Key = 19
                Case "4"c
                    _result = _result & StringPool.ReadString(509)
                    _Code_Key = 20
                Case "5"c
                    _result = _result & StringPool.ReadString(532)
                    _Code_Key = 21
                Case "6"c
                    _result = _result & StringPool.ReadString(555)
                    _Code_Key = 22
                Case "7"c
                    _result = _result & StringPool.ReadString(578)
                    _Code_Key = 23
                Case "8"c
                    _result = _result & StringPool.ReadString(601)
                    _Code_Key = 24
                Case "9"c
                    _result = _result & StringPool.ReadString(624)
                    _Code_Key = 25
                Case ":"c
                    _result = _result & StringPool.ReadString(647)
                    _Code_Key = 26
                Case ";"c
                    _result = _result & StringPool.ReadString(670)
                    _Code_Key = 27
                Case "<"c
                    _result = _result & StringPool.ReadString(693)
                    _Code_Key = 28
                Case "="c
                    _result = _result & StringPool.ReadString(716)
                    _Code_Key = 29
                Case ">"c
                    _result = _result & StringPool.ReadString(739)
                    _Code_Key = 30
                Case "?"c
                    ' The pool index for ? falls outside the otherwise even spacing of indexes.
                    ' CRCCodeGenterated reads the same entry 2413 for checksum 31.
                    _result = _result & StringPool.ReadString(2413)
                    _Code_Key = 31
                Case "@"c
                    _result = _result & StringPool.ReadString(762)
                    _Code_Key = 32
                Case "A"c
                    _result = _result & StringPool.ReadString(785)
                    _Code_Key = 33
                Case "B"c
                    _result = _result & StringPool.ReadString(808)
                    _Code_Key = 34
                Case "C"c
                    _result = _result & StringPool.ReadString(831)
                    _Code_Key = 35
                Case "D"c
                    _result = _result & StringPool.ReadString(854)
                    _Code_Key = 36
                Case "E"c
                    _result = _result & StringPool.ReadString(877)
                    _Code_Key = 37
                Case "F"c
                    _result = _result & StringPool.ReadString(900)
                    _Code_Key = 38
                Case "G"c
                    _result = _result & StringPool.ReadString(923)
                    _Code_Key = 39
                Case "H"c
                    _result = _result & StringPool.ReadString(946)
                    _Code_Key = 40
                Case "I"c
                    _result = _result & StringPool.ReadString(969)
                    _Code_Key = 41
                Case "J"c
                    _result = _result & StringPool.ReadString(992)
                    _Code_Key = 42
                Case "K"c
                    _result = _result & StringPool.ReadString(1015)
                    _Code_Key = 43
                Case "L"c
                    _result = _result & StringPool.ReadString(1038)
                    _Code_Key = 44
                Case "M"c
                    _result = _result & StringPool.ReadString(1061)
                    _Code_Key = 45
                Case "N"c
                    _result = _result & StringPool.ReadString(1084)
                    _Code_Key = 46
                Case "O"c
                    _result = _result & StringPool.ReadString(1107)
                    _Code_Key = 47
                Case "P"c
                    _result = _result & StringPool.ReadString(1130)
                    _Code_Key = 48
                Case "Q"c
                    _result = _result & StringPool.ReadString(1153)
                    _Code_Key = 49
                Case "R"c
                    _result = _result & StringPool.ReadString(1176)
                    _Code_Key = 50
                Case "S"c
                    _result = _result & StringPool.ReadString(1199)
                    _Code_Key = 51
                Case "T"c
                    _result = _result & StringPool.ReadString(1222)
                    _Code_Key = 52
                Case "U"c
                    _result = _result & StringPool.ReadString(1245)
                    _Code_Key = 53
                Case "V"c
                    _result = _result & StringPool.ReadString(1268)
                    _Code_Key = 54
                Case "W"c
                    _result = _result & StringPool.ReadString(1291)
                    _Code_Key = 55
                Case "X"c
                    _result = _result & StringPool.ReadString(1314)
                    _Code_Key = 56
                Case "Y"c
                    _result = _result & StringPool.ReadString(1337)
                    _Code_Key = 57
                Case "Z"c
                    _result = _result & StringPool.ReadString(1360)
                    _Code_Key = 58
                Case "["c
                    _result = _result & StringPool.ReadString(1383)
                    _Code_Key = 59
                Case "\"c
                    _result = _result & StringPool.ReadString(1406)
                    _Code_Key = 60
                Case "]"c
                    _result = _result & StringPool.ReadString(1429)
                    _Code_Key = 61
                Case "^"c
                    _result = _result & StringPool.ReadString(1452)
                    _Code_Key = 62
                Case "_"c
                    _result = _result & StringPool.ReadString(1475)
                    _Code_Key = 63
                Case "`"c
                    _result = _result & StringPool.ReadString(1498)
                    _Code_Key = 64
                Case "a"c
                    _result = _result & StringPool.ReadString(1521)
                    _Code_Key = 65
                Case "b"c
                    _result = _result & StringPool.ReadString(1544)
                    _Code_Key = 66
                Case "c"c
                    _result = _result & StringPool.ReadString(1567)
                    _Code_Key = 67
                Case "d"c
                    _result = _result & StringPool.ReadString(1590)
                    _Code_Key = 68
                Case "e"c
                    _result = _result & StringPool.ReadString(1613)
                    _Code_Key = 69
                Case "f"c
                    _result = _result & StringPool.ReadString(1636)
                    _Code_Key = 70
                Case "g"c
                    _result = _result & StringPool.ReadString(1659)
                    _Code_Key = 71
                Case "h"c
                    _result = _result & StringPool.ReadString(1682)
                    _Code_Key = 72
                Case "i"c
                    _result = _result & StringPool.ReadString(1705)
                    _Code_Key = 73
                Case "j"c
                    _result = _result & StringPool.ReadString(1728)
                    _Code_Key = 74
                Case "k"c
                    _result = _result & StringPool.ReadString(1751)
                    _Code_Key = 75
                Case "l"c
                    _result = _result & StringPool.ReadString(1774)
                    _Code_Key = 76
                Case "m"c
                    _result = _result & StringPool.ReadString(1797)
                    _Code_Key = 77
                Case "n"c
                    _result = _result & StringPool.ReadString(1820)
                    _Code_Key = 78
                Case "o"c
                    _result = _result & StringPool.ReadString(1843)
                    _Code_Key = 79
                Case "p"c
                    _result = _result & StringPool.ReadString(1866)
                    _Code_Key = 80
                Case "q"c
                    _result = _result & StringPool.ReadString(1889)
                    _Code_Key = 81
                Case "r"c
                    _result = _result & StringPool.ReadString(1912)
                    _Code_Key = 82
                Case "s"c
                    _result = _result & StringPool.ReadString(1935)
                    _Code_Key = 83
                Case "t"c
                    _result = _result & StringPool.ReadString(1958)
                    _Code_Key = 84
                Case "u"c
                    _result = _result & StringPool.ReadString(1981)
                    _Code_Key = 85
                Case "v"c
                    _result = _result & StringPool.ReadString(2004)
                    _Code_Key = 86
                Case "w"c
                    _result = _result & StringPool.ReadString(2027)
                    _Code_Key = 87
                Case "x"c
                    _result = _result & StringPool.ReadString(2050)
                    _Code_Key = 88
                Case "y"c
                    _result = _result & StringPool.ReadString(2073)
                    _Code_Key = 89
                Case "z"c
                    _result = _result & StringPool.ReadString(2096)
                    _Code_Key = 90
                Case "{"c
                    _result = _result & StringPool.ReadString(2119)
                    _Code_Key = 91
                Case "|"c
                    _result = _result & StringPool.ReadString(2142)
                    _Code_Key = 92
                Case "}"c
                    _result = _result & StringPool.ReadString(2165)
                    _Code_Key = 93
                Case "~"c
                    _result = _result & StringPool.ReadString(2188)
                    _Code_Key = 94
                Case Else
                    Continue For
            End Select

            _intX = _intX + 1 'Count Charecter Position
            ' Worked example for "AB": A gives 33 × 1 = 33 and B gives 34 × 2 = 68, for a running
            ' sum of 101.
            _Barwidth = _Code_Key * _intX ' Position * Bar Values
            _intY = _intY + _Barwidth 'Summation
        Next

        ' For "AB", 101 + 104 = 205. Empty text gives 0 + 104 = 104.
        _intY = _intY + 104 ' start value
        ' The remainder always lies between 0 and 102, so CRCCodeGenterated can match every value.
        ' For "AB", 205 mod 103 = 102, and empty text gives 1.
        Code_V_Save = _intY Mod 103

        'Add Crc Code To Barcode
        Code_V_Started = 0
        ' The checksum pattern comes back through the shared Code_V_Started field, not a return
        ' value. Because of that, two EncodePattern calls running at once would mix their results.
        CRCCodeGenterated(Code_V_Save)
        ' Prepending pool entry 2211 puts it ahead of the leading "0" that the initial assignment
        ' placed in the result.
        _result = StringPool.ReadString(2211) & _result
        ' The checksum pattern follows the last character pattern, and pool entry 2240 closes the
        ' sequence. For "AB", the checksum part is "11110101110", from value 102.
        _result = _result & Code_V_Started & StringPool.ReadString(2240)


        'Count Barcode Charecter
        For Each c As String In _result
            _intX = _intX + 1
        Next


        ' The result feeds Code39, which treats each character as one module.
        Return _result
    End Function
    ''' <summary>
    ''' Receives the checksum pattern from CRCCodeGenterated. EncodePattern sets it to "0" before
    ''' each call.
    ''' </summary>
    Private Shared Code_V_Started As String
    ''' <summary>
    ''' Holds the last checksum EncodePattern computed and is passed straight to CRCCodeGenterated.
    ''' </summary>
    Private Shared Code_V_Save As Integer

    ''' <summary>
    ''' Turns the checksum value into its pattern and returns it only through the shared
    ''' Code_V_Started field. The assigned pool entries run in the same order as EncodePattern's,
    ''' from key 0 (space) to key 94 (~), so an edit to one list must be mirrored in the other;
    ''' values 95 to 102 have their patterns written out. A value that matches no case leaves
    ''' Code_V_Started as it was, which is "0" after the reset before the call.
    ''' </summary>
    Private Shared Sub CRCCodeGenterated(CodeGenterated As Integer)
        ' Cases are tried from top to bottom, and each reads and converts its pool entry with
        ' CInt. A high checksum therefore converts many entries before it matches, and the first
        ' match wins.
        Select Case CodeGenterated
            Case CInt(StringPool.ReadString(2273))
                Code_V_Started = StringPool.ReadString(49)
            Case CInt(StringPool.ReadString(2276))
                Code_V_Started = StringPool.ReadString(72)
            Case CInt(StringPool.ReadString(2279))
                Code_V_Started = StringPool.ReadString(95)
            Case CInt(StringPool.ReadString(2282))
                Code_V_Started = StringPool.ReadString(118)
            Case CInt(StringPool.ReadString(2285))
                Code_V_Started = StringPool.ReadString(141)
            Case CInt(StringPool.ReadString(2288))
                Code_V_Started = StringPool.ReadString(164)
            Case CInt(StringPool.ReadString(2291))
                Code_V_Started = StringPool.ReadString(187)
            Case CInt(StringPool.ReadString(2294))
                Code_V_Started = StringPool.ReadString(210)
            Case CInt(StringPool.ReadString(2297))
                Code_V_Started = StringPool.ReadString(233)
            Case CInt(StringPool.ReadString(2300))
                Code_V_Started = StringPool.ReadString(256)
            Case CInt(StringPool.ReadString(2303))
                Code_V_Started = StringPool.ReadString(279)
            Case CInt(StringPool.ReadString(2308))
                Code_V_Started = StringPool.ReadString(302)
            Case CInt(StringPool.ReadString(2313))
                Code_V_Started = StringPool.ReadString(325)
            Case CInt(StringPool.ReadString(2318))
                Code_V_Started = StringPool.ReadString(348)
            Case CInt(StringPool.ReadString(2323))
                Code_V_Started = StringPool.ReadString(371)
            Case CInt(StringPool.ReadString(2328))
                Code_V_Started = StringPool.ReadString(394)
            Case CInt(StringPool.ReadString(2333))
                Code_V_Started = StringPool.ReadString(417)
            Case CInt(StringPool.ReadString(2338))
                Code_V_Started = StringPool.ReadString(440)
            Case CInt(StringPool.ReadString(2343))
                Code_V_Started = StringPool.ReadString(463)
            Case CInt(StringPool.ReadString(2348))
                Code_V_Started = StringPool.ReadString(486)
            Case CInt(StringPool.ReadString(2353))
                Code_V_Started = StringPool.ReadString(509)
            Case CInt(StringPool.ReadString(2358))
                Code_V_Started = StringPool.ReadString(532)
            Case CInt(StringPool.ReadString(2363))
                Code_V_Started = StringPool.ReadString(555)
            Case CInt(StringPool.ReadString(2368))
                Code_V_Started = StringPool.ReadString(578)
            Case CInt(StringPool.ReadString(2373))
                Code_V_Started = StringPool.ReadString(601)
            Case CInt(StringPool.ReadString(2378))
                Code_V_Started = StringPool.ReadString(624)
            Case CInt(StringPool.ReadString(2383))
                Code_V_Started = StringPool.ReadString(647)
            Case CInt(StringPool.ReadString(2388))
                Code_V_Started = StringPool.ReadString(670)
            Case CInt(StringPool.ReadString(2393))
                Code_V_Started = StringPool.ReadString(693)
            Case CInt(StringPool.ReadString(2398))
                Code_V_Started = StringPool.ReadString(716)
            Case CInt(StringPool.ReadString(2403))
                Code_V_Started = StringPool.ReadString(739)
            Case CInt(StringPool.ReadString(2408))
                Code_V_Started = StringPool.ReadString(2413)
            Case CInt(StringPool.ReadString(2436))
                Code_V_Started = StringPool.ReadString(762)
            Case CInt(StringPool.ReadString(2441))
                Code_V_Started = StringPool.ReadString(785)
            Case CInt(StringPool.ReadString(2446))
                Code_V_Started = StringPool.ReadString(808)
            Case CInt(StringPool.ReadString(2451))
                Code_V_Started = StringPool.ReadString(831)
            Case CInt(StringPool.ReadString(2456))
                Code_V_Started = StringPool.ReadString(854)
            Case CInt(StringPool.ReadString(2461))
                Code_V_Started = StringPool.ReadString(877)
            Case CInt(StringPool.ReadString(2466))
                Code_V_Started = StringPool.ReadString(900)
            Case CInt(StringPool.ReadString(2471))
                Code_V_Started = StringPool.ReadString(923)
            Case CInt(StringPool.ReadString(2476))
                Code_V_Started = StringPool.ReadString(946)
            Case CInt(StringPool.ReadString(2481))
                Code_V_Started = StringPool.ReadString(969)
            Case CInt(StringPool.ReadString(2486))
                Code_V_Started = StringPool.ReadString(992)
            Case CInt(StringPool.ReadString(2491))
                Code_V_Started = StringPool.ReadString(1015)
            Case CInt(StringPool.ReadString(2496))
                Code_V_Started = StringPool.ReadString(1038)
            Case CInt(StringPool.ReadString(2501))
                Code_V_Started = StringPool.ReadString(1061)
            Case CInt(StringPool.ReadString(2506))
                Code_V_Started = StringPool.ReadString(1084)
            Case CInt(StringPool.ReadString(2511))
                Code_V_Started = StringPool.ReadString(1107)
            Case CInt(StringPool.ReadString(2516))
                Code_V_Started = StringPool.ReadString(1130)
            Case CInt(StringPool.ReadString(2521))
                Code_V_Started = StringPool.ReadString(1153)
            Case CInt(StringPool.ReadString(2526))
                Code_V_Started = StringPool.ReadString(1176)
            Case CInt(StringPool.ReadString(2531))
                Code_V_Started = StringPool.ReadString(1199)
            Case CInt(StringPool.ReadString(2536))
                Code_V_Started = StringPool.ReadString(1222)
            Case CInt(StringPool.ReadString(2541))
                Code_V_Started = StringPool.ReadString(1245)
            Case CInt(StringPool.ReadString(2546))
                Code_V_Started = StringPool.ReadString(1268)
            Case CInt(StringPool.ReadString(2551))
                Code_V_Started = StringPool.ReadString(1291)
            Case CInt(StringPool.ReadString(2556))
                Code_V_Started = StringPool.ReadString(1314)
            Case CInt(StringPool.ReadString(2561))
                Code_V_Started = StringPool.ReadString(1337)
            Case CInt(StringPool.ReadString(2566))
                Code_V_Started = StringPool.ReadString(1360)
            Case CInt(StringPool.ReadString(2571))
                Code_V_Started = StringPool.ReadString(1383)
            Case CInt(StringPool.ReadString(2576))
                Code_V_Started = StringPool.ReadString(1406)
            Case CInt(StringPool.ReadString(2581))
                Code_V_Started = StringPool.ReadString(1429)
            Case CInt(StringPool.ReadString(2586))
                Code_V_Started = StringPool.ReadString(1452)
            Case CInt(StringPool.ReadString(2591))
                Code_V_Started = StringPool.ReadString(1475)
            Case CInt(StringPool.ReadString(2596))
                Code_V_Started = StringPool.ReadString(1498)
            Case CInt(StringPool.ReadString(2601))
                Code_V_Started = StringPool.ReadString(1521)
            Case CInt(StringPool.ReadString(2606))
                Code_V_Started = StringPool.ReadString(1544)
            Case CInt(StringPool.ReadString(2611))
                Code_V_Started = StringPool.ReadString(1567)
            Case CInt(StringPool.ReadString(2616))
                Code_V_Started = StringPool.ReadString(1590)
            Case CInt(StringPool.ReadString(2621))
                Code_V_Started = StringPool.ReadString(1613)
            Case CInt(StringPool.ReadString(2626))
                Code_V_Started = StringPool.ReadString(1636)
            Case CInt(StringPool.ReadString(2631))
                Code_V_Started = StringPool.ReadString(1659)
            Case CInt(StringPool.ReadString(2636))
                Code_V_Started = StringPool.ReadString(1682)
            Case CInt(StringPool.ReadString(2641))
                Code_V_Started = StringPool.ReadString(1705)
            Case CInt(StringPool.ReadString(2646))
                Code_V_Started = StringPool.ReadString(1728)
            Case CInt(StringPool.ReadString(2651))
                Code_V_Started = StringPool.ReadString(1751)
            Case CInt(StringPool.ReadString(2656))
                Code_V_Started = StringPool.ReadString(1774)
            Case CInt(StringPool.ReadString(2661))
                Code_V_Started = StringPool.ReadString(1797)
            Case CInt(StringPool.ReadString(2666))
                Code_V_Started = StringPool.ReadString(1820)
            Case CInt(StringPool.ReadString(2671))
                Code_V_Started = StringPool.ReadString(1843)
            Case CInt(StringPool.ReadString(2676))
                Code_V_Started = StringPool.ReadString(1866)
            Case CInt(StringPool.ReadString(2681))
                Code_V_Started = StringPool.ReadString(1889)
            Case CInt(StringPool.ReadString(2686))
                Code_V_Started = StringPool.ReadString(1912)
            Case CInt(StringPool.ReadString(2691))
                Code_V_Started = StringPool.ReadString(1935)
            Case CInt(StringPool.ReadString(2696))
                Code_V_Started = StringPool.ReadString(1958)
            Case CInt(StringPool.ReadString(2701))
                Code_V_Started = StringPool.ReadString(1981)
            Case CInt(StringPool.ReadString(2706))
                Code_V_Started = StringPool.ReadString(2004)
            Case CInt(StringPool.ReadString(2711))
                Code_V_Started = StringPool.ReadString(2027)
            Case CInt(StringPool.ReadString(2716))
                Code_V_Started = StringPool.ReadString(2050)
            Case CInt(StringPool.ReadString(2721))
                Code_V_Started = StringPool.ReadString(2073)
            Case CInt(StringPool.ReadString(2726))
                Code_V_Started = StringPool.ReadString(2096)
            Case CInt(StringPool.ReadString(2731))
                Code_V_Started = StringPool.ReadString(2119)
            Case CInt(StringPool.ReadString(2736))
                Code_V_Started = StringPool.ReadString(2142)
            Case CInt(StringPool.ReadString(2741))
                Code_V_Started = StringPool.ReadString(2165)
            Case CInt(StringPool.ReadString(2746))
                Code_V_Started = StringPool.ReadString(2188)
            ' This range is tested only after the 95 string cases. Subtracting 95 indexes the
            ' array, so 95 maps to entry 0 and 102 to entry 7. For example, 100 gives
            ' "10111101110".
            Case 95 To 102
                ' The symbols of values 95 to 102, which no character maps to (DEL, FNC3, FNC2,
                ' SHIFT, CODE C, CODE B, CODE A, FNC1), as Code 128 defines them.
                Code_V_Started = {"10111101000", "10111100010", "11110101000", "11110100010", "10111011110", "10111101110", "11101011110", "11110101110"}(CodeGenterated - 95)
        End Select
    End Sub

    ''' <summary>
    ''' Draws the digit pattern as one vertical line per character into a new bitmap. "1" draws a
    ''' black line and any other number draws a white one. The result is sized exactly to pattern
    ''' length × moduleWidth by _Height.
    ''' </summary>
    Private Shared Function Code39(ByVal _text As String, ByVal moduleWidth As UInt16, ByVal _Height As UInt16) As Image
        Dim _intX As Integer = 0
        'Calculet The Barcode Width
        For _Code As Integer = 0 To _text.Length - 1
            ' The bitmap width is the pattern length × moduleWidth. For example, a 90-character pattern
            ' at scale 1 gives a bitmap 90 pixels wide.
            _intX = _intX + moduleWidth
        Next

        Dim rect As New System.Drawing.Rectangle(1, 1, _intX, _Height)
        ' New bitmap pixels start out transparent, so any column that no line covers, such as
        ' column 0, stays transparent.
        Dim map As Bitmap = New Bitmap(_intX, _Height)
        Dim g As Graphics = Graphics.FromImage(map)
        Dim _PointX As Integer = 0
        Dim _PointY As Integer = 0

        Dim p As Pen = New Pen(Color.Black)
        Dim p_W As Pen = New Pen(Color.White)

        ' Each line is as wide as one module, so adjacent modules touch with no gap when
        ' moduleWidth is greater than 1.
        p.Width = moduleWidth
        p_W.Width = moduleWidth

        ' Every line runs from y = 1 to the bitmap height, so row 0 is left undrawn.
        _PointY = _PointY + _Height
        ' Each Char is converted to a one-character String for the numeric comparison below.
        For Each c As String In _text
            ' X moves before each line is drawn, so module n is drawn at x = n × moduleWidth, starting
            ' at x = moduleWidth.
            _PointX = _PointX + moduleWidth
            ' Comparing a String with an Integer converts the String to a number, so "1" draws
            ' black and "0" draws white. A character that is not a number would throw
            ' InvalidCastException here.
            If c = 1 Then
                g.DrawLine(p, _PointX, 1, _PointX, _PointY)
            Else
                g.DrawLine(p_W, _PointX, 1, _PointX, _PointY)
            End If
        Next

        ' The Graphics and pens drawing on the bitmap are still in scope here. The bitmap is
        ' returned fully drawn, and PrintPage scales its height to 40 when placing it.
        Return map
    End Function
End Class
End Namespace
