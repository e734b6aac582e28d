Imports System.Globalization

Namespace A
    ' The date and data members of the program's Functions module that the report and payroll screens
    ' call. The program keeps its dates as Persian (solar) yyyyMMdd numbers and its times as HHmm.
    Partial Module Functions
        Private ReadOnly Calendar As New PersianCalendar

        ''' <summary>True while the program runs as the cashier's POS screen; the back office otherwise.</summary>
        Public IsPOSTIME As Boolean

        ''' <summary>Today's Persian date as yyyyMMdd.</summary>
        Public ReadOnly Property TimeNow As Integer
            Get
                Return ToPersian(Now)
            End Get
        End Property

        ''' <summary>The time now as HHmm.</summary>
        Public ReadOnly Property NowTime As Integer
            Get
                Return Now.Hour * 100 + Now.Minute
            End Get
        End Property

        Public Function ToPersian(ByVal day As Date) As Integer
            Return Calendar.GetYear(day) * 10000 + Calendar.GetMonth(day) * 100 + Calendar.GetDayOfMonth(day)
        End Function

        Public Function FromPersian(ByVal persianDay As Integer) As Date
            Return Calendar.ToDateTime(persianDay \ 10000, (persianDay \ 100) Mod 100, persianDay Mod 100, 0, 0, 0, 0)
        End Function

        ''' <summary>The working date before the store's closing time: the day before this Persian date.</summary>
        Public Function SETDATENOW(ByVal persianDay As Integer) As Integer
            Return PersianDate.Yesterday(persianDay)
        End Function

        ''' <summary>
        ''' A Persian date's parts: year, month, day, weekday (0 Saturday ... 6 Friday) and the
        ''' lengths of its month and year; the payroll calendar reads them under its own names.
        ''' </summary>
        Public Structure PersianDate
            Public Year, Month, Day, DayOfWeek, DaysInMonth, DaysInYear As Integer

            Public Shared Function Yesterday(ByVal persianDay As Integer) As Integer
                Return ToPersian(FromPersian(persianDay).AddDays(-1))
            End Function
            Public ReadOnly Property Persian_Year As Integer
                Get
                    Return Year
                End Get
            End Property
            Public ReadOnly Property Persian_Month_Number As Integer
                Get
                    Return Month
                End Get
            End Property
            ''' <summary>The month's name.</summary>
            Public ReadOnly Property Persian_Month As String
                Get
                    Return MonthNames(Month - 1)
                End Get
            End Property
            Public ReadOnly Property Day_Number As Integer
                Get
                    Return Day
                End Get
            End Property
            Public ReadOnly Property Start_Week_Day_Number As Integer
                Get
                    Return DayOfWeek
                End Get
            End Property
            Public ReadOnly Property Number_Of_Day_In_Month As Integer
                Get
                    Return DaysInMonth
                End Get
            End Property
        End Structure

        Public Function GetPersianDate(ByVal persianDay As Integer) As PersianDate
            Dim day As Date = FromPersian(persianDay)
            Dim y As Integer = persianDay \ 10000, m As Integer = (persianDay \ 100) Mod 100
            Return New PersianDate With {.Year = y, .Month = m, .Day = persianDay Mod 100,
                .DayOfWeek = (CInt(day.DayOfWeek) + 1) Mod 7, .DaysInMonth = Calendar.GetDaysInMonth(y, m), .DaysInYear = Calendar.GetDaysInYear(y)}
        End Function

        ''' <summary>The Persian months' names.</summary>
        Public ReadOnly MonthNames As String() = {"فروردین", "اردیبهشت", "خرداد", "تیر", "مرداد", "شهریور", "مهر", "آبان", "آذر", "دی", "بهمن", "اسفند"}

        ''' <summary>The program's query (A.ExecuteQuery) under the name the wage screen calls it by.</summary>
        Public Function LoadDBTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ''' <summary>The last query's error text.</summary>
        Public ReadOnly Property DBErrorMessage As String
            Get
                Return DataAccess.ErrorMessage
            End Get
        End Property
    End Module
End Namespace
