Namespace A
Partial Module c37305d5e78dc1217ff6dc7284aa61855

    ''' <summary>
    ''' The title that goes with the error text (c4e2e9bcd4e05dab57d44135169aef29a) and its
    ''' message style (ca75ba595435709878de1d67d8a86b84d) when a step fails.
    ''' </summary>
    Public c5430f5377450edaa55b76ad522cd8079 As String
    ''' <summary>
    ''' The switches of the settings record, one bit each (struct X).
    ''' </summary>
    Public c8acaaaed7e1a4e729d86e5c64774a16a As c4e90638a1f8d0d533b26734e00d6979b
    ''' <summary>
    ''' Today's date record from the database (struct AA), as ca1ee3f75fe92fb9efad0996d51daf262
    ''' builds it.
    ''' </summary>
    Public c4728029a9b67890b5a64b41811646d71 As c93b0db8d2e30c388867becf3d741c48f

    ''' <summary>
    ''' The promotion kind of the settings record (c61fac007d9e055d2a19762ac506023ce); the basket
    ''' total gives its half-price promotion for this one.
    ''' </summary>
    Public Enum c07a4d898900da44bd63df966f3500144
        None = 0
        cefab7cb6942a5ce2b9d067d6e3796867 = 1
        c749cf8ea5426d031d0a0e3017b33bf78 = 2
    End Enum

    ''' <summary>
    ''' The kinds of failure c61ba90f001b3b84b800ed40e2c389895 reports; their names are the text it
    ''' leaves in c4e2e9bcd4e05dab57d44135169aef29a.
    ''' </summary>
    Public Enum c7e5815a90ed250c7524d3d621f8e7115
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
