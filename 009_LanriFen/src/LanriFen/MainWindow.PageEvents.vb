' Handles events raised by the kiosk's child pages (bone code, guest number, table number, recipe)
' inside the main window. The approve handlers total the basket with KioskModule.BasketTotal and
' derive a delivery type and two take-away flags from theSecuritySettings. They then step forward
' through a fixed order: table number page, phone page, Melli code page, and finally payment
' through PayPrice or a direct SaveOrder. Values entered on a page are written to
' SalonData.ValtetecOrderData before moving on, so later steps read them from there. Deny and
' close handlers hand off to PayPrice, ShopEnd_Down or ExiteIma_Down, and every handler logs
' exceptions through KioskModule.LogError instead of rethrowing.
Imports System.Data.SqlClient
Imports System.Windows.Media.Animation
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports LanriFen.A

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

#Region " Args "

    ''' <summary>
    ''' Animated by HintPlay when the table number page is approved with an empty number; its Width
    ''' is used to center it horizontally.
    ''' </summary>
    Private TheDeleteImage As Image
    Private ThePageTransitions As WpfPageTransitions.PageTransition
#End Region

#Region " Event ------------------------------------------------ "

    ''' <summary>
    ''' Rejecting the bone code still leads to payment: the basket is totalled and PayPrice is
    ''' called with the POS setting, while the ticket and count arguments of BasketTotal are
    ''' throwaway locals.
    ''' </summary>
    Private Sub theBoneCodePage_DenyDown() Handles theBoneCodePage.DenyDown
        Try


            Dim theDeliveryType As Integer
            ' A missing delivery page, or a delivery type of 0 (Nothing for Integer), falls back
            ' to type 2.
            If Not theDeliveryPage Is Nothing AndAlso theDeliveryPage.theDeliveryType <> Nothing Then theDeliveryType = theDeliveryPage.theDeliveryType Else theDeliveryType = 2
            ' True when TakeAway is 3, when TakeAway 1 meets delivery type 2, or when TakeAway 2
            ' meets type 1; e.g. TakeAway = 1 with no delivery page gives type 2 and so True,
            ' while TakeAway = 1 with type 1 gives False. Or and And here evaluate both sides.
            Dim Ac_Jam_Sef_09 As Boolean = theSecuritySettings.TakeAway = 3 Or (theSecuritySettings.TakeAway = 1 And theDeliveryType = 2) Or (theSecuritySettings.TakeAway = 2 And theDeliveryType = 1)
            ' Same rule as the line above, applied to ReadTakeAway.
            Dim Ac_Jam_Pish_09 As Boolean = theSecuritySettings.ReadTakeAway = 3 Or (theSecuritySettings.ReadTakeAway = 1 And theDeliveryType = 2) Or (theSecuritySettings.ReadTakeAway = 2 And theDeliveryType = 1)
            Dim RegNum As KioskModule.BasketLine() = theFoodCart.ToArray
            Dim theVelueSS As Short = theSecuritySettings.ValtetecOrderNum
            Dim theNum As ULong = Nothing
            Dim theNum9 As ULong = Nothing
            Dim theNum2 As ULong = Nothing
            Dim FinalNum As Integer = Nothing
            Dim FinalNumSS As Integer = Nothing

            Dim Ac_Jam As Long = KioskModule.BasketTotal(RegNum, theVelueSS, theNum, theNum9, theNum2, FinalNum, FinalNumSS, 0, 0)
            PayPrice(theSecuritySettings.HavePosPayment, Ac_Jam, Ac_Jam_Sef_09, Ac_Jam_Pish_09, 0, 0, "")

        Catch ex As Exception
            ' Each handler in this file sets a different Source value before logging, so the
            ' logged entries differ by handler.
            ex.Source = ChrW(24452)
            KioskModule.LogError(ex, False)
        End Try

        ' Placed after the Try block, so it runs whether or not the payment step threw.
        MsgOk_Down(Nothing, Nothing)
    End Sub

#Region " Add Page "

    ''' <summary>
    ''' Approving the guest count picks the next step from the settings in order: table number page,
    ''' phone page, Melli code page, payment, or saving the order directly; the first condition that
    ''' holds wins.
    ''' </summary>
    Private Sub theGuestNumberPage_ApproveDown() Handles theGuestNumberPage.ApproveDown
        Try
            ' Stored first because the order created below reads GuestNumber back from
            ' ValtetecOrderData.
            SalonData.ValtetecOrderData.GuestNumber = theGuestNumberPage.GuestNumberNum
            Dim RegNum As KioskModule.BasketLine() = theFoodCart.ToArray
            Dim theVelueSS As Short = theSecuritySettings.ValtetecOrderNum
            Dim theNum2 As ULong = Nothing
            Dim FinalNum As Integer = Nothing
            Dim FinalNumSS As Integer = Nothing

            ' The order data's ticket fields are passed here, the same fields later handed to
            ' SaveOrder.
            Dim Ac_Jam As Long = KioskModule.BasketTotal(RegNum, theVelueSS, SalonData.ValtetecOrderData.OutLineTikedNum, SalonData.ValtetecOrderData.OutLineDayTicked, theNum2, FinalNum, FinalNumSS, 0, 0)
            Dim theDeliveryType As Integer
            If Not theDeliveryPage Is Nothing AndAlso theDeliveryPage.theDeliveryType <> Nothing Then theDeliveryType = theDeliveryPage.theDeliveryType Else theDeliveryType = 2
            Dim Ac_Jam_Sef_09 As Boolean = theSecuritySettings.TakeAway = 3 Or (theSecuritySettings.TakeAway = 1 And theDeliveryType = 2) Or (theSecuritySettings.TakeAway = 2 And theDeliveryType = 1)
            Dim Ac_Jam_Pish_09 As Boolean = theSecuritySettings.ReadTakeAway = 3 Or (theSecuritySettings.ReadTakeAway = 1 And theDeliveryType = 2) Or (theSecuritySettings.ReadTakeAway = 2 And theDeliveryType = 1)

            ' BasketList is checked right after this call, so the table page test sees whatever
            ' LoadBasket(-1) left in it.
            BasketData.LoadBasket(-1)

            ' The table number page is shown only when no baskets are listed, the setting for that
            ' case is on, and either the delivery type is 1 or there are no waiter barcodes.
            If (BasketData.BasketList Is Nothing OrElse BasketData.BasketList.Count = 0) AndAlso theSecuritySettings.HaveTableNumberPageFor0 AndAlso (theDeliveryPage.theDeliveryType = 1 Or theBarcodeWaiters.Length = 0) Then

                theTableNumberPage = New TableNumberPage
                CurrentPage = Page.TableNumberPage
                myPageTransit.ShowPage(theTableNumberPage)
            ElseIf theSecuritySettings.HavePhonePage Then
                thePhonePage = New PhonePage
                CurrentPage = Page.PhonePage
                myPageTransit.ShowPage(thePhonePage)
            ElseIf theSecuritySettings.HaveMelliCodePage Then
                theMelliCodePage = New MelliCodePage
                CurrentPage = Page.MelliCodePage
                myPageTransit.ShowPage(theMelliCodePage)
            ElseIf Ac_Jam_Sef_09 Or theSecuritySettings.HavePosPayment Then
                PayPrice(theSecuritySettings.HavePosPayment, Ac_Jam, Ac_Jam_Sef_09, Ac_Jam_Pish_09, 0, 0, "")
            Else
                SaveOrder("", SalonData.ValtetecOrderData.OrderShopNum, SalonData.ValtetecOrderData.OrderKioskNum, 1, {""}, "", SalonData.ValtetecOrderData.GuestNumber, SalonData.ValtetecOrderData.TableNum, SalonData.ValtetecOrderData.OutLineDayTicked, SalonData.ValtetecOrderData.OutLineTikedNum, SalonData.ValtetecOrderData.ServerNumber, 0, True)
            End If


            Return

        Catch ex As Exception
            ex.Source = ChrW(24501)
            KioskModule.LogError(ex, False)
        End Try

    End Sub
    Private Sub theGuestNumberPage_DenyDown() Handles theGuestNumberPage.DenyDown
        Try
            ' ShopEnd_Down receives a new Image as sender, with its Name set to a fixed value, and
            ' Nothing for the event args.
            ShopEnd_Down(New Image() With {.Name = ChrW(21633)}, Nothing)
        Catch ex As Exception
            ex.Source = ChrW(24546)
            KioskModule.LogError(ex, False)
        End Try
        MsgOk_Down(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Mirrors the guest number approval without the table page step; an empty TableNum shows a
    ''' hint and stays on the page instead of advancing.
    ''' </summary>
    Private Sub theTableNumberPage_ApproveDown() Handles theTableNumberPage.ApproveDown
        Try
            If theTableNumberPage.TableNum = "" Then
                ' The hint image is centered horizontally, e.g. ScreenWidth 1080 and image Width
                ' 200 give a left of 540 - 100 = 440, and placed just below TableText, shifted by
                ' MainGrid's top margin.
                HintPlay(TheDeleteImage, (ScreenWidth / 2) - TheDeleteImage.Width / 2, theTableNumberPage.TableText.Margin.Top + theTableNumberPage.MainGrid.Margin.Top + theTableNumberPage.TableText.Height, 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
            Else
                ' Stored before any branch, because CreateNewOrder reads TableNum from
                ' ValtetecOrderData.
                SalonData.ValtetecOrderData.TableNum = theTableNumberPage.TableNum
                Dim RegNum As KioskModule.BasketLine() = theFoodCart.ToArray
                Dim theVelueSS As Short = theSecuritySettings.ValtetecOrderNum
                Dim theNum2 As ULong = Nothing
                Dim FinalNum As Integer = Nothing
                Dim FinalNumSS As Integer = Nothing

                Dim Ac_Jam As Long = KioskModule.BasketTotal(RegNum, theVelueSS, SalonData.ValtetecOrderData.OutLineTikedNum, SalonData.ValtetecOrderData.OutLineDayTicked, theNum2, FinalNum, FinalNumSS, 0, 0)
                Dim theDeliveryType As Integer
                If Not theDeliveryPage Is Nothing AndAlso theDeliveryPage.theDeliveryType <> Nothing Then theDeliveryType = theDeliveryPage.theDeliveryType Else theDeliveryType = 2
                Dim Ac_Jam_Sef_09 As Boolean = theSecuritySettings.TakeAway = 3 Or (theSecuritySettings.TakeAway = 1 And theDeliveryType = 2) Or (theSecuritySettings.TakeAway = 2 And theDeliveryType = 1)
                Dim Ac_Jam_Pish_09 As Boolean = theSecuritySettings.ReadTakeAway = 3 Or (theSecuritySettings.ReadTakeAway = 1 And theDeliveryType = 2) Or (theSecuritySettings.ReadTakeAway = 2 And theDeliveryType = 1)

                If theSecuritySettings.HavePhonePage Then
                    thePhonePage = New PhonePage
                    CurrentPage = Page.PhonePage
                    myPageTransit.ShowPage(thePhonePage)
                ElseIf theSecuritySettings.HaveMelliCodePage Then
                    theMelliCodePage = New MelliCodePage
                    CurrentPage = Page.MelliCodePage
                    myPageTransit.ShowPage(theMelliCodePage)
                ElseIf Ac_Jam_Sef_09 Or theSecuritySettings.HavePosPayment Then
                    PayPrice(theSecuritySettings.HavePosPayment, Ac_Jam, Ac_Jam_Sef_09, Ac_Jam_Pish_09, 0, 0, "")
                Else
                    SaveOrder("", SalonData.ValtetecOrderData.OrderShopNum, SalonData.ValtetecOrderData.OrderKioskNum, 1, {""}, "", SalonData.ValtetecOrderData.GuestNumber, SalonData.ValtetecOrderData.TableNum, SalonData.ValtetecOrderData.OutLineDayTicked, SalonData.ValtetecOrderData.OutLineTikedNum, SalonData.ValtetecOrderData.ServerNumber, 0, True)
                End If
            End If
        Catch ex As Exception
            ex.Source = ChrW(24601)
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    Private Sub theTableNumberPage_DenyDown() Handles theTableNumberPage.DenyDown
        Try
            ' Same hand-off as the guest number deny handler, with its own Source value in the
            ' catch.
            ShopEnd_Down(New Image() With {.Name = ChrW(21633)}, Nothing)
        Catch ex As Exception
            ex.Source = ChrW(24646)
            KioskModule.LogError(ex, False)
        End Try
        MsgOk_Down(Nothing, Nothing)
    End Sub

#End Region

#End Region

#Region " Reset "
    ''' <summary>
    ''' Closing the recipe page runs the exit handler, passing a new Image with its Name set as the
    ''' sender.
    ''' </summary>
    Private Sub theRecipePage_Close() Handles theRecipePage.Close
        Try
            ExiteIma_Down(New Image() With {.Name = ChrW(8700)}, Nothing)
        Catch ex As Exception
            ex.Source = ChrW(24701)
            KioskModule.LogError(ex, False)
        End Try
    End Sub
#End Region
End Class
End Namespace
