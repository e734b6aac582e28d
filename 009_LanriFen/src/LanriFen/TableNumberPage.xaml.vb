' Builds a kiosk keypad page for entering a table number of up to two digits. It lays out digit,
' delete, approve and deny images at offsets scaled by ScreenScale, and wires touch or mouse
' handlers depending on IsTouchScreen. Releasing a digit appends the digit taken from that image's
' Name to TableNum and mirrors it into the read-only TableText, while delete drops the last digit;
' both swap key images so that only the key in TableSelectedNum, the one most recently released,
' keeps its highlighted picture. Approve and deny stop the page timers and raise ApproveDown or
' DenyDown, and the shared LastClick flag lets only the first of these through.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading


Namespace LanriFen
Public Class TableNumberPage
    ''' <summary>
    ''' Digits entered so far, with no placeholder; Approve_Up rebuilds it from TableText before
    ''' raising ApproveDown.
    ''' </summary>
    Public TableNum As String = ""
    Private Number0 As New Image
    Private Number1 As New Image
    Private Number2 As New Image
    Private Number3 As New Image
    Private Number4 As New Image
    Private Number5 As New Image
    Private Number6 As New Image
    Private Number7 As New Image
    Private Number8 As New Image
    Private Number9 As New Image
    Private NumberDel As New Image
    Public NumBack As New Image
    Public Approve As New Image
    Public Deny As New Image
    ''' <summary>
    ''' Key released most recently, which keeps its pressed image until the next release resets it.
    ''' It starts as a spare Image that has no Name and is never added to the grid, so the first
    ''' reset only changes that spare image.
    ''' </summary>
    Public TableSelectedNum As New Image
    Public TableText As New TextBox
    ''' <summary>
    ''' Raised at most once per page instance, because of the LastClick guard in Approve_Up and
    ''' Deny_Up.
    ''' </summary>
    Event ApproveDown()
    Event DenyDown()
    ''' <summary>
    ''' Set True by a digit release when TableText holds no underscore, and set False by a digit or
    ''' delete release when one remains.
    ''' </summary>
    Public TableComplete As Boolean
    ''' <summary>
    ''' Shared by Approve_Up and Deny_Up. Once it is True, neither of them raises its event again,
    ''' and nothing in this class resets it.
    ''' </summary>
    Public LastClick As Boolean


    ''' <summary>
    ''' Builds every child of MainGrid in code, so the layout depends on this running once before
    ''' any input arrives; a failure anywhere is logged and leaves the rest of the page unbuilt.
    ''' </summary>
    Private Sub TableNumberPage_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try 'Fixing width and height
            Me.Width = ScreenWidth
            Me.Height = ScreenHeight

            Dim bk0 As ImageBrush = New ImageBrush(New BitmapImage(New Uri(AppDomain.CurrentDomain.BaseDirectory + "BK\table_number.png")))
            Me.Background = bk0
            MainGrid.VerticalAlignment = VerticalAlignment.Top
            MainGrid.HorizontalAlignment = HorizontalAlignment.Center
            ' Centres a 1024-unit-tall design vertically; for example, ScreenHeight 1080 with
            ' HeightRatio 1 gives a top margin of (1080 - 1024) / 2 = 28.
            MainGrid.Margin = New Thickness(0, Decimal.Divide(Convert.ToDecimal(ScreenHeight) - (Convert.ToDecimal(1024) * ScreenScale.HeightRatio), 2), 0, 0)

            Dim TitleImage As Image = New Image()
            Dim bm As BitmapImage = New BitmapImage()
            bm = LoadImage("LANG\otch_title.png", Rotation.Rotate0)
            TitleImage.Width = bm.PixelWidth
            TitleImage.Height = bm.PixelHeight
            TitleImage.Source = bm
            TitleImage.Margin = New Thickness(0, 186 * ScreenScale.HeightRatio, 0, 0)
            TitleImage.VerticalAlignment = VerticalAlignment.Top
            TitleImage.HorizontalAlignment = HorizontalAlignment.Center
            MainGrid.Children.Add(TitleImage)

            ' Keypad grid: three columns at -150, 0 and 150 around the centre, and rows where
            ' index 0 (731) is the bottom row for the 0 key and indexes 1 to 3 hold 1-3, 4-6 and
            ' 7-9.
            Dim ColumnX() As Integer = {-150 * ScreenScale.WidthRatio, 0, 150 * ScreenScale.WidthRatio}
            Dim RowY() As Integer = {731 * ScreenScale.HeightRatio, 509 * ScreenScale.HeightRatio, 583 * ScreenScale.HeightRatio, 657 * ScreenScale.HeightRatio}

            Dim Numbers() As Image = {Number0, Number1, Number2, Number3, Number4, Number5, Number6, Number7, Number8, Number9, NumberDel}  'Setting All variable to one Array
            Dim NumbersName() As String = {"Number0", "Number1", "Number2", "Number3", "Number4", "Number5", "Number6", "Number7", "Number8", "Number9", "NumberDel"}
            ' Entry i gives the position of key i, so digit 5 gets ColumnX(1) and RowY(2); the
            ' last entry places the delete key on its own, up and to the right of the digit grid.
            Dim NumberMarginX() As Integer = {ColumnX(1), ColumnX(0), ColumnX(1), ColumnX(2), ColumnX(0), ColumnX(1), ColumnX(2), ColumnX(0), ColumnX(1), ColumnX(2), 300 * ScreenScale.WidthRatio}
            Dim NumberMarginY() As Integer = {RowY(0), RowY(1), RowY(1), RowY(1), RowY(2), RowY(2), RowY(2), RowY(3), RowY(3), RowY(3), 411 * ScreenScale.HeightRatio}

            'Set Different properties for Numbers
            For i = 0 To Numbers.Length - 2
                ' The Name is how handlers later find the digit ("Number7" becomes "7") and how
                ' the wiring loops tell the delete key apart, so it must match exactly.
                Numbers(i).Name = NumbersName(i)
                Numbers(i).VerticalAlignment = VerticalAlignment.Top
                Numbers(i).HorizontalAlignment = HorizontalAlignment.Center
                Numbers(i).Width = 64 * ScreenScale.WidthRatio
                Numbers(i).Height = 64 * ScreenScale.HeightRatio
                Dim btm As BitmapImage = New BitmapImage()

                btm = LoadImage("LANG\otch_clnb.png", Rotation.Rotate0)
                Numbers(i).Source = btm
                Numbers(i).Margin = New Thickness(NumberMarginX(i), NumberMarginY(i), 0, 0)
                ' A failed Add is logged and the loop goes on, so one bad key does not stop the
                ' others from being placed.
                Try
                    MainGrid.Children.Add(Numbers(i))
                Catch ex As Exception
                    KioskModule.LogError(ex, False)
                End Try
            Next

            'Set Different properties for Number Delete
            Numbers(Numbers.Length - 1).Name = "NumberDel"
            Numbers(Numbers.Length - 1).VerticalAlignment = VerticalAlignment.Top
            Numbers(Numbers.Length - 1).HorizontalAlignment = HorizontalAlignment.Center
            bm = New BitmapImage()
            bm = LoadImage("ХТМЛь\returnback.png", Rotation.Rotate0)
            Numbers(Numbers.Length - 1).Source = bm

            Numbers(Numbers.Length - 1).Width = 64 * ScreenScale.WidthRatio
            Numbers(Numbers.Length - 1).Height = 64 * ScreenScale.HeightRatio
            Numbers(Numbers.Length - 1).Margin = New Thickness(NumberMarginX(Numbers.Length - 1), NumberMarginY(Numbers.Length - 1), 0, 0)

            MainGrid.Children.Add(Numbers(Numbers.Length - 1))

            'Setting Background of text box
            bm = New BitmapImage()
            bm = LoadImage("lang\otch_kl.png", Rotation.Rotate0)

            NumBack.Width = bm.PixelWidth
            NumBack.Height = bm.PixelHeight
            NumBack.Source = bm
            NumBack.Margin = New Thickness(0, 525 * ScreenScale.HeightRatio, 0, 0)
            NumBack.VerticalAlignment = VerticalAlignment.Top
            NumBack.HorizontalAlignment = HorizontalAlignment.Center
            ' Hit testing is off so this backdrop never takes presses meant for the keys around
            ' it.
            NumBack.IsHitTestVisible = False

            MainGrid.Children.Add(NumBack)

            'Set Yes and No Button
            bm = New BitmapImage()
            Approve.Name = "Approve"
            bm = LoadImage("LANG\otch_soglas.png", Rotation.Rotate0)
            Approve.Width = bm.PixelWidth
            Approve.Height = bm.PixelHeight
            Approve.Source = bm
            Approve.Margin = New Thickness(680 * ScreenScale.WidthRatio, 598 * ScreenScale.HeightRatio, 0, 0)
            Approve.VerticalAlignment = VerticalAlignment.Top
            Approve.HorizontalAlignment = HorizontalAlignment.Center
            MainGrid.Children.Add(Approve)


            bm = New BitmapImage()
            Deny.Name = "Deny"
            bm = LoadImage("LANG\otch_cnv.png", Rotation.Rotate0)
            Deny.Width = bm.PixelWidth
            Deny.Height = bm.PixelHeight
            Deny.Source = bm
            Deny.Margin = New Thickness(-700 * ScreenScale.WidthRatio, 107 * ScreenScale.HeightRatio, 0, 0)
            Deny.VerticalAlignment = VerticalAlignment.Top
            Deny.HorizontalAlignment = HorizontalAlignment.Center

            MainGrid.Children.Add(Deny)

            TableText.Width = 245 * ScreenScale.WidthRatio
            TableText.Height = 64 * ScreenScale.HeightRatio
            TableText.Background = Brushes.Transparent

            ' English uses Config.FontName with its own margin and size; every other language
            ' falls back to Arial with slightly different offsets.
            If Config.Language = Languages.En Then
                TableText.Margin = New Thickness(0, 420 * ScreenScale.HeightRatio, 0, 0)
                TableText.FontFamily = New FontFamily(Config.FontName)
                TableText.FontSize = 42 * ScreenScale.WidthRatio
            Else
                TableText.Margin = New Thickness(-10, 405 * ScreenScale.HeightRatio, 0, 0)
                TableText.FontFamily = New FontFamily("Arial")
                TableText.FontSize = 44 * ScreenScale.WidthRatio

            End If


            TableText.BorderThickness = New Thickness(0)
            TableText.VerticalAlignment = VerticalAlignment.Top
            TableText.HorizontalAlignment = HorizontalAlignment.Center

            TableText.TextAlignment = TextAlignment.Center


            ' With hit testing off, the text box cannot get focus or typing; its text changes only
            ' through the keypad handlers.
            TableText.IsHitTestVisible = False

            ' Besides limiting typing, MaxLength is the digit cap that Ima_Phone_Up checks,
            ' because text set from code is not limited by it.
            TableText.MaxLength = 2
            MainGrid.Children.Add(TableText)
            ' A single underscore stands in for an empty entry; the handlers treat any underscore
            ' as "not complete".
            If TableText.Text = "" Then
                TableText.Text = "_"
            End If
            'Setting Events
            If IsTouchScreen Then
                AddHandler Approve.TouchUp, AddressOf Approve_Up
                AddHandler Deny.TouchUp, AddressOf Deny_Up

                ' The delete key sits in the same array, so it is skipped by name here and gets
                ' its own handlers below.
                For Each ne In Numbers
                    If ne.Name = "NumberDel" Then
                    Else
                        AddHandler ne.TouchDown, AddressOf Ima_Phone_Down
                        AddHandler ne.TouchUp, AddressOf Ima_Phone_Up
                    End If

                Next
                AddHandler NumberDel.TouchDown, AddressOf Ima_Phone_Del_Down
                AddHandler NumberDel.TouchUp, AddressOf Ima_Phone_Del_Up
            Else
                'Setting Events
                AddHandler Approve.MouseUp, AddressOf Approve_Up
                AddHandler Deny.MouseUp, AddressOf Deny_Up

                For Each ne In Numbers
                    If ne.Name = "NumberDel" Then
                    Else
                        AddHandler ne.MouseDown, AddressOf Ima_Phone_Down
                        AddHandler ne.MouseUp, AddressOf Ima_Phone_Up
                    End If

                Next
                AddHandler NumberDel.MouseDown, AddressOf Ima_Phone_Del_Down
                AddHandler NumberDel.MouseUp, AddressOf Ima_Phone_Del_Up
            End If
        Catch ex As Exception
            ' The exception's Source is replaced with a fixed marker before logging, so each
            ' handler's log entries can be told apart.
            ex.Source = "  2009  "
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the image of the previously selected key, then marks the delete key as selected,
    ''' leaves it showing returnbackPre.png, and removes the last digit if there is one.
    ''' </summary>
    Private Sub Ima_Phone_Del_Up(sender As Image, e As EventArgs)

        Dim bm As BitmapImage
        Try
            bm = New BitmapImage()
            If TableSelectedNum IsNot Nothing Then
                If TableSelectedNum.Name = "NumberDel" Then
                    bm = LoadImage("ХТМЛь\returnback.png", Rotation.Rotate0)
                Else
                    bm = LoadImage("LANG\otch_clnb.png", Rotation.Rotate0)
                End If

                TableSelectedNum.Source = bm
            End If

            bm = New BitmapImage()
            bm = LoadImage("ХТМЛь\returnbackPre.png", Rotation.Rotate0)
            NumberDel.Source = bm
            TableSelectedNum = sender

            If TableNum.Length > 0 Then
                TableNum = TableNum.Substring(0, TableNum.Length - 1)
            End If
            TableText.Text = TableNum
            ' A loop that counts up from Length to 0 runs only when Length is 0, so the underscore
            ' returns only once every digit is gone; "12" becomes "1" with no underscore.
            For j = TableText.Text.Length To 0
                TableText.Text += "_"
            Next

            ' Only clears TableComplete and never sets it, so deleting from "12" to "1" leaves the
            ' earlier value in place.
            If TableText.Text.Contains("_") Then
                TableComplete = False
            End If

        Catch ex As Exception
            ex.Source = "  1732  "
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    Private Sub Ima_Phone_Del_Down(sender As Image, e As EventArgs)
        ' Sounds are queued at Background priority, so the handler returns and updates the key
        ' image before playback starts.
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(Sub(c)
                                                                                                        Sound.PlaySound(c)
                                                                                                    End Sub), Sound.EffectName.DeleteDown)
        Dim bm = New BitmapImage()
        bm = LoadImage("ХТМЛь\returnbackPre.png", Rotation.Rotate0)
        NumberDel.Source = bm
    End Sub

    ''' <summary>
    ''' Shows the pressed image on the touched digit; the digit itself is added only when the press
    ''' is released.
    ''' </summary>
    Private Sub Ima_Phone_Down(sender As Image, e As EventArgs)
        Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(Sub(c)
                                                                                                        Sound.PlaySound(c)
                                                                                                    End Sub), Sound.EffectName.NumberDown)
        Dim bm = New BitmapImage()
        bm = LoadImage("лань\otch_chr_prs.png", Rotation.Rotate0)
        sender.Source = bm
    End Sub

    ''' <summary>
    ''' Resets the previous selection's image (otch_chr.png for a digit, the normal delete image for
    ''' the delete key), highlights the released digit and appends it while there is room.
    ''' </summary>
    Private Sub Ima_Phone_Up(sender As Image, e As EventArgs)
        Try
            Dim bm = New BitmapImage()
            If TableSelectedNum IsNot Nothing Then
                If TableSelectedNum.Name = "NumberDel" Then
                    bm = LoadImage("ХТМЛь\returnback.png", Rotation.Rotate0)
                Else
                    bm = LoadImage("LANG\otch_chr.png", Rotation.Rotate0)
                End If

                TableSelectedNum.Source = bm
            End If

            bm = New BitmapImage()
            bm = LoadImage("лань\otch_chr_prs.png", Rotation.Rotate0)
            sender.Source = bm
            TableSelectedNum = sender

            ' With MaxLength 2, a third digit press is ignored for input but still moves the
            ' highlight and runs the completion check below.
            If TableNum.Length < TableText.MaxLength Then
                ' Takes the digit from the image Name, for example "Number4" turns into "4".
                TableNum += sender.Name.Replace("Number", "")
                TableText.Text = TableNum
                For j = TableText.Text.Length To 0
                    TableText.Text += "_"
                Next
            End If

            ' Because the underscore appears only for an empty entry, one digit already counts as
            ' complete, and the TableComplete voice plays again on each later digit release.
            If Not TableText.Text.Contains("_") Then
                Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(Sub(c)
                                                                                                                Sound.PlaySound(c)
                                                                                                            End Sub), Sound.VoiceName.TableComplete)
                TableComplete = True
            Else
                TableComplete = False
            End If
            sender.Source = bm
        Catch ex As Exception
            ex.Source = "  1765  "
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Stops both timers and plays a click on every press, even after LastClick has blocked the
    ''' event.
    ''' </summary>
    Private Sub Approve_Up()

        Try
            TableTimer.Stop()
            GLobalTimers.Stop()
            Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(Sub(c)
                                                                                                            Sound.PlaySound(c)
                                                                                                        End Sub), Sound.EffectName.ButtonUp)
            ' Strips the placeholder, so a display of "_" gives an empty TableNum for subscribers
            ' to read.
            TableNum = TableText.Text.Replace("_", "")
            If TableNum = "" Then
                Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(Sub(c)
                                                                                                                Sound.PlaySound(c)
                                                                                                            End Sub), Sound.VoiceName.TableEmpty)

                ' An empty entry only adds the TableEmpty prompt; ApproveDown is still raised
                ' exactly as it is for a filled entry.
                If Not LastClick Then
                    LastClick = True
                    RaiseEvent ApproveDown()
                End If
            Else
                If Not LastClick Then
                    LastClick = True
                    RaiseEvent ApproveDown()
                End If
            End If

        Catch ex As Exception
            ex.Source = "  1790  "
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as Approve_Up but raises DenyDown, and because the two share the
    ''' LastClick guard, whichever button is pressed first decides the outcome.
    ''' </summary>
    Private Sub Deny_Up()

        Try
            TableTimer.Stop()
            GLobalTimers.Stop()
            Dispatcher.BeginInvoke(DispatcherPriority.Background, New Sound.SoundDelegate(Sub(c)
                                                                                                            Sound.PlaySound(c)
                                                                                                        End Sub), Sound.EffectName.ButtonUp)
            If Not LastClick Then
                LastClick = True
                RaiseEvent DenyDown()
            End If
        Catch ex As Exception
            ex.Source = "  1846  "
            KioskModule.LogError(ex, False)
        End Try
    End Sub
End Class
End Namespace
