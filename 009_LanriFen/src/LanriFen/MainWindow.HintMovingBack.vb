' Handles one timed step for whichever screen is current, given a timer index and a page value.
' For most data-entry pages the index picks one action: replay the hint pointer under a control,
' reset the selected key image, run a first or second hint routine through the dispatcher, or
' dismiss the page. Confirm, Delivery, GuestNumber, Recipe and PayBill pages are dismissed
' whatever the index. On the main page a chain of UI flags is tested in order, and only the first
' state found is closed or hinted. Any exception is tagged with the method name and logged instead
' of thrown.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' The If/ElseIf chains mean at most one page branch runs per call, and inside a page at most
    ''' one index action runs. The one exception is the separate NumberComplete check, which sits
    ''' before each page's own chain.
    ''' </summary>
    Private Sub TheMain_Hint_MovingBackComplete(ByVal Indx As Integer, ByVal PageValue As Page)
        Try


            If PageValue = Page.ConfirmPage Then

                theConfirmPage_DenyDown()
            ElseIf PageValue = Page.DeliveryPage Then
                DenyDown_Page_7()
            ElseIf PageValue = Page.GuestNumberPage Then
                theGuestNumberPage_DenyDown()
            ElseIf PageValue = Page.TableNumberPage Then

                ' Uses And, not AndAlso, so TableComplete is always read. Both tests must be true.
                ' The X value centres HintImage under Approve: with Approve left 100, grid left
                ' 50, Approve width 200 and hint width 40, X = 100 + 50 + 100 - 20 = 230. The Y
                ' value is Approve's bottom edge, and the animation runs along Canvas.Top.
                If Indx = TimerVal.thePhonePageNumberComplete And theTableNumberPage.TableComplete Then
                    HintPlay(HintImage, CInt(theTableNumberPage.Approve.Margin.Left + theTableNumberPage.MainGrid.Margin.Left + theTableNumberPage.Approve.Width / 2 - HintImage.Width / 2), CInt(theTableNumberPage.Approve.Margin.Top + theTableNumberPage.MainGrid.Margin.Top + theTableNumberPage.Approve.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                End If

                ' This chain is separate from the check above, so a NumberComplete index that
                ' fails the completeness test still falls through here and matches none of these
                ' branches.
                If Indx = TimerVal.thePhonePageResetButtImage Then
                    Dim tmp As New BitmapImage

                    ' Only a selected key named "Phone60" gets the alternate icon file. Every
                    ' other key gets the default icon.
                    If theTableNumberPage.TableSelectedNum.Name = "Phone60" Then
                        tmp = LoadImage("onvan/PhoneIcon64x.png", Rotation.Rotate0)
                    Else
                        tmp = LoadImage("onvan/PhoneIcon64.png", Rotation.Rotate0)
                    End If
                    theTableNumberPage.TableSelectedNum.Source = tmp
                ElseIf Indx = TimerVal.thePhonePageFirstHint Then
                    ' Dispatcher.Invoke is synchronous: this call blocks until the hint routine
                    ' has run at Background priority, after pending higher-priority work.
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf TableFirstHint), HintStep.First)
                ElseIf Indx = TimerVal.thePhonePageSecondHint Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf TableHint), HintStep.Second)
                    ' The pointer is centred on the screen and placed at the bottom edge of the
                    ' text field. CInt rounds halves to even, so 230.5 becomes 230.
                    HintPlay(HintImage, CInt(ScreenWidth / 2 - HintImage.Width / 2), CInt(theTableNumberPage.TableText.Margin.Top + theTableNumberPage.MainGrid.Margin.Top + theTableNumberPage.TableText.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                ElseIf Indx = TimerVal.thePhonePageRemove Then
                    theTableNumberPage_DenyDown()
                End If
            ElseIf PageValue = Page.RecipePage Then
                ' Dismisses the recipe page through the same handler as an exit press. A new Image
                ' named "ExitePic" is passed as the sender, with no event arguments.
                Dim TheExiteIma As Image = New Image
                TheExiteIma.Name = "ExitePic"
                ExiteIma_Down(TheExiteIma, Nothing)
            ElseIf PageValue = Page.PayBillPage Then
                thePayBillPage_DenyDown()

            ElseIf PageValue = Page.MelliCodePage Then
                ' Follows the same steps as the table branch. The first hint here passes
                ' HintStep.MelliCodeFirst rather than HintStep.First.
                If Indx = TimerVal.thePhonePageNumberComplete And theMelliCodePage.MelliCodeComplete Then
                    HintPlay(HintImage, CInt(theMelliCodePage.Approve.Margin.Left + theMelliCodePage.MainGrid.Margin.Left + theMelliCodePage.Approve.Width / 2 - HintImage.Width / 2), CInt(theMelliCodePage.Approve.Margin.Top + theMelliCodePage.MainGrid.Margin.Top + theMelliCodePage.Approve.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                End If

                If Indx = TimerVal.thePhonePageResetButtImage Then
                    Dim tmp As New BitmapImage

                    If theMelliCodePage.MelliCodeSelectedNum.Name = "Phone60" Then
                        tmp = LoadImage("onvan/PhoneIcon64x.png", Rotation.Rotate0)
                    Else
                        tmp = LoadImage("onvan/PhoneIcon64.png", Rotation.Rotate0)
                    End If
                    theMelliCodePage.MelliCodeSelectedNum.Source = tmp
                ElseIf Indx = TimerVal.thePhonePageFirstHint Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf MelliCodeFirstHint), HintStep.MelliCodeFirst)
                ElseIf Indx = TimerVal.thePhonePageSecondHint Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf MelliCodeHint), HintStep.Second)
                    HintPlay(HintImage, CInt(ScreenWidth / 2 - HintImage.Width / 2), CInt(theMelliCodePage.MelliCodeText.Margin.Top + theMelliCodePage.MainGrid.Margin.Top + theMelliCodePage.MelliCodeText.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                ElseIf Indx = TimerVal.thePhonePageRemove Then
                    theMelliCodePage_DenyDown()
                End If


            ElseIf PageValue = Page.PhonePage Then
                If Indx = TimerVal.thePhonePageNumberComplete And thePhonePage.PhoneComplete Then
                    HintPlay(HintImage, CInt(thePhonePage.Approve.Margin.Left + thePhonePage.MainGrid.Margin.Left + thePhonePage.Approve.Width / 2 - HintImage.Width / 2), CInt(thePhonePage.Approve.Margin.Top + thePhonePage.MainGrid.Margin.Top + thePhonePage.Approve.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                End If

                If Indx = TimerVal.thePhonePageResetButtImage Then
                    Dim tmp As New BitmapImage

                    If thePhonePage.PhoneSelectedNum.Name = "Phone60" Then
                        tmp = LoadImage("onvan/PhoneIcon64x.png", Rotation.Rotate0)
                    Else
                        tmp = LoadImage("onvan/PhoneIcon64.png", Rotation.Rotate0)
                    End If
                    thePhonePage.PhoneSelectedNum.Source = tmp
                ElseIf Indx = TimerVal.thePhonePageFirstHint Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf PhoneFirstHint), HintStep.First)
                ElseIf Indx = TimerVal.thePhonePageSecondHint Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf PhoneHint), HintStep.Second)
                    HintPlay(HintImage, CInt(ScreenWidth / 2 - HintImage.Width / 2), CInt(thePhonePage.PhoneText.Margin.Top + thePhonePage.MainGrid.Margin.Top + thePhonePage.PhoneText.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                ElseIf Indx = TimerVal.thePhonePageRemove Then
                    ' On the removal step the phone page is closed with DenyDown_Page_7_1 rather
                    ' than a handler named after the page.
                    DenyDown_Page_7_1()
                End If

            ElseIf PageValue = Page.BoneCodePage Then
                ' Unlike the other numeric pages, this page has no NumberComplete pointer step.
                If Indx = TimerVal.thePhonePageResetButtImage Then
                    Dim tmp As New BitmapImage

                    If theBoneCodePage.BoneCodeSelectedNum.Name = "Phone60" Then
                        tmp = LoadImage("onvan/PhoneIcon64x.png", Rotation.Rotate0)
                    Else
                        tmp = LoadImage("onvan/PhoneIcon64.png", Rotation.Rotate0)
                    End If
                    theBoneCodePage.BoneCodeSelectedNum.Source = tmp
                ElseIf Indx = TimerVal.thePhonePageFirstHint Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf BoneCodeFirstHint), HintStep.First)
                ElseIf Indx = TimerVal.thePhonePageSecondHint Then
                    MyDispatcher.Invoke(DispatcherPriority.Background, New HintDelegate(AddressOf BoneCodeHint), HintStep.Second)
                    HintPlay(HintImage, CInt(ScreenWidth / 2 - HintImage.Width / 2), CInt(theBoneCodePage.BoneCodeText.Margin.Top + theBoneCodePage.MainGrid.Margin.Top + theBoneCodePage.BoneCodeText.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                ElseIf Indx = TimerVal.thePhonePageRemove Then
                    theBoneCodePage_DenyDown()
                End If
            ElseIf PageValue = Page.Main Then
                ' The main-page states are tested in priority order. If a pay-bill or recipe page
                ' is open, none of the later states are touched on this call. Or evaluates both
                ' IsLoaded properties.
                If thePayBillPage.IsLoaded Or theRecipePage.IsLoaded Then
                    FullScreen = False
                    PayBillShow = False
                    MainCanvas.Children.Remove(thePayBillPage)
                    MainCanvas.Children.Remove(theRecipePage)
                    GridOtherBill.Visibility = Windows.Visibility.Hidden
                    ' The menu canvas Tag is converted to an index into CustomersDataSet. A Tag
                    ' that is not numeric, or an index out of range, throws, and the Catch below
                    ' logs it.
                    If CustomersDataSet(CInt(CanvasBillandTableMenue.Tag)).IsExisted = 1 Then
                        BillandTableMenueShowNonExisted = False

                    End If
                ElseIf CustomerReportPage.IsLoaded Then
                    CustomerReportExited = False
                    CustomerReportCanvas.Children.Remove(CustomerReportPage)

                ElseIf BillandTableMenueShowNonExisted Then

                    ' While this flag is set, only the BespokenRemove and SelectedGoodRemove
                    ' indices do anything. Any other index leaves the screen unchanged.
                    If Indx = TimerVal.BespokenRemove Then
                        ' The pointer is centred under BespokenToNotMember before the flag is
                        ' cleared and its text block is removed.
                        HintPlay(HintImage, CInt(BespokenToNotMember.Margin.Left + (BespokenToNotMember.Width / 2) - HintImage.Width / 2), CInt(BespokenToNotMember.Margin.Top + BespokenToNotMember.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
                        BespokenToNotMemberExist = False

                        MainCanvas.Children.Remove(NotExistedBespokenTextTB)
                    ElseIf Indx = TimerVal.SelectedGoodRemove Then
                        Dim TheExiteIma As Image = New Image
                        TheExiteIma.Name = "ExitePic"

                        SelectedGood_Down(TheExiteIma, Nothing)
                    End If
                ElseIf DeliveryMember Then
                    Dim TheExiteIma As Image = New Image
                    TheExiteIma.Name = "ExitePic"
                    ExiteIma_Down(TheExiteIma, Nothing)

                ElseIf BillandTableMenueShow AndAlso MenuePageNum > 1 Then

                    ' Matching canvases are gathered into a list first, because removing children
                    ' while For Each walks MainCanvas.Children would break the enumeration.
                    Dim TheTB As New List(Of Canvas)
                    For Each TextBl As Canvas In MainCanvas.Children.OfType(Of Canvas)()
                        If TextBl.Name = "TheResultRemove" Then
                            TheTB.Add(TextBl)
                        End If
                    Next

                    For i As Integer = 0 To TheTB.Count - 1

                        MainCanvas.Children.Remove(TheTB(i))
                    Next
                    ' This branch only runs when the menu is past its first page (MenuePageNum >
                    ' 1). Clearing the flag, removing the canvas and hiding all four buttons
                    ' closes it fully.
                    BillandTableMenueShow = False
                    MainCanvas.Children.Remove(CanvasBillandTableMenue)
                    CBExiteButt.Visibility = Windows.Visibility.Hidden


                    CBNextButt.Visibility = Windows.Visibility.Hidden


                    CBPreviousButt.Visibility = Windows.Visibility.Hidden

                    CBPaymantButt.Visibility = Windows.Visibility.Hidden


                ElseIf CActivePage Then

                    Dim TheExiteIma As Image = New Image
                    TheExiteIma.Name = "ExitePic"

                    ExiteIma_Down(TheExiteIma, Nothing)

                Else

                    If Indx = TimerVal.mainpageHint Then
                        ' The Y value is 300 scaled by the screen height ratio, so a ratio of 1.5
                        ' puts the pointer at 450. The last argument here is 3, where the other
                        ' calls pass 1.
                        HintPlay(HintImage, CInt(ScreenWidth / 2 - HintImage.Width / 2), CInt(300 * ScreenScale.HeightRatio), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 3)
                    ElseIf Indx = TimerVal.mainpageExitMenueShow Then
                        Dim TheExiteIma As Image = New Image
                        TheExiteIma.Name = "ExitePic"
                        ExiteIma_Down(TheExiteIma, Nothing)
                    End If
                End If



            End If
        Catch ex As Exception
            ' Source is overwritten with the method name before logging, so the log points to this
            ' handler rather than to the member that threw.
            ex.Source = "TheMain_Hint_MovingBackComplete"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
End Class
End Namespace
