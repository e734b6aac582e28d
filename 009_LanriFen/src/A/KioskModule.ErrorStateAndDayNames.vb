Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' The title that goes with the error text (ErrorText) and its
    ''' message style (ErrorStyle) when a step fails.
    ''' </summary>
    Public ErrorTitle As String
    ''' <summary>
    ''' The switches of the settings record, one bit each (struct X).
    ''' </summary>
    Public SettingSwitches As SettingSwitchSet
    ''' <summary>
    ''' Today's date record from the database (struct AA), as ReadServerDate
    ''' builds it.
    ''' </summary>
    Public TodayDate As DateRecord

    ''' <summary>
    ''' The promotion kind of the settings record (PromotionSetting); the basket
    ''' total gives its half-price promotion for this one.
    ''' </summary>
    Public Enum PromotionKind
        None = 0
        HalfPrice = 1
        c749cf8ea5426d031d0a0e3017b33bf78 = 2
    End Enum

    ''' <summary>
    ''' The kinds of failure LogError reports; their names are the text it
    ''' leaves in ErrorText.
    ''' </summary>
    Public Enum FailureKind
        c58faba10f6546ee3e87a99cf16529ba6
        c71350e8855e9232aeae5ebaa0b26fa0e
    End Enum

    ''' <summary>
    ''' The barcode font's character for a Code 128 check value, in the same table the encoder
    ''' (EncodeCode128) uses for the data: value 0 is "p", each next value the
    ''' next character.
    ''' </summary>
    Private Sub SetCheckCharacter(ByVal checkValue As Integer)
        CheckCharacter = Chr(112 + checkValue)
    End Sub

    ''' <summary>
    ''' The names the date record (struct AA) is filled with: the Persian week from Saturday, the
    ''' invariant week from Sunday, the Persian months, and the day of the month as a number. They
    ''' come from the framework's calendars; a name it lacks gives the number itself.
    ''' </summary>
    Friend Function PersianDayName(ByVal dayIndex As Integer) As String
        Return DayOrMonthName(dayIndex, True, False)
    End Function

    Friend Function InvariantDayName(ByVal dayIndex As Integer) As String
        Return DayOrMonthName(dayIndex, False, False)
    End Function

    Friend Function PersianMonthName(ByVal monthIndex As Integer) As String
        Return DayOrMonthName(monthIndex, True, True)
    End Function

    Friend Function DayNumberName(ByVal dayIndex As Integer) As String
        Return CStr(dayIndex + 1)
    End Function

    Private Function DayOrMonthName(ByVal index As Integer, ByVal persian As Boolean, ByVal month As Boolean) As String
        Try
            If Not persian Then Return Globalization.CultureInfo.InvariantCulture.DateTimeFormat.DayNames(index)
            Dim format As Globalization.DateTimeFormatInfo = CType(Globalization.CultureInfo.GetCultureInfo("fa-IR").DateTimeFormat.Clone(), Globalization.DateTimeFormatInfo)
            If month Then
                format.Calendar = New Globalization.PersianCalendar()
                Return format.MonthNames(index)
            End If
            Return format.DayNames((index + 6) Mod 7)
        Catch ex As Exception
            Return CStr(index + 1)
        End Try
    End Function

End Module
End Namespace
