Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The menu as the shop's database gives it (GetKharidDarkhastList)"

    ''' <summary>
    ''' The buyer's limits and permissions (from the first byte flags of the person's row), the
    ''' menu's language, the most of a good an order may hold, the order types' settings.
    ''' </summary>
    Private Enum enumInfoTaraz
        Haghighi
        Hoghooghi
    End Enum

    Private Enum enumLanguage
        Fa
        En
        Ar
    End Enum

    Private Class PersonInfo
        Public InfoTaraz As enumInfoTaraz
        Public IsKharidNaghdi As Boolean
        Public LimitDarkhast As Boolean
        Public TedadMaxDarkhast As Integer
        Public TedadBarDarkhast As Integer
        Public TedadBarByTaraz As Integer
        Public ExceptionValue As Byte
        Public AllowKharidNaghdi As Boolean
        Public AllowKharidKart As Boolean
        Public AllowTashilatarzi As Boolean
        Public AllowDefaultTasilat As Boolean
        Public AllowTaidMoshtari As Boolean
        Public AllowMoshtariHoghooghi As Boolean
        Public Language As enumLanguage
        Public MaxCount As Integer
        Public OrderType3Setting As Object
        Public OrderType4Setting As Object
    End Class

    Dim myPersonInfo As New PersonInfo

    ''' <summary>
    ''' This kiosk's number: bit KioskNumber of a good's kiosks field says whether it shows here.
    ''' </summary>
    Private Class KioskInfo
        Public KioskNumber As Integer
    End Class

    Dim myKioskInfo As New KioskInfo

    Private Structure CategoryInfo
        Public ID As Integer
        Public Name As String
        Public ImageName As String
        Public IsVisible As Boolean
        Public IsSpecial As Boolean
        Public DisplayKind As Integer
        Public ParentID As Integer
        Public IsActive As Boolean
    End Structure

    Private Structure OptionItem
        Public ID As Integer
        Public Name As String
        Public Price As Decimal
        Public IsDefault As Boolean
        Public IsRequired As Boolean
        Public GroupID As Integer
    End Structure

    Private Structure ProductTag
        Public ID As Integer
        Public Name As String
    End Structure

    Private Structure ProductInfo
        Public ID As Integer
        Public CategoryID As Integer
        Public Code As String
        Public Name As String
        Public Description As String
        Public Price As Decimal
        Public OffPrice As Decimal
        Public Weight As Decimal
        Public UnitCount As Decimal
        Public PrepareTime As Integer
        Public Kind As Integer
        Public Image As Byte()
        Public Rank As Integer
        Public IsNew As Boolean
        Public IsPopular As Boolean
        Public IsSpecial As Boolean
        Public IsVisible As Boolean
        Public IsActive As Boolean
        Public ShowInKiosk As Boolean
        Public HasStockControl As Boolean
        Public DailyLimit As Integer
        Public Stock As Decimal
        Public MaxCount As Integer
        Public SortOrder As Integer
        Public PrinterGroup As Integer
        Public PromotionAmount As Decimal
        Public ChildProductIDs As Integer()
        Public Options As List(Of OptionItem)
        Public Tags As List(Of ProductTag)
    End Structure

    Private Structure StationInfo
        Public ID As Integer
        Public Name As String
        Public IsActive As Boolean
    End Structure

    Private Structure OptionGroupInfo
        Public ID As Integer
        Public Title As String
        Public MaxSelect As Integer
        Public MinSelect As Integer
        Public Description As String
        Public IsMultiSelect As Boolean
        Public IsActive As Boolean
        Public CategoryID As Integer
        Public OrderTypeID As Integer
    End Structure

    Private Structure OrderTypeInfo
        Public ID As Integer
        Public Name As String
        Public NameEn As String
        Public IsActive As Boolean
    End Structure

    Private Structure MediaItem
        Public ID As Integer
        Public Name As String
        Public FilePath As String
        Public Value As String
    End Structure

    Private Structure PrinterInfo
        Public ID As Integer
        Public Name As String
        Public IsActive As Boolean
        Public PrinterType As Integer
        Public StationID As Integer
    End Structure

    ''' <summary>
    ''' The menu the load fills: the categories (each one's products, and those not a child of
    ''' another), their subcategories, the options and their groups, the tags, the goods on
    ''' promotion, the stations, order types, the kiosk's and the menu's films and pictures (by
    ''' kind), the printers; the last load's error text.
    ''' </summary>
    Dim ErrorDisp As String = ""
    Dim Categories As CategoryInfo() = New CategoryInfo() {}
    Dim CategoryProducts As List(Of ProductInfo)() = New List(Of ProductInfo)() {}
    Dim CategoryMainProducts As List(Of ProductInfo)() = New List(Of ProductInfo)() {}
    Dim SubCategories As CategoryInfo() = New CategoryInfo() {}
    Dim SubCategoryLists As List(Of CategoryInfo)() = New List(Of CategoryInfo)() {}
    Dim AllOptions As OptionItem() = New OptionItem() {}
    Dim OptionGroups As OptionGroupInfo() = New OptionGroupInfo() {}
    Dim ProductTags As ProductTag() = New ProductTag() {}
    Dim PromotionProducts As New List(Of ProductInfo)
    Dim Stations As StationInfo() = New StationInfo() {}
    Dim OrderTypes As OrderTypeInfo() = New OrderTypeInfo() {}
    Dim KioskMedia As MediaItem() = New MediaItem() {}
    Dim KioskMediaType1, KioskMediaType2, KioskMediaOther As New List(Of MediaItem)
    Dim MenuMedia As MediaItem() = New MediaItem() {}
    Dim MenuMediaType1, MenuMediaType2, MenuMediaOther As New List(Of MediaItem)
    Dim Printers As PrinterInfo() = New PrinterInfo() {}

    ''' <summary>
    ''' Whether the shop's database answers (the settings' connection), by the kiosk's own check.
    ''' </summary>
    Private Function IsServerConnected() As Boolean
        Return KioskData.CanConnect()
    End Function

    ''' <summary>
    ''' The idle timer stops while the menu loads (True starts it again); False when it cannot be
    ''' handled.
    ''' </summary>
    Private Function CheckTimerAndStopService(ByVal _Restart As Boolean) As Boolean
        Try
            If tim IsNot Nothing Then tim.Enabled = _Restart
            Return True
        Catch ex As Exception
            ex.Source = "CheckTimerAndStopService"
            KioskModule.LogError(ex, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Whether a row's flag column is zero (a row not taken off the menu).
    ''' </summary>
    Private Function IsImageZero(ByVal _Value As Object) As Boolean
        Return Convert.ToInt64(_Value) = 0
    End Function

#End Region

End Class
End Namespace
