' Runs the window's animations and builds its hint overlay. CustomAnimation places an element, can
' fade it in, and animates one chosen property. Custom_DA_Completed then reads the animated
' element's Name and, by comparing it with StringTable entries, hides the hint layer or removes a
' panel. The hint overlay is a translucent full-screen grid holding an image and a text box;
' HintPlay animates an image and hides HintCan when done. da_Completed keeps restarting a rotation
' of the shared HintIma until da_Finished is set, so CreateHintGrid must have created HintIma and
' HintTxt first.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports A

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' AnimatedPanel lives as long as the window; CustomAnimation and Custom_DA_Completed compare
    ''' its Name to track whether it is on MainCanvas.
    ''' </summary>
    Dim AnimatedPanel As New Canvas
    Dim AnimatedPanelChild As Canvas
    Dim AnimatedPanelChildShown As Boolean
    ''' <summary>
    ''' Set when CustomAnimation targets AnimatedPanel, cleared when the panel is removed after
    ''' ending near a screen edge.
    ''' </summary>
    Dim AnimatedPanelShown As Boolean

    ''<summary>
    ''Show Final Result
    ''</summary>
    Private Function GetOrderListText(ByVal orderItems As KioskModule.BasketLine()) As String
        ' An empty array returns an empty string; if an item throws, the error is logged and the
        ' text built so far is returned.
        Dim result = ""
        Try
            For Each item In orderItems
                result = result & StringTable.GetString(26418) & item.GoodId & StringTable.GetString(26451) & item.LineTitle & StringTable.GetString(26478) & item.ItemCount & StringTable.GetString(26507)
            Next
        Catch ex As Exception
            ex.Source = StringTable.GetString(26516)
            KioskModule.LogError(ex, False)
        End Try
        Return result
    End Function

    ''<summary>
    ''Animate a Canvas to a Location
    ''</summary>
    Private WithEvents Custom_DA As DoubleAnimation
    ''' <summary>
    ''' _AnimObj is typed Object, so Name, Margin and the other members are resolved at run time and
    ''' the element must have them; -1 for _ZIndex or _InitialOpacity means leave that value
    ''' unchanged.
    ''' </summary>
    Sub CustomAnimation(ByVal _AnimObj As Object, ByVal _X As Int32, ByVal _Y As Int32, ByVal _RepeatationNumber As Int32, ByVal _From As Int32, ByVal _To As Int32, ByVal _Duration As Double, ByVal _Property As DependencyProperty, ByVal _AutoReverse As Boolean, Optional ByVal _ease As BackEase = Nothing, Optional ByVal _BeginTime As Decimal = 0, Optional ByVal _ZIndex As Integer = -1, Optional ByVal _InitialOpacity As Double = -1, Optional ByVal SetTarget As Boolean = True)
        Try
            If _AnimObj.Name = AnimatedPanel.Name Then
                AnimatedPanelShown = True
            End If
            Custom_DA = New DoubleAnimation
            _AnimObj.Visibility = Visibility.Visible
            _AnimObj.Margin = New Thickness(_X, _Y, 0, 0)
            If _ZIndex <> -1 Then
                Panel.SetZIndex(_AnimObj, _ZIndex)
            End If
            If _InitialOpacity <> -1 Then
                ' Clearing the running opacity clock first lets the local Opacity below take
                ' effect instead of being held by an earlier animation.
                _AnimObj.ApplyAnimationClock(UIElement.OpacityProperty, Nothing)
                _AnimObj.Opacity = _InitialOpacity
                Dim oFadeIn As New DoubleAnimation
                With oFadeIn
                    .From = _InitialOpacity
                    .To = 1
                    .Duration = TimeSpan.FromMilliseconds(300) : .RepeatBehavior = New RepeatBehavior(1)
                    ' The 300 ms fade-in gets the same delay as the main animation, so both start
                    ' together.
                    .BeginTime = TimeSpan.FromSeconds(Convert.ToDouble(_BeginTime))
                End With
                _AnimObj.BeginAnimation(UIElement.OpacityProperty, oFadeIn)
            End If
            ' The target stored here is what Custom_DA_Completed reads back with GetTarget; with
            ' SetTarget False it finds Nothing and does nothing.
            If SetTarget Then Storyboard.SetTarget(Custom_DA, _AnimObj)
            If Not (_ease Is Nothing) Then Custom_DA.EasingFunction = _ease
            With Custom_DA
                .From = _From
                .To = _To
                .Duration = TimeSpan.FromSeconds(_Duration)
                ' With AutoReverse each repeat plays forward and back, e.g. _Duration 0.5,
                ' _RepeatationNumber 2 and AutoReverse True run 0.5 × 2 × 2 = 2 seconds.
                .RepeatBehavior = New RepeatBehavior(_RepeatationNumber)
            End With
            Custom_DA.AutoReverse = _AutoReverse
            ' _BeginTime is in seconds, e.g. 1.5 delays the start by one and a half seconds.
            Custom_DA.BeginTime = TimeSpan.FromSeconds(Convert.ToDouble(_BeginTime))
            _AnimObj.BeginAnimation(_Property, Custom_DA)
        Catch ex As Exception
            ex.Source = StringTable.GetString(26651)
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    Private Sub Custom_DA_Completed(ByVal sender As Object, ByVal e As EventArgs) Handles Custom_DA.Completed
        Try
            ' The sender is the AnimationClock, whose Timeline is the animation that SetTarget
            ' tagged.
            Dim oDependencyObject = Storyboard.GetTarget(TryCast(sender, AnimationClock).Timeline)
            If Not (oDependencyObject Is Nothing) Then
                Dim criteria As String = oDependencyObject.GetValue(FrameworkElement.NameProperty)
                Select Case criteria
                    Case StringTable.GetString(21137)
                        HideHintLayer()
                    Case StringTable.GetString(23279)
                        AnimatedPanelChildShown = False
                        AnimatedPanel.Children.Remove(AnimatedPanelChild)
                    Case StringTable.GetString(21520)
                        ' The panel is removed only if it ended within 100 pixels of the right or
                        ' bottom edge, e.g. with ScreenWidth 1080 a left margin of 1000 exceeds
                        ' 980 and triggers removal.
                        If AnimatedPanel.Margin.Left > ScreenWidth - 100 Or AnimatedPanel.Margin.Top > ScreenHeight - 100 Then
                            MainCanvas.Children.Remove(AnimatedPanel)
                            AnimatedPanelShown = False
                        End If
                End Select
            End If
        Catch ex As Exception
            ex.Source = StringTable.GetString(26682) : KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''<summary>
    ''Hint Visibility True
    ''</summary>
    Private Shared HintIma As Image
    Public Shared HintTxt As TextBox, HintGrid As Grid, da_Finished As Boolean
    Private WithEvents Hint_DA As DoubleAnimation
    Private WithEvents Hint_Opacity_DA As DoubleAnimation
    ''' <summary>
    ''' Shows HintCan, resets the image to transparent, then starts the property animation and a
    ''' 0.1-second fade-in with the same whole-second delay.
    ''' </summary>
    Public Sub HintPlay(ByVal _AnimObj As Image, ByVal _X As Int32, ByVal _Y As Int32, ByVal _RepeatationNumber As Int32, ByVal _From As Int32, ByVal _To As Int32, ByVal _Duration As Double, ByVal _Property As DependencyProperty, ByVal _AutoReverse As Boolean, Optional ByVal _ease As BackEase = Nothing, Optional ByVal _BeginTime As Int32 = 0)

        Try
            HintCan.Visibility = Visibility.Visible
            Hint_DA = New DoubleAnimation
            _AnimObj.ApplyAnimationClock(UIElement.OpacityProperty, Nothing)
            _AnimObj.Visibility = Visibility.Visible
            _AnimObj.Margin = New Thickness(_X, _Y, 0, 0)
            ' Z-index 10 keeps the image above sibling elements.
            Panel.SetZIndex(_AnimObj, 10)
            _AnimObj.Opacity = 0
            _AnimObj.ApplyAnimationClock(UIElement.OpacityProperty, Nothing)
            With Hint_DA
                .From = _From : .To = _To : .Duration = TimeSpan.FromSeconds(_Duration) : .RepeatBehavior = New RepeatBehavior(_RepeatationNumber) : .AutoReverse = _AutoReverse : .BeginTime = TimeSpan.FromSeconds(_BeginTime)
            End With
            _AnimObj.BeginAnimation(_Property, Hint_DA)

            With Hint_Opacity_DA
                .From = 0 : .To = 1 : .AutoReverse = False : .Duration = TimeSpan.FromSeconds(0.1) : .BeginTime = TimeSpan.FromSeconds(_BeginTime)
            End With
            _AnimObj.BeginAnimation(UIElement.OpacityProperty, Hint_Opacity_DA)
        Catch ex As Exception
            ex.Source = StringTable.GetString(26682) : KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' When the property animation's repeats end, the whole HintCan layer is hidden.
    ''' </summary>
    Private Sub Hint_DA_Completed(ByVal sender As Object, ByVal e As EventArgs) Handles Hint_DA.Completed
        HintCan.Visibility = Visibility.Hidden
    End Sub

    ''<summary>
    ''Create Hint Grid for User
    ''</summary>
    Private Function CreateHintGrid(ByVal left As Integer, ByVal top As Integer, ByVal imagePath As String) As Grid
        Try
            Dim hintBitmap = New BitmapImage
            ' HintGrid is shared, so each call replaces the previous grid; the new one starts
            ' hidden and only its left margin is offset.
            HintGrid = New Grid
            HintGrid.Margin = New Thickness(left, 0, 0, 0)
            HintGrid.Width = ScreenWidth : HintGrid.Height = ScreenHeight : HintGrid.VerticalAlignment = VerticalAlignment.Top : HintGrid.HorizontalAlignment = HorizontalAlignment.Center : HintGrid.Visibility = Visibility.Hidden
            HintIma = New Image
            hintBitmap = LoadImage(imagePath, Rotation.Rotate0)
            ' The top offset is scaled by HeightRatio, e.g. top 200 with ratio 1.5 places the
            ' image at 300.
            HintIma = KioskModule.MakeImage(0, Convert.ToInt32(top * ScreenScale.HeightRatio), hintBitmap.PixelWidth, hintBitmap.PixelWidth, StringTable.GetString(26721), imagePath, False)
            HintIma.HorizontalAlignment = HorizontalAlignment.Center : HintGrid.Children.Add(HintIma)
            ' Setting da_Finished here makes a later rotation completion hide the image and text
            ' instead of spinning again.
            da_Finished = True
            ' The 50-pixel-high text box is centred on the image: its top is the image top plus
            ' half the image height minus 25.
            HintTxt = KioskModule.MakeLabelBox(0, HintIma.Margin.Top + HintIma.Height / 2 - 25, 200, 50, StringTable.GetString(26736), StringTable.GetString(26759), KioskModule.ShopSettings.HintFontName, Convert.ToInt32(30 * ScreenScale.WidthRatio), TextAlignment.Center, Brushes.AliceBlue, False, FlowDirection.RightToLeft, 10, TextWrapping.NoWrap)
            HintTxt.FontWeight = FontWeights.Bold : HintGrid.Children.Add(HintTxt)
            Panel.SetZIndex(HintGrid, 11)
            ' Alpha 100 of 255 gives a translucent grey layer over the screen, drawn above the
            ' image's Z-index of 10.
            HintGrid.Background = New SolidColorBrush(Color.FromArgb(100, 100, 100, 100))
        Catch ex As Exception
            ex.Source = StringTable.GetString(26780)
            KioskModule.LogError(ex, False)
        End Try
        Return HintGrid
    End Function

    ''<summary>
    ''Show Dashbord Icons Actions
    ''</summary>
    Private Shared WithEvents da As DoubleAnimation
    ''' <summary>
    ''' Counts completed rotation cycles since the last reset.
    ''' </summary>
    Private Shared RotateNo As Int64
    Private Shared RotateNo_Max As Int64
    ''' <summary>
    ''' While da_Finished is False, each completion builds a new 360-to-0 rotation of one second
    ''' repeated twice on a fresh centred RotateTransform; assigning da rehooks this handler, so the
    ''' loop continues. E.g. with RotateNo_Max 3 the image and text show from the fourth completion
    ''' on.
    ''' </summary>
    Public Shared Sub da_Completed(ByVal sender As Object, ByVal e As EventArgs) Handles da.Completed
        Try
            If da_Finished Then
                ' Resetting the counter makes the next loop count from zero again.
                RotateNo = 0 : HintIma.Visibility = Visibility.Hidden : HintTxt.Visibility = Visibility.Hidden
            Else
                RotateNo += 1
                If RotateNo > RotateNo_Max Then HintIma.Visibility = Visibility.Visible : HintTxt.Visibility = Visibility.Visible

                da = New DoubleAnimation
                da.From = 360 : da.To = 0 : da.Duration = TimeSpan.FromSeconds(1) : da.RepeatBehavior = New RepeatBehavior(2)
                Dim rt As New RotateTransform
                HintIma.RenderTransform = rt : HintIma.RenderTransformOrigin = New Point(0.5D, 0.5D)
                rt.BeginAnimation(RotateTransform.AngleProperty, da)
            End If
        Catch ex As Exception : ex.Source = StringTable.GetString(26813) : KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
