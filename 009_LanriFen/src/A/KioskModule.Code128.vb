' Turns a string into the character sequence for a Code 128 barcode font, with a checksum. Each
' printable ASCII character from space to tilde is mapped to a font glyph, and its symbol value is
' added to a running weighted sum. The sum becomes a check value, and SetCheckCharacter is called
' with it. The glyph text is then wrapped between Chr(205) and Chr(206) with the check glyph
' before the trailer. The value and glyph of the last call are kept in two module-level fields, so
' each call overwrites the previous ones.
Namespace A
Partial Module KioskModule
    ''' <summary>
    ''' Holds the check glyph that is appended to the result. EncodeCode128 resets it to "0" and
    ''' then calls SetCheckCharacter, so whatever this field holds after that call is what gets
    ''' emitted.
    ''' </summary>
    Dim CheckCharacter As String
    ''' <summary>
    ''' The checksum modulo 103 from the most recent EncodeCode128 call, always in the range 0 to
    ''' 102. It is kept after the call returns, so other code can read it.
    ''' </summary>
    Dim LastCheckValue As Integer
    ''' <summary>
    ''' Has no As clause, so the result is typed Object even though the value built and returned is
    ''' a String. Characters outside space through tilde, such as control or non-ASCII characters,
    ''' are skipped: they add no glyph and take no checksum position.
    ''' </summary>
    Private Function EncodeCode128(ByVal text As String)

        ' Builds up the glyph string in input order. The leading and trailing glyphs are added
        ' only after the loop.
        Dim d As String = ""
        ' Symbol value of the current character, equal to its ASCII code minus 32. For example,
        ' "A" (65) gives 33 and "~" (126) gives 94.
        Dim w As Integer = 0
        Dim weight As Integer = 0
        Dim gweight As Integer = 0
        ' One-based position of each accepted character, used as its checksum weight. Skipped
        ' characters do not advance it.
        Dim y As Integer = 0
        Dim c As Char
        Dim z2 As String
        ' Each case appends a glyph and sets w. From space through "^", the glyph code is the
        ' ASCII code plus 80, so "A" (65) becomes Chr(145) and "/" (47) becomes Chr(127).
        For Each c In text
            Select Case c
                Case " "
                    d &= "p"
                    w = 0
                Case "!"
                    d &= "q"
                    w = 1
                Case """"
                    d &= "r"
                    w = 2
                Case "#"
                    d &= "s"
                    w = 3
                Case "$"
                    d &= "t"
                    w = 4
                Case "%"
                    d &= "u"
                    w = 5
                Case "&"
                    d &= "v"
                    w = 6
                Case "'"
                    d &= "w"
                    w = 7
                Case "("
                    d &= "x"
                    w = 8
                Case ")"
                    d &= "y"
                    w = 9
                Case "*"
                    d &= "z"
                    w = 10
                Case "+"
                    d &= "{"
                    w = 11
                Case ","
                    d &= "|"
                    w = 12
                Case "-"
                    d &= "}"
                    w = 13
                Case "."
                    d &= "~"
                    w = 14
                Case "/"
                    d &= Chr(127)
                    w = 15
                Case "0"
                    d &= Chr(128)
                    w = 16
                Case "1"
                    d &= Chr(129)
                    w = 17
                Case "2"
                    d &= Chr(130)
                    w = 18
                Case "3"
                    d &= Chr(131)
                    w = 19
                Case "4"
                    d &= Chr(132)
                    w = 20
                Case "5"
                    d &= Chr(133)
                    w = 21
                Case "6"
                    d &= Chr(134)
                    w = 22
                Case "7"
                    d &= Chr(135)
                    w = 23
                Case "8"
                    d &= Chr(136)
                    w = 24
                Case "9"
                    d &= Chr(137)
                    w = 25
                Case ":"
                    d &= Chr(138)
                    w = 26
                Case ";"
                    d &= Chr(139)
                    w = 27
                Case "<"
                    d &= Chr(140)
                    w = 28
                Case "="
                    d &= Chr(141)
                    w = 29
                Case ">"
                    d &= Chr(142)
                    w = 30
                Case "?"
                    d &= Chr(143)
                    w = 31
                Case "@"
                    d &= Chr(144)
                    w = 32
                Case "A"
                    d &= Chr(145)
                    w = 33
                Case "B"
                    d &= Chr(146)
                    w = 34
                Case "C"
                    d &= Chr(147)
                    w = 35
                Case "D"
                    d &= Chr(148)
                    w = 36
                Case "E"
                    d &= Chr(149)
                    w = 37
                Case "F"
                    d &= Chr(150)
                    w = 38
                Case "G"
                    d &= Chr(151)
                    w = 39
                Case "H"
                    d &= Chr(152)
                    w = 40
                Case "I"
                    d &= Chr(153)
                    w = 41
                Case "J"
                    d &= Chr(154)
                    w = 42
                Case "K"
                    d &= Chr(155)
                    w = 43
                Case "L"
                    d &= Chr(156)
                    w = 44
                Case "M"
                    d &= Chr(157)
                    w = 45
                Case "N"
                    d &= Chr(158)
                    w = 46
                Case "O"
                    d &= Chr(159)
                    w = 47
                Case "P"
                    d &= Chr(160)
                    w = 48
                Case "Q"
                    d &= Chr(161)
                    w = 49
                Case "R"
                    d &= Chr(162)
                    w = 50
                Case "S"
                    d &= Chr(163)
                    w = 51
                Case "T"
                    d &= Chr(164)
                    w = 52
                Case "U"
                    d &= Chr(165)
                    w = 53
                Case "V"
                    d &= Chr(166)
                    w = 54
                Case "W"
                    d &= Chr(167)
                    w = 55
                Case "X"
                    d &= Chr(168)
                    w = 56
                Case "Y"
                    d &= Chr(169)
                    w = 57
                Case "Z"
                    d &= Chr(170)
                    w = 58
                Case "["
                    d &= Chr(171)
                    w = 59
                Case "\"
                    d &= Chr(172)
                    w = 60
                Case "]"
                    d &= Chr(173)
                    w = 61
                Case "^"
                    d &= Chr(174)
                    w = 62
                Case "_"
                    d &= ""
                    w = 63
                Case "`"
                    d &= ""
                    w = 64
                Case "a"
                    d &= ""
                    w = 65
                Case "b"
                    d &= ""
                    w = 66
                Case "c"
                    d &= ""
                    w = 67
                Case "d"
                    d &= ""
                    w = 68
                Case "e"
                    d &= ""
                    w = 69
                Case "f"
                    d &= ""
                    w = 70
                Case "g"
                    d &= ""
                    w = 71
                Case "h"
                    d &= ""
                    w = 72
                Case "i"
                    d &= ""
                    w = 73
                Case "j"
                    d &= ""
                    w = 74
                Case "k"
                    d &= ""
                    w = 75
                Case "l"
                    d &= ""
                    w = 76
                Case "m"
                    d &= ""
                    w = 77
                Case "n"
                    d &= ""
                    w = 78
                Case "o"
                    d &= ""
                    w = 79
                Case "p"
                    d &= ""
                    w = 80
                Case "q"
                    d &= ""
                    w = 81
                Case "r"
                    d &= ""
                    w = 82
                Case "s"
                    d &= ""
                    w = 83
                Case "t"
                    d &= ""
                    w = 84
                Case "u"
                    d &= ""
                    w = 85
                Case "v"
                    d &= ""
                    w = 86
                Case "w"
                    d &= ""
                    w = 87
                Case "x"
                    d &= ""
                    w = 88
                Case "y"
                    d &= ""
                    w = 89
                Case "z"
                    d &= ""
                    w = 90
                Case "{"
                    d &= ""
                    w = 91
                Case "|"
                    d &= ""
                    w = 92
                Case "}"
                    d &= ""
                    w = 93
                Case "~"
                    d &= ""
                    w = 94
                ' Skips the position and weight updates below. An unsupported character therefore
                ' changes neither the output nor the checksum.
                Case Else
                    Continue For
            End Select
            ' Incremented before it is used, so the first accepted character has weight 1.
            y += 1
            weight = w * y
            gweight += weight
        Next
        ' Adds the constant 104 once, unweighted, before the modulo. For "AB" the sum is 33*1 +
        ' 34*2 = 101, plus 104 gives 205.
        gweight += 104
        ' Continuing that example, 205 Mod 103 = 102. An empty or all-skipped input gives 104 Mod
        ' 103 = 1.
        LastCheckValue = gweight Mod 103
        ' With implicit conversion, the integer 0 is stored into this String field as "0". This
        ' clears the value left by the previous call before SetCheckCharacter runs.
        CheckCharacter = 0
        SetCheckCharacter(LastCheckValue)
        ' The leading glyph is added after the loop, so it plays no part in the weighted
        ' positions.
        d = Chr(205) & d
        ' The order is data glyphs, then the check glyph, then Chr(206) last.
        d = d & CheckCharacter & Chr(206)
        For Each z2 In d
            y += 1
        Next
        ' Returns the wrapped string. The loop just above only advances y and does not alter d.
        Return d
    End Function
End Module
End Namespace
