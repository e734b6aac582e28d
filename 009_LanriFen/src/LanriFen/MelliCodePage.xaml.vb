' Builds a numeric keypad page in code and collects up to ten digits into MelliCodeNum. The Loaded
' handler places the background, ten digit keys, a delete key, a display box and approve/deny
' images, with margins scaled by ScreenScale, and wires touch or mouse handlers depending on
' IsTouchScreen. Key-down handlers play a sound and show a pressed image. Key-up handlers append
' or remove a digit, redraw the display padded with underscores to ten characters and update
' MelliCodeComplete. Confirm and back handlers stop KTimer01 and KTimer02 and raise ApproveDown or
' DenyDown, with the shared LastClick flag letting only the first successful approve or deny
' through.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Effects
Imports System.Windows.Media.Imaging
Imports System.Windows.Resources

Namespace LanriFen
Public Class MelliCodePage

    ''' <summary>
    ''' Raised with 0 when the display is not a full ten-digit code, and with 1 on the first confirm
    ''' of a full code.
    ''' </summary>
    Public Event ApproveDown(ByVal _Status As Integer)
    Public Event DenyDown()
    ''' <summary>
    ''' Digits typed so far, without padding. Ima_MelliCode_Up stops appending at 10 characters and
    ''' Ima_MelliCode_Del_Up removes the last one.
    ''' </summary>
    Public MelliCodeNum As String = ""
    ''' <summary>
    ''' The order here must match the Numbers array built in Loaded, where Ima_MelliCodeDel has to
    ''' be last because the setup loop skips the final element.
    ''' </summary>
    Private Ima3, Ima5, Ima7, Ima9, Ima1, Ima2, Ima4, Ima6, Ima8, Ima0, Ima_MelliCodeDel As New Image
    ''' <summary>
    ''' True only while the display holds no underscore, meaning ten digits have been entered.
    ''' </summary>
    Public MelliCodeComplete As Boolean
    Public NumBack, Approve, Deny As New Image
    ''' <summary>
    ''' Last key released. It starts as an unnamed Image rather than Nothing, so the first reset in
    ''' an up handler just sets the source of this unused image.
    ''' </summary>
    Public MelliCodeSelectedNum As New Image
    ''' <summary>
    ''' Hit testing is turned off in Loaded, so the text changes only through the keypad handlers.
    ''' </summary>
    Public MelliCodeText As New TextBox
    ''' <summary>
    ''' Shared by confirm and back: once either sets it, neither ApproveDown(1) nor DenyDown is
    ''' raised again by this instance.
    ''' </summary>
    Public LastClick As Boolean
    Private Sub MelliCodePage_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            '****اضافه شد
            Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.PageLoad)
            Me.Width = ScreenWidth
            Me.Height = ScreenHeight
            Dim MainBrush As ImageBrush = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory + "Images\Elements.png")))
            Me.Background = MainBrush


            'BitmapImage dimensions need not match the Width/Height attributes of the Image, as these dimensions 
            'take precendence and the image is stretched to fit.
            Me.MainGrid.VerticalAlignment = VerticalAlignment.Top
            Me.MainGrid.HorizontalAlignment = HorizontalAlignment.Center
            Me.MainGrid.Margin = New Thickness(0, 0, 0, 0)
            Dim TextBack As New Image
            Dim BitImage As New BitmapImage
            BitImage = LoadImage("Back_Texts", Rotation.Rotate0)
            TextBack.Width = BitImage.PixelWidth
            TextBack.Height = BitImage.PixelHeight
            TextBack.Source = BitImage
            TextBack.Margin = New Thickness(0, 186 * ScreenScale.WidthRatio, 0, 0)
            TextBack.VerticalAlignment = VerticalAlignment.Top
            TextBack.HorizontalAlignment = HorizontalAlignment.Center
            MainGrid.Children.Add(TextBack)
            ' Horizontal margins use HeightRatio and vertical ones use WidthRatio throughout this
            ' page. Results are stored as Integer, so with a ratio of 1.28 the left column offset
            ' -150 becomes -192.
            Dim Numbers_Margin() As Integer = {-150 * ScreenScale.HeightRatio, 0, 150 * ScreenScale.HeightRatio}
            Dim Numbers_MarginV() As Integer = {731 * ScreenScale.WidthRatio, 509 * ScreenScale.WidthRatio, 583 * ScreenScale.WidthRatio, 657 * ScreenScale.WidthRatio}
            Dim Numbers() As Image = {Ima3, Ima5, Ima7, Ima9, Ima1, Ima2, Ima4, Ima6, Ima8, Ima0, Ima_MelliCodeDel}
            Dim NumbersName() As String = {"Ima_NationalCode3", "Ima_NationalCode5", "Ima_NationalCode7", "Ima_NationalCode9", "Ima_NationalCode1", "Ima_NationalCode2", "Ima_NationalCode4", "Ima_NationalCode6", "Ima_NationalCode8", "Ima_NationalCode0", "Ima_NationalCodeDel"}
            ' Index i pairs a key with a column and a row. Numbers(1), named "Ima_NationalCode5",
            ' gets column -150 and row 509. Numbers(0), named "Ima_NationalCode3", sits alone in
            ' the centre of the 731 row.
            Dim Numbers_MarginH() As Integer = {Numbers_Margin(1), Numbers_Margin(0), Numbers_Margin(1), Numbers_Margin(2), Numbers_Margin(0), Numbers_Margin(1), Numbers_Margin(2), Numbers_Margin(0), Numbers_Margin(1), Numbers_Margin(2), 400 * ScreenScale.HeightRatio}
            Dim Numbers_MarginT() As Integer = {Numbers_MarginV(0), Numbers_MarginV(1), Numbers_MarginV(1), Numbers_MarginV(1), Numbers_MarginV(2), Numbers_MarginV(2), Numbers_MarginV(2), Numbers_MarginV(3), Numbers_MarginV(3), Numbers_MarginV(3), 411 * ScreenScale.WidthRatio}
            ' The last element, the delete key, is set up separately below with its own image.
            For i = 0 To Numbers.Length - 2 'To exclude Delete button
                Numbers(i).Name = NumbersName(i)
                Numbers(i).VerticalAlignment = VerticalAlignment.Top
                Numbers(i).HorizontalAlignment = HorizontalAlignment.Center
                Numbers(i).Width = 64 * ScreenScale.HeightRatio
                Numbers(i).Height = 64 * ScreenScale.WidthRatio
                Dim NumBitImage As New BitmapImage
                NumBitImage = LoadImage("Back_Number", Rotation.Rotate0)
                Numbers(i).Source = NumBitImage
                Numbers(i).Margin = New Thickness(Numbers_MarginH(i), Numbers_MarginT(i), 0, 0)
                ' Each add is wrapped on its own, so a failure on one key is logged and the
                ' remaining keys are still placed.
                Try
                    MainGrid.Children.Add(Numbers(i))
                Catch ex As Exception
                    KioskModule.LogError(ex, False)
                End Try
            Next
            '''''''For Delete button
            Numbers(Numbers.Length - 1).Name = "Ima_NationalCodeDel"
            Numbers(Numbers.Length - 1).VerticalAlignment = VerticalAlignment.Top
            Numbers(Numbers.Length - 1).HorizontalAlignment = HorizontalAlignment.Center
            Dim NumBitImage1 As New BitmapImage
            NumBitImage1 = LoadImage("Back_Number_Del", Rotation.Rotate0)
            Numbers(Numbers.Length - 1).Source = NumBitImage1
            Numbers(Numbers.Length - 1).Width = 64 * ScreenScale.HeightRatio
            Numbers(Numbers.Length - 1).Height = 64 * ScreenScale.WidthRatio
            Numbers(Numbers.Length - 1).Margin = New Thickness(Numbers_MarginH(Numbers.Length - 1), Numbers_MarginT(Numbers.Length - 1), 0, 0)
            MainGrid.Children.Add(Numbers(Numbers.Length - 1))


            Dim NumBitImage2 As New BitmapImage
            NumBitImage2 = LoadImage("Back_NationalCode", Rotation.Rotate0)
            NumBack.Width = NumBitImage2.PixelWidth
            NumBack.Height = NumBitImage2.PixelHeight
            NumBack.Source = NumBitImage2
            NumBack.Margin = New Thickness(0, 525 * ScreenScale.WidthRatio, 0, 0)
            NumBack.VerticalAlignment = VerticalAlignment.Top
            NumBack.HorizontalAlignment = HorizontalAlignment.Center
            ' NumBack is added after the keys and so lies above them. With hit testing off,
            ' touches and clicks pass through to the keys underneath.
            NumBack.IsHitTestVisible = False
            MainGrid.Children.Add(NumBack)


            Dim BitImageApp As New BitmapImage
            Approve.Name = "ImaAcceptMelliCode"
            BitImageApp = LoadImage("Approve_Button", Rotation.Rotate0)
            Approve.Width = BitImageApp.PixelWidth
            Approve.Height = BitImageApp.PixelHeight
            Approve.Source = BitImageApp
            Approve.Margin = New Thickness(680 * ScreenScale.HeightRatio, 598 * ScreenScale.WidthRatio, 0, 0)
            Approve.VerticalAlignment = VerticalAlignment.Top
            Approve.HorizontalAlignment = HorizontalAlignment.Center
            MainGrid.Children.Add(Approve)

            Dim BitImageDen As New BitmapImage
            Deny.Name = "ImaDenyMelliCode"
            BitImageDen = LoadImage("Deny_Button", Rotation.Rotate0)
            Deny.Width = BitImageDen.PixelWidth
            Deny.Height = BitImageDen.PixelHeight
            Deny.Source = BitImageDen
            ' The deny button is pushed 700 scaled units to the left of centre, while approve sits
            ' 680 to the right.
            Deny.Margin = New Thickness(-700 * ScreenScale.HeightRatio, 107 * ScreenScale.WidthRatio, 0, 0)
            Deny.VerticalAlignment = VerticalAlignment.Top
            Deny.HorizontalAlignment = HorizontalAlignment.Center
            MainGrid.Children.Add(Deny)

            MelliCodeText.Width = 295 * ScreenScale.HeightRatio
            MelliCodeText.Height = 64 * ScreenScale.WidthRatio
            MelliCodeText.Background = Brushes.Transparent
            ' English uses the configured font at size 42. Any other language uses "B Mitra" at 44
            ' with a slightly higher top margin.
            If Config.Language = Languages.En Then
                MelliCodeText.Margin = New Thickness(0, 420 * ScreenScale.WidthRatio, 0, 0)
                MelliCodeText.FontFamily = New FontFamily(Config.FontName)
                MelliCodeText.FontSize = 42 * ScreenScale.HeightRatio
            Else
                MelliCodeText.Margin = New Thickness(0, 407 * ScreenScale.WidthRatio, 0, 0)
                MelliCodeText.FontFamily = New FontFamily("B Mitra")
                MelliCodeText.FontSize = 44 * ScreenScale.HeightRatio
            End If
            MelliCodeText.BorderThickness = New Thickness(0)
            MelliCodeText.VerticalAlignment = VerticalAlignment.Top
            MelliCodeText.HorizontalAlignment = HorizontalAlignment.Center
            MelliCodeText.IsHitTestVisible = False
            MainGrid.Children.Add(MelliCodeText)
            ' On first load the display shows a single "_". Full ten-character padding only
            ' appears after the first key-up.
            If MelliCodeText.Text = "" Then
                MelliCodeText.Text = "_"
                MelliCodeComplete = False
            End If


            ' Digit keys get separate down and up handlers. The delete key is excluded from them
            ' so that it never appends its name text as a digit.
            If IsTouchScreen = True Then 'Normal Touch and 
                AddHandler Approve.TouchUp, New EventHandler(Of TouchEventArgs)(AddressOf Ima_MelliCode_Confirm_Click)
                AddHandler Deny.TouchUp, New EventHandler(Of TouchEventArgs)(AddressOf Ima_MelliCode_BackButton_Click)
                For Each MelliNum In Numbers

                    If MelliNum.Name = "Ima_NationalCodeDel" Then
                    Else
                        AddHandler MelliNum.TouchDown, New EventHandler(Of TouchEventArgs)(AddressOf Ima_MelliCode_Down)
                        AddHandler MelliNum.TouchUp, New EventHandler(Of TouchEventArgs)(AddressOf Ima_MelliCode_Up)
                    End If
                Next
                AddHandler Ima_MelliCodeDel.TouchDown, New EventHandler(Of TouchEventArgs)(AddressOf Ima_MelliCode_Del_Down)
                AddHandler Ima_MelliCodeDel.TouchUp, New EventHandler(Of TouchEventArgs)(AddressOf Ima_MelliCode_Del_Up)
            Else
                AddHandler Approve.MouseUp, AddressOf Ima_MelliCode_Confirm_Click
                AddHandler Deny.MouseUp, AddressOf Ima_MelliCode_BackButton_Click
                For Each MelliNum In Numbers

                    If MelliNum.Name = "Ima_NationalCodeDel" Then
                    Else
                        AddHandler MelliNum.MouseDown, AddressOf Ima_MelliCode_Down
                        AddHandler MelliNum.MouseUp, AddressOf Ima_MelliCode_Up
                    End If
                Next
                AddHandler Ima_MelliCodeDel.MouseDown, AddressOf Ima_MelliCode_Del_Down
                AddHandler Ima_MelliCodeDel.MouseUp, AddressOf Ima_MelliCode_Del_Up
            End If
        Catch ex As Exception
            ex.Source = "MelliCode_KeyBoard"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the previously released key's image, shows the delete key as pressed and drops the
    ''' last digit. For example, "12345" becomes "1234", and the display shows "1234______".
    ''' </summary>
    Private Sub Ima_MelliCode_Del_Up(sender As Image, e As EventArgs)
        Dim Img As New BitmapImage
        If MelliCodeSelectedNum IsNot Nothing Then
            If MelliCodeSelectedNum.Name = "Ima_NationalCodeDel" Then
                Img = LoadImage("Back_Number_Del", Rotation.Rotate0)
            Else
                Img = LoadImage("Back_Number", Rotation.Rotate0)
            End If
            MelliCodeSelectedNum.Source = Img
        End If


        Img = New BitmapImage
        Img = LoadImage("Back_Number_Del_Down", Rotation.Rotate0)
        Ima_MelliCodeDel.Source = Img

        MelliCodeSelectedNum = sender
        ' When no digits have been entered, nothing is removed and the display is padded back to
        ' ten underscores.
        If MelliCodeNum.Length > 0 Then MelliCodeNum = MelliCodeNum.Substring(0, MelliCodeNum.Length - 1)
        MelliCodeText.Text = MelliCodeNum


        ' Pads the display up to ten characters. When the text is already ten long, the loop body
        ' does not run.
        For i = MelliCodeText.Text.Length To 9
            MelliCodeText.Text += "_"
        Next
        ' Only ever clears the flag, because deleting can never complete a code.
        If MelliCodeText.Text.Contains("_") Then MelliCodeComplete = False
    End Sub
    Private Sub Ima_MelliCode_Del_Down(sender As Image, e As EventArgs)


        Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.DelDown)
        Dim Img As New BitmapImage


        Img = LoadImage("Back_Number_Del_Down", Rotation.Rotate0)
        Ima_MelliCodeDel.Source = Img
    End Sub
    ''' <summary>
    ''' Gives press feedback only. The digit is added on release in Ima_MelliCode_Up.
    ''' </summary>
    Private Sub Ima_MelliCode_Down(sender As Image, e As EventArgs)


        Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.NumDown)
        Dim Img As New BitmapImage


        Img = LoadImage("Back_Number_Down", Rotation.Rotate0)
        sender.Source = Img

    End Sub
    ''' <summary>
    ''' The key released before this one is shown as "Back_Number_Click", unless it was the delete
    ''' key, which gets its normal image back. The current key keeps the pressed image and becomes
    ''' MelliCodeSelectedNum.
    ''' </summary>
    Private Sub Ima_MelliCode_Up(sender As Image, e As EventArgs)
        Dim Img As New BitmapImage
        If MelliCodeSelectedNum IsNot Nothing Then
            If MelliCodeSelectedNum.Name = "Ima_NationalCodeDel" Then
                Img = LoadImage("Back_Number_Del", Rotation.Rotate0)
            Else
                Img = LoadImage("Back_Number_Click", Rotation.Rotate0)
            End If
            MelliCodeSelectedNum.Source = Img
        End If


        Img = New BitmapImage
        Img = LoadImage("Back_Number_Down", Rotation.Rotate0)
        sender.Source = Img

        MelliCodeSelectedNum = sender


        ' At ten digits, further presses are ignored, but the completion check below still runs.
        If MelliCodeNum.Length < 10 Then
            ' The digit comes from the control name, not the variable: "Ima_NationalCode7" yields
            ' "7".
            MelliCodeNum += sender.Name.Replace("Ima_NationalCode", "")
            MelliCodeText.Text = MelliCodeNum
            For i = MelliCodeText.Text.Length To 9
                MelliCodeText.Text += "_"
            Next
        End If
        ' The completion voice plays on every key-up while the code is full, including ignored
        ' extra presses.
        If (Not MelliCodeText.Text.Contains("_")) Then
            Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.CodeComplete)
            MelliCodeComplete = True
        Else
            MelliCodeComplete = False
        End If

    End Sub
    ''' <summary>
    ''' Declared with no parameters so it can be attached directly to both TouchUp and MouseUp.
    ''' </summary>
    Private Sub Ima_MelliCode_Confirm_Click()
        Try

            ' The timers are stopped for both valid and invalid confirms, and nothing in this
            ' class restarts them.
            KTimer02.Stop()
            KTimer01.Stop()


            Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.ButtonClick)
            ' MelliCodeNum is rebuilt from the display with underscores removed, so it always
            ' matches what is shown.
            MelliCodeNum = MelliCodeText.Text.Replace("_", "")
            ' The initial "_" display has length 1 and fails this test. ApproveDown(0) is not
            ' gated by LastClick, so it can be raised on every invalid confirm.
            If MelliCodeText.Text.Length < 10 Or MelliCodeText.Text.Contains("_") Then
                Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.VoiceName.CodeInvalid)
                RaiseEvent ApproveDown(0)
            Else
                ' Only the first valid confirm raises ApproveDown(1), which guards against
                ' repeated taps.
                If LastClick = False Then
                    LastClick = True
                    RaiseEvent ApproveDown(1)
                End If

            End If
        Catch ex As Exception
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same LastClick gate as confirm, so after an approval, back does nothing, and the
    ''' reverse also holds.
    ''' </summary>
    Private Sub Ima_MelliCode_BackButton_Click()
        KTimer02.Stop()
        KTimer01.Stop()

        Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.ButtonClick)

        If LastClick = False Then
            LastClick = True
            RaiseEvent DenyDown()
        End If
    End Sub

End Class
End Namespace
