' Handles clicks on the main window's option-panel images and picks the action from the clicked
' Image's Name. The "Colors" branch builds ColorGrid on MainCanvas. It adds a header, then for
' each order option an item image tagged "ID,state", a title box and a hidden check image tagged
' with the ID. "ColorItem" clicks flip that state, swap the item picture, show or hide the
' matching check image and keep DataOrder.SelectedOptions in step. Other branches remove overlays
' from MainCanvas, open good-changer grids at scaled points, rotate the selected goods image, or
' append option text to DataOrder.Comment one good per click using the shared counter v_GoodCount.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' sender is the Image itself, so the Colors and AddText branches can call this directly with e
    ''' = Nothing. In the SelectRotate branch a Nothing e leads to the changer grid instead of
    ''' rotation.
    ''' </summary>
    Private Sub SelectedGood_Down(sender As System.Windows.Controls.Image, e As EventArgs)
        Try
            If sender.Name = "ColorItem" Then
                MyDispatcher.Invoke(DispatcherPriority.Background, New Workers.WorkHandler(AddressOf RefreshOptionGrid), Workers.UiAction.Refresh)
                MyDispatcher.Invoke(DispatcherPriority.Background, New Workers.WorkHandler(AddressOf RefreshSelection), Workers.UiState.Idle)
                Dim ImageNames() As String = {"UnChecked", "Checked"}
                ' The item Tag holds "ID,State" as written when the grid is built and rewritten
                ' below; field 0 is the option ID and field 1 is 0 or 1.
                Dim State As Integer = CInt(sender.Tag.ToString.Split(","c)(1))
                Dim OptionId As Integer = CInt(sender.Tag.ToString.Split(","c)(0))
                Dim StateImage As New BitmapImage
                ' (State + 1) Mod 2 flips the state, so a tag of "7,0" becomes "7,1" and "7,1"
                ' becomes "7,0".
                State = (State + 1) Mod 2
                sender.Tag = CStr(OptionId) & "," & CStr(State)
                ' This uses the same threshold of more than six options as the grid build, so the
                ' swapped picture matches the item size chosen there.
                If DataOrder.Options.Count > 6 Then
                    StateImage = LoadImage("Images/Options/Small/" & ImageNames(State) & ".png", Rotation.Rotate0)
                Else
                    StateImage = LoadImage("Images/Options/Large/" & ImageNames(State) & ".png", Rotation.Rotate0)
                End If
                sender.Source = StateImage
                For Each CheckImage As Image In ColorGrid.Children.OfType(Of Image)()
                    ' Item images carry String tags and are skipped. Check images carry the
                    ' Integer option ID set at build time, so this matches the check mark for the
                    ' clicked option.
                    If Not TypeOf CheckImage.Tag Is String AndAlso CheckImage.Tag = OptionId Then
                        If State = 0 Then
                            CheckImage.Visibility = Visibility.Hidden
                            ' Unchecking expects the option to be in SelectedOptions, where it was
                            ' added when it was checked.
                            Dim SelectedIndex As Integer = DataOrder.SelectedOptions.FindIndex(Function(p) p.ID = OptionId)
                            DataOrder.SelectedOptions.RemoveAt(SelectedIndex)
                        Else
                            ' Checking adds the matching entry of MainData.AllOptions only if no
                            ' selected option has this ID yet, so repeated checks never duplicate
                            ' it.
                            If DataOrder.SelectedOptions.FindIndex(Function(p) p.ID = OptionId) = -1 Then
                                Dim OptionIndex As Integer = MainData.AllOptions.ToList.FindIndex(Function(p) p.ID = OptionId)
                                DataOrder.SelectedOptions.Add(MainData.AllOptions(OptionIndex))
                            End If
                            CheckImage.Visibility = Visibility.Visible
                        End If
                        ' Only the first matching check image is updated.
                        Exit For
                    End If
                Next
            ElseIf sender.Name = "MiniImage" Then
                MyDispatcher.Invoke(DispatcherPriority.Background, New Workers.WorkHandler(AddressOf ResetMiniImage), Workers.UiAction.Reset)
                ' All four crop flags are cleared before the editing overlays are taken off the
                ' canvas and the crop controller is stopped.
                TrueCrop = False
                TrueCropY = False

                TrueCropTouch = False

                TrueCrop_Y_Top = False
                MainCanvas.Children.Remove(GalleryImages)
                MainCanvas.Children.Remove(ColorGrid)
                MainCanvas.Children.Remove(CenterImage)
                MainCanvas.Children.Remove(MainList)
                MainCanvas.Children.Remove(CropImage)
                EditImageBorderBackground.Visibility = Visibility.Hidden
                CropImgHOne.Controller.Stop()
            ElseIf sender.Name = "SelectRotateLeft" Then
                MainCanvas.Children.Remove(SelectRotateGrid)
            ElseIf sender.Name = "SelectRotate" Then
                Dim GoodIndex As Integer = MainData.GoodTypeList.ToList.FindIndex(AddressOf IsCurrentGoodType)
                ' A real event with goods present rotates the selected goods image. A direct call
                ' (e = Nothing) or an empty goods list opens a changer instead, but only if the
                ' current good type is enabled.
                If e IsNot Nothing AndAlso DataOrder.Goods IsNot Nothing AndAlso DataOrder.Goods.Length > 0 Then
                    Dim SizeIndex As Integer = MainData.GoodSizes(GoodIndex).ToList.FindIndex(AddressOf IsCurrentGoodSize)
                    MainCanvas.Children.Remove(SelectRotateGrid)
                    RotateImageInSelectedGoodList()
                ElseIf MainData.GoodTypeList(GoodIndex).Enabled Then
                    ' This value becomes the Point's second coordinate: 362 scaled by HeightRatio,
                    ' or 202 in the compact layout. With HeightRatio 1.5 that gives 543 or 303.
                    Dim GridLeft As Integer = Convert.ToInt32(362 * ScreenScale.HeightRatio)
                    If ShopData.LocalReadKiosklayout = Kiosklayout.Compact Then
                        GridLeft = Convert.ToInt32(202 * ScreenScale.HeightRatio)
                    End If
                    If MainData.Setting.OrderType = 2 Then
                        ' Order type 2 places the centre changer 60 scaled units right of the
                        ' image. The multi-good changer below sits 164 units to the left.
                        CenterGoodChanger_MouseDown(New Point(sender.Margin.Left + Convert.ToDouble(60 * ScreenScale.WidthRatio), GridLeft))
                    ElseIf DataOrder.Quantity = 1 Then
                        DataOrder.CurrentGoodChanger = 1
                        GoodChange()
                    Else
                        GoodChanger_MouseDown(New Point(sender.Margin.Left - Convert.ToDouble(164 * ScreenScale.WidthRatio), GridLeft), DataOrder.GoodsCount)
                    End If
                End If
            ElseIf sender.Name = "RotateGridLeft" Then
                Dim GridLeft As Integer = Convert.ToInt32(362 * ScreenScale.HeightRatio)
                If ShopData.LocalReadKiosklayout = Kiosklayout.Compact Then
                    GridLeft = Convert.ToInt32(202 * ScreenScale.HeightRatio)
                End If
                If MainData.Setting.OrderType = 2 Then
                    ' Unlike SelectRotate, order type 2 here uses the same leftward offset of 164
                    ' scaled units as the other changer.
                    CenterGoodChanger_MouseDown(New Point(sender.Margin.Left - Convert.ToDouble(164 * ScreenScale.WidthRatio), GridLeft))
                Else
                    GoodChanger_MouseDown(New Point(sender.Margin.Left - Convert.ToDouble(164 * ScreenScale.WidthRatio), GridLeft), DataOrder.GoodsCount)
                End If
            ElseIf sender.Name = "AddText" Then

                ' v_GoodCount points at the next good to receive text, and each click uses up one
                ' good. When none are left, the grid is closed and the handler runs again for
                ' AddTextButton.
                If DataOrder.Goods.Length > v_GoodCount Then
                    If Not DataOrder.Comment Is Nothing AndAlso Not DataOrder.Comment = "" Then
                        DataOrder.Comment = DataOrder.Comment + ","
                    End If
                    ' The Tag's second field is appended after a comma when a comment exists, so
                    ' "A" plus a Tag whose second field is "B" becomes "A,B". The third field goes
                    ' onto ColorTextID with + and no separator.
                    DataOrder.Comment = DataOrder.Comment + sender.Tag.ToString.Split(","c)(1)
                    DataOrder.ColorTextID = DataOrder.ColorTextID + sender.Tag.ToString.Split(","c)(2)
                    AddText_MouseDown(DataOrder.Goods(v_GoodCount), AddTextArgs)
                    v_GoodCount += 1
                Else
                    MainCanvas.Children.Remove(SelectRotateGrid)
                    SelectedGood_Down(AddTextButton, Nothing)
                End If
            ElseIf sender.Name = "Colors" Then
                ' The compact layout replaces the default top with 155 scaled by HeightRatio.
                Dim GridTop As Integer = DefaultGridTop
                If ShopData.LocalReadKiosklayout = Kiosklayout.Compact Then
                    GridTop = Convert.ToInt32(155 * ScreenScale.HeightRatio)
                End If

                MyDispatcher.Invoke(DispatcherPriority.Background, New Workers.WorkHandler(AddressOf PrepareOptionGrid), Workers.UiAction.Update)
                ' The old grid is removed before the empty check, so an order without options
                ' leaves the panel cleared.
                MainCanvas.Children.Remove(ColorGrid)
                If DataOrder.Options Is Nothing OrElse DataOrder.Options.Length = 0 Then
                    Exit Sub
                End If
                ' The grid spans the screen width and starts 500 scaled units below GridTop.
                ColorGrid = New Grid With {.Width = ScreenWidth, .VerticalAlignment = VerticalAlignment.Top, .HorizontalAlignment = HorizontalAlignment.Left, .Margin = New Thickness(0, GridTop + (500 * ScreenScale.HeightRatio), 0, 0)}
                MainCanvas.Children.Add(ColorGrid)

                Dim ColorImage As New System.Windows.Controls.Image
                Dim ColorImageImageSource As New BitmapImage
                ColorImage.Name = "SelectRotate"
                ' The header picture is chosen by option count; for example, three options load
                ' Header3.png.
                ColorImageImageSource = LoadImage("Images/Options/Header" & CStr(DataOrder.Options.Length) & ".png", Rotation.Rotate0)
                ColorImage.Width = ColorImageImageSource.PixelWidth
                ColorImage.Height = ColorImageImageSource.PixelHeight
                ColorImage.Source = ColorImageImageSource
                ColorImage.HorizontalAlignment = HorizontalAlignment.Center
                ColorImage.Margin = New Thickness(0, 73 * ScreenScale.HeightRatio, 0, 0)
                ColorGrid.Children.Add(ColorImage)
                ' The z-index of 11 lifts the option grid above lower canvas children.
                Grid.SetZIndex(ColorGrid, 11)

                Dim ItemWidth As Integer
                If DataOrder.Options.Length > 6 Then
                    ItemWidth = Convert.ToInt32(200 * ScreenScale.WidthRatio)
                Else
                    ItemWidth = Convert.ToInt32(290 * ScreenScale.WidthRatio)
                End If
                ' This starting offset spreads the items evenly around zero. For three options at
                ' width 290 (ratio 1) the offsets are -290, 0 and 290; for four at width 200 they
                ' run -300, -100, 100, 300.
                Dim ItemLeft As Integer = CInt(-ItemWidth * (DataOrder.Options.Length - 1) / 2)

                For i As Integer = 0 To DataOrder.Options.Length - 1
                    Dim ItemBorder As New Border
                    ItemBorder.Height = 133 * ScreenScale.HeightRatio
                    ItemBorder.Width = 171 * ScreenScale.WidthRatio
                    ColorGrid.Children.Add(ItemBorder)

                    ColorImage = New System.Windows.Controls.Image
                    ColorImageImageSource = New BitmapImage
                    ColorImage.Name = "ColorItem"
                    ' Every item starts unchecked, with state 0 in its tag.
                    ColorImage.Tag = CStr(DataOrder.Options(i).ID) & ",0"
                    If DataOrder.Options.Length > 6 Then
                        ColorImageImageSource = LoadImage("Images/Options/SmallItem.png", Rotation.Rotate0)
                    Else
                        ColorImageImageSource = LoadImage("Images/Options/LargeItem.png", Rotation.Rotate0)
                    End If
                    ColorImage.Width = ColorImageImageSource.PixelWidth
                    ColorImage.Height = ColorImageImageSource.PixelHeight
                    ColorImage.Source = ColorImageImageSource
                    ColorImage.HorizontalAlignment = HorizontalAlignment.Center
                    ColorImage.Margin = New Thickness(ItemLeft, 120 * ScreenScale.HeightRatio, 0, 0)
                    ColorGrid.Children.Add(ColorImage)
                    ' Locked options get no handler, so the user cannot toggle them, though a
                    ' default option is still checked below.
                    If Not DataOrder.Options(i).Locked Then
                        If IsTouchScreen Then
                            AddHandler ColorImage.TouchDown, AddressOf ColorItem_TouchDown
                        Else
                            AddHandler ColorImage.MouseDown, AddressOf ColorItem_MouseDown
                        End If
                    End If
                    ' A reference to the item image is kept here because ColorImage is reused for
                    ' the check mark.
                    Dim ItemImage As System.Windows.Controls.Image = ColorImage

                    Dim ItemText As New TextBox
                    If Config.Language = Languages.En Then
                        ItemText.Style = TryCast(Me.FindResource("EnTextBoxStyle"), Style)
                        ItemText.FontFamily = New FontFamily(Config.FontName)
                    Else
                        ItemText.Style = TryCast(Me.FindResource("FaTextBoxStyle"), Style)
                        ItemText.FontFamily = New FontFamily(Config.FontName)
                    End If
                    ItemText.FontSize = 26.62 * Convert.ToDouble(ScreenScale.WidthRatio)
                    ItemText.Width = ItemWidth / 2
                    ItemText.Foreground = Brushes.Black
                    ItemText.TextWrapping = TextWrapping.WrapWithOverflow
                    ItemText.FlowDirection = FlowDirection.RightToLeft
                    ItemText.TextAlignment = TextAlignment.Right
                    ItemText.VerticalContentAlignment = VerticalAlignment.Center
                    ItemText.HorizontalAlignment = HorizontalAlignment.Center
                    ItemText.Text = DataOrder.Options(i).Title
                    ItemText.Margin = New Thickness(ItemLeft + 10 * ScreenScale.WidthRatio, 100 * ScreenScale.HeightRatio, 0, 0)
                    ' The title box lies over the item image; turning off hit testing lets taps
                    ' reach the image beneath.
                    ItemText.IsHitTestVisible = False
                    ColorGrid.Children.Add(ItemText)

                    ColorImage = New System.Windows.Controls.Image
                    ColorImageImageSource = New BitmapImage
                    ' An Integer tag here, unlike the String tag on items, is how the ColorItem
                    ' branch finds this check mark.
                    ColorImage.Tag = DataOrder.Options(i).ID
                    ColorImageImageSource = LoadImage("Images/Options/Check.png", Rotation.Rotate0)
                    ColorImage.Width = ColorImageImageSource.PixelWidth
                    ColorImage.Height = ColorImageImageSource.PixelHeight
                    ColorImage.Source = ColorImageImageSource
                    ColorImage.Visibility = Visibility.Hidden
                    ColorImage.Margin = New Thickness(ItemLeft + 49 * ScreenScale.WidthRatio, 200 * ScreenScale.HeightRatio, 0, 0)
                    ColorImage.IsHitTestVisible = False
                    ColorGrid.Children.Add(ColorImage)

                    ItemLeft += ItemWidth
                    ' A default option is toggled only after its check image has been added, so
                    ' the ColorItem branch finds it. That leaves the option checked, visible and
                    ' in SelectedOptions.
                    If DataOrder.Options(i).IsDefault Then
                        SelectedGood_Down(ItemImage, Nothing)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Every branch's exception ends here and is logged with the method name as its source;
            ' it is not rethrown.
            ex.Source = "SelectedGood_Down "
            KioskModule.LogError(ex, False)
        End Try
    End Sub
End Class
End Namespace
