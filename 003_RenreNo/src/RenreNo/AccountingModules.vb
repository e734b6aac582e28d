Imports System.Globalization

Namespace RenreNo
    ''' <summary>The Persian dates the accounting screens work in (yyyyMMdd).</summary>
    Public Module AccountingDates
        ''' <summary>Today as a Persian yyyyMMdd (14030512).</summary>
        Public ReadOnly Property PersianToday As Integer
            Get
                Dim calendar As New PersianCalendar
                Return calendar.GetYear(Today) * 10000 + calendar.GetMonth(Today) * 100 + calendar.GetDayOfMonth(Today)
            End Get
        End Property
    End Module
End Namespace
