' Stand-in for the WpfPageTransitions library (not to be had here): the PageTransition control
' with the members the kiosk calls. It shows one page at a time and brings a new page in with the
' chosen transition.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation

Namespace WpfPageTransitions

    Public Enum PageTransitionType
        Fade
        Slide
        SlideAndFade
        Grow
        GrowAndFade
    End Enum

    Public Class PageTransition
        Inherits UserControl

        Private ReadOnly host As New ContentPresenter()

        Public Property TransitionType As PageTransitionType = PageTransitionType.SlideAndFade

        Public Sub New()
            Content = host
        End Sub

        ''' <summary>
        ''' Replaces the page shown with newPage and animates it in.
        ''' </summary>
        Public Sub ShowPage(ByVal newPage As UserControl)
            host.Content = newPage
            If newPage Is Nothing Then Return
            Dim duration As New Duration(TimeSpan.FromSeconds(0.4))
            If TransitionType = PageTransitionType.Fade OrElse TransitionType = PageTransitionType.SlideAndFade OrElse TransitionType = PageTransitionType.GrowAndFade Then
                newPage.BeginAnimation(OpacityProperty, New DoubleAnimation(0, 1, duration))
            End If
            If TransitionType = PageTransitionType.Slide OrElse TransitionType = PageTransitionType.SlideAndFade Then
                Dim move As New TranslateTransform()
                newPage.RenderTransform = move
                move.BeginAnimation(TranslateTransform.XProperty, New DoubleAnimation(Math.Max(ActualWidth, 1), 0, duration))
            ElseIf TransitionType = PageTransitionType.Grow OrElse TransitionType = PageTransitionType.GrowAndFade Then
                Dim size As New ScaleTransform(0, 0)
                newPage.RenderTransformOrigin = New Point(0.5, 0.5)
                newPage.RenderTransform = size
                size.BeginAnimation(ScaleTransform.ScaleXProperty, New DoubleAnimation(0, 1, duration))
                size.BeginAnimation(ScaleTransform.ScaleYProperty, New DoubleAnimation(0, 1, duration))
            End If
        End Sub

    End Class

End Namespace
