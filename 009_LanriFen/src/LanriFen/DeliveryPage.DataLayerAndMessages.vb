Namespace LanriFen
Partial Public Class DeliveryPage

    ''' <summary>
    ''' The halls of the saloon the customer chose that take orders now (GritOnline).
    ''' </summary>
    Private NotInheritable Class DataLayer
        Public Shared GritOnline As Globals.Saloon()

        Public Shared Sub BindGritOnline(ByVal _SaloonId As Integer)
            GritOnline = Globals.SaloonList.Where(Function(s) s.SaloonId = _SaloonId).ToArray()
        End Sub
    End Class

    Private NotInheritable Class SystemMessages
        Public Const SaloonNull1 As String = "هیچ سالنی برای سفارش تعریف نشده است"
        Public Const SaloonNull2 As String = "سالن انتخاب شده در حال حاضر سفارش نمی پذیرد"
    End Class

End Class
End Namespace
