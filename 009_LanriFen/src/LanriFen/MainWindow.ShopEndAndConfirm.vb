' Runs the kiosk's checkout step. A press on the order button checks the cart, computes a factor
' code and then routes the customer. In cash mode it shows a confirm page; otherwise the count of
' enabled card-reader devices decides between a delivery page and a single fixed payment type. A
' single device leads to a phone page, a national-code page, or straight to payment or order
' saving. The confirm page's approve handler repeats that device routing, and its deny handler
' restores the main screen. IsOrderButtonClicked, MainMenuBar, myPageTransit, CurrentPage and
' AllFactorInfo are shared between these handlers.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports WpfPageTransitions

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

#Region "Confromations"

    ''' <summary>
    ''' Taken off MainCanvas while an order flow is shown, and added back when the total is over the
    ''' limit or the order is denied.
    ''' </summary>
    Private MainMenuBar As Canvas
    ''' <summary>
    ''' Host for the order pages; a fresh instance is created for each order and removed again on
    ''' deny.
    ''' </summary>
    Private myPageTransit As PageTransition
    ''' <summary>
    ''' Guards against a second order press starting another flow; every path that abandons the flow
    ''' sets it back to False.
    ''' </summary>
    Private IsOrderButtonClicked As Boolean

#End Region

    ''' <summary>
    ''' Both buttons are handled here and told apart by the sender's Name. A call with e set to
    ''' Nothing passes the repeat-press guard even when the flag is already set.
    ''' </summary>
    Private Sub ShopEnd_Down(Sender As Image, e As EventArgs)
        Try
            If Sender.Name = "AboutUsButton" Then
                ' The About Us button only prints and then leaves, so no order state is touched.
                PrintAboutUs.PrinterName = PrinterName
                PrintAboutUs.FastPrint = SettingItems.AutoPrinter
                PrintAboutUs.Print_AboutUs()
                Exit Sub
            End If

            If Sender.Name = "OrderButton" Then
                ' Not applies to the comparison first, so the flow runs when the flag is False or
                ' when e is Nothing.
                If Not IsOrderButtonClicked = True Or e Is Nothing Then
                    AllFactorInfo = Nothing
                    Dim GetOnePayResource As Boolean = False
                    ' At least one cart item must have NotEligible False; an empty cart or a cart
                    ' of only ineligible items goes to NoPayResource.
                    For Each q In theFoodCart
                        If q.NotEligible = False Then
                            GetOnePayResource = True
                            Exit For
                        End If
                    Next
                    If GetOnePayResource = False Then
                        NoPayResource()
                        Exit Sub
                    End If

                    mplayer.Stop()

                    MainCanvas.Children.Remove(MainMenuBar)
                    MyGrid.Children.Remove(myPageTransit)

                    ' The cart is copied to an array so the total is computed over a fixed set of
                    ' items.
                    Dim activeResources = theFoodCart.ToArray()

                    Dim persianAlphabet As Short = theSecuritySettings.ShopCodeConfig

                    Dim FactorCode As Long = KioskModule.BasketTotal(activeResources, persianAlphabet, AllFactorInfo.LastFourPointShopCode, AllFactorInfo.ThreePointShopCode, 0, 0, 0, 0, 0)
                    ' Over the limit, only the menu bar is restored. The flag is still False at
                    ' this point, so the next press can retry.
                    If FactorCode > 500000000 Then
                        MsgShow(My.Resources.NumberOrderMoreThanLimit, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, My.Resources.ErrorDesc)
                        MainCanvas.Children.Add(MainMenuBar)
                        Exit Sub
                    End If

                    ' Queued at Background priority, so RefreshScreen runs after this handler has
                    ' returned.
                    MyDispatcher.BeginInvoke(DispatcherPriority.Background, New NoArgDelegate(AddressOf RefreshScreen))

                    ' Set only after the checks pass, so an early exit above leaves the button
                    ' usable.
                    IsOrderButtonClicked = True

                    myPageTransit = New PageTransition
                    ' A z-index of 10 keeps the page host above the other children of MyGrid.
                    Panel.SetZIndex(myPageTransit, 10)
                    MyGrid.Children.Add(myPageTransit)
                    myPageTransit.TransitionType = PageTransitionType.Fade

                    ' In cash mode no device routing happens here; theConfirmPage_ApproveDown does
                    ' it once the customer approves.
                    If SettingItems.IsCashMode = True Then
                        theConfirmPage = New ConfirmPage
                        myPageTransit.ShowPage(theConfirmPage)
                        CurrentPage = Page.ConfirmPage
                    Else

                        ' CShort(True) is -1, so the sum is minus the number of enabled devices
                        ' and Abs turns it into a count. For example, UsePcPos and IsSadadPcPos
                        ' both True give -1 + 0 + -1 + 0 = -2, so the count is 2. The old device
                        ' counts only when its device list is non-empty.
                        Dim deviceCount As Integer = Math.Abs(CShort(theSecuritySettings.UsePcPos) + CShort(theSecuritySettings.UseOldPcPos And KioskTools.AryaCashCardDeviceList.Length > 0) + CShort(SettingItems.IsSadadPcPos) + CShort(SettingItems.IsOmidPayPcPos))

                        If deviceCount < 2 Then 'only one PcPos
                            ' The checks are made in order: UsePcPos, then OmidPay, then the old
                            ' device with devices present. Sadad is the fallback, which also
                            ' applies when the count is 0.
                            Dim CanPcPos As PcPosType
                            If theSecuritySettings.UsePcPos = True Then
                                CanPcPos = PcPosType.NewPcPos
                            ElseIf SettingItems.IsOmidPayPcPos = True Then
                                CanPcPos = PcPosType.NewPcPos
                            ElseIf theSecuritySettings.UseOldPcPos = True And KioskTools.AryaCashCardDeviceList.Length > 0 Then
                                CanPcPos = PcPosType.OldPcPos
                            Else
                                CanPcPos = PcPosType.SadadPcPos
                            End If
                            AllFactorInfo.PaymentType = CanPcPos
                            ' A phone page takes priority over a national-code page; payment
                            ' starts here only when neither is configured.
                            If theSecuritySettings.HavePhonePage = True Then

                                thePhonePage = New PhonePage
                                myPageTransit.ShowPage(thePhonePage)
                                CurrentPage = Page.PhonePage

                            ElseIf theSecuritySettings.HaveMelliCodePage = True Then
                                theMelliCodePage = New MelliCodePage
                                myPageTransit.ShowPage(theMelliCodePage)
                                CurrentPage = Page.MelliCodePage

                            Else

                                ' Each mode flag is True only for the setting values 1 and 3.
                                Dim OmidPayMode As Boolean = theSecuritySettings.OmidPayPcPosMode = 1 Or theSecuritySettings.OmidPayPcPosMode = 3
                                Dim SadadMode As Boolean = theSecuritySettings.SadadPcposMode = 1 Or theSecuritySettings.SadadPcposMode = 3
                                If OmidPayMode Or theSecuritySettings.CanSendSms = True Then
                                    PayPrice(theSecuritySettings.CanSendSms, FactorCode, OmidPayMode, SadadMode, 0, 0, "")
                                Else
                                    ' The order is saved directly only while the main page is
                                    ' current; on any other page the flag is cleared instead.
                                    If CurrentPage = Page.Main = True Then
                                        Dim gg As DataRow = SaveOrder("", AllFactorInfo.PaymentType, 0, 1, {""}, "", 0, 0, AllFactorInfo.ThreePointShopCode, AllFactorInfo.LastFourPointShopCode, AllFactorInfo.FactorCode, 0, True)
                                    Else
                                        IsOrderButtonClicked = False
                                    End If
                                End If

                            End If
                        Else
                            ' Two or more enabled devices skip choosing a payment type here and
                            ' open the delivery page.
                            theDeliveryPage = New DeliveryPage
                            myPageTransit.ShowPage(theDeliveryPage)
                            CurrentPage = Page.DeliveryPage
                        End If

                    End If

                    MainCanvas.Children.Remove(MainMenuBar)

                Else
                    ' A repeated press is recorded through LogError, together with the flag, event
                    ' args, page and payment type, rather than thrown.
                    Dim OrderException As New Exception(IsOrderButtonClicked.ToString() & " | " & e.ToString() & " | " & CurrentPage.ToString() & " | " & AllFactorInfo.PaymentType.ToString())
                    OrderException.Source = "ShopEnd_Down"
                    KioskModule.LogError(OrderException, False)
                End If
            End If
        Catch ex As Exception
            ' Clearing the flag after any failure lets the customer press the order button again.
            IsOrderButtonClicked = False
            ex.Source = My.Resources.ShopEndFunctionName
            KioskModule.LogError(ex, False)

        End Try
    End Sub

#Region "Empty/Cancel"
    ''' <summary>
    ''' Repeats the device routing from ShopEnd_Down once the cash-mode confirmation is approved.
    ''' The factor code is computed only on the direct-payment branch. SaveOrder is allowed from
    ''' either the main or the confirm page.
    ''' </summary>
    Private Sub theConfirmPage_ApproveDown() Handles theConfirmPage.ApproveDown

        Try
            ' Assigning a WithEvents field moves the Handles bindings to the new instance, so
            ' later approve and deny events come from it.
            theConfirmPage = New ConfirmPage
            Dim deviceCount As Integer = Math.Abs(CShort(theSecuritySettings.UsePcPos) + CShort(theSecuritySettings.UseOldPcPos And KioskTools.AryaCashCardDeviceList.Length > 0) + CShort(SettingItems.IsSadadPcPos) + CShort(SettingItems.IsOmidPayPcPos))

            If deviceCount < 2 Then 'only one PcPos

                Dim CanPcPos As PcPosType
                If theSecuritySettings.UsePcPos = True Then
                    CanPcPos = PcPosType.NewPcPos
                ElseIf SettingItems.IsOmidPayPcPos = True Then
                    CanPcPos = PcPosType.NewPcPos
                ElseIf theSecuritySettings.UseOldPcPos = True And KioskTools.AryaCashCardDeviceList.Length > 0 Then
                    CanPcPos = PcPosType.OldPcPos
                Else
                    CanPcPos = PcPosType.SadadPcPos
                End If
                AllFactorInfo.PaymentType = CanPcPos

                If theSecuritySettings.HavePhonePage = True Then

                    thePhonePage = New PhonePage
                    myPageTransit.ShowPage(thePhonePage)
                    CurrentPage = Page.PhonePage


                ElseIf theSecuritySettings.HaveMelliCodePage = True Then
                    theMelliCodePage = New MelliCodePage
                    myPageTransit.ShowPage(theMelliCodePage)
                    CurrentPage = Page.MelliCodePage
                Else

                    Dim activeResources = theFoodCart.ToArray()
                    Dim persianAlphabet As Short = theSecuritySettings.ShopCodeConfig
                    Dim FactorCode As Long = KioskModule.BasketTotal(activeResources, persianAlphabet, AllFactorInfo.LastFourPointShopCode, AllFactorInfo.ThreePointShopCode, 0, 0, 0, 0, 0)

                    Dim OmidPayMode As Boolean = theSecuritySettings.OmidPayPcPosMode = 1 Or theSecuritySettings.OmidPayPcPosMode = 3
                    Dim SadadMode As Boolean = theSecuritySettings.SadadPcposMode = 1 Or theSecuritySettings.SadadPcposMode = 3
                    If OmidPayMode Or theSecuritySettings.CanSendSms = True Then
                        PayPrice(theSecuritySettings.CanSendSms, FactorCode, OmidPayMode, SadadMode, 0, 0, "")
                    Else
                        If CurrentPage = Page.Main Or CurrentPage = Page.ConfirmPage Then
                            Dim gg As DataRow = SaveOrder("", AllFactorInfo.PaymentType, 0, 1, {""}, "", 0, 0, AllFactorInfo.ThreePointShopCode, AllFactorInfo.LastFourPointShopCode, AllFactorInfo.FactorCode, 0, True)
                        End If
                    End If
                End If

            Else

                theDeliveryPage = New DeliveryPage
                myPageTransit.ShowPage(theDeliveryPage)
                CurrentPage = Page.DeliveryPage

            End If


        Catch ex As Exception
            ex.Source = My.Resources.theConfirmPageApproveDown
            KioskModule.LogError(ex, False)
        End Try


    End Sub



    ''' <summary>
    ''' Returns to the main screen. The menu bar is shown again, the page host is removed, and the
    ''' order state and flag are reset so a new order can begin.
    ''' </summary>
    Private Sub theConfirmPage_DenyDown() Handles theConfirmPage.DenyDown
        Try
            IsOrderButtonClicked = False
            MainCanvas.Children.Add(MainMenuBar)
            MyGrid.Children.Remove(myPageTransit)
            CurrentPage = Page.Main
            AllFactorInfo = Nothing

        Catch ex As Exception
            ex.Source = My.Resources.theConfirmPageDesc
            KioskModule.LogError(ex, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
