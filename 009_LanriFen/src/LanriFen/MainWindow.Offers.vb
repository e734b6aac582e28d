' Builds the kiosk's offer announcement overlay and the popup that lists the offers in one group.
' PrepareTakhfif adds a centred, screen-wide grid to MainCanvas. The grid holds a stretched
' background image and a smaller clickable announcement image, whose handler depends on
' IsTouchScreen. ShowTakhfif replaces any earlier popup on OfferHostCanvas with a new canvas near
' a given point, showing the group message and one image-and-text row per offer. Both methods log
' exceptions through KioskModule.LogError instead of throwing.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports KioskCommon
Imports KioskCommon.ViewModel

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Parent of the popup canvas; ShowTakhfif reads it but never sets it, so it must be assigned
    ''' before that method runs.
    ''' </summary>
    Private OfferHostCanvas As Canvas
    Private TakhfifGrid As Grid
    ''' <summary>
    ''' Holds the full-screen background image built in PrepareTakhfif.
    ''' </summary>
    Private TakhfifOffImage As Image
    Private Sub PrepareTakhfif()
        Try
            TakhfifGrid = New Grid With {.Width = ScreenWidth}

            Dim Takhfif = New Image

            TakhfifGrid.VerticalAlignment = Windows.VerticalAlignment.Center
            TakhfifGrid.HorizontalAlignment = Windows.HorizontalAlignment.Center
            TakhfifGrid.Margin = New Thickness(0, 0, 0, 0)
            Me.MainCanvas.Children.Add(TakhfifGrid)
            System.Windows.Controls.Panel.SetZIndex(TakhfifGrid, 5)


            ' Added to the grid first so it sits beneath the announcement image; Stretch.Fill
            ' makes it cover the whole screen whatever the bitmap's aspect ratio.
            Takhfif = New Image() With {.Name = "ListtakhfifOff"}
            Dim TakhfifOffBitMap = LoadImage("listofferannouncmentOff", System.Windows.Media.Imaging.Rotation.Rotate0)
            Takhfif.Width = ScreenWidth
            Takhfif.Height = ScreenHeight
            Takhfif.Stretch = Stretch.Fill
            Takhfif.Source = TakhfifOffBitMap
            Takhfif.Margin = New Thickness(0, 0, 0, 0)
            TakhfifGrid.Children.Add(Takhfif)
            Me.TakhfifOffImage = Takhfif

            Takhfif = New Image() With {.Name = "Listtakhfif"}
            Dim TakhfifBitMap = LoadImage("listofferannouncment2", System.Windows.Media.Imaging.Rotation.Rotate0)
            ' Shown at two thirds of its pixel size, for example a 900x600 bitmap displays at
            ' 600x400, centred in the grid.
            Takhfif.Width = TakhfifBitMap.PixelWidth / 1.5
            Takhfif.Height = TakhfifBitMap.PixelHeight / 1.5
            Takhfif.Source = TakhfifBitMap
            Takhfif.Margin = New Thickness(0, 0, 0, 0)

            ' Only one input event is wired, so on a touch screen a mouse click on this image does
            ' nothing, and the reverse.
            If IsTouchScreen Then
                AddHandler Takhfif.TouchDown, AddressOf TakhfifImage_TouchDown
            Else
                AddHandler Takhfif.MouseDown, AddressOf TakhfifImage_MouseDown
            End If

            TakhfifGrid.Children.Add(Takhfif)
        Catch ex As Exception
            ex.Source = "PrepareTakhfif"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    Private TakhfifCanvas As Canvas
    Private Sub ShowTakhfif(selectedofferst As TakhfifGroup, MLoc As Point)
        Try
            ' Drops the popup from any earlier call so only one is shown at a time.
            Me.OfferHostCanvas.Children.Remove(Me.TakhfifCanvas)
            Me.TakhfifCanvas = New Canvas()
            Dim kalaImage = New Image()
            Dim img = New BitmapImage

            Me.TakhfifCanvas.VerticalAlignment = Windows.VerticalAlignment.Top
            Me.TakhfifCanvas.HorizontalAlignment = Windows.HorizontalAlignment.Left
            ' Offsets the popup from the given point, so MLoc (200,150) puts its top-left corner
            ' at 230,160.
            Me.TakhfifCanvas.Margin = New Thickness(MLoc.X + 30, MLoc.Y + 10, 0, 0)
            System.Windows.Controls.Panel.SetZIndex(Me.TakhfifCanvas, 5)
            Me.OfferHostCanvas.Children.Add(Me.TakhfifCanvas)
            Dim inspayBlock = New TextBox()
            If Config.Language = Languages.En Then
                inspayBlock.Style = TryCast(FindResource("DefaultTextBlock"), Style)
                inspayBlock.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                inspayBlock.FontSize = 38
            Else
                inspayBlock.Style = TryCast(FindResource("textResult"), Style)
                inspayBlock.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                inspayBlock.FontSize = 47.49
            End If
            inspayBlock.Text = selectedofferst.ShowMsg
            inspayBlock.Width = 600
            inspayBlock.TextAlignment = TextAlignment.Center
            inspayBlock.TextWrapping = TextWrapping.NoWrap
            inspayBlock.Margin = New Thickness(0, 0, 0, 0)
            ' Lets clicks pass through the text to the row images beneath.
            inspayBlock.IsHitTestVisible = False
            Me.TakhfifCanvas.Children.Add(inspayBlock)
            Dim i = 0


            For Each takhfifkala In selectedofferst.Offers
                kalaImage = New Image()
                img = LoadImage("offerpromotionitem2", System.Windows.Media.Imaging.Rotation.Rotate0)

                kalaImage.Name = "takhfifkala"
                ' Packs the row index, message and offer value as comma-separated text for the
                ' click handler, such as "0,msg,value".
                kalaImage.Tag = i & "," & takhfifkala.ShowMsg & "," & takhfifkala.OfferValue
                kalaImage.Width = img.PixelWidth
                kalaImage.Height = img.PixelHeight
                kalaImage.Source = img
                ' Rows start 100 px down and are 65 px apart, so the third offer (i=2) sits at
                ' 230; its text box uses the same margin and overlays the image.
                kalaImage.Margin = New Thickness(30, 100 + i * 65, 0, 0)
                Me.TakhfifCanvas.Children.Add(kalaImage)

                If IsTouchScreen Then
                    AddHandler kalaImage.TouchDown, AddressOf Mycode_Click
                Else
                    AddHandler kalaImage.MouseDown, AddressOf OnMouseDown
                End If


                inspayBlock = New TextBox()

                If Config.Language = Languages.En Then
                    inspayBlock.Style = TryCast(FindResource("DefaultTextBlock"), Style)
                    inspayBlock.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                    inspayBlock.FontSize = 22
                Else
                    inspayBlock.Style = TryCast(FindResource("textResult"), Style)
                    inspayBlock.FontFamily = New System.Windows.Media.FontFamily(Config.FontName)
                    inspayBlock.FontSize = 34
                    ' Right-to-left flow is set only for languages other than English.
                    inspayBlock.FlowDirection = System.Windows.FlowDirection.RightToLeft
                End If
                inspayBlock.Text = takhfifkala.ShowMsg
                inspayBlock.Width = 550
                inspayBlock.TextAlignment = TextAlignment.Left
                inspayBlock.TextWrapping = TextWrapping.NoWrap
                inspayBlock.Margin = New Thickness(30, 100 + i * 65, 0, 0)
                inspayBlock.IsHitTestVisible = False
                Me.TakhfifCanvas.Children.Add(inspayBlock)


                i += 1
            Next
        Catch ex As Exception
            ' Source is overwritten with the method name so the log shows where the failure
            ' happened.
            ex.Source = "ShowTakhfif"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
