' Builds the main screen in code: it wires a window-wide press handler, then picks either a film
' background played through a media clock or a still image. It then adds a top banner, one button
' per step enabled in language.intStep, a further image, an optional print icon, a hidden hint
' image and three read-only caption boxes. opZoom is set by the background choice and then drives
' every button's visibility and opacity, so the film check has to run before the buttons are made.
' Button positions come from layout tables chosen by how many steps are enabled, and any exception
' ends the build and is logged.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging


Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' All elements are created here and added to TopCanvas, MainCanvas or HintCan; references to
    ''' the hint image and the three captions are kept in the fields hintImage, hintBoldText,
    ''' hintTextHint and hintTextVideo.
    ''' </summary>
    Private Sub BuildMainScreen()
        Try
            ' Only one input path is wired: touch builds use PreviewTouchDown and others use
            ' PreviewMouseDown, so MainWindow_Down sees each press as it tunnels down, before
            ' child elements handle it.
            If (IsTouchScreen) Then
                AddHandler PreviewTouchDown, AddressOf MainWindow_Down
            Else
                AddHandler PreviewMouseDown, AddressOf MainWindow_Down
            End If

            ' ZIndex 12 puts TopCanvas above siblings in its parent panel that have a lower index.
            System.Windows.Controls.Panel.SetZIndex(TopCanvas, 12)

            ' Either film path counts, and SelectedFilm wins when both exist. An opZoom of 0.01
            ' makes the buttons built below start hidden and nearly transparent while a film is
            ' used; without a film, opZoom 1 shows them at once.
            If (File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm)) Or (File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm1)) Then
                opZoom = 0.01D

                If (File.Exists(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm)) Then
                    ' MediaTimeline needs an absolute Uri, so the base directory is put in front
                    ' of the relative film path.
                    timeline = New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm))
                Else
                    timeline = New MediaTimeline(New Uri(AppDomain.CurrentDomain.BaseDirectory & SelectedFilm1))
                End If

                clock = timeline.CreateClock()
                IniMediaElement()
            Else
                opZoom = 1
                Dim backgroundBrush As ImageBrush
                ' myBackground.jpg replaces the default background1.jpg when it is present.
                If (File.Exists(AppDomain.CurrentDomain.BaseDirectory & "pic" & "/myBackground.jpg")) Then
                    backgroundBrush = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "pic" & "/myBackground.jpg")))
                Else
                    backgroundBrush = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory & "pic" & "/background1.jpg")))
                End If
                Me.Background = backgroundBrush
            End If

            ' The banner strip spans the full screen width, is 50 units tall scaled by
            ' HeightRatio, and is pinned to the top-left of TopCanvas.
            Dim LinkImage As Image = New Image()
            LinkImage.[Name] = "LinkImage"
            Dim imageMap As BitmapImage = New BitmapImage()
            imageMap = LoadImage("Pic" & "/LinkImage1.png", Rotation.Rotate0)
            LinkImage.Source = imageMap
            LinkImage.Margin = New Thickness(0, 0, 0, 0)
            LinkImage.Width = ScreenWidth
            LinkImage.Stretch = System.Windows.Media.Stretch.Fill
            LinkImage.Height = 50 * ScreenScale.HeightRatio
            LinkImage.VerticalAlignment = VerticalAlignment.Top
            LinkImage.HorizontalAlignment = HorizontalAlignment.Left
            LinkImage.Visibility = Windows.Visibility.Visible
            System.Windows.Controls.Panel.SetZIndex(LinkImage, 10)
            TopCanvas.Children.Add(LinkImage)

            ' strContent and strNames are filled in step, so index i in both lists refers to the
            ' same step.
            Dim strContent As List(Of String) = New List(Of String)()
            Dim strNames As List(Of String) = New List(Of String)()
            Dim iAct As UInt16 = 0


            ' Bit i of language.intStep enables entry i. For example, intStep 5 (binary 101) picks
            ' entries 0 and 2 and leaves iAct at 2 before the decrement.
            For i = 0 To blckList.Length - 1
                If (language.intStep >> i) And 1 Then
                    strContent.Add(blckList(i))
                    strNames.Add(blckNames(i))
                    iAct += 1
                End If
            Next


            ' iAct becomes the index of the last chosen step, which selects the layout table slot
            ' and bounds the loop. With no bit set there is nothing to lay out: this unsigned
            ' subtraction or strContent(0) below raises, and the Catch handles it.
            iAct = iAct - 1

            ' Both tables are indexed by the last index: entry k holds k+1 top-left points. Only
            ' entries 0 to 2 are filled, so layouts exist for one to three buttons.
            Dim pCol(7)() As Windows.Point
            Dim pColFrm(7)() As Windows.Point
            Dim imageLock As Image


            ' Every slot is sized from the first step's Volume.png, which assumes all steps'
            ' images share its size. For example, on 1920x1080 with a 400x200 image, two steps get
            ' x = 960 - 200 = 760 and y = 340 and 540, so the pair stacks edge to edge around the
            ' vertical center.
            If (File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Pic" & "/line/" & strContent(0) & "/Volume.png")) Then
                imageMap = LoadImage("Pic" & "/line/" & strContent(0) & "/Volume.png", Rotation.Rotate0)
                imageLock = New Image()
                imageLock.Width = imageMap.PixelWidth
                imageLock.Height = imageMap.PixelHeight
                pCol(0) = {New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2) - (imageLock.Height / 2))}
                pCol(1) = {New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2) - (imageLock.Height)), New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2))}
                pCol(2) = {New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2) - ((3 / 2) * imageLock.Height)), New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2) - ((1 / 2) * imageLock.Height)), New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2) + ((1 / 2) * imageLock.Height))}
            End If

            ' The Volume1.png variant is drawn at 1.5x its pixel size and arranged differently.
            ' Two steps sit side by side with a 25-unit gap on each side of center, the first on
            ' the right. With three steps, the first is centered above and the other two sit
            ' below, left then right.
            If (File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Pic" & "/line/" & strContent(0) & "/Volume1.png")) Then
                imageMap = LoadImage("Pic" & "/line/" & strContent(0) & "/Volume1.png", Rotation.Rotate0)
                imageLock = New Image()
                imageLock.Width = 1.5 * imageMap.PixelWidth
                imageLock.Height = 1.5 * imageMap.PixelHeight
                pColFrm(0) = {New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2) - (imageLock.Height / 2))}
                pColFrm(1) = {New Windows.Point((ScreenWidth / 2) + (25), (ScreenHeight / 2) - ((1 / 2) * imageLock.Height)), New Windows.Point((ScreenWidth / 2) - imageLock.Width - (25), (ScreenHeight / 2) - ((1 / 2) * imageLock.Height))}
                pColFrm(2) = {New Windows.Point((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 2) - imageLock.Height), New Windows.Point((ScreenWidth / 2) - imageLock.Width - (25), (ScreenHeight / 2)), New Windows.Point((ScreenWidth / 2) + (25), (ScreenHeight / 2))}
            End If


            ' The first step's Volume.png decides which variant all buttons use, and each step
            ' then loads its own image from its folder. If neither file is found for a step, the
            ' Image is still added, with no source and no position.
            For i = 0 To iAct
                imageLock = New Image()
                imageLock.[Name] = "Btn" & strNames(i)

                imageMap = New BitmapImage()

                If (File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Pic" & "/line/" & strContent(0) & "/Volume.png")) Then
                    imageMap = LoadImage("Pic" & "/line/" & strContent(i) & "/Volume.png", Rotation.Rotate0)
                    imageLock.Source = imageMap
                    imageLock.Width = imageMap.PixelWidth
                    imageLock.Height = imageMap.PixelHeight
                    ' The layout point goes into Margin because alignment is fixed to top-left
                    ' below.
                    imageLock.Margin = New Thickness(pCol(iAct)(i).X, pCol(iAct)(i).Y, 0, 0)
                Else
                    If (File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Pic" & "/line/" & strContent(i) & "/Volume1.png")) Then
                        imageMap = LoadImage("Pic" & "/line/" & strContent(i) & "/Volume1.png", Rotation.Rotate0)
                        imageLock.Source = imageMap
                        imageLock.Width = 1.5 * imageMap.PixelWidth
                        imageLock.Height = 1.5 * imageMap.PixelHeight
                        imageLock.Margin = New Thickness(pColFrm(iAct)(i).X, pColFrm(iAct)(i).Y, 0, 0)
                    End If
                End If
                imageLock.VerticalAlignment = VerticalAlignment.Top
                imageLock.HorizontalAlignment = HorizontalAlignment.Left
                MainCanvas.Children.Add(imageLock)
                System.Windows.Controls.Panel.SetZIndex(imageLock, 10)

                ' The button's press handler follows the same touch-or-mouse choice made for the
                ' window.
                If (IsTouchScreen) Then
                    AddHandler imageLock.TouchDown, AddressOf OnImgPlayTouchDown
                Else
                    AddHandler imageLock.MouseDown, AddressOf OnImgPlayMouseDown
                End If

                ' With a film (opZoom 0.01) the buttons are Hidden and almost transparent; without
                ' one they are Visible at full opacity.
                If (opZoom = 1) Then
                    imageLock.Visibility = Windows.Visibility.Visible
                Else
                    imageLock.Visibility = Windows.Visibility.Hidden
                End If

                imageLock.Opacity = opZoom
            Next

            imageLock = New Image()
            imageLock.[Name] = "LnkkiAshkar"

            imageMap = New BitmapImage()
            ' This image is added only when LoadImage returns something. It is centered
            ' horizontally with its bottom edge at the screen height divided by 4.5, e.g. 1080 /
            ' 4.5 = 240. Unlike the buttons it stays Visible, and only its opacity follows opZoom.
            imageMap = LoadImage("Pic" & "/lnkAshkar4.png", Rotation.Rotate0)

            If imageMap IsNot Nothing Then
                imageLock.Source = imageMap
                imageLock.Width = imageMap.PixelWidth
                imageLock.Height = imageMap.PixelHeight
                imageLock.Margin = New Thickness((ScreenWidth / 2) - (imageLock.Width / 2), (ScreenHeight / 4.5) - (imageLock.Height), 0, 0)
                imageLock.VerticalAlignment = VerticalAlignment.Top
                imageLock.HorizontalAlignment = HorizontalAlignment.Left
                imageLock.Visibility = Windows.Visibility.Visible

                MainCanvas.Children.Add(imageLock)
                System.Windows.Controls.Panel.SetZIndex(imageLock, 10)
                imageLock.Opacity = opZoom
            End If


            ' The print icon is added only when language.chPrtAvbl is set. Its top edge is the
            ' screen center plus 1.5 icon heights minus 40 scaled units; with center 540, an
            ' 80-high icon and ratio 1 this gives 540 + 120 - 40 = 620.
            If (language.chPrtAvbl) Then
                imageLock = New Image()
                imageLock.[Name] = "PrntIcon"

                imageMap = New BitmapImage()
                imageMap = LoadImage("Pic" & "/printIcon.png", Rotation.Rotate0)
                imageLock.Width = imageMap.PixelWidth
                imageLock.Height = imageMap.PixelHeight
                imageLock.Stretch = System.Windows.Media.Stretch.Fill
                imageLock.Source = imageMap
                imageLock.Margin = New Thickness(((ScreenWidth / 2) - (imageLock.Width / 2)), ((ScreenHeight / 2) + ((3 * imageLock.Height) / 2)) - (40 * ScreenScale.HeightRatio), 0, 0)
                MainCanvas.Children.Add(imageLock)
                imageLock.Visibility = Windows.Visibility.Visible
                System.Windows.Controls.Panel.SetZIndex(imageLock, 10)

                ' This overrides the Visible set just above, so with a film the icon starts Hidden
                ' like the buttons, though its opacity is left unchanged.
                If (opZoom = 1) Then
                    imageLock.Visibility = Windows.Visibility.Visible
                Else
                    imageLock.Visibility = Windows.Visibility.Hidden
                End If

                If (IsTouchScreen) Then
                    AddHandler imageLock.TouchDown, AddressOf OnItemHintTouchDown
                Else
                    AddHandler imageLock.MouseDown, AddressOf OnItemHintMouseDown
                End If

            End If

            ' hintImage starts Hidden at ZIndex 11 on HintCan, with no Margin set here, and is
            ' reached through its field rather than by name.
            hintImage = New Image()

            imageMap = New BitmapImage()
            imageMap = LoadImage("Pic" & "/hint.png", Rotation.Rotate0)
            hintImage.Width = imageMap.PixelWidth
            hintImage.Height = imageMap.PixelHeight
            hintImage.Source = imageMap
            hintImage.VerticalAlignment = VerticalAlignment.Top
            hintImage.HorizontalAlignment = HorizontalAlignment.Left
            hintImage.Visibility = Windows.Visibility.Hidden

            System.Windows.Controls.Panel.SetZIndex(hintImage, 11)
            HintCan.Children.Add(hintImage)

            ' The first caption, kept in hintBoldText, is empty when language.languageList is set
            ' and otherwise shows a fixed right-to-left text, moved up 5 scaled units in that
            ' case.
            Dim hintText1 As TextBox = New TextBox()
            hintText1.[Name] = "hintText1"
            hintText1.Width = 300 * ScreenScale.WidthRatio
            hintText1.Height = 40 * ScreenScale.HeightRatio
            If (language.languageList) Then
                hintText1.Text = ""
            Else
                hintText1.Text = "راهنما"
            End If

            hintText1.VerticalAlignment = VerticalAlignment.Top
            hintText1.HorizontalAlignment = HorizontalAlignment.Left
            hintText1.FlowDirection = FlowDirection.RightToLeft
            hintText1.TextAlignment = TextAlignment.Right
            hintText1.Background = Brushes.Transparent
            hintText1.BorderBrush = Brushes.Transparent
            hintText1.FontSize = 18 * ScreenScale.WidthRatio
            hintText1.FontFamily = New FontFamily(language.font0)
            ' Not focusable, read-only and not hit-testable, so the box works as a label and
            ' presses pass through to the elements beneath it.
            hintText1.Focusable = False
            hintText1.IsReadOnly = True

            hintText1.IsHitTestVisible = False

            hintText1.Foreground = Brushes.Black
            If (language.languageList) Then
                hintText1.Margin = New Thickness(3 * ScreenScale.WidthRatio, 0, 0, 0)
            Else
                hintText1.Margin = New Thickness(3 * ScreenScale.WidthRatio, -5 * ScreenScale.HeightRatio, 0, 0)
            End If

            TopCanvas.Children.Add(hintText1)
            System.Windows.Controls.Panel.SetZIndex(hintText1, 10)

            Me.hintBoldText = hintText1

            ' The second caption, kept in hintTextHint, is centered across the top. Its literal
            ' text is replaced at once by language.strTextLine, or by language.VideoText when that
            ' is empty.
            hintText1 = New TextBox()
            hintText1.[Name] = "hintText"
            hintText1.Width = 300 * ScreenScale.WidthRatio
            hintText1.Height = 40 * ScreenScale.HeightRatio
            hintText1.Text = "پیام فیلم"
            hintText1.FlowDirection = FlowDirection.RightToLeft
            hintText1.TextAlignment = TextAlignment.Center
            hintText1.Background = Brushes.Transparent
            hintText1.BorderBrush = Brushes.Transparent
            hintText1.FontSize = 20 * ScreenScale.WidthRatio
            ' This caption uses a fixed font family, while the other two use language.font0.
            hintText1.FontFamily = New FontFamily("MS Sans Serif")
            hintText1.Focusable = False
            hintText1.IsReadOnly = True

            hintText1.IsHitTestVisible = False

            hintText1.Foreground = Brushes.Black
            hintText1.VerticalAlignment = VerticalAlignment.Top
            hintText1.HorizontalAlignment = HorizontalAlignment.Left
            hintText1.Margin = New Thickness((ScreenWidth / 2) - (hintText1.Width / 2), -5 * ScreenScale.HeightRatio, 0, 0)
            TopCanvas.Children.Add(hintText1)
            System.Windows.Controls.Panel.SetZIndex(hintText1, 10)
            hintTextHint = hintText1

            If language.strTextLine = "" Then
                hintTextHint.Text = language.VideoText
            Else
                hintTextHint.Text = language.strTextLine
            End If

            ' The third caption, kept in hintTextVideo, shows language.VideoNameVar at the top
            ' right with a scaled 10-unit gap. For example, width 1920 and ratio 1 give left =
            ' 1920 - 300 - 10 = 1610.
            hintText1 = New TextBox()
            hintText1.[Name] = "hintText"
            hintText1.Width = 300 * ScreenScale.WidthRatio
            hintText1.Height = 40 * ScreenScale.HeightRatio
            hintText1.Text = language.VideoNameVar
            hintText1.FlowDirection = FlowDirection.RightToLeft
            hintText1.TextAlignment = TextAlignment.Left
            hintText1.Background = Brushes.Transparent
            hintText1.BorderBrush = Brushes.Transparent
            hintText1.FontSize = 18 * ScreenScale.WidthRatio
            hintText1.FontFamily = New FontFamily(language.font0)
            hintText1.Focusable = False
            hintText1.IsReadOnly = True

            hintText1.IsHitTestVisible = False

            hintText1.Foreground = Brushes.Black
            hintText1.VerticalAlignment = VerticalAlignment.Top
            hintText1.HorizontalAlignment = HorizontalAlignment.Left

            hintText1.Margin = New Thickness(ScreenWidth - hintText1.Width - (10 * ScreenScale.WidthRatio), 0, 0, 0)

            TopCanvas.Children.Add(hintText1)
            System.Windows.Controls.Panel.SetZIndex(hintText1, 10)

            hintTextVideo = hintText1
        Catch ex As Exception
            ' Any failure above stops the build at that point, and elements already added stay on
            ' screen. Source is set to a fixed label before the error is logged.
            ex.Source = "Main window.Loaded. Line"
            KioskModule.LogError(ex, False)
        End Try

    End Sub

End Class
End Namespace
