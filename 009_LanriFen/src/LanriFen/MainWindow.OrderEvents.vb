' Handles the kiosk's order callbacks for cancellation, reservation and saving. Each public
' handler sets da_Finished, queues its matching underscore method on MyDispatcher at Background
' priority so UI elements are touched on the dispatcher thread, and then detaches itself so it
' runs once per subscription. _OrderCanceled chooses the next step from the security settings.
' _OrderReserved either copies the returned row into TheFoundOrder and shows the pay-bill page, or
' resets the click flags and reports an invalid number.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports WpfPageTransitions

Namespace LanriFen
Partial Public Class MainWindow

    Inherits Window

    ''' <summary>
    ''' Raised by OrderCancel on both success and failure, so a subscriber such as OrderCanceled
    ''' always gets control back.
    ''' </summary>
    Public Shared Event Canceled As CanceledEventHandler

    Private pagetran As PageTransition
    Private LastClick As Boolean
    Private BoneLastClick As Boolean
    ''' <summary>
    ''' Page that _OrderReserved restores as LastPage when no reservation row comes back.
    ''' </summary>
    Private LastActivePage As Page


    ''' <summary>
    ''' Calls GetCacheValue with the same key up to four times and stops at the first True result.
    ''' Canceled is raised either way, even if an exception is logged.
    ''' </summary>
    Public Sub OrderCancel(ByVal ID As String)
        Try
            If Not MDRemote.GetCacheValue(CacheKey.distributeIDBId & ID & GuIDCache, False, 60UI) Then
                If Not MDRemote.GetCacheValue(CacheKey.distributeIDBId & ID & GuIDCache, False, 60UI) Then
                    If Not MDRemote.GetCacheValue(CacheKey.distributeIDBId & ID & GuIDCache, False, 60UI) Then
                        MDRemote.GetCacheValue(CacheKey.distributeIDBId & ID & GuIDCache, False, 60UI)
                    End If
                End If
            End If

            RaiseEvent Canceled()
        Catch o As Exception
            o.Source = "OrderCancel"
            KioskModule.LogError(o, False)
            RaiseEvent Canceled()
        End Try
    End Sub
    Public Sub OrderCanceled()
        Try
            da_Finished = True
            MyDispatcher.BeginInvoke(DispatcherPriority.Background, New CanceledInvoker(AddressOf _OrderCanceled))
            ' Detaching here makes the handler one-shot, so a later Canceled event does not queue
            ' _OrderCanceled twice unless it is re-subscribed.
            RemoveHandler Canceled, AddressOf OrderCanceled
        Catch o As Exception
            o.Source = "OrderCanceled"
            KioskModule.LogError(o, False)
        End Try
    End Sub

    Public Sub _OrderCanceled()
        Try
            HintGrid.Visibility = Visibility.Hidden
            TheFoundOrder.OrderGuid = Nothing
            TheFoundOrder.LoadedOrder = False
            If theSecuritySettings.QueueDistributIs0 Then
                ErrorHint(1)
            ElseIf theSecuritySettings.QueueDistributIs1 Then
                ' With no delivery page, or a delivery type of 0, it reserves with type 2 and
                ' saloon 0. Otherwise it uses the page's type and saloon.
                ReserveOrder(If(theDeliveryPage IsNot Nothing AndAlso theDeliveryPage.theDeliveryType <> 0, theDeliveryPage.theDeliveryType, 2),
                             If(theDeliveryPage IsNot Nothing AndAlso theDeliveryPage.theDeliveryType <> 0, theDeliveryPage.theSaloonID, 0),
                             TheFoundOrder.OrderNumber)
            Else
                ' CShort(True) is -1, so Abs of the sum counts the enabled sources. For example,
                ' sources 0 and 3 on gives -2, then 2, then TryAnotehrOrderNum. OrderSourceIs1
                ' counts only when TakeCodeDeliveryScan is non-empty.
                Select Case System.Math.Abs(CShort(theSecuritySettings.OrderSourceIs0) + CShort(theSecuritySettings.OrderSourceIs1 And TakeCodeDeliveryScan.Length > 0) + CShort(theSecuritySettings.OrderSourceIs3) + CShort(theSecuritySettings.OrderSourceIs7))
                    Case Is < 2
                        LoadCancel()
                    Case Else
                        TryAnotehrOrderNum()

                End Select
            End If

        Catch o As Exception
            o.Source = "CanceledOrder"
            KioskModule.LogError(o, False)
        End Try
    End Sub

    Public Sub OrderReserved(ByVal _Ro As DataRow)
        Try
            da_Finished = True
            MyDispatcher.BeginInvoke(DispatcherPriority.Background, New Reserved(AddressOf _OrderReserved), _Ro)
            RemoveHandler OrderManager.Reserve, AddressOf OrderReserved
        Catch ex As Exception
            ex.Source = "OrderReserved"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Expects columns 0–4, 6 and 7 as ID, public number, GUID, total, status, discount percent and
    ''' discount sum. A Nothing row means the order number was not found.
    ''' </summary>
    Public Sub _OrderReserved(ByVal DTRow As DataRow)
        Try
            HintGrid.Visibility = Visibility.Hidden
            If DTRow IsNot Nothing Then
                If DTRow(0) IsNot DBNull.Value Then TheFoundOrder.ID = CInt(DTRow(0))
                If DTRow(1) IsNot DBNull.Value Then TheFoundOrder.PublicNumber = CInt(DTRow(1))
                If DTRow(2) IsNot DBNull.Value Then TheFoundOrder.OrderGuid = DTRow(2)

                ' A total of zero or less leaves the existing TotalPrice unchanged.
                If DTRow(3) IsNot DBNull.Value AndAlso DTRow(3) > 0 Then

                    TheFoundOrder.TotalPrice = CULng(DTRow(3))
                End If
                If DTRow(4) IsNot DBNull.Value Then TheFoundOrder.Status = CInt(DTRow(4))

                If DTRow(6) IsNot DBNull.Value Then TheFoundOrder.DiscountPercent = CInt(DTRow(6))
                If DTRow(7) IsNot DBNull.Value Then TheFoundOrder.DiscountSum = CInt(DTRow(7))

                Report = Report & " شماره سفارش: " &
                                        CStr(TheFoundOrder.ID)
                LastPage = Page.PayBillPage
                myPageTransit.ShowPage(thePayBillPage)
            Else
                ' Clears every LastClick flag on this window and on each created page, so the user
                ' can submit again after the message.
                LastClick = False
                BoneLastClick = False

                LastPage = LastActivePage
                MsgShow(NotExistedOrderNumber, MsgBoxStyle.Exclamation, "شماره سفارش نامعتبر")

                If theGuestNumberPage IsNot Nothing Then theGuestNumberPage.LastClick = False
                If theMelliCodePage IsNot Nothing Then theMelliCodePage.LastClick = False
                If theBoneCodePage IsNot Nothing Then theBoneCodePage.LastClick = False
                If theDeliveryPage IsNot Nothing Then theDeliveryPage.LastClick = False
                If thePayBillPage IsNot Nothing Then thePayBillPage.LastClick = False
                If thePhonePage IsNot Nothing Then thePhonePage.LastClick = False
            End If
        Catch o As Exception
            o.Source = "OrderReserved"
            KioskModule.LogError(o, False)
        End Try
    End Sub

    Public Sub OrderSaved(ByVal _Ro As DataRow)
        Try
            da_Finished = True
            MyDispatcher.BeginInvoke(DispatcherPriority.Background, New Reserved(AddressOf _OrderSaved), _Ro)
            ' Detaches from OrderManager.Reserve, the same event OrderReserved uses, so the save
            ' result is handled once.
            RemoveHandler OrderManager.Reserve, AddressOf OrderSaved
        Catch o As Exception
            o.Source = "OrderSaved"
            KioskModule.LogError(o, False)
        End Try
    End Sub

End Class
End Namespace
