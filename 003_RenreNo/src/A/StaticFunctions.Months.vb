Namespace A
    ' The Persian months' names (the payroll calendar's and the Persian dates'), from the program's
    ' calendar, Functions.MonthNames.
    Partial Module StaticFunctions
        Sub New()
            PersianMonthNames = Functions.MonthNames
        End Sub
    End Module
End Namespace
