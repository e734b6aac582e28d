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
    ''' (cc543c422185a12e511aa25ccb5e33a00) uses for the data: value 0 is "p", each next value the
    ''' next character.
    ''' </summary>
    Private Sub c23aecf999cba82dbac2b406bfb9c7a44(ByVal checkValue As Integer)
        cea338185c7dfaa3c981beec2b1545f51 = Chr(112 + checkValue)
    End Sub

    ''' <summary>
    ''' The names the date record (struct AA) is filled with: the Persian week from Saturday, the
    ''' invariant week from Sunday, the Persian months, and the day of the month as a number. They
    ''' come from the framework's calendars; a name it lacks gives the number itself.
    ''' </summary>
    Friend Function cc4f573efb8fb15f8bf06af0083d70042(ByVal dayIndex As Integer) As String
        Return DayOrMonthName(dayIndex, True, False)
    End Function

    Friend Function ca8f4b2295c463c2d6c28d0a8f4949d42(ByVal dayIndex As Integer) As String
        Return DayOrMonthName(dayIndex, False, False)
    End Function

    Friend Function c5d9298fd40d021d98e2d2e6b9efb450a(ByVal monthIndex As Integer) As String
        Return DayOrMonthName(monthIndex, True, True)
    End Function

    Friend Function ced90e38122fe0a7d7d84a54dbb2971e9(ByVal dayIndex As Integer) As String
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
