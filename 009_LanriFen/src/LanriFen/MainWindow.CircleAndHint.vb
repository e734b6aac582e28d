' Handles a press on a circle image and runs the hint workflow that follows it. The image name's
' suffix chooses the hint text, the channel state and which reserve and number values are copied
' into Cfg. The hint grid is then shown and a background thread starts. That thread checks the
' idle waiter, may load reservations and reload the menu, and raises the shared Updated event.
' Hint_Completed is attached before the thread starts and detaches itself when that event arrives.
Imports System
Imports System.IO.Ports
Imports System.Windows.Media.Animation
Imports System.Threading
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports IxmeVan
Imports LanriFen.MainWindow

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

#Region "get order"

    Private WithEvents thePhonePage As New PhonePage
    Private WithEvents theRecipePage As New RecipePage
    Private WithEvents theConfirmPage As New ConfirmPage
    Private WithEvents thePayBillPage As New PayBillPage
    Private WithEvents theDeliveryPage As New DeliveryPage
    Private WithEvents theMelliCodePage As New MelliCodePage
    Private WithEvents theBoneCodePage As New BoneCodePage
    Private WithEvents theGuestNumberPage As New GuestNumberPage
    Private WithEvents theTableNumberPage As New TableNumberPage


#End Region

    Public Shared Event Updated As UpdatedEventHandler
    ''' <summary>
    ''' Set only when the pressed image's name contains "Circle".
    ''' </summary>
    Dim isOut As Boolean
    Private Sub Circle_Down(ByVal sender As Image, ByVal e As System.EventArgs)
        Try
            If (sender IsNot Nothing AndAlso sender.Name.Contains("Circle")) Then
                isOut = True
            End If
#Region "Loading Hint Window"
            ' The part after the first underscore selects the branch. For example, "x_Circle6"
            ' yields "Circle6" and copies the second reserve and number set. Any suffix other than
            ' Circle4 or Circle6 uses the third set. Circle4 leaves CReserve and CNumber
            ' unchanged.
            If (Cfg.IdleWaiterEnabled AndAlso sender.Name.Split("_").Length > 1) Then
                If (sender Is Nothing) Then Exit Sub
                If sender.Name.Split("_")(1) = "Circle4" Then
                    HintTxt.Text = "تا پایان کار منتظر می مانیم"
                    Cfg.ChannelState2 = ChannelStates.En
                ElseIf sender.Name.Split("_")(1) = "Circle6" Then
                    HintTxt.Text = "به محض آماده شدن غذای شما، پیام داده خواهد شد"
                    Cfg.ChannelState2 = ChannelStates.Ar
                    Cfg.CReserve = Cfg.CReserve2
                    Cfg.CNumber = Cfg.CNumber2
                Else
                    HintTxt.Text = "پس از تحویل سفارش می توانید تا پایان کار در سالن استراحت کنید"
                    Cfg.ChannelState2 = ChannelStates.Fa
                    Cfg.CReserve = Cfg.CReserve3
                    Cfg.CNumber = Cfg.CNumber3
                End If
            Else
                ' With the idle waiter disabled or no underscore in the name, only the channel
                ' state changes.
                Cfg.ChannelState2 = ChannelStates.Fa
            End If
            HintGrid.Margin = New Thickness(0, 0, 0, 0)
            HintGrid.Visibility = Windows.Visibility.Visible
            ' Cleared here and set again by Hint_Completed once the background thread reports
            ' back.
            da_Finished = False
            RotateNo_Max = 1
            da_Completed(Nothing, Nothing)
            ' Removing before adding keeps Hint_Completed attached at most once, even after
            ' repeated presses. Updated is Shared, so the subscription holds this window.
            RemoveHandler Updated, AddressOf Hint_Completed
            AddHandler Updated, AddressOf Hint_Completed
            Dim theThead As New Thread(AddressOf MainThreadHint)
            theThead.Start()
            ' Starts recording only when it is enabled and no earlier recording thread is alive,
            ' so at most one runs.
            If (Cfg.VidRECEnabled AndAlso (VidRECThread Is Nothing OrElse VidRECThread.IsAlive = False)) Then
                VidRECThread = New Thread(AddressOf RecThread)
                VidRECThread.SetApartmentState(ApartmentState.STA)
                VidRECThread.Priority = ThreadPriority.Lowest
                VidRECThread.Start()
            End If
#End Region
        Catch ex As Exception
            ex.Source = "LanriFen.MainWindow.Circle_down"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    Private Sub MainThreadHint()
        Try
            ' Updated is raised on this worker thread, so its handlers run here and not on the UI
            ' thread.
            If (CheckIdleWaiter() = False) Then
                RaiseEvent Updated(False)
            Else
                nCReserve = WaiterApi.LoadCReserve()
                ReloadWaiterMenu()
                RaiseEvent Updated(True)
            End If
        Catch ex As Exception
            ex.Source = "LanriFen.MainWindow.MainThread"
            KioskModule.LogError(ex, False)
        End Try

    End Sub
    Private Sub Hint_Completed(v As Boolean)
        Try
            da_Finished = True

            ' Invoke blocks until the empty delegate runs at Background priority, so the call
            ' returns only after higher-priority dispatcher work queued ahead of it.
            MyDispatcher.Invoke(DispatcherPriority.Background,
                                Sub()

                                End Sub)
            RemoveHandler Updated, AddressOf Hint_Completed
        Catch ex As Exception
            ex.Source = "LanriFen.MainWindow.Hint_Completed"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
