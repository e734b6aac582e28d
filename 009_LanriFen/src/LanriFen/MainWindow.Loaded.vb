' Runs the kiosk window's startup after it loads: it reads settings and timer values, runs a chain
' of licence and device checks, sizes the window to the screen and applies the language. For the
' Sadad payment interface it can also resend the catalogue, and it then builds the overlays and
' the home stage. Each blocking check shows a message and calls End, which ends the process at
' once, so later steps run only when every earlier check passed. Static state in StaticMemberSite,
' TimerVal and ScreenScale carries values from step to step. An unexpected exception anywhere is
' logged by the outer Catch, and every step after it is skipped.
Imports System.IO
Imports System.Net
Imports System.Reflection.Emit
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports System.Windows.Threading
Imports IxmeVan
Imports IxmeVan.Model
Imports Microsoft.Expression.Encoder.Devices
Imports Newtonsoft.Json
Imports OnBarcode.Barcode

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Later screens rely on the sizes, language and catalogue set up here. Each Try block logs
    ''' through KioskModule.LogError with its own Source string, so the log shows which stage
    ''' failed.
    ''' </summary>
    Public Sub MainWindow_Loaded()
        Try
            ' The settings (Setting.mdb) come first: the SQL login of every later step is among
            ' them.
            If Not SettingWindow.ReadSettingItems() Then
                MsgBox(KioskModule.ErrorText, KioskModule.ErrorStyle, KioskModule.ErrorTitle)
                End
            End If
            ' TimerSet.txt is optional; when it is absent, every TimerVal field keeps the value it
            ' already had.
            If (File.Exists(AppDomain.CurrentDomain.BaseDirectory + "TimerSet.txt")) Then

                Dim lines As String() = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "TimerSet.txt")


                For Each line As String In lines
                    ' All spaces are stripped, including those inside a value, so "mainpageHint =
                    ' 30" gives key mainpageHint and value 30. Each line, blank ones included,
                    ' must contain "=", otherwise Parts(1) throws and the outer Catch skips the
                    ' rest of startup. Keys that match no branch are ignored, and when a value
                    ' itself holds "=", only the text before that second "=" is stored.
                    Dim Val = line.Replace(" ", "")
                    Dim Parts = Val.Split("=")
                    If (Parts(0) = "thePhonePageResetButtImage") Then
                        TimerVal.thePhonePageResetButtImage = Parts(1)
                    ElseIf (Parts(0) = "thePhonePageFirstHint") Then
                        TimerVal.thePhonePageFirstHint = Parts(1)
                    ElseIf (Parts(0) = "thePhonePageNumberComplete") Then
                        TimerVal.thePhonePageNumberComplete = Parts(1)
                    ElseIf (Parts(0) = "thePhonePageSecondHint") Then
                        TimerVal.thePhonePageSecondHint = Parts(1)
                    ElseIf (Parts(0) = "thePhonePageRemove") Then
                        TimerVal.thePhonePageRemove = Parts(1)
                    ElseIf (Parts(0) = "thePayBillPageRemove") Then
                        TimerVal.thePayBillPageRemove = Parts(1)
                    ElseIf (Parts(0) = "theRecipePageRemove") Then
                        TimerVal.theRecipePageRemove = Parts(1)
                    ElseIf (Parts(0) = "theDeliveryPageRemove") Then
                        TimerVal.theDeliveryPageRemove = Parts(1)
                    ElseIf (Parts(0) = "theGuestNumberPageRemove") Then
                        TimerVal.theGuestNumberPageRemove = Parts(1)
                    ElseIf (Parts(0) = "theConfirmPageRemove") Then
                        TimerVal.theConfirmPageRemove = Parts(1)
                    ElseIf (Parts(0) = "theDeliveryPageRemove") Then
                        TimerVal.theDeliveryPageRemove = Parts(1)
                    ElseIf (Parts(0) = "mainpageHint") Then
                        TimerVal.mainpageHint = Parts(1)
                    ElseIf (Parts(0) = "mainpageExitMenueShow") Then
                        TimerVal.mainpageExitMenueShow = Parts(1)
                    ElseIf (Parts(0) = "mainpageExit") Then
                        TimerVal.mainpageExit = Parts(1)
                    ElseIf (Parts(0) = "NumberRemove") Then
                        TimerVal.NumberRemove = Parts(1)
                    ElseIf (Parts(0) = "NumberBasketRemove") Then
                        TimerVal.NumberBasketRemove = Parts(1)
                    ElseIf (Parts(0) = "SelectedGoodHint") Then
                        TimerVal.SelectedGoodHint = Parts(1)
                    ElseIf (Parts(0) = "SelectedGoodHint") Then
                        TimerVal.SelectedGoodHint = Parts(1)
                    ElseIf (Parts(0) = "SelectedGoodRemove") Then
                        TimerVal.SelectedGoodRemove = Parts(1)
                    ElseIf (Parts(0) = "GoodCanRemove") Then
                        TimerVal.GoodCanRemove = Parts(1)
                    ElseIf (Parts(0) = "UserExitRemove") Then
                        TimerVal.UserExitRemove = Parts(1)
                    ElseIf (Parts(0) = "AutoExitUp") Then
                        TimerVal.AutoExitUp = Parts(1)
                    ElseIf (Parts(0) = "PlayMovie") Then
                        TimerVal.PlayMovie = Parts(1)
                    ElseIf (Parts(0) = "BespokenRemove") Then
                        TimerVal.BespokenRemove = Parts(1)
                    End If
                Next
            End If

            ' The key file is created before the validity check, and its value is written to the
            ' registry right after the check, whether or not the check passes.
            StaticMemberSite.CreateKey(My.Application.Info.DirectoryPath + "\", My.Application.Info.DirectoryPath + "key.txt")


            Dim IsValid As Boolean = KioskData.cde0b9ba08685cf5c98e3e09d6438652f()
            StaticMemberSite.WriteValueIntoReg(My.Application.Info.DirectoryPath + "key.txt")


            ' A failed check stops the application before any screen or hardware step runs.
            If (IsValid = False) Then
                Dim res As MsgBoxResult = MsgBox(KioskModule.ErrorText, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                End
            End If
            Try
                ' The base board and CPU information read here feeds the Enabled.txt record and,
                ' later, the identifier sent with each good during settlement.
                StaticMemberSite.SysInfo = KioskData.GetBaseBoardAndCpu()
                If (StaticMemberSite.SysInfo.BaseBoardId Is Nothing) Then
                    MsgBox("خطایی در شروع دستگاه رخداده است", MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical, "خطا")
                    End
                Else
                    Try
                        If fs IsNot Nothing Then
                            fs.Close()
                        End If
                        Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
                        ' OpenOrCreate makes an empty Enabled.txt on first run; the stream is
                        ' closed at once so ReadAllText can open the file.
                        fs = New FileStream(baseDir + "\Enabled.txt", FileMode.OpenOrCreate, FileAccess.ReadWrite)
                        fs.Close()
                        ' Order.Enabled receives what the previous run wrote, and an empty file is
                        ' read as 0. The file is then overwritten with this machine's SystemId for
                        ' the next start, and failures here are only logged.
                        StaticMemberSite.Order.Enabled = File.ReadAllText(baseDir + "\Enabled.txt")
                        If (StaticMemberSite.Order.Enabled = "") Then
                            StaticMemberSite.Order.Enabled = 0
                        End If
                        File.WriteAllText(baseDir + "\Enabled.txt", StaticMemberSite.SysInfo.SystemId)

                    Catch ex As Exception
                        ex.Source = "Mainwindowsf"
                        KioskModule.LogError(ex, False)
                    End Try
                End If
            Catch ex As Exception
                ex.Source = "Mainwindowsss"
                KioskModule.LogError(ex, False)
            End Try


            ' Design sizes are chosen by screen code; if the code matches none of the three,
            ' ScreenWidth and ScreenHeight keep whatever they held before.
            If StaticMemberSite.Order.theScreenCode = StaticMemberSite.screenCodeList.HD Then
                ScreenWidth = 1280
                ScreenHeight = 1024

            ElseIf StaticMemberSite.Order.theScreenCode = StaticMemberSite.screenCodeList.Full_HD Then
                ScreenWidth = 1600
                ScreenHeight = 900
            ElseIf StaticMemberSite.Order.theScreenCode = StaticMemberSite.screenCodeList.Vertical_HD Then
                ScreenWidth = 900
                ScreenHeight = 1600
            End If


            ' The ratios scale the design size to the primary monitor: a 1920x1080 monitor with
            ' Full_HD gives 1920/1600 = 1.2 and 1080/900 = 1.2. FixedScale keeps the design size
            ' unchanged.
            If Not StaticMemberSite.Order.FixedScale Then
                ScreenScale.WidthRatio = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / ScreenWidth
                ScreenScale.HeightRatio = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / ScreenHeight
            Else
                ScreenScale.WidthRatio = 1D
                ScreenScale.HeightRatio = 1D
            End If

            ' This uses And rather than AndAlso, so the check always runs; startup stops only when
            ' it returns False and ErrorText is also non-empty.
            If (Not KioskData.c3789de379d3020100e0988cbbcf4d618(True) And Not KioskModule.ErrorText = "") Then
                Dim res As MsgBoxResult = MsgBox(KioskModule.ErrorText, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End
            End If

            If (Not IsDeviceAuthorized()) Then
                Dim res As MsgBoxResult = MsgBox(KioskModule.ErrorText, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End
            End If

            ' When no access bit is set, startup stops with a message that payment access is
            ' restricted on this system.
            If StaticMemberSite.Order.AccessFlags = 0 Then
                MsgBox("دسترسی به پرداخت در این سیستم محدود شده است ، لطفا با پشتیبانی تماس بگیرید", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End
            End If

            ' Applying the ratios turns the design size into real pixels, so 1600x900 at 1.2
            ' becomes 1920x1080. The window, hint canvas, grid and main canvas all take that size,
            ' and the window is pinned to the top-left corner.
            ScreenWidth = Convert.ToInt32(ScreenWidth * ScreenScale.WidthRatio)
            ScreenHeight = Convert.ToInt32(ScreenHeight * ScreenScale.HeightRatio)
            Me.Width = ScreenWidth
            Me.Height = ScreenHeight
            HintCan.Width = ScreenWidth
            HintCan.Height = ScreenHeight
            MyGrid.Height = ScreenHeight
            MyGrid.Width = ScreenWidth
            MainCanvas.Width = ScreenWidth
            MainCanvas.Height = ScreenHeight
            Me.WindowStartupLocation = System.Windows.WindowStartupLocation.Manual
            Me.Left = 0
            Me.Top = 0
            ' Counts how many of the lowest screens.Length bits of AccessFlags are set; for
            ' example, AccessFlags 5 (binary 101) with three screens gives 2.
            Dim i As UInt16 = 0
            For si As Integer = 0 To StaticMemberSite.screens.Length - 1
                If ((StaticMemberSite.Order.AccessFlags >> si) And 1) <> 0 Then
                    i += 1
                End If

            Next

            ' The language comes from the stored order setting and is applied before any overlay
            ' is created.
            If StaticMemberSite.Order.IsEnglishLanguage Then
                SetLangEn()
            Else
                SetLangFa()
            End If
            UpdateDate()


            ' After the update check, a non-empty ErrorText stops startup, whichever earlier step
            ' set it.
            CheckApplicationUpdate()
            If (Not KioskModule.ErrorText = "") Then
                Dim res As MsgBoxResult = MsgBox(KioskModule.ErrorText, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End
            End If

            ' Only with the Sadad payment interface is the operator asked about daily settlement.
            ' Answering Yes resends groups, goods, images and differences in that order.
            If StaticMemberSite.Order.PaymentInterfaceCode = StaticMemberSite.PaymentInterfaceType.Sadad Then
                Try
                    Dim result As MsgBoxResult = MsgBox("آیا مایل به تسویه روزانه می باشید", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تسویه روزانه")
                    If (result = MsgBoxResult.Yes) Then
                        Dim _Order As New ClsOrder()
                        Dim theAllPlace = _Order.GetAllServePlace()
                        Dim groups = _Order.GetAllGoodGroups()
                        ' This delete request is sent before the group loop, and its result is not
                        ' checked, unlike the per-group requests.
                        KioskData.SendReq("/valtetecAddGood/Delete/0.0.0.0/0.0/0/", False, 30)
                        For g = 0 To groups.Length - 1
                            ' A Nothing result marks a failed request: ErrorText is shown and the
                            ' loop carries on with the next group, so one failure does not stop
                            ' the rest.
                            If KioskData.SendReq("/valtetecAddGood/" & groups(g).GroupCode & "/" & StaticMemberSite.ipAddress & StaticMemberSite.intervalCache & "/0/" & groups(g).GroupNameFa & "/" & groups(g).GroupNameEn & "/" & groups(g).GroupCode & "/0.0.0.0/0.0/0/" & groups(g).GroupCode & "/" & groups(g).GroupNameFa & "/" & groups(g).GroupNameEn & "/" & StaticMemberSite.ipAddress & StaticMemberSite.intervalCache & "/", False, 30) Is Nothing Then
                                MsgBox(KioskModule.ErrorText, MsgBoxStyle.Exclamation, Title)
                            End If
                        Next

                        _Order = New ClsOrder()
                        Dim allgood = _Order.GetAllGoods()
                        If KioskData.SendReq("/valtetecAddgood/Delete/0.0.0.0/0.0/0/", False, 30) Is Nothing Then
                            MsgBox(KioskModule.ErrorText, MsgBoxStyle.Exclamation, Title)
                        End If
                        For z = 0 To allgood.Length - 1
                            ' L1 and L21 form an identifier that is the same for every good and is
                            ' built from SysInfo. Adding 100 to each CpuInfo part and dropping the
                            ' first digit pads it to two digits: CpuInfo "7:3" gives 107 → "07"
                            ' and 103 → "03", so L21 is "0703". A non-numeric part throws, and the
                            ' settlement Catch logs it.
                            Dim L1 As String = StaticMemberSite.SysInfo.BaseBoardId.Replace("""", "")
                            Dim L2 = StaticMemberSite.SysInfo.CpuInfo.Split(":")(0) + 100
                            Dim L22 = L2.ToString().Substring(1)
                            Dim L23 = StaticMemberSite.SysInfo.CpuInfo.Split(":")(1) + 100
                            Dim L21 = L22 + L23.ToString().Substring(1)
                            ' L3 joins the good's difference codes with commas, so codes 4 and 9
                            ' give "4,9"; it stays empty when the good has none.
                            Dim L3 As String = ""
                            Dim allDiff = _Order.GetGoodDifference(allgood(z).GoodCode)
                            If (Not allDiff Is Nothing AndAlso Not allDiff Is DBNull.Value AndAlso allDiff.Length > 0) Then
                                For k = 0 To allDiff.Length - 1
                                    L3 &= allDiff(k).DifferenceCode
                                    If Not k = allDiff.Length - 1 Then
                                        L3 &= ","
                                    End If
                                Next
                            End If

                            If KioskData.SendReq("/valtetecAddgood/" & allgood(z).GoodCode & "/" & L1 & L21 & "/0/" & allgood(z).GoodNameFa & "/" & allgood(z).GoodGroup & "/" & allgood(z).SellPrice & "/" & L3 & "/" & allgood(z).GoodDescription & "/0.0.0.0/0.0/0/" & allgood(z).GoodCode & "/" & allgood(z).GoodCode & "/" & allgood(z).GoodNameFa & "/" & allgood(z).GoodNameEn & "/" & allgood(z).GoodGroup & "," & allgood(z).SellPrice & "/" & L3 & "/" & L1 & L21 & "/" & allgood(z).GoodDescription & "/", False, 30) Is Nothing Then
                                MsgBox(KioskModule.ErrorText, MsgBoxStyle.Exclamation, Title)
                            End If
                        Next
                        _Order = New ClsOrder()
                        Dim allgoodImage = _Order.GetGoodsImage()
                        For z = 0 To allgoodImage.Length - 1
                            ' Goods with no stored image are skipped; a failed SaveGoodImage shows
                            ' ErrorText and the loop moves on.
                            If (Not allgoodImage(z).GoodImage Is Nothing AndAlso Not allgoodImage(z).GoodImage Is DBNull.Value) Then
                                If (Not KioskData.SaveGoodImage(allgoodImage(z).GoodCode, allgoodImage(z).GoodImage, False)) Then
                                    MsgBox(KioskModule.ErrorText, MsgBoxStyle.Exclamation, Title)
                                End If
                            End If
                        Next

                        Dim alldif As Difference() = _Order.GetAllDifference()
                        For j = 0 To alldif.Length - 1
                            If KioskData.SendReq("/nikuadddif/" & alldif(j).DifferenceCode & "/" & alldif(j).DifferenceName & "/" & alldif(j).DifferenceCost & "/0/0/100.0.0.1/0/" & alldif(j).DifferenceCode & "/0.0.0.0/0.0/0/" & alldif(j).DifferenceCode & "/" & alldif(j).DifferenceName & "/" & alldif(j).DifferenceCost & "/0/", False, 30) Is Nothing Then
                                MsgBox(KioskModule.ErrorText, MsgBoxStyle.Exclamation, Title)
                            End If
                        Next
                        ' This message appears after all the loops even when some requests failed,
                        ' because each failure was only reported.
                        MsgBox("عملیات با موفقیت انجام شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "توجه")
                    End If
                Catch ex As Exception
                    ' Any exception here ends settlement, but startup continues with the overlays
                    ' below.
                    ex.Source = "Mainwindowssdg"
                    KioskModule.LogError(ex, False)
                End Try
            End If


            ' The message, customer care and hint overlays are added to MyGrid after it has been
            ' sized and before the catalogue and stage are set up.
            MsgGrid = New Grid
            MyGrid.Children.Add(Me.MsgBoxGrid(0, 200, "MsgBack", "MsgExit"))
            MyGrid.Children.Add(Me.CreateCustomerCare(0, 420, "021-55550100"))

            MyGrid.Children.Add(Me.CreateHintGrid(0, 420, "ShowRecpStep4ing"))
            ' The menu comes from the order service, then the home screen shows.
            LoadCatalogue()
            stagesetUp()
            ' PreviewKeyDown tunnels from the window down to its children, so
            ' ReadBarcodePage_KeyDown sees each key routed through the window before any child
            ' handles it.
            Me.Focusable = False
            AddHandler Me.PreviewKeyDown, AddressOf ReadBarcodePage_KeyDown

        Catch ex As Exception
            ' Reaching here skips every step after the one that threw, including the catalogue and
            ' stage, so the window can be left only partly set up.
            ex.Source = "Mainwindows"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
End Class
End Namespace
