' Builds a kiosk payment screen with cash, Bone and POS buttons, a QR-code icon and a status text
' box, and turns taps on them into events for the host. Cash and POS taps raise App at once,
' ResImg raises DenyDown, and a BoneImg tap creates a POS.POS from Setting.pcposs and runs
' DoPOSPayment on a worker thread. The terminal reports back through OnDone, which appends the
' result to InvoiceTxt and marshals PosSucceeded (raising App type 2) or PosFailed onto the page's
' dispatcher. POSBusy covers the whole card attempt and is cleared in thePos_OnDone. While
' LastClick is True, taps on ResImg, CashImg and POSImg raise nothing.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.IO
Imports System.Windows.Threading
Namespace LanriFen
Partial Public Class PayBillPage
    ''' <summary>
    ''' Forwarded from thePos.WaiteforAck; Row is ByRef, so a handler that assigns it writes the new
    ''' row back into CourierRow.
    ''' </summary>
    Event WaitforAck(ByVal POSResponse As POSResponseData, ByRef Row As DataRow)
    ''' <summary>
    ''' PayType is 1 for a cash tap, 4 for a POSImg tap and 2 after a successful card payment;
    ''' Message holds the RRN (empty except for type 2) followed by BoneCode.
    ''' </summary>
    Event App(ByVal PayType As Integer, ByVal Message() As String, ByVal Row As DataRow, ByVal POSResponse As POSResponseData)
    ''' <summary>
    ''' Raised on the first ResImg tap while no card payment is running.
    ''' </summary>
    Event DenyDown()
    ''' <summary>
    ''' WithEvents, so each new POS.POS assigned in Pay_Down has its OnDone and WaiteforAck routed
    ''' to the handlers below.
    ''' </summary>
    Public WithEvents thePos As POS.POS
    ''' <summary>
    ''' Base amount; DoPOSPayment charges theTprice - RefahiDiscount + CourierCost.
    ''' </summary>
    Public theTprice As ULong
    Public RefahiDiscount As ULong
    Public CourierCost As ULong
    Public InvoiceNum As String
    ''' <summary>
    ''' True from a BoneImg tap until thePos_OnDone finishes; while set, every tap goes to the busy
    ''' branch of Pay_Down.
    ''' </summary>
    Public POSBusy As Boolean
    ''' <summary>
    ''' Captured when the page is constructed, so Invoke from the POS worker thread runs delegates
    ''' on the thread that built the page; Invoke waits for the delegate to finish.
    ''' </summary>
    Dim disp As Object = Dispatcher.CurrentDispatcher
    Dim iconimg As New Image
    Dim CashImg As New Image
    Dim POSImg As New Image
    Dim BoneImg As New Image
    Dim ResImg As New Image
    Dim WaitImg As New Image
    Dim PosMes As New TextBox
    ''' <summary>
    ''' Text that PosFailed shows in PosMes; thePos_OnDone fills it in the chosen language.
    ''' </summary>
    Dim StatusFa As String
    ''' <summary>
    ''' RRN of the last successful payment, passed as the first Message entry of App type 2.
    ''' </summary>
    Dim strRsCode As String
    ''' <summary>
    ''' Button scale factor; Loaded drops it to 0.8 when all three payment methods are active so
    ''' three buttons fit.
    ''' </summary>
    Dim ScrennScaleH As Decimal = 1
    Public POSActive As Boolean
    Public CashActive As Boolean
    Public BoneActive As Boolean
    Public BoneCode As String
    ''' <summary>
    ''' Set by the first ResImg, CashImg or POSImg tap; while True those taps raise no further
    ''' events.
    ''' </summary>
    Public LastClick As Boolean
    ''' <summary>
    ''' Original top margin of PosMes; later messages are placed at fixed offsets from it so
    ''' repeated moves do not add up.
    ''' </summary>
    Dim ScreentextTop As Integer
    ''' <summary>
    ''' Passed to the host with App and WaitforAck.
    ''' </summary>
    Dim CourierRow As DataRow
    ''' <summary>
    ''' Sizes the page to the screen, builds every image and the message box in code, wires taps,
    ''' then adapts the layout to which of CashActive, BoneActive and POSActive are set. Any
    ''' exception is logged and leaves the page partly built.
    ''' </summary>
    Private Sub PayBillPage_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            InvoiceTxt = thename1 & thename2 & CurInvoice.ToString
            Me.Width = ScreenWidth
            Me.Height = ScreenHeight
            Dim imgbr As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & payBillBackImg)))
            Me.Background = imgbr
            MainGrid.VerticalAlignment = Windows.VerticalAlignment.Top
            MainGrid.HorizontalAlignment = Windows.HorizontalAlignment.Center
            ' This centres a 1024-unit design height vertically. For example, ScreenHeight 1080 with
            ' hightCoef 1 gives a top margin of 28.
            MainGrid.Margin = New Thickness(0, (ScreenHeight - 1024 * ScreenScale.HeightRatio) / 2, 0, 0)
            iconimg = New Image
            iconimg.Name = "img"
            iconimg.VerticalAlignment = Windows.VerticalAlignment.Top
            iconimg.HorizontalAlignment = Windows.HorizontalAlignment.Center
            Dim imagesource As New BitmapImage
            ' The QR icon has separate Persian and English artwork; its native pixel width sets
            ' iconimg.Width, which the button positions below depend on.
            If Config.Language = Languages.Fa Then
                imagesource = LoadImage(qRcodeLocation, Rotation.Rotate0)
            Else
                imagesource = LoadImage(qRcodeLocationEN, Rotation.Rotate0)
            End If
            iconimg.Source = imagesource
            iconimg.Width = imagesource.PixelWidth
            iconimg.Height = imagesource.PixelHeight
            iconimg.Stretch = Stretch.Fill
            iconimg.Margin = New Thickness(0, 189 * ScreenScale.HeightRatio, 0, 0)
            MainGrid.Children.Add(iconimg)
            If BoneActive = True And CashActive = True And POSActive = True Then
                ScrennScaleH = 0.8D
            End If
            CashImg = New Image
            CashImg.Name = "cash"
            CashImg.VerticalAlignment = Windows.VerticalAlignment.Top
            CashImg.HorizontalAlignment = Windows.HorizontalAlignment.Center
            imagesource = New BitmapImage
            imagesource = LoadImage(cashBtnImg, System.Windows.Media.Imaging.Rotation.Rotate0)
            CashImg.Source = imagesource
            CashImg.Width = 260 * ScrennScaleH * ScreenScale.WidthRatio
            CashImg.Height = 304 * ScrennScaleH * ScreenScale.HeightRatio
            ' Cash and Bone margins mirror each other around the centred icon. For example, with a
            ' 600-pixel icon and both ratios 1: Cash left = -600 + 40 + 260 = -300 and Bone left =
            ' 600 - 40 - 260 = 300.
            CashImg.Margin = New Thickness(-iconimg.Width + 40 * ScreenScale.WidthRatio + CashImg.Width, 387 * ScreenScale.HeightRatio, 0, 0)
            MainGrid.Children.Add(CashImg)
            BoneImg = New Image
            BoneImg.Name = "bone"
            BoneImg.VerticalAlignment = Windows.VerticalAlignment.Top
            BoneImg.HorizontalAlignment = Windows.HorizontalAlignment.Center
            imagesource = New BitmapImage
            imagesource = LoadImage(BoneBtnImg, Rotation.Rotate0)
            BoneImg.Source = imagesource
            BoneImg.Width = 260 * ScrennScaleH * ScreenScale.WidthRatio
            BoneImg.Height = 304 * ScrennScaleH * ScreenScale.HeightRatio
            BoneImg.Margin = New Thickness(iconimg.Width - 40 * ScreenScale.WidthRatio - BoneImg.Width, 387 * ScreenScale.HeightRatio, 0, 0)
            MainGrid.Children.Add(BoneImg)
            POSImg = New Image
            POSImg.Name = "pos"
            POSImg.VerticalAlignment = Windows.VerticalAlignment.Top
            POSImg.HorizontalAlignment = Windows.HorizontalAlignment.Center
            imagesource = New BitmapImage
            imagesource = LoadImage(POSBtnImg, Rotation.Rotate0)
            POSImg.Source = imagesource
            POSImg.Width = 260 * ScrennScaleH * ScreenScale.WidthRatio
            POSImg.Height = 304 * ScrennScaleH * ScreenScale.HeightRatio
            ' POSImg starts two button widths left of BoneImg's offset; with the same numbers its
            ' left margin is 300 - 520 = -220. The branches at the end of Loaded may move it into
            ' the Cash or Bone slot.
            POSImg.Margin = New Thickness(iconimg.Width - 40 * ScreenScale.WidthRatio - BoneImg.Width - POSImg.Width * 2, 387 * ScreenScale.HeightRatio, 0, 0)
            MainGrid.Children.Add(POSImg)

            WaitImg = New Image
            WaitImg.Name = "rahgiri"
            WaitImg.VerticalAlignment = Windows.VerticalAlignment.Top
            WaitImg.HorizontalAlignment = Windows.HorizontalAlignment.Center
            imagesource = LoadImage(wait, Rotation.Rotate0)
            WaitImg.Source = imagesource
            WaitImg.Width = 177 * ScreenScale.WidthRatio
            WaitImg.Height = 58 * ScreenScale.HeightRatio
            ' Centres WaitImg under BoneImg and lets it overlap BoneImg's bottom edge by half its
            ' own height; with ratios 1 and scale 1 its top is 387 + 304 - 29 = 662.
            WaitImg.Margin = New Thickness(BoneImg.Margin.Left + (BoneImg.Width - WaitImg.Width) / 2, BoneImg.Margin.Top + BoneImg.Height - WaitImg.Height / 2, 0, 0)
            MainGrid.Children.Add(WaitImg)

            ResImg = New Image
            ResImg.Name = "ressp"
            imagesource = New BitmapImage
            imagesource = LoadImage(resbtnimg, Rotation.Rotate0)
            ResImg.Width = imagesource.PixelWidth
            ResImg.Height = imagesource.PixelHeight
            ResImg.Source = imagesource
            ' ResImg keeps its native pixel size; it is visible from the start and is the only
            ' control that raises DenyDown.
            ResImg.Margin = New Thickness(-iconimg.Width, 107 * ScreenScale.HeightRatio, 0, 0)
            ResImg.VerticalAlignment = Windows.VerticalAlignment.Top
            ResImg.HorizontalAlignment = Windows.HorizontalAlignment.Center
            MainGrid.Children.Add(ResImg)

            PosMes = New TextBox
            PosMes.Name = "posMesaage"
            PosMes.Text = ""
            PosMes.Width = 500 * ScreenScale.WidthRatio
            PosMes.Height = 60 * ScreenScale.HeightRatio
            PosMes.FontWeight = FontWeights.Normal
            If Config.Language = Languages.Fa Then
                PosMes.Margin = New Thickness(0, 470 * ScreenScale.HeightRatio, 0, 0)
            Else
                PosMes.Margin = New Thickness(0, 200 * ScreenScale.HeightRatio, 0, 0)
            End If
            ' Stores the language-dependent starting top so Pay_Down and PosFailed can offset from
            ' a fixed base.
            screenTextTop = PosMes.Margin.Top
            PosMes.FontSize = 28 * ScreenScale.WidthRatio
            PosMes.FontFamily = New Windows.Media.FontFamily(Config.FontName)
            PosMes.Foreground = Brushes.Red
            PosMes.Background = Brushes.Transparent
            PosMes.VerticalAlignment = Windows.VerticalAlignment.Top
            PosMes.HorizontalAlignment = Windows.HorizontalAlignment.Center
            ' Starts hidden and is not hit-testable, so taps pass through it to the images behind.
            PosMes.IsHitTestVisible = False
            PosMes.TextAlignment = TextAlignment.Center
            PosMes.Visibility = Windows.Visibility.Hidden
            PosMes.BorderThickness = New Thickness(1)
            MainGrid.Children.Add(PosMes)
            ' ResImg reacts on release (TouchUp or MouseUp), the other three on press; all four
            ' share Pay_Down, which tells them apart by Name.
            If IsTouchScreen Then
                AddHandler POSImg.TouchDown, AddressOf Pay_Down
                AddHandler BoneImg.TouchDown, AddressOf Pay_Down
                AddHandler CashImg.TouchDown, AddressOf Pay_Down
                AddHandler ResImg.TouchUp, AddressOf Pay_Down
            Else
                AddHandler POSImg.MouseDown, AddressOf Pay_Down
                AddHandler BoneImg.MouseDown, AddressOf Pay_Down
                AddHandler CashImg.MouseDown, AddressOf Pay_Down
                AddHandler ResImg.MouseUp, AddressOf Pay_Down
            End If
            ' With only the card terminal available there is no choice to make, so the card
            ' payment starts at once by simulating a BoneImg tap. The next three branches each
            ' hide one button, and two of them move POSImg into the freed slot. All three active,
            ' or any other mix, keeps the full layout and plays the ChoosePayment prompt.
            If CashActive = False And BoneActive = False And POSActive = True Then
                Call Pay_Down(BoneImg, Nothing)
            ElseIf BoneActive = True And CashActive = False And POSActive = True Then
                CashImg.Visibility = Windows.Visibility.Hidden
                POSImg.Margin = CashImg.Margin
            ElseIf BoneActive = True And CashActive = True And POSActive = False Then
                BoneImg.Visibility = Windows.Visibility.Hidden
                POSImg.Margin = BoneImg.Margin
                WaitImg.Visibility = Windows.Visibility.Hidden
            ElseIf BoneActive = False And CashActive = True And POSActive = True Then
                POSImg.Visibility = Windows.Visibility.Hidden
            Else
                disp.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.SoundItem.ChoosePayment)
            End If
        Catch ex As Exception
            ex.Source = "PayBillPage PayBillPage_Loaded"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Single tap handler for all four images, identified by Name. While POSBusy it never starts
    ''' anything new. Otherwise ResImg, CashImg and POSImg raise their event while LastClick is
    ''' False, and BoneImg starts a card payment on a worker thread. The Catch clears POSBusy, so a
    ''' failed start can be tried again.
    ''' </summary>
    Private Sub Pay_Down(ByVal sender As Image, ByVal e As System.EventArgs)
        Dim aplptr As POSResponseData
        Try
            If POSBusy Then
                ' Busy case 1: for the listed terminal types whose wait flag is off, the port is
                ' disposed, Raised reset and the port closed. Or evaluates every group, but each
                ' group reads its terminal object only after its AndAlso test on pcposs passes.
                If (Setting.pcposs.Contains(SepehrPCPOSStr) AndAlso Setting.pcposs.Contains(SepehrPCPOSDellaStr) AndAlso Not thePos.theSamanPOS.WaitVal) Or
                    (Setting.pcposs.Contains(PayPCPOSPlusStr) AndAlso Not thePos.theMellatPOS.WaitVal) Or
                    (Setting.pcposs.Contains(MellatPCPOSPlusStr) AndAlso Not thePos.theMellatPOS.WaitVal) Or
                    (Setting.pcposs.Contains(NovinPCPOSPlusStr) AndAlso Not thePos.theNovinPOS.WaitVal) Or
                    (Setting.pcposs.Contains(OmidPCPOSPlusStr) AndAlso Not thePos.theOmidPay.WaitVal) Or
                    (Setting.pcposs.Contains(IranHamrahPCPOSStr) AndAlso Not thePos.theOmidPay.WaitVal) Then
                    thePos.Port_Dispose()
                    thePos.Raised = False
                    thePos.PortClose("paybill posbusy")
                ElseIf Setting.pcposs.Contains(SepehrPCPOSStr) AndAlso thePos.Count > 6 Then
                    Try
                        Invoice.Raised = True
                        Dim fs As FileStream
                        Dim streamWriter As StreamWriter
                        ' Create when the file is missing, Append otherwise; either way one
                        ' InvoiceTxt line is added per write.
                        If Not File.Exists(AppDomain.CurrentDomain.BaseDirectory & PayBillLogPath) Then
                            fs = New FileStream(AppDomain.CurrentDomain.BaseDirectory & PayBillLogPath, FileMode.Create)
                            streamWriter = New StreamWriter(fs)
                        Else
                            fs = New FileStream(AppDomain.CurrentDomain.BaseDirectory & PayBillLogPath, FileMode.Append)
                            streamWriter = New StreamWriter(fs)
                        End If
                        streamWriter.WriteLine(InvoiceTxt)
                        streamWriter.Flush()
                        streamWriter.Close()
                        fs.Close()
                    Catch ex As Exception
                        KioskModule.LogError(ex, False)
                    End Try
                    thePos.PortClose("paybill posbusy")
                ElseIf sender.Name = ResImg.Name Then
                    If thePos.ExitPayBill Then
                        PosMes.Foreground = Brushes.Red
                        PosMes.Visibility = Windows.Visibility.Visible
                    End If
                    thePos.ExitPayBill = True
                End If
                ' Every busy tap ends here, so no event is raised and no second payment starts.
                Exit Sub
            End If
            If sender.Name = ResImg.Name Then
                If Not LastClick Then
                    LastClick = True
                    RaiseEvent DenyDown()
                End If
            ElseIf sender.Name = CashImg.Name Then
                If Not LastClick Then
                    LastClick = True
                    RaiseEvent App(1, {"", BoneCode}, CourierRow, aplptr)
                End If
            ElseIf sender.Name = POSImg.Name Then
                If Not LastClick Then
                    LastClick = True
                    RaiseEvent App(4, {"", BoneCode}, CourierRow, aplptr)
                End If
            ElseIf sender.Name = BoneImg.Name Then
                If POSBusy Then Exit Sub
                StatusFa = Nothing
                ' Setting POSBusy before any UI work sends every later tap to the busy branch
                ' above until thePos_OnDone clears it.
                POSBusy = True
                disp.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.SoundItem.InsertCard)
                Dim resimagesource As New BitmapImage
                ' Switches to the waiting layout: WaitImg shows the resend artwork at a larger
                ' size, the icon shows the second QR image, and ResImg is the only button left
                ' visible.
                resimagesource = LoadImage(resend, System.Windows.Media.Imaging.Rotation.Rotate0)
                WaitImg.Source = resimagesource
                If Config.Language = Languages.Fa Then
                    resimagesource = New BitmapImage
                    resimagesource = LoadImage(qRcodeLocation2, Rotation.Rotate0)
                    iconimg.Source = resimagesource
                    WaitImg.Margin = New Thickness(iconimg.Width - 250 * ScreenScale.WidthRatio, 580 * ScreenScale.HeightRatio, 0, 0)
                Else
                    resimagesource = New BitmapImage
                    resimagesource = LoadImage(qRcodeLocation2EN, Rotation.Rotate0)
                    iconimg.Source = resimagesource
                    WaitImg.Margin = New Thickness(iconimg.Width - 250 * ScreenScale.WidthRatio, 364 * ScreenScale.HeightRatio, 0, 0)
                End If
                WaitImg.Width = 406 * ScreenScale.WidthRatio
                WaitImg.Height = 266 * ScreenScale.HeightRatio
                WaitImg.Visibility = Windows.Visibility.Visible
                PosMes.Visibility = Windows.Visibility.Hidden
                BoneImg.Visibility = Windows.Visibility.Hidden
                CashImg.Visibility = Windows.Visibility.Hidden
                POSImg.Visibility = Windows.Visibility.Hidden
                ResImg.Visibility = Windows.Visibility.Visible
                ' Only the PostPardaz terminal receives this flag; the others get False.
                Dim starttimeDate As Boolean = Setting.PayMode = PayModes.Mode1
                ' Setting.pcposs is comma-separated, and the terminal type is picked by substring
                ' tests in this order, so the first type it contains wins. In IR mode fields 2 and
                ' 3 are passed, plus field 4 for some types when present; otherwise field 2 is
                ' passed with a fixed 115200. For example, a five-field IR string passes fields 2,
                ' 3 and 4, while a four-field one passes Nothing as the extra.
                If Setting.pcposs.Contains(SepehrPCPOSStr) Then
                    If Setting.pcposs.Contains("IR") Then
                        thePos = New POS.POS("IR", Setting.pcposs.Split(",")(2), Setting.pcposs.Split(",")(3), SepehrPCPOSStr, If(Setting.pcposs.Split(",").Length >= 5, Setting.pcposs.Split(",")(4), Nothing), Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Else
                        thePos = New POS.POS("KIOSK", Setting.pcposs.Split(",")(2), 115200, SepehrPCPOSStr, If(Setting.pcposs.Split(",").Length >= 4, Setting.pcposs.Split(",")(3), Nothing), Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                ElseIf Setting.pcposs.Contains(PayPCPOSPlusStr) Then
                    If Setting.pcposs.Contains("IR") Then
                        thePos = New POS.POS("IR", Setting.pcposs.Split(",")(2), Setting.pcposs.Split(",")(3), PayPCPOSPlusStr, Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Else
                        thePos = New POS.POS("KIOSK", Setting.pcposs.Split(",")(2), 115200, PayPCPOSPlusStr, Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                ElseIf Setting.pcposs.Contains(PayPCPOSPlusDellaStr) Then
                    If Setting.pcposs.Contains("IR") Then
                        thePos = New POS.POS("IR", Setting.pcposs.Split(",")(2), Setting.pcposs.Split(",")(3), PayPCPOSPlusDellaStr, Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Else
                        thePos = New POS.POS("KIOSK", Setting.pcposs.Split(",")(2), 115200, PayPCPOSPlusDellaStr, Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                ElseIf Setting.pcposs.Contains(MellatPCPOSPlusStr) Then
                    If Setting.pcposs.Contains("IR") Then
                        thePos = New POS.POS("IR", Setting.pcposs.Split(",")(2), Setting.pcposs.Split(",")(3), MellatPCPOSPlusStr, Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Else
                        thePos = New POS.POS("KIOSK", Setting.pcposs.Split(",")(2), 115200, MellatPCPOSPlusStr, Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                ElseIf Setting.pcposs.Contains(PostPardazMNTStr) Then
                    If Setting.pcposs.Contains("IR") Then
                        ' This IR branch reads field 4 without a length check, so the string needs
                        ' at least five fields; a shorter one throws and the outer Catch clears
                        ' POSBusy.
                        thePos = New POS.POS("IR", Setting.pcposs.Split(",")(2), Setting.pcposs.Split(",")(3), PostPardazMNTStr, Setting.pcposs.Split(",")(4), Setting.POSUseJadval, starttimeDate, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Else
                        thePos = New POS.POS("KIOSK", Setting.pcposs.Split(",")(2), 115200, PostPardazMNTStr, Nothing, Setting.POSUseJadval, starttimeDate, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                ElseIf Setting.pcposs.Contains(OmidPCPOSPlusStr) Then
                    If Setting.pcposs.Contains("IR") Then
                        thePos = New POS.POS("IR", Setting.pcposs.Split(",")(2), Setting.pcposs.Split(",")(3), OmidPCPOSPlusStr, If(Setting.pcposs.Split(",").Length >= 5, Setting.pcposs.Split(",")(4), Nothing), Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Else
                        thePos = New POS.POS("KIOSK", Setting.pcposs.Split(",")(2), 115200, OmidPCPOSPlusStr, If(Setting.pcposs.Split(",").Length >= 4, Setting.pcposs.Split(",")(3), Nothing), Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                ElseIf Setting.pcposs.Contains(IranHamrahPCPOSStr) Then
                    ' This type is only constructed in IR mode.
                    If Setting.pcposs.Contains("IR") Then
                        thePos = New POS.POS("IR", Setting.pcposs.Split(",")(2), Setting.pcposs.Split(",")(3), IranHamrahPCPOSStr, If(Setting.pcposs.Split(",").Length >= 5, Setting.pcposs.Split(",")(4), Nothing), Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                Else
                    ' When no known type is named, the whole pcposs string goes in as the second
                    ' argument, with fixed values after it.
                    If Setting.pcposs.Contains("IR") Then
                        thePos = New POS.POS("IR", Setting.pcposs, 17000, "IRC10000781", Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Else
                        thePos = New POS.POS("KIOSK", Setting.pcposs, 17000, "IRC10000781", Nothing, Setting.POSUseJadval, False, Nothing, Nothing, Nothing, Nothing, Nothing)
                    End If
                End If
                ' InvoiceTxt builds a running record: this marker and amount, then the POS
                ' response appended in thePos_OnDone; the Sepehr busy branch writes it to the log.
                InvoiceTxt = InvoiceTxt & "POSConnecting," & theTprice
                If Config.Language = Languages.En Then
                    PosMes.Text = "Sending for POS Payment..."
                Else
                    PosMes.Text = "در حال اتصال به دستگاه کارتخوان"
                End If
                PosMes.Foreground = Brushes.Yellow
                If Config.Language = Languages.Fa Then
                    PosMes.Margin = New Thickness(PosMes.Margin.Left, screenTextTop + 310 * ScreenScale.HeightRatio, 0, 0)
                Else
                    PosMes.Margin = New Thickness(PosMes.Margin.Left, screenTextTop + 450 * ScreenScale.HeightRatio, 0, 0)
                End If
                ' The terminal call runs off the UI thread; results come back through OnDone and
                ' are marshalled through disp.
                Dim POSThread As New System.Threading.Thread(AddressOf DoPOSPayment)
                POSThread.Start()
            End If
        Catch ex As Exception
            POSBusy = False
            ex.Source = "PayBillPage Pay_Down"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Called by the terminal, or directly by DoPOSPayment when there is no internet, so it may run
    ''' on the worker thread and does its UI work through disp. Codes 0 and 108 count as success.
    ''' POSBusy is cleared after the Try, so it is released even when handling throws.
    ''' </summary>
    Private Sub thePos_OnDone(ByVal POSResponse As POSResponseData) Handles thePos.OnDone
        Try
            If Not thePos Is Nothing Then
                thePos.Count = 0
            End If
            InvoiceTxt = InvoiceTxt & "POSResponse," & POSResponse.ResponseCode & "," & If(POSResponse.TerminalID Is Nothing, "", POSResponse.TerminalID) & "," & POSResponse.ResponseFa & "," & POSResponse.RRN & "," & If(POSResponse.DateAndTime Is Nothing, "", "Time:" & POSResponse.DateAndTime)
            If POSResponse.ResponseCode = 0 Or POSResponse.ResponseCode = 108 Then
                Invoice.Raised = True
                strRsCode = POSResponse.RRN
                disp.Invoke(DispatcherPriority.Background, New PosResponseDelegate(AddressOf PosSucceeded), POSResponse)
            Else
                ' Codes 99, 51, 55, 12 and 91 are failures that leave Invoice.Raised untouched;
                ' every other failure code sets it, as success does.
                If POSResponse.ResponseCode <> 99 And POSResponse.ResponseCode <> 51 And POSResponse.ResponseCode <> 55 And POSResponse.ResponseCode <> 12 And POSResponse.ResponseCode <> 91 Then
                    Invoice.Raised = True
                End If
                ' English text is used only when the page is in English and ResponseEn has
                ' non-space content; for example, an English page whose ResponseEn is only spaces
                ' still shows ResponseFa.
                If Not Config.Language = Languages.En OrElse POSResponse.ResponseEn Is Nothing OrElse POSResponse.ResponseEn.Replace(" ", "") = "" Then
                    StatusFa = POSResponse.ResponseFa
                Else
                    StatusFa = POSResponse.ResponseEn
                End If
                ' Invoke blocks until PosFailed has updated the UI, so POSBusy is cleared only
                ' afterwards.
                disp.Invoke(DispatcherPriority.Background, New NoArgDelegate(AddressOf PosFailed))
            End If
        Catch ex As Exception
            ex.Source = "PayBillPage thePos_OnDone"
            KioskModule.LogError(ex, False)
        End Try
        POSBusy = False
    End Sub
    ''' <summary>
    ''' Runs on the dispatcher thread and hands the RRN, BoneCode and full response to the host as
    ''' App type 2.
    ''' </summary>
    Private Sub PosSucceeded(ByVal POSResponse As POSResponseData)
        Try
            RaiseEvent App(2, {strRsCode, BoneCode}, CourierRow, POSResponse)
        Catch ex As Exception
            ex.Source = "PayBillPage PosSucceeded"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Switches to the failure layout: failure artwork on all three buttons, a shorter row at 532,
    ''' ResImg and BoneImg visible for another try, and StatusFa shown in red.
    ''' </summary>
    Private Sub PosFailed()
        Try
            Dim img As New BitmapImage
            img = LoadImage(PosBoneClustr, Rotation.Rotate0)
            BoneImg.Source = img
            img = New BitmapImage
            img = LoadImage(PosrDistortedClustr, Rotation.Rotate0)
            CashImg.Source = img
            img = New BitmapImage
            img = LoadImage(PosDistortedClustr, Rotation.Rotate0)
            POSImg.Source = img
            If Config.Language = Languages.Fa Then
                img = New BitmapImage
                img = LoadImage(PosIconImg, Rotation.Rotate0)
                iconimg.Source = img
            Else
                img = New BitmapImage
                img = LoadImage(PosIconImgEN, Rotation.Rotate0)
                iconimg.Source = img
            End If
            BoneImg.Margin = New Thickness(BoneImg.Margin.Left, 532 * ScreenScale.HeightRatio, 0, 0)
            CashImg.Margin = New Thickness(CashImg.Margin.Left, 532 * ScreenScale.HeightRatio, 0, 0)
            POSImg.Margin = New Thickness(POSImg.Margin.Left, 532 * ScreenScale.HeightRatio, 0, 0)
            BoneImg.Height = 132 * ScreenScale.HeightRatio
            CashImg.Height = 132 * ScreenScale.HeightRatio
            POSImg.Height = 132 * ScreenScale.HeightRatio
            ResImg.Visibility = Windows.Visibility.Visible
            ' When the card terminal is the only method, only BoneImg is shown, centred with a
            ' zero left margin. Otherwise CashImg returns if CashActive and POSImg if BoneActive,
            ' with a prompt to choose.
            If CashActive = False And BoneActive = False And POSActive = True Then
                CashImg.Visibility = Windows.Visibility.Hidden
                POSImg.Visibility = Windows.Visibility.Hidden
                BoneImg.Margin = New Thickness(0, 532 * ScreenScale.HeightRatio, 0, 0)
                disp.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.SoundItem.PaymentFailed)
            Else
                If CashActive Then
                    CashImg.Visibility = Windows.Visibility.Visible
                End If
                If BoneActive Then
                    POSImg.Visibility = Windows.Visibility.Visible
                End If
                disp.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.SoundItem.PaymentFailedChoose)
            End If
            BoneImg.Visibility = Windows.Visibility.Visible
            PosMes.Visibility = Windows.Visibility.Visible
            PosMes.Foreground = Brushes.Red
            If Config.Language = Languages.Fa Then
                ' Offsets come from screenTextTop, not the current margin, so repeated failures
                ' put the text in the same place.
                PosMes.Margin = New Thickness(PosMes.Margin.Left, screenTextTop + 220 * ScreenScale.HeightRatio, 0, 0)
            Else
                PosMes.Margin = New Thickness(PosMes.Margin.Left, screenTextTop - 450 * ScreenScale.HeightRatio, 0, 0)
            End If
            WaitImg.Visibility = Windows.Visibility.Hidden
            PosMes.Text = StatusFa
        Catch ex As Exception
            ex.Source = "PayBillPage PosFailed"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the thread started in Pay_Down. Without internet it builds a failure with code 100,
    ''' which thePos_OnDone treats like any other failure, including setting Invoice.Raised.
    ''' </summary>
    Private Sub DoPOSPayment()
        Try
            If Not BOinternet() Then
                Dim POSResp As New POSResponseData
                POSResp.ResponseFa = "کتابخانه اینترنت در دسترس نمی‌باشد. لطفاً در ارسال پیام خطا تاییدکنید"
                POSResp.ResponseCode = 100
                thePos_OnDone(POSResp)
            Else
                ' The two lists stay parallel. Entry 0 is Kiosk with CourierNum, then, when
                ' rahgiriCode is empty, one entry per detail row up to six. For example, nine
                ' detail rows give seven entries in each list.
                Dim StrPaymentID As New List(Of String)
                Dim strTozihat As New List(Of String)
                StrPaymentID.Add("Kiosk")
                strTozihat.Add(Invoice.CourierNum)
                If rahgiriCode Is Nothing OrElse rahgiriCode = "" Then
                    For p As Integer = 0 To If(Invoice.payBillDetail.Count > 6, 6, Invoice.payBillDetail.Count) - 1
                        StrPaymentID.Add(Invoice.payBillDetail(p).image)
                        strTozihat.Add(Invoice.payBillDetail(p).CourierNum & " شماره سفارش ")
                    Next
                End If
                ' With a courier charge the amount is split into two lines whose sum equals the
                ' single-line total. For example, theTprice 100000, RefahiDiscount 10000,
                ' CourierCost 20000 and Invoice.CourierCost 20000 give {90000, 20000}, a total of
                ' 110000. Under PayModes.Mode2 the fourth argument is an empty string instead of
                ' CourierNum.
                If Invoice.CourierCost > 0 Then
                    thePos.btbDoSyncPayment_Click(New Long() {theTprice - RefahiDiscount + CourierCost - Invoice.CourierCost, Invoice.CourierCost}, strTozihat.ToArray, StrPaymentID.ToArray, If(Setting.PayMode = PayModes.Mode2, "", Invoice.CourierNum), Nothing, Nothing)
                Else
                    thePos.btbDoSyncPayment_Click(New Long() {theTprice - RefahiDiscount + CourierCost}, strTozihat.ToArray, StrPaymentID.ToArray, If(Setting.PayMode = PayModes.Mode2, "", Invoice.CourierNum), Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            ex.Source = "PayBillPage DoPOSPayment"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Relays the terminal's acknowledgement request to the host together with CourierRow.
    ''' </summary>
    Private Sub thePos_WaiteforAck(ByVal POSResponse As POSResponseData) Handles thePos.WaiteforAck
        RaiseEvent WaitforAck(POSResponse, CourierRow)
    End Sub
    ''' <summary>
    ''' Signatures used with disp.Invoke to marshal PosFailed and PosSucceeded onto the page's
    ''' thread.
    ''' </summary>
    Private Delegate Sub NoArgDelegate()
    Private Delegate Sub PosResponseDelegate(ByVal POSResponse As POSResponseData)
End Class
End Namespace
