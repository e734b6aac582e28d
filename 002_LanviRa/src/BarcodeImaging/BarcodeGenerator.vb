' Turns text into barcode and QR images. EncodeText maps each supported character to a digit
' pattern read from StringPool and adds a weighted checksum symbol between fixed leading and
' trailing pool entries. DrawPattern then paints one bar-width column per digit, and
' CreateBarcodeImage chains these two steps. The CreateLinearBarcode variants and CreateQRCode
' hand the work to the OnBarcode and ThoughtWorks QR libraries and crop or return what they
' produce. EncodeText and SetChecksumPattern share the module fields checksumPattern and
' checksumValue, so the checksum must be computed before SetChecksumPattern runs, and that call
' must finish before the pattern is assembled. LogException appends exception details to a log
' file beside the application and renames the file once it grows too large.
Imports System.Drawing
Imports System.Drawing.Imaging
Namespace BarcodeImaging
Public Module BarcodeGenerator

    Public IsEnabled As Boolean
    ''' <summary>
    ''' Set by SetChecksumPattern and read by EncodeText within the same call. It is module-level,
    ''' so every caller shares it, and two EncodeText calls running at once on different threads
    ''' would overwrite each other's value.
    ''' </summary>
    Private checksumPattern As String
    ''' <summary>
    ''' Weighted sum modulo 103, so it always lies in 0 to 102. It is written by EncodeText and used
    ''' only as the lookup key passed to SetChecksumPattern.
    ''' </summary>
    Private checksumValue As Integer
    ''' <summary>
    ''' Builds a bitmap that is barWidth pixels per pattern digit wide and barHeight pixels tall.
    ''' The caller owns the returned image and must dispose it.
    ''' </summary>
    Public Function CreateBarcodeImage(ByVal text As String, ByVal barWidth As UInt16, ByVal barHeight As UInt16) As Image

        Return DrawPattern(EncodeText(text), barWidth, barHeight)

    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns the String as Object. The result is the
    ''' leading pool entry, one entry per accepted character, the checksum entry and the trailing
    ''' pool entry, all joined with no separators.
    ''' </summary>
    Private Function EncodeText(ByVal text As String)

        Dim pattern As String = ""
        Dim charValue As Integer = 0
        Dim position As Integer = 0
        Dim weighted As Integer = 0
        Dim total As Integer = 0

        ' position counts only accepted characters, so it is the 1-based weight of each symbol in
        ' the checksum.
        For Each character As Char In text

            ' Each case appends one symbol's bars and records that symbol's value for the
            ' checksum. The value must belong to the same symbol as the appended pattern, or the
            ' checksum will not match the bars. SetChecksumPattern reuses these pool entries, so
            ' both tables must change together. A character with no case here is skipped: it adds
            ' no bars and no checksum term.
            Select Case character

                ' The cases run from ChrW(32) to ChrW(126), and each charValue equals the
                ' character code minus 32. For example, "A" (65) gives 33 and "~" (126) gives 94.
                ' The pool indices step by 23 from 49, except for ChrW(63).
                Case ChrW(32)
                    pattern += StringPool.ReadString(49)
                    charValue = 0
                Case ChrW(33)
                    pattern += StringPool.ReadString(72)
                    charValue = 1
                Case ChrW(34)
                    pattern += StringPool.ReadString(95)
                    charValue = 2
                Case ChrW(35)
                    pattern += StringPool.ReadString(118)
                    charValue = 3
                Case ChrW(36)
                    pattern += StringPool.ReadString(141)
                    charValue = 4
                Case ChrW(37)
                    pattern += StringPool.ReadString(164)
                    charValue = 5
                Case ChrW(38)
                    pattern += StringPool.ReadString(187)
                    charValue = 6
                Case ChrW(39)
                    pattern += StringPool.ReadString(210)
                    charValue = 7
                Case ChrW(40)
                    pattern += StringPool.ReadString(233)
                    charValue = 8
                Case ChrW(41)
                    pattern += StringPool.ReadString(256)
                    charValue = 9
                Case ChrW(42)
                    pattern += StringPool.ReadString(279)
                    charValue = 10
                Case ChrW(43)
                    pattern += StringPool.ReadString(302)
                    charValue = 11
                Case ChrW(44)
                    pattern += StringPool.ReadString(325)
                    charValue = 12
                Case ChrW(45)
                    pattern += StringPool.ReadString(348)
                    charValue = 13
                Case ChrW(46)
                    pattern += StringPool.ReadString(371)
                    charValue = 14
                Case ChrW(47)
                    pattern += StringPool.ReadString(394)
                    charValue = 15
                Case ChrW(48)
                    pattern += StringPool.ReadString(417)
                    charValue = 16
                Case ChrW(49)
                    pattern += StringPool.ReadString(440)
                    charValue = 17
                Case ChrW(50)
                    pattern += StringPool.ReadString(463)
                    charValue = 18
                Case ChrW(51)
                    pattern += StringPool.ReadString(486)
                    charValue = 19
                Case ChrW(52)
                    pattern += StringPool.ReadString(509)
                    charValue = 20
                Case ChrW(53)
                    pattern += StringPool.ReadString(532)
                    charValue = 21
                Case ChrW(54)
                    pattern += StringPool.ReadString(555)
                    charValue = 22
                Case ChrW(55)
                    pattern += StringPool.ReadString(578)
                    charValue = 23
                Case ChrW(56)
                    pattern += StringPool.ReadString(601)
                    charValue = 24
                Case ChrW(57)
                    pattern += StringPool.ReadString(624)
                    charValue = 25
                Case ChrW(58)
                    pattern += StringPool.ReadString(647)
                    charValue = 26
                Case ChrW(59)
                    pattern += StringPool.ReadString(670)
                    charValue = 27
                Case ChrW(60)
                    pattern += StringPool.ReadString(693)
                    charValue = 28
                Case ChrW(61)
                    pattern += StringPool.ReadString(716)
                    charValue = 29
                Case ChrW(62)
                    pattern += StringPool.ReadString(739)
                    charValue = 30
                ' This pattern entry sits outside the 23-step run that the other cases follow.
                ' SetChecksumPattern reads the same 2413 entry for its matching value, so the two
                ' places must change together.
                Case ChrW(63)
                    pattern += StringPool.ReadString(2413)
                    charValue = 31
                Case ChrW(64)
                    pattern += StringPool.ReadString(762)
                    charValue = 32
                Case ChrW(65)
                    pattern += StringPool.ReadString(785)
                    charValue = 33
                Case ChrW(66)
                    pattern += StringPool.ReadString(808)
                    charValue = 34
                Case ChrW(67)
                    pattern += StringPool.ReadString(831)
                    charValue = 35
                Case ChrW(68)
                    pattern += StringPool.ReadString(854)
                    charValue = 36
                Case ChrW(69)
                    pattern += StringPool.ReadString(877)
                    charValue = 37
                Case ChrW(70)
                    pattern += StringPool.ReadString(900)
                    charValue = 38
                Case ChrW(71)
                    pattern += StringPool.ReadString(923)
                    charValue = 39
                Case ChrW(72)
                    pattern += StringPool.ReadString(946)
                    charValue = 40
                Case ChrW(73)
                    pattern += StringPool.ReadString(969)
                    charValue = 41
                Case ChrW(74)
                    pattern += StringPool.ReadString(992)
                    charValue = 42
                Case ChrW(75)
                    pattern += StringPool.ReadString(1015)
                    charValue = 43
                Case ChrW(76)
                    pattern += StringPool.ReadString(1038)
                    charValue = 44
                Case ChrW(77)
                    pattern += StringPool.ReadString(1061)
                    charValue = 45
                Case ChrW(78)
                    pattern += StringPool.ReadString(1084)
                    charValue = 46
                Case ChrW(79)
                    pattern += StringPool.ReadString(1107)
                    charValue = 47
                Case ChrW(80)
                    pattern += StringPool.ReadString(1130)
                    charValue = 48
                Case ChrW(81)
                    pattern += StringPool.ReadString(1153)
                    charValue = 49
                Case ChrW(82)
                    pattern += StringPool.ReadString(1176)
                    charValue = 50
                Case ChrW(83)
                    pattern += StringPool.ReadString(1199)
                    charValue = 51
                Case ChrW(84)
                    pattern += StringPool.ReadString(1222)
                    charValue = 52
                Case ChrW(85)
                    pattern += StringPool.ReadString(1245)
                    charValue = 53
                Case ChrW(86)
                    pattern += StringPool.ReadString(1268)
                    charValue = 54
                Case ChrW(87)
                    pattern += StringPool.ReadString(1291)
                    charValue = 55
                Case ChrW(88)
                    pattern += StringPool.ReadString(1314)
                    charValue = 56
                Case ChrW(89)
                    pattern += StringPool.ReadString(1337)
                    charValue = 57
                Case ChrW(90)
                    pattern += StringPool.ReadString(1360)
                    charValue = 58
                Case ChrW(91)
                    pattern += StringPool.ReadString(1383)
                    charValue = 59
                Case ChrW(92)
                    pattern += StringPool.ReadString(1406)
                    charValue = 60
                Case ChrW(93)
                    pattern += StringPool.ReadString(1429)
                    charValue = 61
                Case ChrW(94)
                    pattern += StringPool.ReadString(1452)
                    charValue = 62
                Case ChrW(95)
                    pattern += StringPool.ReadString(1475)
                    charValue = 63
                Case ChrW(96)
                    pattern += StringPool.ReadString(1498)
                    charValue = 64
                Case ChrW(97)
                    pattern += StringPool.ReadString(1521)
                    charValue = 65
                Case ChrW(98)
                    pattern += StringPool.ReadString(1544)
                    charValue = 66
                Case ChrW(99)
                    pattern += StringPool.ReadString(1567)
                    charValue = 67
                Case ChrW(100)
                    pattern += StringPool.ReadString(1590)
                    charValue = 68
                Case ChrW(101)
                    pattern += StringPool.ReadString(1613)
                    charValue = 69
                Case ChrW(102)
                    pattern += StringPool.ReadString(1636)
                    charValue = 70
                Case ChrW(103)
                    pattern += StringPool.ReadString(1659)
                    charValue = 71
                Case ChrW(104)
                    pattern += StringPool.ReadString(1682)
                    charValue = 72
                Case ChrW(105)
                    pattern += StringPool.ReadString(1705)
                    charValue = 73
                Case ChrW(106)
                    pattern += StringPool.ReadString(1728)
                    charValue = 74
                Case ChrW(107)
                    pattern += StringPool.ReadString(1751)
                    charValue = 75
                Case ChrW(108)
                    pattern += StringPool.ReadString(1774)
                    charValue = 76
                Case ChrW(109)
                    pattern += StringPool.ReadString(1797)
                    charValue = 77
                Case ChrW(110)
                    pattern += StringPool.ReadString(1820)
                    charValue = 78
                Case ChrW(111)
                    pattern += StringPool.ReadString(1843)
                    charValue = 79
                Case ChrW(112)
                    pattern += StringPool.ReadString(1866)
                    charValue = 80
                Case ChrW(113)
                    pattern += StringPool.ReadString(1889)
                    charValue = 81
                Case ChrW(114)
                    pattern += StringPool.ReadString(1912)
                    charValue = 82
                Case ChrW(115)
                    pattern += StringPool.ReadString(1935)
                    charValue = 83
                Case ChrW(116)
                    pattern += StringPool.ReadString(1958)
                    charValue = 84
                Case ChrW(117)
                    pattern += StringPool.ReadString(1981)
                    charValue = 85
                Case ChrW(118)
                    pattern += StringPool.ReadString(2004)
                    charValue = 86
                Case ChrW(119)
                    pattern += StringPool.ReadString(2027)
                    charValue = 87
                Case ChrW(120)
                    pattern += StringPool.ReadString(2050)
                    charValue = 88
                Case ChrW(121)
                    pattern += StringPool.ReadString(2073)
                    charValue = 89
                Case ChrW(122)
                    pattern += StringPool.ReadString(2096)
                    charValue = 90
                Case ChrW(123)
                    pattern += StringPool.ReadString(2119)
                    charValue = 91
                Case ChrW(124)
                    pattern += StringPool.ReadString(2142)
                    charValue = 92
                Case ChrW(125)
                    pattern += StringPool.ReadString(2165)
                    charValue = 93
                Case ChrW(126)
                    pattern += StringPool.ReadString(2188)
                    charValue = 94
                ' position is not advanced here, so the symbols after a skipped character keep the
                ' weights they would have had without it. For example, "A", a tab, then "B" still
                ' weights A by 1 and B by 2.
                Case Else
                    Continue For
            End Select
            ' Worked example for "AB": A contributes 33 × 1 = 33 and B contributes 34 × 2 = 68, so
            ' the loop ends with total 101.
            position += 1
            weighted = charValue * position
            total += weighted
        Next

        ' The fixed 104 is added before the modulus. Continuing "AB": 101 + 104 = 205, and 205 mod
        ' 103 = 102. Empty text, or text with only skipped characters, gives 104 mod 103 = 1.
        total += 104
        checksumValue = total Mod 103

        ' checksumPattern is reset to the text "0" before the lookup. A checksum that matches no
        ' label in SetChecksumPattern therefore adds that "0" instead of the pattern left over
        ' from an earlier call.
        checksumPattern = CType(0, String)

        SetChecksumPattern(checksumValue)

        ' The order is leading entry, data symbols, checksum symbol, trailing entry. DrawPattern
        ' reads every character of this string as one column, so each entry must hold only digit
        ' characters.
        pattern = StringPool.ReadString(2211) & pattern & checksumPattern & StringPool.ReadString(2240)

        For Each patternChar As String In pattern

            position += 1

        Next

        Return pattern

    End Function

    ''' <summary>
    ''' Maps checksumIndex to a pool pattern entry. The entries are listed in the same order as
    ''' EncodeText's cases, so the checksum is drawn with the patterns the data characters use. The
    ''' only effect is writing checksumPattern; when no label matches, it keeps whatever EncodeText
    ''' set just before.
    ''' </summary>
    Private Sub SetChecksumPattern(ByVal checksumIndex As Integer)

        Select Case checksumIndex
            ' Each label is a pool string converted with CInt, and the labels are tried from the
            ' top until one matches. CInt throws InvalidCastException if a pool entry it reaches
            ' cannot be read as a number, and that exception propagates out through EncodeText.
            Case CInt(StringPool.ReadString(2273))
                checksumPattern = StringPool.ReadString(49)
            Case CInt(StringPool.ReadString(2276))
                checksumPattern = StringPool.ReadString(72)
            Case CInt(StringPool.ReadString(2279))
                checksumPattern = StringPool.ReadString(95)
            Case CInt(StringPool.ReadString(2282))
                checksumPattern = StringPool.ReadString(118)
            Case CInt(StringPool.ReadString(2285))
                checksumPattern = StringPool.ReadString(141)
            Case CInt(StringPool.ReadString(2288))
                checksumPattern = StringPool.ReadString(164)
            Case CInt(StringPool.ReadString(2291))
                checksumPattern = StringPool.ReadString(187)
            Case CInt(StringPool.ReadString(2294))
                checksumPattern = StringPool.ReadString(210)
            Case CInt(StringPool.ReadString(2297))
                checksumPattern = StringPool.ReadString(233)
            Case CInt(StringPool.ReadString(2300))
                checksumPattern = StringPool.ReadString(256)
            Case CInt(StringPool.ReadString(2303))
                checksumPattern = StringPool.ReadString(279)
            Case CInt(StringPool.ReadString(2308))
                checksumPattern = StringPool.ReadString(302)
            Case CInt(StringPool.ReadString(2313))
                checksumPattern = StringPool.ReadString(325)
            Case CInt(StringPool.ReadString(2318))
                checksumPattern = StringPool.ReadString(348)
            Case CInt(StringPool.ReadString(2323))
                checksumPattern = StringPool.ReadString(371)
            Case CInt(StringPool.ReadString(2328))
                checksumPattern = StringPool.ReadString(394)
            Case CInt(StringPool.ReadString(2333))
                checksumPattern = StringPool.ReadString(417)
            Case CInt(StringPool.ReadString(2338))
                checksumPattern = StringPool.ReadString(440)
            Case CInt(StringPool.ReadString(2343))
                checksumPattern = StringPool.ReadString(463)
            Case CInt(StringPool.ReadString(2348))
                checksumPattern = StringPool.ReadString(486)
            Case CInt(StringPool.ReadString(2353))
                checksumPattern = StringPool.ReadString(509)
            Case CInt(StringPool.ReadString(2358))
                checksumPattern = StringPool.ReadString(532)
            Case CInt(StringPool.ReadString(2363))
                checksumPattern = StringPool.ReadString(555)
            Case CInt(StringPool.ReadString(2368))
                checksumPattern = StringPool.ReadString(578)
            Case CInt(StringPool.ReadString(2373))
                checksumPattern = StringPool.ReadString(601)
            Case CInt(StringPool.ReadString(2378))
                checksumPattern = StringPool.ReadString(624)
            Case CInt(StringPool.ReadString(2383))
                checksumPattern = StringPool.ReadString(647)
            Case CInt(StringPool.ReadString(2388))
                checksumPattern = StringPool.ReadString(670)
            Case CInt(StringPool.ReadString(2393))
                checksumPattern = StringPool.ReadString(693)
            Case CInt(StringPool.ReadString(2398))
                checksumPattern = StringPool.ReadString(716)
            Case CInt(StringPool.ReadString(2403))
                checksumPattern = StringPool.ReadString(739)
            ' This label pairs with pattern entry 2413, the same entry EncodeText appends for
            ' ChrW(63).
            Case CInt(StringPool.ReadString(2408))
                checksumPattern = StringPool.ReadString(2413)
            Case CInt(StringPool.ReadString(2436))
                checksumPattern = StringPool.ReadString(762)
            Case CInt(StringPool.ReadString(2441))
                checksumPattern = StringPool.ReadString(785)
            Case CInt(StringPool.ReadString(2446))
                checksumPattern = StringPool.ReadString(808)
            Case CInt(StringPool.ReadString(2451))
                checksumPattern = StringPool.ReadString(831)
            Case CInt(StringPool.ReadString(2456))
                checksumPattern = StringPool.ReadString(854)
            Case CInt(StringPool.ReadString(2461))
                checksumPattern = StringPool.ReadString(877)
            Case CInt(StringPool.ReadString(2466))
                checksumPattern = StringPool.ReadString(900)
            Case CInt(StringPool.ReadString(2471))
                checksumPattern = StringPool.ReadString(923)
            Case CInt(StringPool.ReadString(2476))
                checksumPattern = StringPool.ReadString(946)
            Case CInt(StringPool.ReadString(2481))
                checksumPattern = StringPool.ReadString(969)
            Case CInt(StringPool.ReadString(2486))
                checksumPattern = StringPool.ReadString(992)
            Case CInt(StringPool.ReadString(2491))
                checksumPattern = StringPool.ReadString(1015)
            Case CInt(StringPool.ReadString(2496))
                checksumPattern = StringPool.ReadString(1038)
            Case CInt(StringPool.ReadString(2501))
                checksumPattern = StringPool.ReadString(1061)
            Case CInt(StringPool.ReadString(2506))
                checksumPattern = StringPool.ReadString(1084)
            Case CInt(StringPool.ReadString(2511))
                checksumPattern = StringPool.ReadString(1107)
            Case CInt(StringPool.ReadString(2516))
                checksumPattern = StringPool.ReadString(1130)
            Case CInt(StringPool.ReadString(2521))
                checksumPattern = StringPool.ReadString(1153)
            Case CInt(StringPool.ReadString(2526))
                checksumPattern = StringPool.ReadString(1176)
            Case CInt(StringPool.ReadString(2531))
                checksumPattern = StringPool.ReadString(1199)
            Case CInt(StringPool.ReadString(2536))
                checksumPattern = StringPool.ReadString(1222)
            Case CInt(StringPool.ReadString(2541))
                checksumPattern = StringPool.ReadString(1245)
            Case CInt(StringPool.ReadString(2546))
                checksumPattern = StringPool.ReadString(1268)
            Case CInt(StringPool.ReadString(2551))
                checksumPattern = StringPool.ReadString(1291)
            Case CInt(StringPool.ReadString(2556))
                checksumPattern = StringPool.ReadString(1314)
            Case CInt(StringPool.ReadString(2561))
                checksumPattern = StringPool.ReadString(1337)
            Case CInt(StringPool.ReadString(2566))
                checksumPattern = StringPool.ReadString(1360)
            Case CInt(StringPool.ReadString(2571))
                checksumPattern = StringPool.ReadString(1383)
            Case CInt(StringPool.ReadString(2576))
                checksumPattern = StringPool.ReadString(1406)
            Case CInt(StringPool.ReadString(2581))
                checksumPattern = StringPool.ReadString(1429)
            Case CInt(StringPool.ReadString(2586))
                checksumPattern = StringPool.ReadString(1452)
            Case CInt(StringPool.ReadString(2591))
                checksumPattern = StringPool.ReadString(1475)
            Case CInt(StringPool.ReadString(2596))
                checksumPattern = StringPool.ReadString(1498)
            Case CInt(StringPool.ReadString(2601))
                checksumPattern = StringPool.ReadString(1521)
            Case CInt(StringPool.ReadString(2606))
                checksumPattern = StringPool.ReadString(1544)
            Case CInt(StringPool.ReadString(2611))
                checksumPattern = StringPool.ReadString(1567)
            Case CInt(StringPool.ReadString(2616))
                checksumPattern = StringPool.ReadString(1590)
            Case CInt(StringPool.ReadString(2621))
                checksumPattern = StringPool.ReadString(1613)
            Case CInt(StringPool.ReadString(2626))
                checksumPattern = StringPool.ReadString(1636)
            Case CInt(StringPool.ReadString(2631))
                checksumPattern = StringPool.ReadString(1659)
            Case CInt(StringPool.ReadString(2636))
                checksumPattern = StringPool.ReadString(1682)
            Case CInt(StringPool.ReadString(2641))
                checksumPattern = StringPool.ReadString(1705)
            Case CInt(StringPool.ReadString(2646))
                checksumPattern = StringPool.ReadString(1728)
            Case CInt(StringPool.ReadString(2651))
                checksumPattern = StringPool.ReadString(1751)
            Case CInt(StringPool.ReadString(2656))
                checksumPattern = StringPool.ReadString(1774)
            Case CInt(StringPool.ReadString(2661))
                checksumPattern = StringPool.ReadString(1797)
            Case CInt(StringPool.ReadString(2666))
                checksumPattern = StringPool.ReadString(1820)
            Case CInt(StringPool.ReadString(2671))
                checksumPattern = StringPool.ReadString(1843)
            Case CInt(StringPool.ReadString(2676))
                checksumPattern = StringPool.ReadString(1866)
            Case CInt(StringPool.ReadString(2681))
                checksumPattern = StringPool.ReadString(1889)
            Case CInt(StringPool.ReadString(2686))
                checksumPattern = StringPool.ReadString(1912)
            Case CInt(StringPool.ReadString(2691))
                checksumPattern = StringPool.ReadString(1935)
            Case CInt(StringPool.ReadString(2696))
                checksumPattern = StringPool.ReadString(1958)
            Case CInt(StringPool.ReadString(2701))
                checksumPattern = StringPool.ReadString(1981)
            Case CInt(StringPool.ReadString(2706))
                checksumPattern = StringPool.ReadString(2004)
            Case CInt(StringPool.ReadString(2711))
                checksumPattern = StringPool.ReadString(2027)
            Case CInt(StringPool.ReadString(2716))
                checksumPattern = StringPool.ReadString(2050)
            Case CInt(StringPool.ReadString(2721))
                checksumPattern = StringPool.ReadString(2073)
            Case CInt(StringPool.ReadString(2726))
                checksumPattern = StringPool.ReadString(2096)
            Case CInt(StringPool.ReadString(2731))
                checksumPattern = StringPool.ReadString(2119)
            Case CInt(StringPool.ReadString(2736))
                checksumPattern = StringPool.ReadString(2142)
            Case CInt(StringPool.ReadString(2741))
                checksumPattern = StringPool.ReadString(2165)
            Case CInt(StringPool.ReadString(2746))
                checksumPattern = StringPool.ReadString(2188)
        End Select

    End Sub

    ''' <summary>
    ''' Draws one vertical line per character of pattern: black where the character reads as 1,
    ''' white otherwise. The graphics object and pens are disposed here, and the bitmap is returned
    ''' for the caller to own.
    ''' </summary>
    Private Function DrawPattern(ByVal pattern As String, ByVal barWidth As UInt16, ByVal barHeight As UInt16) As Image

        ' The width is the pattern length times barWidth. For example, 70 digits at barWidth 2
        ' give 140 pixels. An empty pattern or a barWidth of 0 leaves the width at 0, and the
        ' Bitmap constructor throws on a zero width.
        Dim c_width As Integer = 0
        For Each bit As String In pattern
            c_width = c_width + CInt(barWidth)
        Next
        Dim rect As Rectangle = New Rectangle(1, 1, c_width, barHeight)
        Dim bmp As Bitmap = New Bitmap(c_width, CInt(barHeight))
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim x1 As Integer = 0
        Dim y1 As Integer = 0
        ' Pen width equals barWidth, so each line fills its whole column instead of a single-pixel
        ' stroke.
        Dim penBlack As Pen = New Pen(Color.Black)
        Dim penWhite As Pen = New Pen(Color.White)
        penBlack.Width = barWidth
        penWhite.Width = barWidth
        ' Every line runs from y = 1 down to y = barHeight, so row 0 is not painted and stays at
        ' the bitmap's initial transparent colour.
        y1 = y1 + CInt(barHeight)
        ' x1 is the right edge of the current column and xc is its centre. With barWidth 2, the
        ' first column has x1 = 2 and xc = 1, so the 2-pixel pen covers x 0 to 2. The next column
        ' has x1 = 4 and xc = 3.
        For Each bit As String In pattern
            x1 = x1 + barWidth
            Dim xc As Single = x1 - barWidth / 2.0F
            ' CDbl converts the one-character string. Any character other than a digit makes it
            ' throw InvalidCastException, so the pattern must contain only digits.
            If CDbl(bit) = 1 Then
                g.DrawLine(penBlack, xc, 1, xc, y1)
            Else
                g.DrawLine(penWhite, xc, 1, xc, y1)
            End If
        Next
        ' Only the drawing objects are released here; bmp stays alive because it is the return
        ' value.
        g.Dispose()
        penBlack.Dispose()
        penWhite.Dispose()
        Return bmp

    End Function

    ''' <summary>
    ''' Renders data through the OnBarcode linear encoder onto a 300×100 white canvas, then returns
    ''' a 300×60 bitmap, as Object, copied from canvas rows 40 to 99. The symbology and check rules
    ''' are whatever that library uses by default, since none is set here.
    ''' </summary>
    Public Function CreateLinearBarcode(ByVal data As String)

        Dim barcode As New OnBarcode.Barcode.Linear()

        barcode.Data = data
        barcode.UOM = OnBarcode.Barcode.UnitOfMeasure.PIXEL
        barcode.X = 1
        barcode.Y = 80
        barcode.LeftMargin = 0
        barcode.RightMargin = 0
        barcode.TopMargin = 0
        barcode.BottomMargin = 0
        barcode.Resolution = 90
        barcode.BarcodeWidth = 300
        barcode.BarcodeHeight = 80
        barcode.BarAlignment = OnBarcode.Barcode.AlignmentHori.Center
        barcode.AutoResize = True
        barcode.Rotate = OnBarcode.Barcode.Rotate.Rotate0
        barcode.ShowText = True
        ' The font size is 8 and the face name comes from the pool. ShowText is True, so the
        ' library draws the data text as well as the bars.
        barcode.TextFont = New Font(StringPool.ReadString(2751), 8, FontStyle.Regular)
        barcode.TextMargin = 6
        barcode.Format = Imaging.ImageFormat.Gif

        ' The canvas size is fixed and does not follow BarcodeWidth or BarcodeHeight. Anything the
        ' library draws outside 300×100 is clipped.
        Dim fullImage As New Bitmap(300, 100, PixelFormat.Format24bppRgb)
        Dim fullGraphics As Graphics = Graphics.FromImage(fullImage)
        fullGraphics.Clear(Color.White)
        barcode.drawBarcode(fullGraphics)

        Dim croppedImage As New Bitmap(300, 60, PixelFormat.Format24bppRgb)
        Dim croppedGraphics As Graphics = Graphics.FromImage(croppedImage)
        ' The source rectangle starts at y = 40, so the top 40 rows of the canvas are dropped and
        ' rows 40 to 99 land at 0 to 59 of the result.
        croppedGraphics.DrawImage(fullImage, New Rectangle(0, 0, 300, 60), New Rectangle(0, 40, 300, 60), GraphicsUnit.Pixel)
        croppedGraphics.Dispose()
        fullGraphics.Dispose()
        fullImage.Dispose()

        Return croppedImage

    End Function

    ''' <summary>
    ''' The sized variant sets Resolution, BarcodeWidth and BarcodeHeight to twice the requested
    ''' values, and doubles the height once more. It draws on a width × 2·height canvas and returns
    ''' the lower half.
    ''' </summary>
    Public Function CreateLinearBarcode(ByVal data As String, ByVal width As Integer, ByVal height As Integer)

        Dim barcode As New OnBarcode.Barcode.Linear()

        barcode.Data = data
        barcode.UOM = OnBarcode.Barcode.UnitOfMeasure.PIXEL
        barcode.X = 1
        barcode.Y = height
        barcode.LeftMargin = 0
        barcode.RightMargin = 0
        barcode.TopMargin = 0
        barcode.BottomMargin = 0

        ' Example with width 200 and height 50: resolution becomes 180, BarcodeWidth 400 and
        ' BarcodeHeight 200. The canvas is 200×100.
        Dim scale As Integer = 2

        barcode.Resolution = 90 * scale
        barcode.BarcodeWidth = width * scale
        barcode.BarcodeHeight = height * scale * 2
        barcode.BarAlignment = OnBarcode.Barcode.AlignmentHori.Center
        barcode.AutoResize = True
        barcode.Rotate = OnBarcode.Barcode.Rotate.Rotate0
        ' No text is drawn here, so the font and text margin settings below take no visible
        ' effect.
        barcode.ShowText = False
        barcode.TextFont = New Font(StringPool.ReadString(2764), 10, FontStyle.Regular)
        barcode.TextMargin = 6
        barcode.Format = Imaging.ImageFormat.Gif

        Dim fullImage As New Bitmap(width, height * 2)

        Dim fullGraphics As Graphics = Graphics.FromImage(fullImage)
        fullGraphics.Clear(Color.White)
        barcode.drawBarcode(fullGraphics)

        Dim croppedImage As New Bitmap(width, height)
        Dim croppedGraphics As Graphics = Graphics.FromImage(croppedImage)
        ' Copies canvas rows height to 2·height − 1 into the result. With height 50, that means
        ' rows 50 to 99 go to rows 0 to 49 of a 200×50 bitmap.
        croppedGraphics.DrawImage(fullImage, New Rectangle(0, 0, width, height), New Rectangle(0, height, width, height), GraphicsUnit.Pixel)
        croppedGraphics.Dispose()
        fullGraphics.Dispose()
        fullImage.Dispose()

        Return croppedImage

    End Function

    ''' <summary>
    ''' Asks the library to write the barcode into a memory stream using its own output settings. It
    ''' then loads that image and returns a bitmap of the same width, height rows tall, cut from the
    ''' lower half.
    ''' </summary>
    Public Function CreateLinearBarcodeStream(ByVal data As String, ByVal height As Integer)

        Dim cropped As Boolean = True

        Dim barcode As New OnBarcode.Barcode.Linear()
        barcode.Data = data

        barcode.X = 1
        ' The bar height is set to twice the requested height, which gives the crop below a lower
        ' band of height rows to take from.
        barcode.Y = height * 2
        barcode.ShowText = False

        Dim stream As New System.IO.MemoryStream

        barcode.drawBarcode(stream)
        ' Image.FromStream needs its stream to stay open for as long as the image is used. That is
        ' why fullImage is disposed before the stream below, and not after.
        Dim fullImage As Image = Image.FromStream(stream)

        Dim croppedImage As New Bitmap(fullImage.Width, height)
        Dim croppedGraphics As Graphics = Graphics.FromImage(croppedImage)

        ' Source rows start at y = height. With height 40, rows 40 to 79 of the rendered image go
        ' to rows 0 to 39 of the result.
        croppedGraphics.DrawImage(fullImage, New Rectangle(0, 0, fullImage.Width, height), New Rectangle(0, height, fullImage.Width, height), GraphicsUnit.Pixel)
        croppedGraphics.Dispose()
        fullImage.Dispose()
        stream.Dispose()

        Return croppedImage

    End Function

    ''' <summary>
    ''' Configures a ThoughtWorks QR encoder from the string options and returns its image. It
    ''' returns Nothing after showing a message box if the scale or version cannot be set, so
    ''' callers must check for Nothing.
    ''' </summary>
    Public Function CreateQRCode(ByVal data As String, ByVal encoding As String, ByVal version As Integer, ByVal errorCorrection As String, ByVal scale As Integer) As Image

        Dim qrCodeEncoder As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()
        ' The encoding text is compared with three pool strings. Any other value leaves the
        ' encoder's default encode mode in place.
        If encoding = StringPool.ReadString(2785) Then
            qrCodeEncoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
        ElseIf encoding = StringPool.ReadString(2794) Then
            qrCodeEncoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.ALPHA_NUMERIC
        ElseIf encoding = StringPool.ReadString(2819) Then
            qrCodeEncoder.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.NUMERIC
        End If

        ' Each setter has its own Try, so the message shown tells which of the two settings
        ' failed. Nothing is returned before the data is encoded.
        Try
            qrCodeEncoder.QRCodeScale = scale
        Catch ex As Exception
            MessageBox.Show(StringPool.ReadString(2834))
            Return Nothing
        End Try
        Try
            qrCodeEncoder.QRCodeVersion = version
        Catch ex As Exception
            MessageBox.Show(StringPool.ReadString(2861))
            Return Nothing
        End Try
        ' Error correction is matched against four pool strings in turn. A value that matches none
        ' keeps the encoder's default level.
        If errorCorrection = StringPool.ReadString(2896) Then
            qrCodeEncoder.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.L
        ElseIf errorCorrection = StringPool.ReadString(2899) Then
            qrCodeEncoder.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.M
        ElseIf errorCorrection = StringPool.ReadString(2902) Then
            qrCodeEncoder.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.Q
        ElseIf errorCorrection = StringPool.ReadString(2905) Then
            qrCodeEncoder.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.H
        End If
        ' Encoding exceptions are not caught here, so data that the chosen mode or version cannot
        ' hold reaches the caller as an exception.
        Return qrCodeEncoder.Encode(data)

    End Function

    ''' <summary>
    ''' Builds a location prefix from the exception's stack trace and appends one line to the log
    ''' file. When showMessage is True, it also shows a right-to-left message box. Any exception
    ''' raised while writing the log or showing that box is caught and reported in a warning box, so
    ''' the method itself does not throw for those.
    ''' </summary>
    Public Sub LogException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)

        Dim messageOnly As Boolean = False
        Dim message As String = ex.Message

        ' The True argument asks for file and line information, which is only present when debug
        ' symbols are available. Without them, GetFileLineNumber returns 0.
        Dim trace As New System.Diagnostics.StackTrace(ex, True)

        Dim fileName = ""
        Dim lineNumber = ""
        Dim stackText As String
        Dim location = ""

        If trace.FrameCount > 0 Then

            Dim firstFrame As System.Diagnostics.StackFrame = trace.GetFrame(0)
            ' Only the line number is taken from the first frame. If it is non-zero, fileName
            ' stays empty and the file part of the location is left out.
            lineNumber = firstFrame.GetFileLineNumber()

            Dim fullTrace As New System.Diagnostics.StackTrace(ex, True)

            ' This fallback walks every frame and overwrites the file and line each time, so the
            ' values kept come from the last frame in the trace.
            If lineNumber Is Nothing OrElse lineNumber = 0 Then
                stackText = fullTrace.ToString
                If Not IsNumeric(stackText) Then
                    stackText = ""
                End If
                For frameIndex As Integer = 0 To fullTrace.FrameCount - 1
                    lineNumber = fullTrace.GetFrame(frameIndex).GetFileLineNumber()
                    fileName = fullTrace.GetFrame(frameIndex).GetFileName()
                Next
            End If

            Dim fileText As String
            ' The file part is written only when a frame supplied a file name, and it is wrapped
            ' between two pool strings.
            If fileName <> "" Then
                fileText = StringPool.ReadString(2908) + fileName + StringPool.ReadString(2919)
            Else
                fileText = ""
            End If

            Dim lineText As String
            ' When no frame gave a line number, stackText takes its place in the location text.
            If lineNumber <> 0 Then
                lineText = StringPool.ReadString(2924) + lineNumber + StringPool.ReadString(2919)
            Else
                lineText = stackText
            End If

            location = fileText + lineText
        End If

        ' The location and source are prepended only when the exception has a Source. Otherwise
        ' message stays the bare exception message.
        If ex.Source IsNot Nothing Then
            message = location + ex.Source + StringPool.ReadString(2919) + message
        End If

        Try
            ' The log file sits in the application's directory, under a name taken from the pool.
            Dim logPath As String = My.Application.Info.DirectoryPath & StringPool.ReadString(2935)

            ' Once the file exceeds 10,000,000 bytes, it is renamed with a yyyyMMdd_HHmmss
            ' timestamp between pool strings. The Append open below then starts a new file at the
            ' original path.
            If System.IO.File.Exists(logPath) AndAlso System.IO.File.ReadAllBytes(logPath).Length > 10000000 Then
                Rename(logPath, logPath & StringPool.ReadString(2998) & System.DateTime.Now.ToString("yyyyMMdd_HHmmss") & StringPool.ReadString(3001))
            End If

            ' FileMode.Append creates the file if it is missing and positions writes at its end.
            ' Both Using blocks flush and close the file even when writing throws.
            Using logStream As New System.IO.FileStream(logPath, System.IO.FileMode.Append)

                Using writer As System.IO.StreamWriter = New System.IO.StreamWriter(logStream, System.Text.Encoding.UTF8)
                    ' The fields are the current time, the source or a pool placeholder when
                    ' Source is Nothing, the message, the file name and the line number. Each
                    ' field is followed by the same pool separator, and the line ends with the
                    ' pool entry used as a terminator elsewhere.
                    Dim line As String = CStr(System.DateTime.Now) + _
                       StringPool.ReadString(3010) + If(ex.Source Is Nothing, StringPool.ReadString(3013), ex.Source) + StringPool.ReadString(3010) + _
                       ex.Message + StringPool.ReadString(3010) + _
                       fileName + StringPool.ReadString(3010) + _
                       lineNumber + StringPool.ReadString(2919)
                    writer.WriteLine(line)
                End Using
            End Using

            ' messageOnly is set to False above, so this box shows location followed by message.
            If showMessage Then
                MsgBox(If(messageOnly, message, location + message), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, StringPool.ReadString(3028))
            End If
        Catch logError As Exception
            MsgBox(logError.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, StringPool.ReadString(3028))
        End Try

    End Sub

    ''' <summary>
    ''' Each member has an explicit value, so integers stored or compared elsewhere keep the same
    ''' meaning if members are reordered.
    ''' </summary>
    Enum DisplaySize

        Small = 0
        Medium = 1
        Large = 2

    End Enum

End Module
End Namespace
