Imports System.Threading
Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The order's settings and records"

    ''' <summary>
    ''' The order's pages and payments as the kiosk is set up: which pages the checkout shows,
    ''' how take-away and receipts go, the card terminals, the shop code and the tax.
    ''' </summary>
    Private NotInheritable Class theSecuritySettings
        Public Shared HavePhonePage As Boolean
        Public Shared HaveMelliCodePage As Boolean
        Public Shared HaveDeliveryPage As Boolean
        Public Shared HaveGuestCounts As Boolean
        Public Shared HaveTableNumberPageFor0 As Boolean
        Public Shared HaveWaiterPage As Boolean
        Public Shared HaveAddressPage As Boolean
        Public Shared HaveCustomerNamePage As Boolean
        Public Shared HavePosPayment As Boolean = True
        Public Shared WelcomeScreen As Boolean
        ''' <summary>
        ''' 1 for the dining room, 2 for take-away, 3 for both.
        ''' </summary>
        Public Shared TakeAway As Integer
        Public Shared ReadTakeAway As Integer
        Public Shared TaxPercent As Short
        Public Shared CanSendSms As Boolean
        Public Shared UsePcPos As Boolean = True
        Public Shared UseOldPcPos As Boolean
        Public Shared OmidPayPcPosMode As Integer
        Public Shared SadadPcposMode As Integer
        Public Shared ShopCodeConfig As Short
        Public Shared ValtetecOrderNum As Integer
        Public Shared OrderSourceIs0 As Boolean = True
        Public Shared OrderSourceIs1 As Boolean
        Public Shared OrderSourceIs3 As Boolean
        Public Shared OrderSourceIs7 As Boolean
        Public Shared QueueDistributIs0 As Boolean
        Public Shared QueueDistributIs1 As Boolean
    End Class

    ''' <summary>
    ''' What the customer gave on the checkout pages.
    ''' </summary>
    Private Structure OrderInputs
        Public thePhoneNum As String
        Public theMelliCodeNumber As String
        Public theDeliveryZone As Integer
        Public theArrivalTime As Integer
        Public theArrivalDays As Integer
        Public theGuestCount As Integer
        Public theDeliveryCost As Long
        Public theOrderPrice As ULong
        Public theOrderDiscount As ULong
    End Structure
    Private theIOSaves As OrderInputs

    Private Enum PcPosType
        NewPcPos
        OldPcPos
        SadadPcPos
    End Enum

    ''' <summary>
    ''' The invoice's number and shop codes, and how it is paid.
    ''' </summary>
    Private Structure FactorInfo
        Public FactorCode As Long
        Public ThreePointShopCode As Integer
        Public LastFourPointShopCode As Integer
        Public PaymentType As PcPosType
    End Structure
    Private AllFactorInfo As FactorInfo

    ''' <summary>
    ''' The old card readers of the kiosk; none here.
    ''' </summary>
    Private NotInheritable Class KioskTools
        Public Shared AryaCashCardDeviceList As String() = New String() {}
    End Class

    ''' <summary>
    ''' The basket: one line (struct AH) for each good with its count, options and discount.
    ''' </summary>
    Private theFoodCart As New List(Of KioskModule.BasketLine)
    ''' <summary>
    ''' The waiters whose barcode the kiosk knows; a table order needs one.
    ''' </summary>
    Private theBarcodeWaiters As String() = New String() {}

    ''' <summary>
    ''' The orders already open at the kiosk's tables; a new table number is asked only when
    ''' there are none.
    ''' </summary>
    Private NotInheritable Class BasketData
        Public Shared BasketList As New List(Of KioskModule.BasketLine)

        Public Shared Sub LoadBasket(ByVal _TableNumber As Integer)
            BasketList = New List(Of KioskModule.BasketLine)
        End Sub
    End Class

    Private Structure ValtetecOrder
        Public OrderShopNum As Integer
        Public OrderKioskNum As Integer
        Public GuestNumber As Integer
        Public TableNum As Integer
        Public OutLineDayTicked As Integer
        Public OutLineTikedNum As Integer
        Public ServerNumber As Integer
    End Structure

    ''' <summary>
    ''' The order's numbers as the shop's server gave them.
    ''' </summary>
    Private NotInheritable Class SalonData
        Public Shared ValtetecOrderData As ValtetecOrder
    End Class

    Private Delegate Sub NoArgDelegate()

    Private NotInheritable Class DispatcherArgs
        Public Shared ReadOnly Empty As Object() = New Object() {}
    End Class

#End Region

#Region "Checkout"

    ''' <summary>
    ''' No good of the basket can be paid otherwise than in cash, and the kiosk takes no cash.
    ''' </summary>
    Private Sub NoPayResource()
        MsgShow("هیچ روش پرداختی برای کالاهای انتخاب شده فعال نیست", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
    End Sub

    ''' <summary>
    ''' The main screen again, with the menu bar, after the checkout began.
    ''' </summary>
    Private Sub RefreshScreen()
        HintCan.Visibility = Visibility.Hidden
        If MsgGrid IsNot Nothing Then MsgGrid.Visibility = Visibility.Hidden
    End Sub

    ''' <summary>
    ''' Says the order's prompt: -1 for the one that asks to go on with the order.
    ''' </summary>
    Private Sub PlayVoiceOrder(ByVal _Index As Integer)
        If _Index < 0 Then
            Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.PageLoad)
        Else
            played_strings(_Index)
        End If
    End Sub

    ''' <summary>
    ''' Leaves the checkout for the main screen, the order kept.
    ''' </summary>
    Private Sub CancelToHome()
        myPageTransit.ShowPage(Nothing)
        MyGrid.Children.Remove(myPageTransit)
        If MainMenuBar IsNot Nothing AndAlso Not MainCanvas.Children.Contains(MainMenuBar) Then MainCanvas.Children.Add(MainMenuBar)
        CurrentPage = Page.Main
        IsOrderButtonClicked = False
    End Sub

#End Region

End Class
End Namespace
