Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Shapes
Imports LanriFen.A

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    Private c0ea4841fd258cf8653505d88d1b15884 As Boolean
    Private c46a7c1ee68a89195de81370542b69b69 As Canvas
    Private c3c6363ef76c0a94b6dc5e06bde49a413 As Image
    Private c318dcc7d6e080c6a82fda97b04f88985 As Image
    Private c104aa6521c6b4c02f09d167dc9b41052 As Image
    Private c795aa890c3a6fc263caab4f0ceaab5e2 As String
    Private cdbb5d99ab45cf9b931ce7f9ce2de1e36 As TextBox

    ''' <summary>
    ''' Builds the ticket-number overlay. The old overlay is removed from MainCanvas and replaced,
    ''' so only one overlay, this one or the error panel, is ever kept in the shared canvas field.
    ''' </summary>
    Private Sub ShowTicketNumber(ByVal location As Point)
        Try
            ' Grid units scale 61 pixels by a factor, and CInt rounds the result. For example, a
            ' factor of 1.25 gives 76.25, stored as 76.
            Dim unitWidth As Integer = CInt(61 * ScreenScale.WidthRatio)
            Dim unitHeight As Integer = CInt(61 * ScreenScale.HeightRatio)

            ' Invoke is synchronous, so both delegates have run at Background priority before the
            ' old overlay is removed below.
            Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.cf9f9858507a32638e2c3a6f647beccbe(AddressOf c9b6e0d1763c79cd133ec3c067ac43285), A.PanelSteps.cf9494f727e8e99d4cc407fc70558cde0.cd7b9099588171315e1b5512c72c885b6)
            Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.cf9f9858507a32638e2c3a6f647beccbe(AddressOf cffebde3b49d08df1b86ff5f86328185e), A.PanelSteps.c026346cc774183bb33fb9ecbb023db7a.cf314833a593614bdc2c72814233bb3f7)
            Me.MainCanvas.Children.Remove(Me.c46a7c1ee68a89195de81370542b69b69)
            Me.c46a7c1ee68a89195de81370542b69b69 = New Canvas
            Me.c46a7c1ee68a89195de81370542b69b69.VerticalAlignment = Windows.VerticalAlignment.Top
            Me.c46a7c1ee68a89195de81370542b69b69.HorizontalAlignment = Windows.HorizontalAlignment.Left
            Me.c46a7c1ee68a89195de81370542b69b69.Margin = New Thickness(location.X, location.Y, 0, 0)
            ' Both overlay builders set this flag before adding their canvas.
            Me.c0ea4841fd258cf8653505d88d1b15884 = True
            Me.MainCanvas.Children.Add(Me.c46a7c1ee68a89195de81370542b69b69)
            ' Z index 5 keeps the overlay above MainCanvas children that have a lower z index.
            Canvas.SetZIndex(Me.c46a7c1ee68a89195de81370542b69b69, 5)


            Dim img As Image
            Dim bitmap As BitmapImage
            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorGrid, Rotation.Rotate0)
            ' This image and the next use their natural pixel size, not the scaled units used by
            ' the header and HR images.
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(-5, -2, 0, 0)
            Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)
            ' Only this image reference is replaced here. The other two image fields keep whatever
            ' ShowErrorMessage last stored.
            c3c6363ef76c0a94b6dc5e06bde49a413 = img

            img = New Image
            img.Name = "error"
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorButton, Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(-5, unitHeight * 2, 0, 0)
            Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)

            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorHeader, Rotation.Rotate0)
            img.Width = unitWidth * 2
            img.Height = unitHeight
            img.Source = bitmap
            img.Margin = New Thickness(0, unitHeight * 5, 0, 0)
            Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)

            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorHR, Rotation.Rotate0)
            img.Width = unitWidth
            img.Height = unitHeight
            img.Source = bitmap
            img.Margin = New Thickness(unitWidth * 2, unitHeight, 0, 0)
            Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)

            ' These four arrays are parallel and must all have twelve entries. Indexes 0 and 11
            ' carry the same tag, so their handlers cannot tell the two cells apart by tag.
            Dim buttonTags() As String = New String() {_BodyName_ErrorHeaderNi, _BodyName_ErrorSave, _BodyName_ErrorHudur, _BodyName_ErrorSmart, _BodyName_ErrorTotalCredit, _BodyName_ErrorPaySadad, _BodyName_ErrorPayKeshvari, _BodyName_ErrorPayEtebari, _BodyName_ErrorPrintTicket, _BodyName_ErrorPrintReciept, _BodyName_ErrorMessage9, _BodyName_ErrorHeaderNi}
            ' Columns are 0, 1 or 2 units from the left and rows are 1 to 5 units down. Index 10
            ' spans two columns on the bottom row, and index 11 fills the third column of that
            ' row.
            Dim buttonLeft() As Integer = New Integer() {unitWidth * 2, 0, unitWidth, unitWidth * 2, 0, unitWidth, unitWidth * 2, 0, unitWidth, unitWidth * 2, 0, unitWidth * 2}
            Dim buttonTop() As Integer = New Integer() {unitHeight, unitHeight * 2, unitHeight * 2, unitHeight * 2, unitHeight * 3, unitHeight * 3, unitHeight * 3, unitHeight * 4, unitHeight * 4, unitHeight * 4, unitHeight * 5, unitHeight * 5}
            Dim buttonWidth() As Integer = New Integer() {unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, 2 * unitWidth, unitWidth}

            Dim firstIndex = 0
            Dim lastIndex = buttonTags.Length - 1
            For index As Integer = firstIndex To lastIndex
                Dim buttonRect As Rectangle
                buttonRect = New Rectangle
                buttonRect.Name = "button"
                buttonRect.Tag = buttonTags(index)
                buttonRect.Margin = New Thickness(buttonLeft(index), buttonTop(index), 0, 0)
                buttonRect.Width = buttonWidth(index)
                buttonRect.Height = unitHeight
                ' The fill is mostly transparent gray. A non-null fill is what makes the
                ' rectangle's interior receive touch and mouse hits.
                Dim buttonBrush As SolidColorBrush = New SolidColorBrush(System.Windows.Media.Color.FromArgb(50, 100, 100, 100))
                buttonRect.Fill = buttonBrush
                Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(buttonRect)

                ' Each cell gets either a touch handler or a mouse handler, never both, depending
                ' on this flag.
                If IsTouchScreen Then
                    AddHandler buttonRect.TouchDown, AddressOf bn
                Else
                    AddHandler buttonRect.MouseDown, AddressOf bo
                End If
            Next

            ' The text box is added after the rectangles, so it sits on top of them.
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36 = New TextBox
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.Width = unitWidth * 2
            ' The box is 64 scaled units tall, slightly more than one 61-unit row.
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.Height = 64 * ScreenScale.HeightRatio
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.Background = System.Windows.Media.Brushes.Transparent
            If A.KioskModule.ShopSettings.LanguageSetting = A.KioskModule.LanguageCode.En Then
                ' Both language branches use the same margin. Only the font family and size
                ' differ.
                Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.Margin = New Thickness(0, unitHeight, 0, 0)
                Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.FontFamily = New System.Windows.Media.FontFamily(A.KioskModule.ShopSettings.FontName)
                Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.FontSize = 42 * ScreenScale.HeightRatio
            Else
                Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.Margin = New Thickness(0, unitHeight, 0, 0)
                Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.FontFamily = New System.Windows.Media.FontFamily("Bahij2")
                Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.FontSize = 44 * ScreenScale.HeightRatio
            End If
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.BorderThickness = New Thickness(0)
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.VerticalAlignment = Windows.VerticalAlignment.Top
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.HorizontalAlignment = Windows.HorizontalAlignment.Left
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.TextAlignment = Windows.TextAlignment.Center
            ' Hit testing is off so touches and clicks pass through to the rectangles underneath.
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.IsHitTestVisible = False
            ' MaxLength limits only typed input. The four-character placeholder below is assigned
            ' in code and is not cut.
            Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.MaxLength = 3
            Me.c795aa890c3a6fc263caab4f0ceaab5e2 = ""
            Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36)
            ' A new TextBox starts with empty text, so this placeholder is always set.
            If Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.Text = "" Then
                Me.cdbb5d99ab45cf9b931ce7f9ce2de1e36.Text = "0000"
            End If
        Catch ex As Exception
            ' The exception goes to the shared handler tagged with this method's name. Any parts
            ' of the overlay already added stay on screen.
            ex.Source = "LanriFen.MainWindow.ShowTicketNumber"
            KioskModule.LogError(ex, False)
        End Try
    End Sub ' ShowTicketNumber

    ''' <summary>
    ''' Builds the error overlay. An errorType of 1 selects the unsuffixed images and the first set
    ''' of handlers. Any other value uses the gendered images and the second set.
    ''' </summary>
    Private Sub ShowErrorMessage(ByVal location As Point, ByVal errorType As Integer)
        Try

            Dim suffix As String
            Dim img As Image
            Dim bitmap As BitmapImage

            Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.cf9f9858507a32638e2c3a6f647beccbe(AddressOf ca713cf3810e980e956e1b8967e08a833), A.PanelSteps.cf9494f727e8e99d4cc407fc70558cde0.cd7b9099588171315e1b5512c72c885b6)
            If errorType = 1 Then
                Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.cf9f9858507a32638e2c3a6f647beccbe(AddressOf cd7649d7b356ff355b67c88a8b4a6fa38), A.PanelSteps.c026346cc774183bb33fb9ecbb023db7a.cf314833a593614bdc2c72814233bb3f7)
            Else
                Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.cf9f9858507a32638e2c3a6f647beccbe(AddressOf c241d00dbac8f91f36c57b8a0d8da2313), A.PanelSteps.c026346cc774183bb33fb9ecbb023db7a.c3adac5a9430d66215ec502a4202b65a8)
            End If
            Me.MainCanvas.Children.Remove(Me.c46a7c1ee68a89195de81370542b69b69)
            Me.c46a7c1ee68a89195de81370542b69b69 = New Canvas
            Me.c46a7c1ee68a89195de81370542b69b69.VerticalAlignment = Windows.VerticalAlignment.Top
            Me.c46a7c1ee68a89195de81370542b69b69.HorizontalAlignment = Windows.HorizontalAlignment.Left
            Me.c46a7c1ee68a89195de81370542b69b69.Margin = New Thickness(location.X, location.Y, 0, 0)
            Me.c0ea4841fd258cf8653505d88d1b15884 = True
            Me.MainCanvas.Children.Add(Me.c46a7c1ee68a89195de81370542b69b69)
            Canvas.SetZIndex(Me.c46a7c1ee68a89195de81370542b69b69, 5)


            img = New Image
            bitmap = New BitmapImage
            ' The suffix is empty for errorType 1. Otherwise it is the male suffix when the value
            ' equals 1 and the female suffix for anything else. For example, errorType 2 with
            ' value 1 loads "ErrorClose" followed by the male suffix and ".png".
            If errorType = 1 Then
                suffix = ""
            ElseIf A.KioskModule.ShopSettings.VoiceGender = 1 Then
                suffix = _BodyName_ErrorExit_M
            Else
                suffix = _BodyName_ErrorExit_F
            End If
            ' The header image takes no suffix, so it is the same for every error type.
            bitmap = LoadImage(_ImagePath_Error & "ErrorHeaderJohnDoe.png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(0, 53 * ScreenScale.HeightRatio, 0, 0)
            Dim headerIndex = Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)
            ' The header and the retry image start hidden. The close, Class1 and again images are
            ' visible from the start.
            img.Visibility = Windows.Visibility.Hidden
            c3c6363ef76c0a94b6dc5e06bde49a413 = img

            img = New Image
            img.Name = "error"
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & "ErrorTakrar" & suffix & ".png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            ' Offsets are design pixels multiplied by the horizontal or vertical scale factor.
            img.Margin = New Thickness(41 * ScreenScale.WidthRatio, 108 * ScreenScale.HeightRatio, 0, 0)
            img.Visibility = Windows.Visibility.Hidden
            Dim repeatIndex = Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)
            c318dcc7d6e080c6a82fda97b04f88985 = img
            ' Only the retry image and the again image receive input handlers here. The close
            ' image gets none.
            If errorType = 1 Then
                If IsTouchScreen Then
                    AddHandler img.TouchDown, AddressOf bp
                Else
                    AddHandler img.MouseDown, AddressOf bq
                End If
            Else
                If IsTouchScreen Then
                    AddHandler img.TouchDown, AddressOf br
                Else
                    AddHandler img.MouseDown, AddressOf bs
                End If
            End If

            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & "ErrorClose" & suffix & ".png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(132 * ScreenScale.WidthRatio, 0, 0, 0)
            Dim closeIndex = Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)

            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & "Class1.png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(174 * ScreenScale.WidthRatio, 108 * ScreenScale.HeightRatio, 0, 0)
            Dim deliveryIndex = Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)
            Me.c104aa6521c6b4c02f09d167dc9b41052 = img

            img = New Image
            img.Name = "button"
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & "ErrorAgain" & suffix & ".png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            ' The again image sits one unit left of the Class1 image. Because it is added later,
            ' it is drawn on top of it.
            img.Margin = New Thickness(173 * ScreenScale.WidthRatio, 108 * ScreenScale.HeightRatio, 0, 0)
            Me.c46a7c1ee68a89195de81370542b69b69.Children.Add(img)
            If errorType = 1 Then
                If IsTouchScreen Then
                    AddHandler img.TouchDown, AddressOf bt
                Else
                    AddHandler img.MouseDown, AddressOf bu
                End If
            Else
                If IsTouchScreen Then
                    AddHandler img.TouchDown, AddressOf bv
                Else
                    AddHandler img.MouseDown, AddressOf bw
                End If
            End If

        Catch ex As Exception
            ex.Source = "LanriFen.MainWindow.ShowErrorMessage"
            KioskModule.LogError(ex, False)
        End Try
    End Sub ' ShowErrorMessage


End Class
End Namespace
