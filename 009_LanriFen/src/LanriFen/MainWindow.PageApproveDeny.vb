' Handles the approve and cancel events of the delivery, phone and MelliCode pages, choosing which
' page comes next and when an order is paid for or saved. Each page's answers go into theIOSaves,
' and later handlers read them back when they call PayPrice or SaveOrder. Every approve path that
' ends the flow recomputes the basket total with KioskModule.BasketTotal and derives the delivery
' type and two take-away flags the same way. It then pays when take-away or POS payment applies,
' and otherwise saves the order directly. Cancel handlers either unwind to the start screen or
' call CancelToHome, and each then calls MsgOk_Down.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.Math
Imports WpfPageTransitions
Imports System.Net.Sockets
Imports KICCCPCPOSDLLTotal


Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    Private thePage As Page
    Private MainCanvas_ShopEnded As Canvas
    Private thePageSwichter As PageTransition
    ''' <summary>
    ''' Reset to False whenever the delivery page is cancelled.
    ''' </summary>
    Private theIsBackFromPayPage As Boolean

    ''' <summary>
    ''' Approve on the phone page: it validates the number, stores it, and then either shows the
    ''' MelliCode page or finishes the order.
    ''' </summary>
    Private Sub ApproveDown_Page_7(theValue As Integer) Handles thePhonePage.ApproveDown
        Try
            ' Numbers shorter than 9 characters show a hint centred just below the phone text box
            ' (text top margin plus grid top margin plus text height). If thePhonePage is Nothing,
            ' the check is skipped and the flow goes on with an empty number.
            If thePhonePage IsNot Nothing AndAlso thePhonePage.PhoneNum.Length < 9 Then
                HintPlay(HintImage, CInt(ScreenWidth / 2 - HintImage.Width / 2), CInt(thePhonePage.PhoneText.Margin.Top + thePhonePage.MainGrid.Margin.Top + thePhonePage.PhoneText.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
            Else
                ' An empty or missing number stores an empty string; otherwise the number is
                ' stored after a fixed label, as the text passed to SaveOrder.
                theIOSaves.thePhoneNum = If(thePhonePage Is Nothing OrElse thePhonePage.PhoneNum = "", "", " شماره همراه ارسال کننده:" & thePhonePage.PhoneNum)
                Dim theTotal As Long = CLng(KioskModule.BasketTotal(theFoodCart.ToArray(), theSecuritySettings.TaxPercent, theIOSaves.theOrderPrice, theIOSaves.theOrderDiscount, 0, 0, 0, 0, 0))
                ' A missing delivery page or a type of 0 is treated as type 2.
                Dim theDeliveryType As Integer = If(theDeliveryPage Is Nothing OrElse theDeliveryPage.theDeliveryType = 0,
                                                                2, theDeliveryPage.theDeliveryType)
                ' And binds tighter than Or, so setting 3 matches any type, 1 matches only type 2,
                ' and 2 matches only type 1. For example, TakeAway=1 with type 1 gives False.
                ' ReadTakeAway below follows the same rule.
                Dim theTakeAwayState As Boolean = (theSecuritySettings.TakeAway = 3 Or
                                                                theSecuritySettings.TakeAway = 1 And theDeliveryType = 2 Or
                                                                theSecuritySettings.TakeAway = 2 And theDeliveryType = 1)
                Dim theReadTakeAway As Boolean = (theSecuritySettings.ReadTakeAway = 3 Or
                                                                theSecuritySettings.ReadTakeAway = 1 And theDeliveryType = 2 Or
                                                                theSecuritySettings.ReadTakeAway = 2 And theDeliveryType = 1)
                ' When the MelliCode page is enabled, payment or saving is left to
                ' ApproveDown_Page_MelliCode, which repeats these calculations after the code is
                ' entered.
                If theSecuritySettings.HaveMelliCodePage Then
                    theMelliCodePage = New MelliCodePage()

                    CurrentPage = Page.MelliCodePage
                    myPageTransit.ShowPage(theMelliCodePage)
                Else
                    If theTakeAwayState Or theSecuritySettings.HavePosPayment Then
                        PayPrice(theSecuritySettings.HavePosPayment, theTotal, theTakeAwayState, theReadTakeAway, 0, 0, "")
                    Else
                        ' The fourth argument is fixed at 1 here, while the MelliCode handler
                        ' passes its event value instead.
                        SaveOrder(theIOSaves.thePhoneNum, theIOSaves.theDeliveryZone, theIOSaves.theArrivalTime, 1, New String() {""}, "", CUInt(theIOSaves.theGuestCount), CUInt(theIOSaves.theArrivalDays), CULng(theIOSaves.theOrderDiscount), CULng(theIOSaves.theOrderPrice), CULng(theIOSaves.theDeliveryCost), 0, True)
                    End If
                End If
            End If
        Catch ex As Exception
            ex.Source = "E120"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Delivery page confirmed: it stores zone, cost and arrival, then walks the optional pages in
    ''' order (guest count, table number, phone, MelliCode) and pays or saves once none applies.
    ''' </summary>
    Private Sub App_1(theZone As Integer, theArrivalTime As Integer, theDeliveryCost As Integer) Handles theDeliveryPage.App
        Try
            theIOSaves.theDeliveryCost = theDeliveryCost
            ' theArrivalTime packs days in the thousands and the time below them. For example,
            ' 2030 gives time 30 and days 2.
            theIOSaves.theArrivalTime = theArrivalTime Mod 1000

            ' At exactly 1000 the time becomes 0 and theArrivalDays keeps whatever value it had
            ' before.
            If theArrivalTime > 1000 Then
                theIOSaves.theArrivalDays = theArrivalTime \ 1000
            End If

            theIOSaves.theDeliveryZone = theZone
            Call PlayVoiceOrder(-1)
            ' The guest count page appears only for delivery type 1.
            If theSecuritySettings.HaveGuestCounts = True AndAlso theDeliveryPage.theDeliveryType = 1 Then
                theGuestNumberPage = New GuestNumberPage()

                CurrentPage = Page.GuestNumberPage
                myPageTransit.ShowPage(theGuestNumberPage)
            Else
                ' The table number page is offered only for an empty BasketData list, and only for
                ' delivery type 1 or when no barcode waiters are configured.
                If (BasketData.BasketList Is Nothing OrElse BasketData.BasketList.Count() = 0) AndAlso theSecuritySettings.HaveTableNumberPageFor0 = True AndAlso (theDeliveryPage.theDeliveryType = 1 Or theBarcodeWaiters.Length = 0) Then
                    theTableNumberPage = New TableNumberPage()

                    CurrentPage = Page.TableNumberPage
                    myPageTransit.ShowPage(theTableNumberPage)
                Else
                    If theSecuritySettings.HavePhonePage Then
                        thePhonePage = New PhonePage()

                        CurrentPage = Page.PhonePage
                        myPageTransit.ShowPage(thePhonePage)
                    Else
                        If theSecuritySettings.HaveMelliCodePage Then
                            Me.theMelliCodePage = New MelliCodePage()

                            CurrentPage = Page.MelliCodePage
                            myPageTransit.ShowPage(theMelliCodePage)
                        Else
                            Dim theTotal As Long = CLng(KioskModule.BasketTotal(theFoodCart.ToArray(), theSecuritySettings.TaxPercent, theIOSaves.theOrderPrice, theIOSaves.theOrderDiscount, 0, 0, 0, 0, 0))
                            Dim theDeliveryType As Integer = If(theDeliveryPage Is Nothing OrElse theDeliveryPage.theDeliveryType = 0,
                                                                2, theDeliveryPage.theDeliveryType)
                            Dim theTakeAwayState As Boolean = (theSecuritySettings.TakeAway = 3 Or
                                                                theSecuritySettings.TakeAway = 1 And theDeliveryType = 2 Or
                                                                theSecuritySettings.TakeAway = 2 And theDeliveryType = 1)
                            Dim theReadTakeAway As Boolean = (theSecuritySettings.ReadTakeAway = 3 Or
                                                                theSecuritySettings.ReadTakeAway = 1 And theDeliveryType = 2 Or
                                                                theSecuritySettings.ReadTakeAway = 2 And theDeliveryType = 1)
                            If theTakeAwayState Or theSecuritySettings.HavePosPayment Then
                                PayPrice(theSecuritySettings.HavePosPayment, theTotal, theTakeAwayState, theReadTakeAway, 0, 0, "")
                            Else
                                ' No phone page or MelliCode page was shown, so the phone number
                                ' and MelliCode are empty and the guest count is 0.
                                SaveOrder("", theIOSaves.theDeliveryZone, theIOSaves.theArrivalTime, 1, New String() {""}, "", 0, CUInt(theIOSaves.theArrivalDays), CULng(theIOSaves.theOrderDiscount), CULng(theIOSaves.theOrderPrice), CULng(theIOSaves.theDeliveryCost), 0, True)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ex.Source = "E119"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Approve on the MelliCode page; this is the last step before paying or saving, whichever page
    ''' led here.
    ''' </summary>
    Private Sub ApproveDown_Page_MelliCode(theNumber As Integer) Handles theMelliCodePage.ApproveDown
        Try
            ' Codes shorter than 10 characters show the same hint as the phone page, positioned
            ' under MelliCodeText.
            If theMelliCodePage.MelliCodeNum.Length < 10 Then
                HintPlay(HintImage, CInt(ScreenWidth / 2 - HintImage.Width / 2), CInt(theMelliCodePage.MelliCodeText.Margin.Top + theMelliCodePage.MainGrid.Margin.Top + theMelliCodePage.MelliCodeText.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
            Else
                theIOSaves.theMelliCodeNumber = If(theMelliCodePage Is Nothing, "", theMelliCodePage.MelliCodeNum)
                Dim theTotal As Long = CLng(KioskModule.BasketTotal(theFoodCart.ToArray(), theSecuritySettings.TaxPercent, theIOSaves.theOrderPrice, theIOSaves.theOrderDiscount, 0, 0, 0, 0, 0))
                Dim theDeliveryType As Integer = If(theDeliveryPage Is Nothing OrElse theDeliveryPage.theDeliveryType = 0,
                                                                2, theDeliveryPage.theDeliveryType)
                Dim theTakeAwayState As Boolean = (theSecuritySettings.TakeAway = 3 Or
                                                                theSecuritySettings.TakeAway = 1 And theDeliveryType = 2 Or
                                                                theSecuritySettings.TakeAway = 2 And theDeliveryType = 1)
                Dim theReadTakeAway As Boolean = (theSecuritySettings.ReadTakeAway = 3 Or
                                                                theSecuritySettings.ReadTakeAway = 1 And theDeliveryType = 2 Or
                                                                theSecuritySettings.ReadTakeAway = 2 And theDeliveryType = 1)
                If theTakeAwayState Or theSecuritySettings.HavePosPayment Then
                    PayPrice(theSecuritySettings.HavePosPayment, theTotal, theTakeAwayState, theReadTakeAway, 0, 0, "")
                Else
                    ' Unlike the other save paths, the fourth argument comes from this event, and
                    ' the stored phone number and MelliCode are passed along.
                    SaveOrder(theIOSaves.thePhoneNum, theIOSaves.theDeliveryZone, theIOSaves.theArrivalTime, CUShort(theNumber), New String() {""}, theIOSaves.theMelliCodeNumber, CUInt(theIOSaves.theGuestCount), CUInt(theIOSaves.theArrivalDays), CULng(theIOSaves.theOrderDiscount), CULng(theIOSaves.theOrderPrice), CULng(theIOSaves.theDeliveryCost), 0, True)
                End If
            End If
        Catch ex As Exception
            ex.Source = "E121"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel on the delivery page returns the kiosk to its starting state.
    ''' </summary>
    Private Sub DenyDown_Page_7() Handles theDeliveryPage.DenyDown
        Try
            theIsBackFromPayPage = False

            ' With a welcome screen, an Image named "ShopEnd" is built and handed to ShopEnd_Down
            ' so that the normal shop-end handling runs.
            If theSecuritySettings.WelcomeScreen Then
                Dim theImage As New Image
                theImage.Name = "ShopEnd"
                ShopEnd_Down(theImage, Nothing)
            Else
                ' Without a welcome screen, the menu bar is restored, the page host is removed and
                ' the collected answers are dropped.
                MainCanvas.Children.Add(MainMenuBar)
                MyGrid.Children.Remove(myPageTransit)
                CurrentPage = Page.Main
                theIOSaves = Nothing
            End If

        Catch ex As Exception
            ex.Source = "E25"
            KioskModule.LogError(ex, False)
        End Try
        ' Called after the Try block, so it runs even when an exception was logged.
        MsgOk_Down(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Cancel on the phone page goes back to the start only when at most one earlier page in the
    ''' flow is enabled.
    ''' </summary>
    Private Sub DenyDown_Page_7_1() Handles thePhonePage.DenyDown
        Try
            ' CShort(True) is -1 in VB, so the sum is minus the number of enabled pages and Abs
            ' turns it into a count. For example, delivery and address pages enabled give -2, then
            ' 2, so CancelToHome runs.
            If Math.Abs(CShort(theSecuritySettings.HaveDeliveryPage) +
                CShort(theSecuritySettings.HaveWaiterPage And theBarcodeWaiters.Length > 0) +
                CShort(theSecuritySettings.HaveAddressPage) +
                CShort(theSecuritySettings.HaveCustomerNamePage)) < 2 Then
                DenyDown_Page_7()
            Else
                CancelToHome()
            End If
        Catch ex As Exception
            ex.Source = "E26"
            KioskModule.LogError(ex, False)
        End Try
        ' When the DenyDown_Page_7 branch was taken, MsgOk_Down has already run once inside it and
        ' runs again here.
        MsgOk_Down(Nothing, Nothing)
    End Sub

End Class
End Namespace
