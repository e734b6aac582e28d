' Builds two overlay panels on the main window: a ticket-number panel with a grid of tappable
' cells, and an error panel whose images and handlers depend on the error type and the voice
' gender setting. Both methods follow the same sequence. First they run two steps synchronously
' through the window's dispatcher. Then they remove the previous overlay canvas and add a new one
' at z-index 5, offset by the given location. Finally they fill it with images and wire either
' touch or mouse handlers depending on IsTouchScreen. Any exception is logged and not rethrown.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Shapes
Imports LanriFen.A

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Set to True by both builders as soon as a new overlay is added; neither method here sets it
    ''' back to False.
    ''' </summary>
    Private OverlayShown As Boolean
    ''' <summary>
    ''' Holds the overlay currently on MainCanvas, so the next builder can remove it before adding
    ''' its own, keeping at most one overlay from these methods at a time.
    ''' </summary>
    Private OverlayCanvas As Canvas
    ''' <summary>
    ''' These image references let code outside the builders reach specific elements after the build
    ''' returns; ShowTicketNumber sets only the header reference, while ShowErrorMessage sets all
    ''' three.
    ''' </summary>
    Private OverlayHeaderImage As Image
    Private OverlayRetryImage As Image
    Private OverlayDeliveryImage As Image
    Private TicketNumberText As String
    Private TicketNumberBox As TextBox

    ''' <summary>
    ''' Lays out a 3-column grid in units of about 61 scaled pixels, with the number display in row
    ''' 1, a 2-wide cell in row 5 and hit rectangles over the cells.
    ''' </summary>
    Private Sub ShowTicketNumber(ByVal location As Point)
        Try
            ' CInt rounds to nearest even, so a width ratio of 1.5 gives 61 × 1.5 = 91.5, and
            ' unitWidth becomes 92.
            Dim unitWidth As Integer = CInt(61 * ScreenScale.WidthRatio)
            Dim unitHeight As Integer = CInt(61 * ScreenScale.HeightRatio)

            ' Dispatcher.Invoke with a priority, a delegate and an argument runs the step
            ' synchronously with that argument, so both steps finish before the overlay is
            ' rebuilt.
            Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.PanelStep(AddressOf HideHintBeforeTicket), A.PanelSteps.PanelCloseState.cd7b9099588171315e1b5512c72c885b6)
            Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.PanelStep(AddressOf PlayTicketPrompt), A.PanelSteps.PanelKind.cf314833a593614bdc2c72814233bb3f7)
            ' Dropping the old overlay first prevents panels from stacking when this is called
            ' repeatedly.
            Me.MainCanvas.Children.Remove(Me.OverlayCanvas)
            Me.OverlayCanvas = New Canvas
            Me.OverlayCanvas.VerticalAlignment = Windows.VerticalAlignment.Top
            Me.OverlayCanvas.HorizontalAlignment = Windows.HorizontalAlignment.Left
            ' Placement inside both canvases uses Margin offsets, not Canvas.Left/Top.
            Me.OverlayCanvas.Margin = New Thickness(location.X, location.Y, 0, 0)
            Me.OverlayShown = True
            Me.MainCanvas.Children.Add(Me.OverlayCanvas)
            Canvas.SetZIndex(Me.OverlayCanvas, 5)


            Dim img As Image
            Dim bitmap As BitmapImage
            img = New Image
            bitmap = New BitmapImage
            ' Drawn at the bitmap's own pixel size, nudged 5 left and 2 up from the overlay
            ' origin.
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorGrid, Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(-5, -2, 0, 0)
            Me.OverlayCanvas.Children.Add(img)
            OverlayHeaderImage = img

            img = New Image
            img.Name = "error"
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorButton, Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            ' Placed two unit rows down, at the top of the rectangle grid.
            img.Margin = New Thickness(-5, unitHeight * 2, 0, 0)
            Me.OverlayCanvas.Children.Add(img)

            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorHeader, Rotation.Rotate0)
            ' Stretched to 2 × 1 units and placed at the left of row 5, under the 2-wide hit
            ' rectangle at index 10.
            img.Width = unitWidth * 2
            img.Height = unitHeight
            img.Source = bitmap
            img.Margin = New Thickness(0, unitHeight * 5, 0, 0)
            Me.OverlayCanvas.Children.Add(img)

            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & _ImageName_ErrorHR, Rotation.Rotate0)
            img.Width = unitWidth
            img.Height = unitHeight
            img.Source = bitmap
            ' Sized to one unit and placed at column 2 of row 1, under the hit rectangle at index
            ' 0.
            img.Margin = New Thickness(unitWidth * 2, unitHeight, 0, 0)
            Me.OverlayCanvas.Children.Add(img)

            ' Four parallel arrays read by the same index. Index 0 is column 2 of row 1; indexes
            ' 1–9 fill rows 2–4 left to right; index 10 spans columns 0–1 of row 5 with width 2
            ' units; index 11 is column 2 of row 5.
            Dim buttonTags() As String = New String() {_BodyName_ErrorHeaderNi, _BodyName_ErrorSave, _BodyName_ErrorHudur, _BodyName_ErrorSmart, _BodyName_ErrorTotalCredit, _BodyName_ErrorPaySadad, _BodyName_ErrorPayKeshvari, _BodyName_ErrorPayEtebari, _BodyName_ErrorPrintTicket, _BodyName_ErrorPrintReciept, _BodyName_ErrorMessage9, _BodyName_ErrorHeaderNi}
            Dim buttonLeft() As Integer = New Integer() {unitWidth * 2, 0, unitWidth, unitWidth * 2, 0, unitWidth, unitWidth * 2, 0, unitWidth, unitWidth * 2, 0, unitWidth * 2}
            Dim buttonTop() As Integer = New Integer() {unitHeight, unitHeight * 2, unitHeight * 2, unitHeight * 2, unitHeight * 3, unitHeight * 3, unitHeight * 3, unitHeight * 4, unitHeight * 4, unitHeight * 4, unitHeight * 5, unitHeight * 5}
            Dim buttonWidth() As Integer = New Integer() {unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, unitWidth, 2 * unitWidth, unitWidth}

            Dim firstIndex = 0
            Dim lastIndex = buttonTags.Length - 1
            ' Each rectangle carries its tag, so the shared handlers can tell which cell was hit.
            For index As Integer = firstIndex To lastIndex
                Dim buttonRect As Rectangle
                buttonRect = New Rectangle
                buttonRect.Name = "button"
                buttonRect.Tag = buttonTags(index)
                buttonRect.Margin = New Thickness(buttonLeft(index), buttonTop(index), 0, 0)
                buttonRect.Width = buttonWidth(index)
                buttonRect.Height = unitHeight
                ' An alpha of 50 out of 255 gives a faint grey tint, so the images underneath stay
                ' visible while the rectangle still receives hits.
                Dim buttonBrush As SolidColorBrush = New SolidColorBrush(System.Windows.Media.Color.FromArgb(50, 100, 100, 100))
                buttonRect.Fill = buttonBrush
                Me.OverlayCanvas.Children.Add(buttonRect)

                ' Only one input event is wired per rectangle, chosen by the screen type.
                If IsTouchScreen Then
                    AddHandler buttonRect.TouchDown, AddressOf bn
                Else
                    AddHandler buttonRect.MouseDown, AddressOf bo
                End If
            Next

            ' The number display is 2 units wide at the left of row 1, beside cell 0.
            Me.TicketNumberBox = New TextBox
            Me.TicketNumberBox.Width = unitWidth * 2
            Me.TicketNumberBox.Height = 64 * ScreenScale.HeightRatio
            Me.TicketNumberBox.Background = System.Windows.Media.Brushes.Transparent
            ' Both language branches use the same margin; only the font family and size differ, 42
            ' versus 44 scaled points.
            If A.KioskModule.ShopSettings.LanguageSetting = A.KioskModule.LanguageCode.En Then
                Me.TicketNumberBox.Margin = New Thickness(0, unitHeight, 0, 0)
                Me.TicketNumberBox.FontFamily = New System.Windows.Media.FontFamily(A.KioskModule.ShopSettings.FontName)
                Me.TicketNumberBox.FontSize = 42 * ScreenScale.HeightRatio
            Else
                Me.TicketNumberBox.Margin = New Thickness(0, unitHeight, 0, 0)
                Me.TicketNumberBox.FontFamily = New System.Windows.Media.FontFamily("Bahij2")
                Me.TicketNumberBox.FontSize = 44 * ScreenScale.HeightRatio
            End If
            Me.TicketNumberBox.BorderThickness = New Thickness(0)
            Me.TicketNumberBox.VerticalAlignment = Windows.VerticalAlignment.Top
            Me.TicketNumberBox.HorizontalAlignment = Windows.HorizontalAlignment.Left
            Me.TicketNumberBox.TextAlignment = Windows.TextAlignment.Center
            ' With hit testing off, the box can't be focused or typed into; its text changes only
            ' from code.
            Me.TicketNumberBox.IsHitTestVisible = False
            Me.TicketNumberBox.MaxLength = 3
            Me.TicketNumberText = ""
            Me.OverlayCanvas.Children.Add(Me.TicketNumberBox)
            ' A freshly created TextBox has empty text, so the box always starts showing "0000".
            If Me.TicketNumberBox.Text = "" Then
                Me.TicketNumberBox.Text = "0000"
            End If
        Catch ex As Exception
            ' Tags the exception with this method's name before logging. Elements added before the
            ' failure stay on the overlay.
            ex.Source = "LanriFen.MainWindow.ShowTicketNumber"
            KioskModule.LogError(ex, False)
        End Try
    End Sub ' ShowTicketNumber

    ''' <summary>
    ''' errorType 1 selects one prompt, unsuffixed image names and handlers bp/bq/bt/bu. Any other
    ''' value selects the second prompt, gender-suffixed names and handlers br/bs/bv/bw.
    ''' </summary>
    Private Sub ShowErrorMessage(ByVal location As Point, ByVal errorType As Integer)
        Try

            Dim suffix As String
            Dim img As Image
            Dim bitmap As BitmapImage

            ' Runs synchronously before the prompt step, so both complete before the old overlay
            ' is removed.
            Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.PanelStep(AddressOf HideHintBeforeError), A.PanelSteps.PanelCloseState.cd7b9099588171315e1b5512c72c885b6)
            If errorType = 1 Then
                Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.PanelStep(AddressOf PlayErrorPrompt), A.PanelSteps.PanelKind.cf314833a593614bdc2c72814233bb3f7)
            Else
                Me.MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New A.PanelSteps.PanelStep(AddressOf PlayGenderedErrorPrompt), A.PanelSteps.PanelKind.c3adac5a9430d66215ec502a4202b65a8)
            End If
            Me.MainCanvas.Children.Remove(Me.OverlayCanvas)
            Me.OverlayCanvas = New Canvas
            Me.OverlayCanvas.VerticalAlignment = Windows.VerticalAlignment.Top
            Me.OverlayCanvas.HorizontalAlignment = Windows.HorizontalAlignment.Left
            Me.OverlayCanvas.Margin = New Thickness(location.X, location.Y, 0, 0)
            Me.OverlayShown = True
            Me.MainCanvas.Children.Add(Me.OverlayCanvas)
            Canvas.SetZIndex(Me.OverlayCanvas, 5)


            img = New Image
            bitmap = New BitmapImage
            ' With errorType 1 the suffix is empty. Otherwise VoiceGender 1 picks the _M body name
            ' and any other value picks _F. For example, errorType 2 with VoiceGender 1 loads
            ' "ErrorTakrar", then that _M value, then ".png".
            If errorType = 1 Then
                suffix = ""
            ElseIf A.KioskModule.ShopSettings.VoiceGender = 1 Then
                suffix = _BodyName_ErrorExit_M
            Else
                suffix = _BodyName_ErrorExit_F
            End If
            bitmap = LoadImage(_ImagePath_Error & "ErrorHeaderJohnDoe.png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(0, 53 * ScreenScale.HeightRatio, 0, 0)
            Me.OverlayCanvas.Children.Add(img)
            ' Added hidden and kept in OverlayHeaderImage, so other code must make it visible.
            img.Visibility = Windows.Visibility.Hidden
            OverlayHeaderImage = img

            img = New Image
            img.Name = "error"
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & "ErrorTakrar" & suffix & ".png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(41 * ScreenScale.WidthRatio, 108 * ScreenScale.HeightRatio, 0, 0)
            ' Also starts hidden, yet its handlers are attached now, so they can fire only once
            ' other code shows it.
            img.Visibility = Windows.Visibility.Hidden
            Me.OverlayCanvas.Children.Add(img)
            OverlayRetryImage = img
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
            ' Placed at the top edge, 132 scaled units right, with no handler attached.
            bitmap = LoadImage(_ImagePath_Error & "ErrorClose" & suffix & ".png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            img.Margin = New Thickness(132 * ScreenScale.WidthRatio, 0, 0, 0)
            Me.OverlayCanvas.Children.Add(img)

            img = New Image
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & "Class1.png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            ' Kept in OverlayDeliveryImage for later access.
            img.Margin = New Thickness(174 * ScreenScale.WidthRatio, 108 * ScreenScale.HeightRatio, 0, 0)
            Me.OverlayCanvas.Children.Add(img)
            Me.OverlayDeliveryImage = img

            img = New Image
            img.Name = "button"
            bitmap = New BitmapImage
            bitmap = LoadImage(_ImagePath_Error & "ErrorAgain" & suffix & ".png", Rotation.Rotate0)
            img.Width = bitmap.PixelWidth
            img.Height = bitmap.PixelHeight
            img.Source = bitmap
            ' One unit left of the delivery image at the same top. It is added later, so at equal
            ' z-index it draws over that image and takes the hits where the two overlap.
            img.Margin = New Thickness(173 * ScreenScale.WidthRatio, 108 * ScreenScale.HeightRatio, 0, 0)
            Me.OverlayCanvas.Children.Add(img)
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
            ' Same logging as the ticket panel, so partial overlays can remain after a failure.
            ex.Source = "LanriFen.MainWindow.ShowErrorMessage"
            KioskModule.LogError(ex, False)
        End Try
    End Sub ' ShowErrorMessage


End Class
End Namespace
