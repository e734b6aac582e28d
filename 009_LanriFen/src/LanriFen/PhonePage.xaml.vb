' Builds a kiosk keypad page for entering a nine-digit phone number entirely in code at load time,
' then turns key presses into the PhoneNum string and a padded, optionally masked copy in
' PhoneText. The Loaded handler sizes, skins and places every image, wires either touch or mouse
' events, and applies the saved masking setting. The digit, delete and eye handlers all rebuild
' the display from PhoneNum in the same way. Approve and Deny stop the idle and back timers and
' report the outcome through ApproveDown and DenyDown, with LastClick letting only one final event
' through. PhoneSelectedNum remembers the last key released so its highlight can be cleared on the
' next press.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace LanriFen
Public Class PhonePage

    ''' <summary>
    ''' Raised by Approve_Up with 0 when fewer than nine digits are shown (the Incomplete voice also
    ''' plays), and with 1 on the first approval of a full number.
    ''' </summary>
    Public Event ApproveDown(_Status As Integer)
    ''' <summary>
    ''' Raised by Deny_Up only while LastClick is still False.
    ''' </summary>
    Public Event DenyDown()

    ''' <summary>
    ''' Holds only the typed digits, at most nine; Ima_Phone_Up appends to it, Ima_Phone_Del_Up
    ''' trims it, and the display text is rebuilt from it.
    ''' </summary>
    Public PhoneNum As String = ""
    ''' <summary>
    ''' The digit each key adds comes from its position in the array searched in Ima_Phone_Up, not
    ''' from its Name.
    ''' </summary>
    Private Ima_Phone_1, Ima_Phone_2, Ima_Phone_3,
        Ima_Phone_4, Ima_Phone_5, Ima_Phone_6,
        Ima_Phone_7, Ima_Phone_8, Ima_Phone_9,
        Ima_Phone_0, Ima_Phone_Del, Ima_Phone_Eye As New Image
    ''' <summary>
    ''' PhoneSelectedNum is the key last released, kept so the next press can restore its resting
    ''' image.
    ''' </summary>
    Public NumBack, Approve, Deny, PhoneSelectedNum As New Image
    ''' <summary>
    ''' Display only: the digits followed by one " √ " slot per missing digit, masked when
    ''' EyeStatuse is False.
    ''' </summary>
    Public PhoneText As New TextBox

    ''' <summary>
    ''' EyeStatuse True shows every digit and False masks all but the first two. LastClick is shared
    ''' by Approve and Deny, so only the first final action raises an event.
    ''' </summary>
    Public PhoneComplete, LastClick, EyeStatuse As Boolean
    Private Sub PhonePage_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            ' Dispatcher.Invoke is synchronous, so the EnterPhone prompt is played before the
            ' layout is built.
            Dispatcher.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.EnterPhone)
            Me.Width = ScreenWidth
            Me.Height = ScreenHeight
            Dim _Background As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory + "\Image\Phone\PhoneBackground.jpg")))
            Me.Background = _Background

            MainGrid.VerticalAlignment = VerticalAlignment.Top
            MainGrid.HorizontalAlignment = VerticalAlignment.Center
            ' Centers a 1024-unit-tall layout vertically. With ScreenHeight 1080 and AutoSize 1,
            ' the top margin is (1080 - 1024) / 2 = 28.
            MainGrid.Margin = New Thickness(0, (ScreenHeight - 1024 * ScreenScale.HeightRatio) / 2, 0, 0)
            Dim _LogoPhoneImage As New Image

            Dim _BitmapImage As New BitmapImage
            _BitmapImage = LoadImage("_LogoPhone_png", Rotation.Rotate0)
            _LogoPhoneImage.Width = _BitmapImage.PixelWidth
            _LogoPhoneImage.Height = _BitmapImage.PixelHeight
            _LogoPhoneImage.Source = _BitmapImage
            _LogoPhoneImage.Margin = New Thickness(0, 186 * ScreenScale.HeightRatio, 0, 0)
            _LogoPhoneImage.VerticalAlignment = VerticalAlignment.Top
            _LogoPhoneImage.HorizontalAlignment = VerticalAlignment.Center
            MainGrid.Children.Add(_LogoPhoneImage)

            ' Column offsets (left, centre, right) and row tops shared by the key position tables
            ' below.
            Dim _LeftX() As Integer = {-150 * ScreenScale.WidthRatio, 0, 150 * ScreenScale.WidthRatio}
            Dim _TopY() As Integer = {731 * ScreenScale.HeightRatio, 509 * ScreenScale.HeightRatio, 583 * ScreenScale.HeightRatio, 657 * ScreenScale.HeightRatio}
            ' PhoneBtn, PhoneBtnName, PhoneBtnLeftX and PhoneBtnTopY are parallel: index i in each
            ' describes the same key, so reordering one array moves or renames the wrong key.
            ' Ima_Phone_Del must stay last because it is configured separately.
            Dim PhoneBtn() As Image = {Ima_Phone_1,
                                       Ima_Phone_2,
                                       Ima_Phone_3,
                                       Ima_Phone_4,
                                       Ima_Phone_5,
                                       Ima_Phone_6,
                                       Ima_Phone_7,
                                       Ima_Phone_8,
                                       Ima_Phone_9,
                                       Ima_Phone_0,
                                       Ima_Phone_Del}
            Dim PhoneBtnName() As String = {"One",
                "Two",
                "Three",
                "Four",
                "Five",
                "Six",
                "Seven",
                "Eight",
                "Nine",
                "Call",
                "Zero"}
            ' Traced through the indexes, keys 2, 3 and 4 sit in row 509, keys 5, 6 and 7 in row
            ' 583, keys 8, 9 and 0 in row 657, and key 1 alone in the centre of row 731. The last
            ' entry places the delete key at 500, 411.
            Dim PhoneBtnLeftX() As Integer = {_LeftX(1),
                                               _LeftX(0),
                                               _LeftX(1),
                                               _LeftX(2),
                                               _LeftX(0),
                _LeftX(1),
                                               _LeftX(2),
                                               _LeftX(0),
                _LeftX(1),
                _LeftX(2),
                                               500 * ScreenScale.WidthRatio}
            Dim PhoneBtnTopY() As Integer = {_TopY(0),
                                             _TopY(1),
                                             _TopY(1),
                                             _TopY(1),
                                             _TopY(2),
                                             _TopY(2),
                                             _TopY(2),
                                             _TopY(3),
                                             _TopY(3),
                                             _TopY(3),
                                             411 * ScreenScale.HeightRatio}

            ' Stops one short of the end, so only the ten digit keys get the normal key image
            ' here.
            For i = 0 To PhoneBtn.Length - 2
                PhoneBtn(i).Name = PhoneBtnName(i)
                PhoneBtn(i).VerticalAlignment = VerticalAlignment.Top
                PhoneBtn(i).HorizontalAlignment = VerticalAlignment.Center
                PhoneBtn(i).Width = 64 * ScreenScale.WidthRatio
                PhoneBtn(i).Height = 64 * ScreenScale.HeightRatio
                Dim _BitmapImageBtn As New BitmapImage
                _BitmapImageBtn = LoadImage("PhoneKeyBackgroundNormal_PNG", Rotation.Rotate0)
                PhoneBtn(i).Source = _BitmapImageBtn
                PhoneBtn(i).Margin = New Thickness(PhoneBtnLeftX(i), PhoneBtnTopY(i), 0, 0)
                ' A failure adding one key is logged and the loop continues with the remaining
                ' keys.
                Try
                    MainGrid.Children.Add(PhoneBtn(i))
                Catch ex As Exception
                    KioskModule.LogError(ex, False)
                End Try
            Next

            ' The handler loops below skip this name, and the up handlers test it to choose the
            ' delete key's restore image.
            PhoneBtn(PhoneBtn.Length - 1).Name = "Del_Down"
            PhoneBtn(PhoneBtn.Length - 1).VerticalAlignment = VerticalAlignment.Top
            PhoneBtn(PhoneBtn.Length - 1).HorizontalAlignment = VerticalAlignment.Center
            Dim _BitmapImageDelBtn As New BitmapImage
            _BitmapImageDelBtn = LoadImage("PhoneKeyCallBackgroundSelected_PNG", Rotation.Rotate0)
            PhoneBtn(PhoneBtn.Length - 1).Source = _BitmapImageDelBtn
            PhoneBtn(PhoneBtn.Length - 1).Width = 64 * ScreenScale.WidthRatio
            PhoneBtn(PhoneBtn.Length - 1).Height = 64 * ScreenScale.HeightRatio
            PhoneBtn(PhoneBtn.Length - 1).Margin = New Thickness(PhoneBtnLeftX(PhoneBtn.Length - 1), PhoneBtnTopY(PhoneBtn.Length - 1), 0, 0)
            MainGrid.Children.Add(PhoneBtn(PhoneBtn.Length - 1))

            Dim _BitmapImageBack As New BitmapImage
            _BitmapImageBack = LoadImage("PhoneBackground_PNG", Rotation.Rotate0)
            NumBack.Width = _BitmapImageBack.PixelWidth
            NumBack.Height = _BitmapImageBack.PixelHeight
            NumBack.Source = _BitmapImageBack
            NumBack.Margin = New Thickness(0, 525 * ScreenScale.HeightRatio, 0, 0)
            NumBack.VerticalAlignment = VerticalAlignment.Top
            NumBack.HorizontalAlignment = VerticalAlignment.Center
            ' NumBack is added after the keys, so it can lie above them. Turning off hit testing
            ' lets presses pass through to the keys underneath.
            NumBack.IsHitTestVisible = False
            MainGrid.Children.Add(NumBack)

            Dim AppBandary As New BitmapImage
            Approve.Name = "PhoneButtonApprove"
            AppBandary = LoadImage("PhoneButtonApprove_PNG", Rotation.Rotate0)
            Approve.Width = AppBandary.PixelWidth
            Approve.Height = AppBandary.PixelHeight
            Approve.Source = AppBandary
            Approve.Margin = New Thickness(680 * ScreenScale.WidthRatio, 598 * ScreenScale.HeightRatio, 0, 0)
            Approve.VerticalAlignment = VerticalAlignment.Top
            Approve.HorizontalAlignment = VerticalAlignment.Center
            MainGrid.Children.Add(Approve)

            Dim _BitmapImageDo As New BitmapImage
            Ima_Phone_Eye.Name = "PhoneKeyBackgroundNormal"
            _BitmapImageDo = LoadImage("BtnTopEyeClose_PNG", Rotation.Rotate0)
            Ima_Phone_Eye.Width = _BitmapImageDo.PixelWidth
            Ima_Phone_Eye.Height = _BitmapImageDo.PixelHeight
            Ima_Phone_Eye.Source = _BitmapImageDo
            Ima_Phone_Eye.Margin = New Thickness(375 * ScreenScale.WidthRatio, 415 * ScreenScale.HeightRatio, 0, 0)
            Ima_Phone_Eye.VerticalAlignment = VerticalAlignment.Top
            Ima_Phone_Eye.HorizontalAlignment = VerticalAlignment.Center
            MainGrid.Children.Add(Ima_Phone_Eye)
            Dim _BitmapImageDeny As New BitmapImage
            Deny.Name = "PhoneButtonDeny"
            _BitmapImageDeny = LoadImage("PhoneButtonDeny_PNG", Rotation.Rotate0)
            Deny.Width = _BitmapImageDeny.PixelWidth
            Deny.Height = _BitmapImageDeny.PixelHeight
            Deny.Source = _BitmapImageDeny
            Deny.Margin = New Thickness(-700 * ScreenScale.WidthRatio, 107 * ScreenScale.HeightRatio, 0, 0)
            Deny.VerticalAlignment = VerticalAlignment.Top
            Deny.HorizontalAlignment = VerticalAlignment.Center
            MainGrid.Children.Add(Deny)

            PhoneText.Width = 245 * ScreenScale.WidthRatio
            PhoneText.Height = 64 * ScreenScale.HeightRatio
            PhoneText.Background = Brushes.Transparent
            ' English uses the configured font at size 42; any other language uses Arial at 44 and
            ' sits 13 units higher.
            If Config.Language = Languages.En Then
                PhoneText.Margin = New Thickness(20 * ScreenScale.WidthRatio, 420 * ScreenScale.HeightRatio, 0, 0)
                PhoneText.FontFamily = New FontFamily(Config.FontName)
                PhoneText.FontSize = 42 * ScreenScale.WidthRatio
            Else
                PhoneText.Margin = New Thickness(20 * ScreenScale.WidthRatio, 407 * ScreenScale.HeightRatio, 0, 0)
                PhoneText.FontFamily = New FontFamily("Arial")
                PhoneText.FontSize = 44 * ScreenScale.WidthRatio
            End If
            PhoneText.BorderThickness = New Thickness(0)
            PhoneText.VerticalAlignment = VerticalAlignment.Top
            PhoneText.HorizontalAlignment = VerticalAlignment.Center
            ' Not hit-testable, so the number can change only through the keypad.
            PhoneText.IsHitTestVisible = False
            MainGrid.Children.Add(PhoneText)
            ' This is only a first placeholder; the first digit, delete or eye toggle replaces it
            ' with the rebuilt display. Approving while it shows counts three characters and takes
            ' the incomplete path.
            If PhoneText.Text = "" Then PhoneText.Text = "+98"
            ' Only one set of events is wired: Touch events on a touch screen, Mouse events
            ' otherwise.
            If IsTouchScreen Then
                AddHandler Ima_Phone_Eye.TouchUp, AddressOf EyeClick
                AddHandler Approve.TouchUp, AddressOf Approve_Up
                AddHandler Deny.TouchUp, AddressOf Deny_Up
                For Each Ima As Image In PhoneBtn
                    ' The delete key must not get the digit handlers: Array.IndexOf would return
                    ' -1 for it and append "-1" to the number.
                    If Ima.Name = "Del_Down" Then
                    Else
                        AddHandler Ima.TouchDown, AddressOf Ima_Phone_Down
                        AddHandler Ima.TouchUp, AddressOf Ima_Phone_Up
                    End If
                Next
                AddHandler Ima_Phone_Del.TouchDown, AddressOf Ima_Phone_Del_Down
                AddHandler Ima_Phone_Del.TouchUp, AddressOf Ima_Phone_Del_Up
            Else
                AddHandler Ima_Phone_Eye.MouseUp, AddressOf EyeClick
                AddHandler Approve.MouseUp, AddressOf Approve_Up
                AddHandler Deny.MouseUp, AddressOf Deny_Up
                For Each Ima As Image In PhoneBtn
                    If Ima.Name = "Del_Down" Then
                    Else
                        AddHandler Ima.MouseDown, AddressOf Ima_Phone_Down
                        AddHandler Ima.MouseUp, AddressOf Ima_Phone_Up
                    End If
                Next
                AddHandler Ima_Phone_Del.MouseDown, AddressOf Ima_Phone_Del_Down
                AddHandler Ima_Phone_Del.MouseUp, AddressOf Ima_Phone_Del_Up
            End If
            ' EyeStatuse starts False, so this leaves it opposite to _Setting.PhoneEyeStatus. A
            ' saved False toggles it to True, which shows the digits and also rebuilds the text. A
            ' saved True leaves it False with the placeholder still showing.
            If EyeStatuse = _Setting.PhoneEyeStatus Then EyeClick()
        Catch ex As Exception
            ex.Source = "Error In PhonePad Form-Loading Form Error : "
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Both timers stop and the button sound plays on every press. DenyDown fires only if neither
    ''' Deny nor a complete Approve has already set LastClick.
    ''' </summary>
    Private Sub Deny_Up()
        _IdleTimer.Stop()
        _BackTimer.Stop()
        Dispatcher.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.Button)
        If LastClick = False Then
            LastClick = True
            RaiseEvent DenyDown()
        End If
    End Sub
    Private Sub Approve_Up()
        Try
            _IdleTimer.Stop()
            _BackTimer.Stop()
            Dispatcher.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.Button)
            ' Removing the slots leaves one character per digit, masked or not. For example, five
            ' digits show "12⁕⁕⁕" plus four slots, so the length is 5 and the Incomplete path
            ' runs.
            If PhoneText.Text.Replace(" √ ", "").Length < 9 Then
                Dispatcher.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.Incomplete)
                ' LastClick is not set here, so the user can keep typing and approve again.
                RaiseEvent ApproveDown(0)
            Else
                If LastClick = False Then
                    LastClick = True
                    RaiseEvent ApproveDown(1)
                End If
            End If
        Catch ex As Exception
            ex.Source = "Error In PhoneForm-ApproveUp Form Error : "
            KioskModule.LogError(ex, False)
        End Try
    End Sub
#Region "Btn"
    ''' <summary>
    ''' Clears the previous key's highlight and marks the delete key as the selected one. It then
    ''' drops the last digit and rebuilds the display. Deleting from an empty number leaves it empty
    ''' with nine slots.
    ''' </summary>
    Private Sub Ima_Phone_Del_Up(sender As Image, e As EventArgs)
        Try
            Dim BitmapImageBackground As New BitmapImage
            If Not PhoneSelectedNum Is Nothing Then
                If PhoneSelectedNum.Name = "Del_Down" Then
                    BitmapImageBackground = LoadImage("PhoneKeyCallBackgroundSelected_PNG", Rotation.Rotate0)
                Else
                    BitmapImageBackground = LoadImage("PhoneKeyBackgroundNormal_PNG", Rotation.Rotate0)
                End If
                PhoneSelectedNum.Source = BitmapImageBackground
            End If

            BitmapImageBackground = LoadImage("PhoneButtonSignBackgroundNormal_PNG", Rotation.Rotate0)
            Ima_Phone_Del.Source = BitmapImageBackground

            ' Once the delete key is the selected one, the next key release restores it with the
            ' call-selected image rather than the normal one.
            PhoneSelectedNum = sender
            If PhoneNum.Length > 0 Then PhoneNum = PhoneNum.Substring(0, PhoneNum.Length - 1)

            PhoneText.Text = PhoneNum
            ' The For end bound is read once, so this appends 9 - L slots for L digits: 4 digits
            ' give 5 slots, and 9 digits give none.
            For i = 0 To 8 - PhoneText.Text.Length
                PhoneText.Text += " √ "
            Next
            If EyeStatuse = False Then
                ' Masks characters from index 2 up to the last digit and leaves the slots alone.
                ' For example, 123456 is shown as 12⁕⁕⁕⁕.
                For n = 2 To PhoneNum.Length - 1
                    PhoneText.Text = PhoneText.Text.Substring(0, n) + "⁕" + PhoneText.Text.Substring(n + 1)
                Next
            End If


            ' After a deletion at most eight digits remain, so a slot is always present and
            ' PhoneComplete is cleared.
            If PhoneText.Text.Contains(" √ ") Then
                PhoneComplete = False 'Phone Complete = Flase
            End If
        Catch ex As Exception
            ex.Source = "Error In PhoneForm-PhoneBtnUp Form Error : "
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Plays the delete sound and swaps the key image on press; the digit itself is removed on
    ''' release in Ima_Phone_Del_Up.
    ''' </summary>
    Private Sub Ima_Phone_Del_Down(sender As Image, e As EventArgs)

        Dispatcher.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.Delete)

        Dim BitmapImageBackground As New BitmapImage
        BitmapImageBackground = LoadImage("PhoneButtonSignBackgroundNormal_PNG", Rotation.Rotate0)
        Ima_Phone_Del.Source = BitmapImageBackground

    End Sub
    ''' <summary>
    ''' Plays the key sound and shows the pressed image on press; the digit is added on release in
    ''' Ima_Phone_Up.
    ''' </summary>
    Private Sub Ima_Phone_Down(sender As Image, e As EventArgs)
        Dispatcher.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.Key)

        Dim BitmapImageBackground As New BitmapImage
        BitmapImageBackground = LoadImage("PhoneKeyBackgroundPress_PNG", Rotation.Rotate0)
        sender.Source = BitmapImageBackground
    End Sub
    Private Sub Ima_Phone_Up(sender As Image, e As EventArgs)
        Try
            Dim BitmapImageBackground As New BitmapImage
            ' The key released before this one gets its resting image back: the delete key gets
            ' its own image and any digit key gets the normal one.
            If Not PhoneSelectedNum Is Nothing Then
                If PhoneSelectedNum.Name = "Del_Down" Then
                    BitmapImageBackground = LoadImage("PhoneKeyCallBackgroundSelected_PNG", Rotation.Rotate0)
                Else
                    BitmapImageBackground = LoadImage("PhoneKeyBackgroundNormal_PNG", Rotation.Rotate0)
                End If
                PhoneSelectedNum.Source = BitmapImageBackground
            End If

            ' The released key keeps the pressed image as a highlight until the next release
            ' clears it.
            BitmapImageBackground = LoadImage("PhoneKeyBackgroundPress_PNG", Rotation.Rotate0)
            sender.Source = BitmapImageBackground

            PhoneSelectedNum = sender
            ' Caps the number at nine digits. Further presses change only the highlight and the
            ' completeness check below.
            If PhoneNum.Length < 9 Then
                ' The array is ordered 0 to 9, so the index found equals the digit pressed.
                PhoneNum += Array.IndexOf({Ima_Phone_0, Ima_Phone_1, Ima_Phone_2, Ima_Phone_3, Ima_Phone_4, Ima_Phone_5, Ima_Phone_6, Ima_Phone_7, Ima_Phone_8, Ima_Phone_9}, sender).ToString()
                PhoneText.Text = PhoneNum
                For i = 0 To 8 - PhoneText.Text.Length
                    PhoneText.Text += " √ "
                Next
                If EyeStatuse = False Then
                    For n = 2 To PhoneNum.Length - 1
                        PhoneText.Text = PhoneText.Text.Substring(0, n) + "⁕" + PhoneText.Text.Substring(n + 1)
                    Next
                End If
            End If

            ' Any remaining slot means the number is short. At nine digits no slot is left, so the
            ' Complete voice plays, and it plays again on each further digit press.
            If PhoneText.Text.Contains(" √ ") = False Then
                Dispatcher.Invoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.Complete)
                PhoneComplete = True
            Else
                PhoneComplete = False
            End If
        Catch ex As Exception
            ex.Source = "Error In PhoneForm-PhoneBtnUp Form Error : "
            KioskModule.LogError(ex, False)
        End Try
    End Sub

#End Region
#Region "EyeClick"
    ''' <summary>
    ''' Flips masking, swaps the eye icon (BtnTopEyeClose while digits are shown, BtnTopEye while
    ''' masked), and rebuilds the display. It uses the same padding and masking steps as both key
    ''' handlers, so all three copies must be changed together.
    ''' </summary>
    Private Sub EyeClick()

        EyeStatuse = Not EyeStatuse 'Key Status = Not Eye Shod
        If EyeStatuse Then
            Dim BitmapImageBackground As New BitmapImage
            BitmapImageBackground = LoadImage("BtnTopEyeClose_PNG", Rotation.Rotate0)
            Ima_Phone_Eye.Source = BitmapImageBackground
        Else

            Dim BitmapImageBackground As New BitmapImage
            BitmapImageBackground = LoadImage("BtnTopEye_PNG", Rotation.Rotate0)
            Ima_Phone_Eye.Source = BitmapImageBackground
        End If
        PhoneText.Text = PhoneNum
        For i = 0 To 8 - PhoneText.Text.Length
            PhoneText.Text += " √ "
        Next
        If EyeStatuse = False Then
            For n = 2 To PhoneNum.Length - 1
                PhoneText.Text = PhoneText.Text.Substring(0, n) + "⁕" + PhoneText.Text.Substring(n + 1)
            Next
        End If
    End Sub
#End Region
End Class
End Namespace
