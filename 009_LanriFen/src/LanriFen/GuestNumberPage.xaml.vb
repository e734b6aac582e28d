' Builds a full-screen numeric keypad page in code when it loads, and reports the first key
' release or deny tap to its owner through two events. The Loaded handler lays twelve key images
' out on a three-by-four grid inside MainGrid, puts a backing image over them that ignores input,
' adds a deny image, and attaches touch or mouse handlers depending on IsTouchScreen. Pressing a
' key swaps its image and plays a sound, and releasing it adds the key's name text to
' GuestNumberNum. The shared LastClick flag lets only one ApproveDown or DenyDown be raised until
' it is set back to False.
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports System.Runtime.InteropServices.Marshal

Namespace LanriFen
Public Class GuestNumberPage
    ''' <summary>
    ''' Holds the text built up from key releases. It starts empty, and this class only ever adds to
    ''' the end of it.
    ''' </summary>
    Public GuestNumberNum As String = ""
    Private Ima_One As New System.Windows.Controls.Image
    Private Ima_Two As New System.Windows.Controls.Image
    Private Ima_Three As New System.Windows.Controls.Image
    Private Ima_Four As New System.Windows.Controls.Image
    Private Ima_Five As New System.Windows.Controls.Image
    Private Ima_Six As New System.Windows.Controls.Image
    Private Ima_Seven As New System.Windows.Controls.Image
    Private Ima_Eight As New System.Windows.Controls.Image
    Private Ima_Nine As New System.Windows.Controls.Image
    Private Ima_Del As New System.Windows.Controls.Image
    Private Ima_Zero As New System.Windows.Controls.Image
    Private Ima_Cls As New System.Windows.Controls.Image
    Public NumBack As New System.Windows.Controls.Image
    Public Deny As New System.Windows.Controls.Image
    ''' <summary>
    ''' Raised from Ima_GuestNumber_Up on the first key release while LastClick is False.
    ''' </summary>
    Public Event ApproveDown()
    Public Event DenyDown()
    ''' <summary>
    ''' A once-only gate shared by both release handlers. This class sets it to True but never back
    ''' to False, so another event fires only after other code resets it.
    ''' </summary>
    Public LastClick As Boolean
    ''' <summary>
    ''' Children are added to MainGrid in the order PersonNum, keys, NumBack, Deny, and later
    ''' children draw on top of earlier ones.
    ''' </summary>
    Private Sub GuestNumberPage_Loaded(sender As Object, e As RoutedEventArgs) Handles MyClass.Loaded
        Me.Width = ScreenWidth
        Me.Height = ScreenHeight


        Dim backBrush As New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & ImgSplash)))
        Me.Background = backBrush

        MainGrid.VerticalAlignment = Windows.VerticalAlignment.Top
        MainGrid.HorizontalAlignment = Windows.HorizontalAlignment.Center
        ' Centres a 1024-unit-tall design vertically. For example, ScreenHeight 1200 with ScaleHt 1
        ' gives a top margin of 88.
        MainGrid.Margin = New Thickness(0, (ScreenHeight - 1024 * ScreenScale.HeightRatio) / 2, 0, 0)
        '--------------------------------------Person Number--------------------------------------------
        Dim PersonNum As New System.Windows.Controls.Image
        Dim Source As New BitmapImage
        Source = LoadImage(ImgPersonNum, Rotation.Rotate0)
        PersonNum.Width = Source.PixelWidth
        PersonNum.Height = Source.PixelHeight
        PersonNum.Source = Source
        PersonNum.Margin = New Thickness(0, 186 * ScreenScale.HeightRatio, 0, 0)
        PersonNum.VerticalAlignment = Windows.VerticalAlignment.Top
        PersonNum.HorizontalAlignment = Windows.HorizontalAlignment.Center
        MainGrid.Children.Add(PersonNum)
        '---------------------------------------Line Arrange-------------------------------------------
        Dim LineArr(2) As Integer
        ' LineArr holds three column offsets from the centre and LineArr_V holds four row tops,
        ' all scaled. Because the arrays are Integer, each position is kept as a whole number.
        Dim LineArr_V(3) As Integer
        '------------
        LineArr(0) = -150 * ScreenScale.WidthRatio
        LineArr(1) = 0
        LineArr(2) = 150 * ScreenScale.WidthRatio
        '------------
        LineArr_V(0) = 509 * ScreenScale.HeightRatio
        LineArr_V(1) = 583 * ScreenScale.HeightRatio
        LineArr_V(2) = 657 * ScreenScale.HeightRatio
        LineArr_V(3) = 731 * ScreenScale.HeightRatio
        '-------------
        Dim NumBox_ImgArr(11) As Image
        NumBox_ImgArr(0) = Ima_One
        NumBox_ImgArr(1) = Ima_Two
        NumBox_ImgArr(2) = Ima_Three
        NumBox_ImgArr(3) = Ima_Four
        NumBox_ImgArr(4) = Ima_Five
        NumBox_ImgArr(5) = Ima_Six
        NumBox_ImgArr(6) = Ima_Seven
        NumBox_ImgArr(7) = Ima_Eight
        NumBox_ImgArr(8) = Ima_Nine
        NumBox_ImgArr(9) = Ima_Del
        NumBox_ImgArr(10) = Ima_Zero
        NumBox_ImgArr(11) = Ima_Cls

        Dim NumBtnArr(11) As String
        NumBtnArr(0) = NameOne
        NumBtnArr(1) = NameTwo
        NumBtnArr(2) = NameThree
        NumBtnArr(3) = NameFour
        NumBtnArr(4) = NameFive
        NumBtnArr(5) = NameSix
        NumBtnArr(6) = NameSeven
        NumBtnArr(7) = NameEight
        NumBtnArr(8) = NameNine
        NumBtnArr(9) = NameDel
        NumBtnArr(10) = NameZero
        NumBtnArr(11) = NameCls

        Dim Ima_X(11) As Integer
        Dim Ima_Y(11) As Integer

        ' With both ratios at 1, index 4 takes X 0 and Y 583, and its margin becomes (0, 533) once
        ' the fixed, unscaled 50 is taken off. With centre alignment, a negative left margin such
        ' as -150 shifts a key left of centre.
        Ima_X(0) = LineArr(0)
        Ima_X(1) = LineArr(1)
        Ima_X(2) = LineArr(2)
        Ima_X(3) = LineArr(0)
        Ima_X(4) = LineArr(1)
        Ima_X(5) = LineArr(2)
        Ima_X(6) = LineArr(0)
        Ima_X(7) = LineArr(1)
        Ima_X(8) = LineArr(2)
        Ima_X(9) = LineArr(0)
        Ima_X(10) = LineArr(1)
        Ima_X(11) = LineArr(2)


        Ima_Y(0) = LineArr_V(0)
        Ima_Y(1) = LineArr_V(0)
        Ima_Y(2) = LineArr_V(0)
        Ima_Y(3) = LineArr_V(1)
        Ima_Y(4) = LineArr_V(1)
        Ima_Y(5) = LineArr_V(1)
        Ima_Y(6) = LineArr_V(2)
        Ima_Y(7) = LineArr_V(2)
        Ima_Y(8) = LineArr_V(2)
        Ima_Y(9) = LineArr_V(3)
        Ima_Y(10) = LineArr_V(3)
        Ima_Y(11) = LineArr_V(3)


        ' Each key gets its Name from NumBtnArr, which later becomes the text added on release.
        ' Each key also starts with the initial box image at a scaled 64 by 64 size.
        For i As Integer = 0 To NumBox_ImgArr.Length - 1
            NumBox_ImgArr(i).Name = NumBtnArr(i)
            NumBox_ImgArr(i).VerticalAlignment = Windows.VerticalAlignment.Top
            NumBox_ImgArr(i).HorizontalAlignment = Windows.HorizontalAlignment.Center
            NumBox_ImgArr(i).Width = 64 * ScreenScale.WidthRatio
            NumBox_ImgArr(i).Height = 64 * ScreenScale.HeightRatio
            Source = New BitmapImage
            Source = LoadImage(ImgNumberBox_Initial, Rotation.Rotate0)
            NumBox_ImgArr(i).Source = Source
            NumBox_ImgArr(i).Margin = New Thickness(Ima_X(i), Ima_Y(i) - 50, 0, 0)
            MainGrid.Children.Add(NumBox_ImgArr(i))
        Next
        '-----------------------------------------Number back---------------------------------
        Source = New BitmapImage
        Source = LoadImage(ImgNumBack, Rotation.Rotate0)
        NumBack.Width = Source.PixelWidth
        NumBack.Height = Source.PixelHeight
        NumBack.Source = Source
        NumBack.Margin = New Thickness(0, 475 * ScreenScale.HeightRatio, 0, 0)
        NumBack.VerticalAlignment = Windows.VerticalAlignment.Top
        NumBack.HorizontalAlignment = Windows.HorizontalAlignment.Center
        ' NumBack is added after the keys, so it draws over them. Turning off hit testing lets
        ' presses fall through to the keys beneath it.
        NumBack.IsHitTestVisible = 0
        MainGrid.Children.Add(NumBack)

        '--------------------------------------Deny------------------------------------------
        Source = New BitmapImage
        Deny.Name = NameDeny
        Source = LoadImage(ImgDeny, Rotation.Rotate0)
        Deny.Width = Source.PixelWidth
        Deny.Height = Source.PixelHeight
        Deny.Source = Source
        Deny.Margin = New Thickness(-700 * ScreenScale.WidthRatio, 107 * ScreenScale.HeightRatio, 0, 0)
        Deny.VerticalAlignment = Windows.VerticalAlignment.Top
        Deny.HorizontalAlignment = Windows.HorizontalAlignment.Center
        MainGrid.Children.Add(Deny)
        '-------------------------------------------------------------------------
        If IsTouchScreen = True Then
            AddHandler Deny.TouchUp, AddressOf Ima_Deny_Up
            For Each Ima As Image In NumBox_ImgArr
                AddHandler Ima.TouchDown, AddressOf Ima_GuestNumber_Down
                AddHandler Ima.TouchUp, AddressOf Ima_GuestNumber_Up
            Next
        Else
            AddHandler Deny.MouseUp, AddressOf Ima_Deny_Up
            For Each Ima As Image In NumBox_ImgArr
                If Ima.Name = "Ima_Zero" Then
                Else
                    AddHandler Ima.MouseDown, AddressOf Ima_GuestNumber_Down
                    AddHandler Ima.MouseUp, AddressOf Ima_GuestNumber_Up
                End If
            Next
        End If
    End Sub
    '*********************************************Touch Event**************************************************
    Private Sub Ima_GuestNumber_Down(sender As Image, e As EventArgs)
        ' BeginInvoke queues the sound on Dispatcher and returns at once, so the key image
        ' changes without waiting for playback.
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.KeyDown)

        Dim Source As New BitmapImage
        Source = LoadImage(ImgNumberBox_Down, Rotation.Rotate0)
        sender.Source = Source

    End Sub

    Private Sub Ima_GuestNumber_Up(sender As Image, e As EventArgs)
        Dim Source As New BitmapImage

        Source = LoadImage(ImgNumberBox_Up, Rotation.Rotate0)
        sender.Source = Source

        ' Strips the "Ima_" prefix, so a key named "Ima_X" adds "X". Every key goes through this
        ' same append, the delete and clear keys included.
        GuestNumberNum += sender.Name.Replace("Ima_", "")


        ' The timer stops, the sound and the event raise are wrapped so that an exception from any
        ' of them, including one from an ApproveDown subscriber, is logged through LogError
        ' instead of being passed on. The text has already been added by this point.
        Try
            TmrMainWindowContactKeyboard.[Stop]()
            TmrMainWindowNewActivation.[Stop]()
            Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.KeyUp)


            ' Only the first release while LastClick is False raises ApproveDown. Later releases
            ' still add text and play the sound, but raise nothing.
            If LastClick = False Then
                LastClick = True

                RaiseEvent ApproveDown()
            End If
        Catch ex As Exception
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Takes no parameters; VB relaxed delegate conversion lets it be attached to both TouchUp and
    ''' MouseUp. Unlike the key release handler it has no Try block, so an exception here goes back
    ''' to whoever raised the input event.
    ''' </summary>
    Private Sub Ima_Deny_Up()
        TmrMainWindowContactKeyboard.[Stop]()
        TmrMainWindowNewActivation.[Stop]()
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(AddressOf Sound.PlaySound), Sound.EffectName.KeyUp)

        ' Shares LastClick with the key handler, so once a key release has raised ApproveDown a
        ' deny tap raises nothing, and the reverse holds too.
        If LastClick = False Then
            LastClick = True
            RaiseEvent DenyDown()
        End If
    End Sub
    '********************************************************************************************************
End Class
End Namespace
