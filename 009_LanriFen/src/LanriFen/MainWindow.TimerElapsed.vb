' Runs a timer-driven sequence of timed hints and automatic page actions for the kiosk window,
' stepping through stages as ticks arrive. Each Elapsed event updates three shared counters:
' Timer_Count, Timer_g and the stage counter Timer_i. Every second tick, the handler checks
' CurrentPage and page or flag state to decide which single stage value, if any, applies now. On a
' match it passes that TimerVal stage and the current page to TheMain_Hint_MovingBackComplete
' through MyDispatcher.Invoke, and usually resets Timer_i so the sequence restarts. The other
' partial parts of MainWindow set the state read here: CurrentPage, the is* flags and the page
' objects' completion properties.
Imports System.Timers
Imports System.Windows.Threading
Imports System.Windows.Markup
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "Timer_Elapsed"

    ''' <summary>
    ''' Every stage decision depends on Timer_i reaching an exact TimerVal value, so code elsewhere
    ''' that resets Timer_i or changes CurrentPage restarts or redirects the countdown.
    ''' </summary>
    Private Sub tim_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tim.Elapsed
        Try
            ' Keeps Timer_Count between 1 and 10000: for example, 9999 becomes 10000, and 10000
            ' wraps back to 1.
            Timer_Count = (Timer_Count Mod 10000) + 1
            ' Timer_g halves the rate of the stage counter. Starting from 0, the first tick makes
            ' it 1 (odd, so nothing happens), and the second makes it 2, which is reset to 0 and
            ' advances Timer_i once.
            Timer_g += 1
            If Timer_g Mod 2 = 0 Then
                Timer_g = 0
                Timer_i = Timer_i + 1
                ' Timer_i stays between 0 and 99, and 99 plus one wraps to 0, so only stage values
                ' in that range can ever match below.
                Timer_i = Timer_i Mod 100

                ' With no page shown, the stage counter is held at 0, so no countdown builds up
                ' until a page becomes current.
                If CurrentPage = Page.Non Then
                    Timer_i = 0
                ElseIf CurrentPage = Page.Main Then
                    ' On the main page, the first true flag in this If/ElseIf chain wins, and only
                    ' the stages of that branch are checked on this tick; lower flags are ignored
                    ' while a higher one is set.
                    If isNum Or isAdd Then

                        Select Case Timer_i
                            Case TimerVal.NumberRemove
                                ' Invoke is synchronous, so this thread waits until TheMain_Hint_MovingBackComplete
                                ' has run on the dispatcher. Each call passes the stage and the
                                ' page that was current when it was chosen.
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.NumberRemove, CurrentPage)
                                Timer_i = 0
                        End Select

                    ElseIf isMainOrderPos Then
                        Select Case Timer_i
                            Case TimerVal.NumberBasketRemove
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.NumberBasketRemove, CurrentPage)
                                Timer_i = 0
                        End Select
                    ElseIf isMainOrderDescPos Then
                        ' Only SelectedGoodRemove resets Timer_i here, so after BespokenRemove
                        ' fires, counting continues and the other case of this block can still
                        ' match on a later tick.
                        Select Case Timer_i
                            Case TimerVal.BespokenRemove
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.BespokenRemove, CurrentPage)
                            Case TimerVal.SelectedGoodRemove
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.SelectedGoodRemove, CurrentPage)
                                Timer_i = 0
                        End Select
                    ElseIf isUserExit Then
                        Select Case Timer_i
                            Case TimerVal.UserExitRemove
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.UserExitRemove, CurrentPage)
                                Timer_i = 0
                        End Select
                    ElseIf isGoodAdded AndAlso AddedGoodsCount > 1 Then
                        Select Case Timer_i
                            Case TimerVal.GoodCanRemove
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.GoodCanRemove, CurrentPage)
                                Timer_i = 0
                        End Select

                    ElseIf isAutoExit Then
                        Select Case Timer_i
                            Case TimerVal.AutoExitUp
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.AutoExitUp, CurrentPage)
                                Timer_i = 0
                        End Select
                    ElseIf thenoMainOrders And Timer_i = TimerVal.mainpageHint Then
                        ' Timer_i is not reset after this hint, so it keeps counting, and the
                        ' check runs again only after wrapping at 100.
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.mainpageHint, CurrentPage)

                    Else
                        ' With no special main-page flag set, the exit menu stage resets the
                        ' counter. The mainpageExit stage does not reset it, so counting carries
                        ' on after it.
                        Select Case Timer_i
                            Case TimerVal.mainpageExitMenueShow
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.mainpageExitMenueShow, CurrentPage)
                                Timer_i = 0
                            Case TimerVal.mainpageExit
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.mainpageExit, CurrentPage)
                        End Select
                    End If
                ElseIf CurrentPage = Page.MelliCodePage Then
                    ' MelliCodePage, PhonePage and TableNumberPage share the thePhonePage* stage
                    ' values and differ only in which page object is queried. The completion stage
                    ' fires only when the entry is complete, and the first hint only when it is
                    ' not.
                    If Timer_i = TimerVal.thePhonePageNumberComplete And _
                                theMelliCodePage.MelliCodeComplete Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageNumberComplete, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageResetButtImage And _
                                theMelliCodePage.MelliCodeSelectedNum IsNot Nothing Then
                        ' Runs only when the page has a selected number, i.e. the property is not
                        ' Nothing.
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageResetButtImage, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageFirstHint And _
                                            Not theMelliCodePage.MelliCodeComplete Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageFirstHint, CurrentPage)

                    ElseIf Timer_i = TimerVal.thePhonePageSecondHint Then
                        ' The second hint has no page condition and fires whenever its stage value
                        ' is reached.
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageSecondHint, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageRemove Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageRemove, CurrentPage)
                        ' Only the remove stage restarts the sequence; earlier stages leave
                        ' Timer_i running so later ones can follow.
                        Timer_i = 0
                    End If
                ElseIf CurrentPage = Page.PhonePage Then
                    If Timer_i = TimerVal.thePhonePageNumberComplete And _
                                thePhonePage.PhoneComplete Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageNumberComplete, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageResetButtImage And _
                                thePhonePage.PhoneSelectedNum IsNot Nothing Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageResetButtImage, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageFirstHint And _
                                            Not thePhonePage.PhoneComplete Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageFirstHint, CurrentPage)

                    ElseIf Timer_i = TimerVal.thePhonePageSecondHint Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageSecondHint, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageRemove Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageRemove, CurrentPage)
                        Timer_i = 0
                    End If
                ElseIf CurrentPage = Page.BoneCodePage Then
                    ' BoneCodePage uses just three of the shared stages: reset-button image,
                    ' second hint and remove. It has no completion or first-hint step.
                    If Timer_i = TimerVal.thePhonePageResetButtImage And _
                                theBoneCodePage.BoneCodeSelectedNum IsNot Nothing Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageResetButtImage, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageSecondHint Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageSecondHint, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageRemove Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageRemove, CurrentPage)
                        Timer_i = 0
                    End If

                ElseIf CurrentPage = Page.PayBillPage Then
                    ' The remove countdown runs only while the POS is idle.
                    If thePayBillPage.POSBusy = False Then
                        Select Case Timer_i
                            Case TimerVal.thePayBillPageRemove
                                MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePayBillPageRemove, CurrentPage)
                                Timer_i = 0
                        End Select
                    Else

                        ' While the POS is busy, the counter is pinned at 0, so the full remove
                        ' delay starts again once it becomes idle.
                        Timer_i = 0
                    End If
                ElseIf CurrentPage = Page.RecipePage Then
                    ' RecipePage, DeliveryPage, GuestNumberPage and ConfirmPage each have a single
                    ' remove stage that fires and then restarts the count.
                    Select Case Timer_i
                        Case TimerVal.theRecipePageRemove
                            MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.theRecipePageRemove, CurrentPage)
                            Timer_i = 0
                    End Select
                ElseIf CurrentPage = Page.DeliveryPage Then
                    Select Case Timer_i
                        Case TimerVal.theDeliveryPageRemove
                            MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.theDeliveryPageRemove, CurrentPage)
                            Timer_i = 0
                    End Select
                ElseIf CurrentPage = Page.GuestNumberPage Then
                    Select Case Timer_i
                        Case TimerVal.theGuestNumberPageRemove
                            MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.theGuestNumberPageRemove, CurrentPage)
                            Timer_i = 0
                    End Select
                ElseIf CurrentPage = Page.ConfirmPage Then
                    Select Case Timer_i
                        Case TimerVal.theConfirmPageRemove
                            MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.theConfirmPageRemove, CurrentPage)
                            Timer_i = 0
                    End Select
                ElseIf CurrentPage = Page.TableNumberPage Then
                    ' Same staged sequence as PhonePage, driven by theTableNumberPage's
                    ' TableComplete and TableSelectedNum.
                    If Timer_i = TimerVal.thePhonePageNumberComplete And _
                                theTableNumberPage.TableComplete Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageNumberComplete, CurrentPage)

                    ElseIf Timer_i = TimerVal.thePhonePageResetButtImage And _
                                 theTableNumberPage.TableSelectedNum IsNot Nothing Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageResetButtImage, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageFirstHint And _
                                            Not theTableNumberPage.TableComplete Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageFirstHint, CurrentPage)

                    ElseIf Timer_i = TimerVal.thePhonePageSecondHint Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageSecondHint, CurrentPage)
                    ElseIf Timer_i = TimerVal.thePhonePageRemove Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New TimerHandlerDelegate(AddressOf TheMain_Hint_MovingBackComplete), TimerVal.thePhonePageRemove, CurrentPage)
                        Timer_i = 0
                    End If
                End If
            End If


        Catch ex As Exception
            ' Any exception raised here or by the dispatched handler is tagged with this source
            ' and logged with False as the second argument. It is not rethrown, so later Elapsed
            ' events keep running.
            ex.Source = "Timer_Elapsed"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
