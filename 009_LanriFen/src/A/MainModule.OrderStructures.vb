Namespace A
Partial Module MainModule

    ''' <summary>
    ''' The kiosk's layout switches the good's detail panel reads (MainWindow.GoodDetailPanel): how the screen
    ''' stands, whether a good's advertisement plays as a film, whether a good comes chosen; and
    ''' the kitchen slips' (ShowPrintSubTotal): whether a package order is marked, whether the
    ''' day's number is printed, whether a slip's header names its station.
    ''' </summary>
    Public Enum LayoutModes
        Landscape
        Portrait
    End Enum

    Public Structure AppConfigStruct
        Public Layout As LayoutModes
        Public UseMediaTimeLineForAdvertise As Boolean
        Public AutoSelectGood As Boolean
        Public PackageEnabled As Boolean
        Public UseDailyNumber As Boolean
        Public ScopeNameInHeader As Boolean
    End Structure

    ''' <summary>
    ''' The shop (its name on the slips), its kitchen stations (scopes: the code a good is made
    ''' at, and its name), its halls (a cash hall, a club's name), whether it takes cash orders and
    ''' works by halls, and the user at the kiosk (their number).
    ''' </summary>
    Public Structure StoreStruct
        Public StoreName As String
    End Structure

    Public Structure ScopeStruct
        Public Code As Integer
        Public Name As String
    End Structure

    Public Structure HallStruct
        Public Id As Integer
        Public Name As String
        Public IsCash As Boolean
    End Structure

    Public Structure FeaturesStruct
        Public IsCashMode As Boolean
        Public HallMode As Boolean
    End Structure

    Public Structure UserStruct
        Public Number As Integer
    End Structure

    ''' <summary>
    ''' An order as the kitchen slips print it: its lines (each made at a station, its name,
    ''' count, daily numerator, whether paid in cash, its bespoke requests), its numbers (order,
    ''' day's, pager), its kind and hall, its date and time (HHmm), whether it was edited or is
    ''' printed again.
    ''' </summary>
    Public Structure BespokenStruct
        Public Name As String
    End Structure

    Public Structure OrderItemStruct
        Public ScopeCode As Integer
        Public Name As String
        Public Number As Decimal
        Public Numerator As Integer
        Public IsCash As Boolean
        Public Bespokens As List(Of BespokenStruct)
    End Structure

    Public Structure OrderDateStruct
        Public DayName As String
        Public DateText As String
    End Structure

    Public Structure OrderStruct
        Public Items As List(Of OrderItemStruct)
        Public OrderNumber As Integer
        Public DailyNumber As String
        Public PagerNumber As Integer
        Public OrderType As Integer
        Public HallType As Integer
        Public ClubId As Integer
        Public OrderDate As OrderDateStruct
        Public OrderTime As Integer
        Public IsEdited As Boolean
        Public IsReprint As Boolean
    End Structure

    ''' <summary>
    ''' The text as a barcode can carry it: its printable ASCII characters, the rest left out.
    ''' </summary>
    Public Function PrepareBarcodeText(ByVal _Text As String) As String
        Return New String(If(_Text, "").Where(Function(c) c >= " "c AndAlso c <= "~"c).ToArray())
    End Function

End Module
End Namespace
