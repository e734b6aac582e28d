' The money unit of the customer screens.
Namespace A
    Partial Public Module Common
        ''' <summary>Money is kept in the unit it is shown in: stored amounts are divided by 1.</summary>
        Public Const CurrencyDivisor As Integer = 1
    End Module
End Namespace
