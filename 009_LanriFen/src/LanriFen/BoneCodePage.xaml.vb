' Builds a numeric keypad page on which the user enters a code, then checks it against the
' database and reports the result to its host through events. On load, the page sizes itself from
' ScreenScale and lays out ten digit keys, a delete key, a display box and approve and deny
' buttons. It then wires either touch or mouse handlers, depending on IsTouchScreen. Press
' handlers swap key images and play sounds, while release handlers edit BoneCodeNum, which is
' mirrored into BoneCodeText, and track BoneCodeSelectedNum as the key to restore on the next
' release. Approve runs a stored procedure and then either a dependant check or a credit check,
' depending on TopicInfoOrder.MenuMode; both buttons share the LastClick latch, so only the first
' successful approve or deny raises an event.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports System.Windows.Media.Animation
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Windows.Interop
Imports WpfPageTransitions

Namespace LanriFen
Public Class BoneCodePage
    ''' <summary>
    ''' Digits entered so far, in key order; it is the only source of BoneCodeText.Text and is
    ''' shortened by the delete key.
    ''' </summary>
    Public BoneCodeNum As String = ""
    ''' <summary>
    ''' Digit keys 0 to 9; the Loaded handler names each one "P" plus its digit, and the release
    ''' handler turns that name back into the character to append.
    ''' </summary>
    Private ImaNum0 As Image = New Image
    Private ImaNum1 As Image = New Image
    Private ImaNum2 As Image = New Image
    Private ImaNum3 As Image = New Image
    Private ImaNum4 As Image = New Image
    Private ImaNum5 As Image = New Image
    Private ImaNum6 As Image = New Image
    Private ImaNum7 As Image = New Image
    Private ImaNum8 As Image = New Image
    Private ImaNum9 As Image = New Image
    ''' <summary>
    ''' The delete key sits last in the key array and is renamed "PDC", which keeps it out of the
    ''' digit handler loops.
    ''' </summary>
    Private ImaDel As Image = New Image
    Public NumBack As Image = New Image
    Public Approve As Image = New Image
    Public Deny As Image = New Image
    ''' <summary>
    ''' Most recently released key, which the next release resets to its idle image; it starts as a
    ''' detached blank image, so the first release only re-skins that unused image.
    ''' </summary>
    Public BoneCodeSelectedNum As Image = New Image
    Public BoneCodeText As TextBox = New TextBox
    ''' <summary>
    ''' Every raise in this class passes pay type 4 and the entered text.
    ''' </summary>
    Public Event ApproveDown(ByVal PayType As Integer, ByVal Message As String)
    Public Event DenyDown()
    ''' <summary>
    ''' Filled from the DependantsNumber column in Services mode; a DBNull value becomes 0.
    ''' </summary>
    Public DependantsNumber As Int16
    ''' <summary>
    ''' One-shot latch shared by approve and deny: it is set to True just before either event is
    ''' raised and never cleared in this class, so repeated taps raise nothing further.
    ''' </summary>
    Public LastClick As Boolean

    Private Sub BoneCodePage_Loaded(sender As Object, e As Windows.RoutedEventArgs) Handles Me.Loaded
        ' Queues the prompt voice at background priority so that the rest of the load work is not
        ' delayed by it.
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.EnterBoneCode)
        Me.Width = ScreenScale.WidthRatio
        Me.Height = ScreenScale.HeightRatio
        ' Drops the last character of dirBackImages before appending the file name, and resolves
        ' the result against the application base directory.
        Dim _Brush As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory + Left(dirBackImages, Len(dirBackImages) - 1) + "GB01.jpg")))
        Me.Background = _Brush
        MainGrid.VerticalAlignment = Windows.VerticalAlignment.Top
        MainGrid.HorizontalAlignment = Windows.HorizontalAlignment.Center
        ' Centres a layout designed 1024 units tall. With ScreenScale.HeightRatio = 1080 and ScreenScale.HeightRatio = 1 the top
        ' margin is (1080 - 1024) / 2 = 28.
        MainGrid.Margin = New Windows.Thickness(0, (ScreenScale.HeightRatio - 1024 * ScreenScale.HeightRatio) / 2, 0, 0)

        ' Header image placed 186 scaled units from the top and sized to its bitmap's pixel
        ' dimensions.
        Dim Image1 As New Image
        Dim Bitmap1 As New BitmapImage
        Bitmap1 = LoadImage(dirImages & "GB02.png", Rotation.Rotate0)
        Image1.Width = Bitmap1.PixelWidth
        Image1.Height = Bitmap1.PixelHeight
        Image1.Source = Bitmap1
        Image1.Margin = New Windows.Thickness(0, 186 * ScreenScale.HeightRatio, 0, 0)
        Image1.VerticalAlignment = Windows.VerticalAlignment.Top
        Image1.HorizontalAlignment = Windows.HorizontalAlignment.Center

        Dim ImaID As Integer
        ImaID = MainGrid.Children.Add(Image1)
        ' Left margins for centre-aligned keys, giving the left, centre and right columns.
        Dim BoneCodInt() As Integer = {-150 * ScreenScale.WidthRatio, 0, 150 * ScreenScale.WidthRatio}
#Disable Warning BC42016
        ' Row tops: index 0 is the bottom row, used only by digit 0, and indices 1 to 3 are the
        ' rows for 1–3, 4–6 and 7–9. The scaled Doubles are narrowed to Integer implicitly, which
        ' is why the conversion warning is suppressed.
        Dim BoneCodDouble() As Integer = {731 * ScreenScale.HeightRatio, 509 * ScreenScale.HeightRatio, 583 * ScreenScale.HeightRatio, 657 * ScreenScale.HeightRatio}
#Enable Warning BC42016
        ' The delete key must stay last, because the loop below stops one element short and the
        ' final element is configured separately.
        Dim BoneCodeImg1() As Image = {ImaNum0, _
                        ImaNum1, _
                        ImaNum2, _
                        ImaNum3, _
                        ImaNum4, _
                        ImaNum5, _
                        ImaNum6, _
                        ImaNum7, _
                        ImaNum8, _
                        ImaNum9, _
                        ImaDel}
        Dim BoneCodeImgName() = {"P0", "P1", "P2", "P3", "P4", "P5", "P6", "P7", "P8", "P9", "PD"}
#Disable Warning BC42016
        ' Position i belongs to digit i. For example, digit 5 uses column BoneCodInt(1) = 0
        ' (centre) and row BoneCodDouble(2) = 583 * ScreenScale.HeightRatio. The last entry places the delete
        ' key.
        Dim BoneCodeLeftLoc() As Integer = {BoneCodInt(1), BoneCodInt(0), BoneCodInt(1), BoneCodInt(2), _
                                 BoneCodInt(0), BoneCodInt(1), BoneCodInt(2), BoneCodInt(0), _
                                 BoneCodInt(1), BoneCodInt(2), 400 * ScreenScale.WidthRatio}
#Enable Warning BC42016
#Disable Warning BC42016
        ' Row for each key in the same order; for example, digit 8 takes BoneCodDouble(3) = 657 ×
        ' HeightRatio, and the delete key sits above the pad at 411.
        Dim BoneCodTopLoc() As Integer = {BoneCodDouble(0), BoneCodDouble(1), BoneCodDouble(1), BoneCodDouble(1), _
                               BoneCodDouble(2), BoneCodDouble(2), BoneCodDouble(2), BoneCodDouble(3), _
                               BoneCodDouble(3), BoneCodDouble(3), 411 * ScreenScale.HeightRatio}
#Enable Warning BC42016
        ' Digits only (indices 0 to 9); the "PD" entry of BoneCodeImgName is never applied,
        ' because the delete key is named "PDC" below.
        For i = 0 To BoneCodeImg1.Length - 2
            BoneCodeImg1(i).Name = BoneCodeImgName(i)
            BoneCodeImg1(i).VerticalAlignment = Windows.VerticalAlignment.Top
            BoneCodeImg1(i).HorizontalAlignment = Windows.HorizontalAlignment.Center
            BoneCodeImg1(i).Width = 64 * ScreenScale.WidthRatio
            BoneCodeImg1(i).Height = 64 * ScreenScale.HeightRatio
            Dim Bitmap2 As New BitmapImage
            ' Every digit key shares this same idle bitmap.
            Bitmap2 = LoadImage("GB03.png", Rotation.Rotate0)
            BoneCodeImg1(i).Source = Bitmap2
            BoneCodeImg1(i).Margin = New Windows.Thickness(BoneCodeLeftLoc(i), BoneCodTopLoc(i), 0, 0)
            ' A failed Add, such as for an image that already has a parent, is logged and the
            ' remaining keys are still placed.
            Try
                ImaID = MainGrid.Children.Add(BoneCodeImg1(i))
            Catch ex As Exception
                KioskModule.LogError(ex, False)
            End Try
        Next
        ' The delete key gets its own idle bitmap, GB23, which the release handlers select by
        ' checking for the "PDC" name.
        BoneCodeImg1(BoneCodeImg1.Length - 1).Name = "PDC"
        BoneCodeImg1(BoneCodeImg1.Length - 1).VerticalAlignment = Windows.VerticalAlignment.Top
        BoneCodeImg1(BoneCodeImg1.Length - 1).HorizontalAlignment = Windows.HorizontalAlignment.Center
        Dim Bitmap3 As New BitmapImage
        Bitmap3 = LoadImage("GB23.png", Rotation.Rotate0)
        BoneCodeImg1(BoneCodeImg1.Length - 1).Source = Bitmap3
        BoneCodeImg1(BoneCodeImg1.Length - 1).Width = 64 * ScreenScale.WidthRatio
        BoneCodeImg1(BoneCodeImg1.Length - 1).Height = 64 * ScreenScale.HeightRatio
        BoneCodeImg1(BoneCodeImg1.Length - 1).Margin = New Windows.Thickness(BoneCodeLeftLoc(BoneCodeImg1.Length - 1), BoneCodTopLoc(BoneCodeImg1.Length - 1), 0, 0)
        ImaID = MainGrid.Children.Add(BoneCodeImg1(BoneCodeImg1.Length - 1))
        Dim BitmapBackground As New BitmapImage
        BitmapBackground = LoadImage("GB07.png", Rotation.Rotate0)
        NumBack.Width = BitmapBackground.PixelWidth
        NumBack.Height = BitmapBackground.PixelHeight
        NumBack.Source = BitmapBackground
        NumBack.Margin = New Windows.Thickness(0, 525 * ScreenScale.HeightRatio, 0, 0)
        NumBack.VerticalAlignment = Windows.VerticalAlignment.Top
        NumBack.HorizontalAlignment = Windows.HorizontalAlignment.Center
        ' Lets presses pass through this overlay to the elements beneath it.
        NumBack.IsHitTestVisible = False
        MainGrid.Children.Add(NumBack)
        Dim BitmapApprove As New BitmapImage
        Approve.Name = "Approve"
        BitmapApprove = LoadImage("GB09.png", Rotation.Rotate0)
        Approve.Width = BitmapApprove.PixelWidth
        Approve.Height = BitmapApprove.PixelHeight
        Approve.Source = BitmapApprove
        Approve.Margin = New Windows.Thickness(680 * ScreenScale.WidthRatio, 598 * ScreenScale.HeightRatio, 0, 0)
        Approve.VerticalAlignment = Windows.VerticalAlignment.Top
        Approve.HorizontalAlignment = Windows.HorizontalAlignment.Center
        ImaID = MainGrid.Children.Add(Approve)
        Dim BitmapDeny As New BitmapImage
        Deny.Name = "Deny"
        BitmapDeny = LoadImage("GB08.png", Rotation.Rotate0)
        Deny.Width = BitmapDeny.PixelWidth
        Deny.Height = BitmapDeny.PixelHeight
        Deny.Source = BitmapDeny
        Deny.Margin = New Windows.Thickness(-700 * ScreenScale.WidthRatio, 107 * ScreenScale.HeightRatio, 0, 0)
        Deny.VerticalAlignment = Windows.VerticalAlignment.Top
        Deny.HorizontalAlignment = Windows.HorizontalAlignment.Center
        ImaID = MainGrid.Children.Add(Deny)
        BoneCodeText.Width = 295 * ScreenScale.WidthRatio
        BoneCodeText.Height = 64 * ScreenScale.HeightRatio
        BoneCodeText.Background = Brushes.Transparent
        ' English uses the configured font at size 42 with a 420 top margin; every other language
        ' uses a fixed font at size 44, placed 13 units higher.
        If Config.Language = Languages.En Then
            BoneCodeText.Margin = New Thickness(0, 420 * ScreenScale.HeightRatio, 0, 0)
            BoneCodeText.FontFamily = New FontFamily(Config.FontName)
            BoneCodeText.FontSize = 42 * ScreenScale.WidthRatio
        Else
            BoneCodeText.Margin = New Thickness(0, 407 * ScreenScale.HeightRatio, 0, 0)
            BoneCodeText.FontFamily = New FontFamily("Iransans")
            BoneCodeText.FontSize = 44 * ScreenScale.WidthRatio
        End If
        BoneCodeText.BorderThickness = New Thickness(0)
        BoneCodeText.VerticalAlignment = VerticalAlignment.Top
        BoneCodeText.HorizontalAlignment = HorizontalAlignment.Center
        BoneCodeText.TextAlignment = TextAlignment.Center
        ' Not hit-testable, so the text changes only through the keypad handlers; MaxLength limits
        ' typing but not the assignments those handlers make.
        BoneCodeText.IsHitTestVisible = False
        BoneCodeText.MaxLength = 10
        ImaID = MainGrid.Children.Add(BoneCodeText)
        BoneCodeText.Text = ""
        ' Handlers are attached for touch or for mouse, never both; the press handlers only change
        ' images and sounds, and the release handlers change the code.
        If IsTouchScreen Then
            AddHandler Approve.TouchUp, AddressOf Ima_BoneCode_Approve_Up
            AddHandler Deny.TouchUp, AddressOf Ima_BoneCode_Deny_Up
            For Each _Ima In BoneCodeImg1
                ' Skips the delete key, which is ImaDel and gets its own handlers after the loop.
                If _Ima.Name = "PDC" Then
                Else
                    AddHandler _Ima.TouchDown, AddressOf Ima_BoneCode_Down
                    AddHandler _Ima.TouchUp, AddressOf Ima_BoneCode_Up
                End If
            Next
            AddHandler ImaDel.TouchDown, AddressOf Ima_BoneCode_Del_Down
            AddHandler ImaDel.TouchUp, AddressOf Ima_BoneCode_Del_Up
        Else
            AddHandler Approve.MouseUp, AddressOf Ima_BoneCode_Approve_Up
            AddHandler Deny.MouseUp, AddressOf Ima_BoneCode_Deny_Up
            For Each _Ima In BoneCodeImg1
                If _Ima.Name = "PDC" Then
                Else
                    AddHandler _Ima.MouseDown, AddressOf Ima_BoneCode_Down
                    AddHandler _Ima.MouseUp, AddressOf Ima_BoneCode_Up
                End If
            Next
            AddHandler ImaDel.MouseDown, AddressOf Ima_BoneCode_Del_Down
            AddHandler ImaDel.MouseUp, AddressOf Ima_BoneCode_Del_Up
        End If

    End Sub
    ''' <summary>
    ''' Restores the previously released key to its idle image (GB23 for delete, GB03 for a digit),
    ''' shows delete as GB33, then removes the last digit; an empty code stays empty. For example,
    ''' "4821" becomes "482".
    ''' </summary>
    Private Sub Ima_BoneCode_Del_Up(ByVal sender As Image, ByVal e As EventArgs)
        Dim bitmap1 As New BitmapImage
        If BoneCodeSelectedNum IsNot Nothing Then
            If BoneCodeSelectedNum.Name = "PDC" Then
                bitmap1 = LoadImage("GB23.png", Rotation.Rotate0)
            Else
                bitmap1 = LoadImage("GB03.png", Rotation.Rotate0)
            End If
            BoneCodeSelectedNum.Source = bitmap1
        End If
        bitmap1 = New BitmapImage
        bitmap1 = LoadImage("GB33.png", Rotation.Rotate0)
        ImaDel.Source = bitmap1
        ' Delete becomes the selected key, so the next digit release restores it through the "PDC"
        ' branch.
        BoneCodeSelectedNum = sender
        If BoneCodeNum.Length > 0 Then
            BoneCodeNum = BoneCodeNum.Substring(0, BoneCodeNum.Length - 1)
        End If
        BoneCodeText.Text = BoneCodeNum
    End Sub
    ''' <summary>
    ''' Press feedback only (the delete sound and the GB33 image); the code itself changes on
    ''' release.
    ''' </summary>
    Private Sub Ima_BoneCode_Del_Down(ByVal sender As Image, ByVal e As EventArgs)
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.Delete)
        Dim bitmap1 As New BitmapImage
        bitmap1 = LoadImage("GB33.png", Rotation.Rotate0)
        ImaDel.Source = bitmap1
    End Sub
    ''' <summary>
    ''' Press feedback for a digit key: the key-press sound and the GB36 image on the pressed key.
    ''' </summary>
    Private Sub Ima_BoneCode_Down(ByVal sender As Image, ByVal e As EventArgs)
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.KeyPress)
        Dim bitmap1 As New BitmapImage
        bitmap1 = LoadImage("GB36.png", Rotation.Rotate0)
        sender.Source = bitmap1
    End Sub
    Private Sub Ima_BoneCode_Up(ByVal sender As Image, ByVal e As EventArgs)
        ' Stops appending once the displayed text is already longer than 10 characters.
        If BoneCodeText.Text.Length > 10 Then
            Exit Sub
        End If
        Dim bitmap1 As New BitmapImage
        ' Returns the prior key to idle; a digit restored here gets GB29, whereas the delete
        ' release restores digits to GB03.
        If BoneCodeSelectedNum IsNot Nothing Then
            If BoneCodeSelectedNum.Name = "PDC" Then
                bitmap1 = LoadImage("GB23.png", Rotation.Rotate0)
            Else
                bitmap1 = LoadImage("GB29.png", Rotation.Rotate0)
            End If
            BoneCodeSelectedNum.Source = bitmap1
        End If
        bitmap1 = New BitmapImage
        bitmap1 = LoadImage("GB36.png", Rotation.Rotate0)
        ' The pressed key keeps GB36 until a later release replaces it.
        sender.Source = bitmap1
        BoneCodeSelectedNum = sender
        ' The key name minus "P" is the digit; for example, "P7" appends "7", so "48" becomes
        ' "487".
        BoneCodeNum = BoneCodeNum & sender.Name.Replace("P", "")
        BoneCodeText.Text = BoneCodeNum
    End Sub
    ''' <summary>
    ''' Parameterless handler attached through relaxed delegate conversion; it stops both timers and
    ''' plays the button sound before any check.
    ''' </summary>
    Private Sub Ima_BoneCode_Approve_Up()
        Try
            TimerShowBill.Stop()
            TimerShowPayResult.Stop()
            Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.Button)
            ' Convert.ToInt64 makes an empty or non-numeric entry throw before the query, landing
            ' in the Catch; it also drops leading zeros, so "00123" is sent as 123.
            Dim _Dt As DataTable = KioskData.RunQuery("EXEC [CheckSocialNum] '" & Convert.ToInt64(BoneCodeText.Text()) & "'", True, 30)
            ' With no matching row, the page shows a message, plays the error voice and leaves
            ' LastClick unchanged, so the user can retry.
            If _Dt.Rows.Count = 0 Then
                MainWindow.MsgShow("çě ˘Ëćă ÇÓĘ ÇíäÇä ÝÇáÔ ÇÓĚ ÇÓĘ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ĂÎŘÇŃ")
                Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.Error)
                Exit Sub
            End If
            ' Services mode checks dependants; every other mode checks credit.
            If TopicInfoOrder.MenuMode = TopicName.Services Then
                DependantsNumber = If(_Dt.Rows(0).Item("DependantsNumber") Is System.DBNull.Value, 0, _Dt.Rows(0).Item("DependantsNumber"))
                Dim Dependants As String = " where LENgth(select NumID from Dependants where NuEngine='Ëäç')>0 "

                Dim _Sql As String = "SELECT top " & Dependants & " * , " & MoneyCredit / 100 & " as [NewPrice] FROM [dbo].[DependantFee] and NumMahed='" & BoneCodeText.Text().Replace("'", "''") & "'"
                Dim _Dt2 As DataTable = KioskData.RunQuery(_Sql, True, 30)
                ' A missing result or fewer than two rows counts as a refusal and raises DenyDown
                ' through the latch.
                If _Dt2 Is Nothing OrElse _Dt2 Is System.DBNull.Value OrElse _Dt2.Rows.Count < 2 Then
                    MainWindow.MsgShow("çě ˘ÕÔ ËÇÈĘ äĎÇÑĎ ÈÇ ĘÚÖíÉ ÝÚá ăŘÇÈŢĘ ĎÇÑĎ.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ĂÎŘÇŃ")
                    If LastClick = False Then
                        LastClick = True
                        RaiseEvent DenyDown()
                    End If
                    Exit Sub
                End If

                ' Any row matching the filter is a refusal; otherwise the page approves with pay
                ' type 4.
                If _Dt2.Select("ĘÚÖíÉ=" & MoneyCredit & "'").Length > 0 Then
                    MainWindow.MsgShow("ĘÚÖíÉ ŮÓÇČ çě Ňá ĘćÓÚ íÇÝĘĺ ÇÓĘ ÇíäÇä ÓžÝ ĘÚÖíÉ ăćĚćĎ äĺ ăćÚ ÇÓĘÝÇĎŮ ÇÓĘ.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ĂÎŘÇŃ")
                    If LastClick = False Then
                        LastClick = True
                        RaiseEvent DenyDown()
                    End If
                ElseIf LastClick = False Then
                    LastClick = True
                    RaiseEvent ApproveDown(4, BoneCodeText.Text())
                End If
            Else
                ' Available credit is BusIs minus BusLog, with a null BusLog counted as 0 and a
                ' null BusIs failing outright. For example, BusIs 50000, BusLog 20000 and
                ' MinCredit 40000 give 30000 < 40000, so the message shows and no event is raised.
                If _Dt.Rows(0).Item("BusIs") Is System.DBNull.Value OrElse _Dt.Rows(0).Item("BusIs") - If(_Dt.Rows(0).Item("BusLog") Is System.DBNull.Value, 0, _Dt.Rows(0).Item("BusLog")) < MinCredit Then
                    ' Amounts in the message are divided by MoneyUnitDivider and followed by
                    ' MoneyUnitName.
                    MainWindow.MsgShow("ÇÚĘČÇŃ ÓÇÎĘăÇä ĘĚŃíÔ ÔăÇ " & _Dt.Rows(0).Item("BusIs") / MoneyUnitDivider & MoneyUnitName & "ĂćăĎĺ ČÇŢíăÇäĎŮ ÇÓĘ" & ControlChars.Cr & "ĂÚĘČÇŃ ŢÇČá ÔÇŃŮ" + ": " & (_Dt.Rows(0).Item("BusIs") - _Dt.Rows(0).Item("BusLog")) / MoneyUnitDivider & MoneyUnitName & "", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ĂÎŘÇŃ")
                    Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.Error)
                ElseIf LastClick = False Then
                    LastClick = True
                    RaiseEvent ApproveDown(4, BoneCodeText.Text())
                End If
            End If
        Catch ex As Exception
            ' Any failure in the checks, including the Int64 conversion or a query error, is
            ' logged and swallowed here.
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Stops both timers, plays the button sound and raises DenyDown through the shared latch, so
    ''' it raises nothing once approve or deny has already fired.
    ''' </summary>
    Private Sub Ima_BoneCode_Deny_Up()
        TimerShowBill.Stop()
        TimerShowPayResult.Stop()
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.Button)
        If LastClick = False Then
            LastClick = True
            RaiseEvent DenyDown()
        End If
    End Sub

End Class
End Namespace
