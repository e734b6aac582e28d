Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' A group of nested categories the goods menu opens together (CreateGoodMenu).
    ''' </summary>
    Private Class CanGroupings
        Public Categories As String()
        ''' <summary>
        ''' The group's own name, which its categories' names begin with.
        ''' </summary>
        Public cFarsiName As String
    End Class

    ''' <summary>
    ''' One discount offer of a group: its text and its value.
    ''' </summary>
    Private Class TakhfifOffer
        Public ShowMsg As String
        Public OfferValue As Decimal
    End Class

    ''' <summary>
    ''' A group of discount offers with the text shown over them (ShowTakhfif).
    ''' </summary>
    Private Class TakhfifGroup
        Public ShowMsg As String
        Public Offers As New List(Of TakhfifOffer)
    End Class

End Class
End Namespace
