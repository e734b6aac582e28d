' Handles the goods screen of the main window: tapping a category or subtype image rebuilds the
' product list, and the arrow images scroll the product cards sideways. GoodType_Down clears the
' old "UCGood" canvases from MainCanvas and sets the layout numbers for the current font size. It
' then starts a worker thread that fills the list, and the Good_Loaded event later ends the wait
' through GoodType_DownMore. ArrowKey_Down works out a horizontal offset from ItemMinLeft and
' ItemMaxLeft, which both paths keep as the left edges of the leftmost and rightmost cards, and
' animates every card by that offset.
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.IO.Ports
Imports System.Data.SqlClient

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window
    Dim ShowListDesc As Boolean
    Private Ibtn_Next As New Image
    Private Icbo_Next As New Image
    Private Chk_Rotate As New Image
    Private Icbo_Prv As New Image
    ''' <summary>
    ''' Top offset set by GoodType_Down from the font size; 190, 314 or 150 before scaling by
    ''' ScreenScale.HeightRatio.
    ''' </summary>
    Private Move_Start As Integer
    Private ux_Good As New Canvas
    Private TypeCanvas As New Canvas
    Private SubTypeCanvas As New Canvas
    Private ImgBtn_Container As New Image
    Private IBtn_AllProductLeft As New Image
    ''' <summary>
    ''' Smallest and largest card left edges, measured with the offset the last scroll has applied;
    ''' ArrowKey_Down uses them to decide whether an arrow can still move and whether to show it.
    ''' </summary>
    Private ItemMinLeft As Integer
    Private ItemMaxLeft As Integer
    ''' <summary>
    ''' Top margin given to both arrow images in large-font mode, so the arrows line up with the
    ''' card row.
    ''' </summary>
    Private Move_End As Integer
    ''' <summary>
    ''' 2 to 5 depending on font size and whether the chosen subtype is empty, and doubled in
    ''' large-font mode when mobile scanning is off.
    ''' </summary>
    Private DBNo As Integer
    Private TypeTopOffset As Integer
    ''' <summary>
    ''' The item detail is cleared when this is 0 or above 30.
    ''' </summary>
    Private ItemDetailNo As Integer
    ''' <summary>
    ''' Step for automatic scrolls, which pass a null e; a tap moves a fixed 300 scaled pixels
    ''' instead.
    ''' </summary>
    Private ItemWidth As Integer

    ''' <summary>
    ''' A null e marks an automatic step, which moves ItemWidth per step; a tap moves 300 pixels
    ''' scaled by ScreenScale.WidthRatio.
    ''' </summary>
    Private Sub ArrowKey_Down(ByVal Sender As Image, ByVal e As EventArgs)
        Try
            Dim stepCount = 0


            MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New ArgDelegate(AddressOf RotateNextItem), RotateAction.NextItem)


            Dim Move_Left = 0
            Dim Move_Right = 0
            If e Is Nothing Then
                Move_Right = ItemWidth
            End If


            '----rotate item
            Do
                If Sender.Name = Ibtn_Next.Name Then
                    ' ItemMinLeft >= 0 means the leftmost card is already inside the canvas, so a
                    ' tap does nothing.
                    If ItemMinLeft >= 0 Then
                        If e IsNot Nothing Then
                            Exit Sub
                        Else
                            ' With ratio 1 and ItemMinLeft at -200, the leftmost card is within
                            ' one step of the edge, so this arrow and Chk_Rotate are hidden.
                            If ItemMinLeft >= -316 * ScreenScale.WidthRatio Then
                                Ibtn_Next.Visibility = Visibility.Hidden
                                Chk_Rotate.Visibility = Visibility.Hidden
                            Else
                                Ibtn_Next.Visibility = Visibility.Visible
                                Chk_Rotate.Visibility = Visibility.Visible
                            End If
                            ' When the other arrow is showing, the step is shortened by 300 scaled
                            ' pixels.
                            If Icbo_Next.Visibility = Visibility.Visible Then
                                Move_Left = CInt(Move_Left + (ItemWidth - 300 * ScreenScale.WidthRatio))
                            Else
                                Move_Left += ItemWidth
                            End If
                        End If

                    Else
                        If ItemMinLeft >= -316 * ScreenScale.WidthRatio Then
                            Ibtn_Next.Visibility = Visibility.Hidden
                            Chk_Rotate.Visibility = Visibility.Hidden
                        Else
                            Ibtn_Next.Visibility = Visibility.Visible
                            Chk_Rotate.Visibility = Visibility.Visible
                        End If
                        If e Is Nothing Then
                            Move_Left += ItemWidth
                        Else
                            Icbo_Next.Visibility = Visibility.Visible
                            Icbo_Prv.Visibility = Visibility.Visible
                            Move_Left = CInt(Move_Left + 300 * ScreenScale.WidthRatio)
                        End If

                    End If
                ElseIf Sender.Name = Icbo_Next.Name Then
                    If e IsNot Nothing Then
                        ' A tap is ignored unless the rightmost card starts at least 300 scaled
                        ' pixels short of the canvas width.
                        If ItemMaxLeft < Data.Canvas_Width - 300 * ScreenScale.WidthRatio Then
                            Exit Sub
                        End If
                        Ibtn_Next.Visibility = Visibility.Visible
                        Chk_Rotate.Visibility = Visibility.Visible
                        Move_Left = CInt(Move_Left + -300 * ScreenScale.WidthRatio)
                    Else
                        Move_Left += -ItemWidth
                    End If
                    ' For taps, ItemMaxLeft is first rounded down to a multiple of ten: with 1087
                    ' against a width of 1080 it becomes 1080, which hides both arrows. Automatic
                    ' steps hide them only once a whole ItemWidth fits before the edge.
                    If ((ItemMaxLeft \ 10) * 10 <= Data.Canvas_Width And e IsNot Nothing) Or (ItemMaxLeft < Data.Canvas_Width - ItemWidth And e Is Nothing) Then
                        Icbo_Next.Visibility = Visibility.Hidden
                        Icbo_Prv.Visibility = Visibility.Hidden
                    Else

                        Icbo_Next.Visibility = Visibility.Visible
                        Icbo_Prv.Visibility = Visibility.Visible
                    End If
                End If
                stepCount = stepCount + 1
                If Sender.Visibility = Visibility.Visible AndAlso stepCount < Tmr_AppSetup.RotateCount Then
                Else
                    Exit Do
                End If

                ' The measurement is repeated with the growing Move_Left so the arrow checks in
                ' the next pass see the new positions.
                ItemMaxLeft = 0
                ItemMinLeft = Data.Canvas_Width
                For Each co As Canvas In MainCanvas.Children.OfType(Of Canvas)()
                    If co.Name = "UCGood" Then
                        If co.Margin.Left + Move_Left < ItemMinLeft Then
                            ItemMinLeft = CInt(co.Margin.Left + Move_Left)
                        End If
                        If co.Margin.Left + Move_Left > ItemMaxLeft Then
                            ItemMaxLeft = CInt(co.Margin.Left + Move_Left)
                        End If
                    End If
                Next
            Loop

            ' The card margins are left unchanged; only the animation applies Move_Left, so the
            ' limits here are projected positions.
            ItemMaxLeft = 0
            ItemMinLeft = Data.Canvas_Width
            For Each co As Canvas In MainCanvas.Children.OfType(Of Canvas)()
                If co.Name = "UCGood" Then
                    If co.Margin.Left + Move_Left < ItemMinLeft Then
                        ItemMinLeft = CInt(co.Margin.Left + Move_Left)
                    End If
                    If co.Margin.Left + Move_Left > ItemMaxLeft Then
                        ItemMaxLeft = CInt(co.Margin.Left + Move_Left)
                    End If
                    CustomAnimation(co, CInt(co.Margin.Left + Move_Left), CInt(co.Margin.Top), 1, -Move_Left, 0, 0.4, Canvas.LeftProperty, False, Nothing, 0D, -1, -1.0, False)
                End If

            Next
            Dim LastItemLeft = ItemMaxLeft
        Catch ex As Exception
            ex.Source = "ArrowKey_Down"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' sender.Tag holds the type name and sender.Name the subtype name, so one handler serves both
    ''' the category images and the subtype images.
    ''' </summary>
    Private Sub GoodType_Down(ByVal sender As Image, ByVal e As EventArgs)
        ' Read before the list is cleared and passed to GoodItem_LoadAllQty later.
        Dim IsGoodLoaded = ux_Good.IsLoaded
        Try
            MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New ArgDelegate(AddressOf Me.ClearRotationImage), RotateAction.Clear)
            Timer_i = 0
            Dim SubIndexdCnt As Integer

            If ItemDetailNo > 30 Or ItemDetailNo = 0 Then
                MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New ArgDelegate(AddressOf Me.ClearItemDetail), DetailAction.Clear)
                ItemDetailNo = 0
            End If
            ' If no type matches, GoodsIndex is -1, the later Data.GoodType lookup fails and the
            ' Catch logs the error.
            Dim GoodsIndex As Integer = Data.GoodType.ToList.FindIndex(Function(az) az.type_name = sender.Tag)
            Dim SubIndex As Integer = Data.SubType.ToList.FindIndex(Function(az) az.sub_type_name = sender.Name)

            ' SubIndexdCnt stays 0 for a category tap, because SubIndex is then -1 or out of
            ' range.
            If SubIndex > -1 And SubIndex < Data.SubType_Good_List.Count Then
                SubIndexdCnt = Data.SubType_Good_List(SubIndex).Count
            End If
            Dim TotalCount = Data.SubType_Good_List.Length
            If Tmr_AppSetup.cFontSize = AppFontSize.Large Then
                If SubIndexdCnt = 0 And SubIndex > -1 Then
                    DBNo = 3
                    Move_Start = CInt(190 * ScreenScale.HeightRatio)
                    Move_End = CInt(371 * ScreenScale.HeightRatio)
                Else
                    DBNo = 2
                    Move_Start = CInt(314 * ScreenScale.HeightRatio)
                    Move_End = CInt(315 * ScreenScale.HeightRatio)
                End If
                If Not Tmr_AppSetup.EnableScanMobile Then
                    DBNo = DBNo * 2
                End If

                Ibtn_Next.Margin = New Thickness(0, Move_End, 0, 0)
                Icbo_Next.Margin = New Thickness(Data.Canvas_Width - Icbo_Next.Width, Move_End, 0, 0)
            Else
                ' Medium font changes none of DBNo, Move_Start or the arrow margins, so the values
                ' from the last large- or small-font call remain.
                If Tmr_AppSetup.cFontSize = AppFontSize.Small Then
                    If SubIndexdCnt = 0 And SubIndex > -1 Then
                        DBNo = 5
                        Move_Start = CInt(150 * ScreenScale.HeightRatio)
                    Else
                        DBNo = 4
                        Move_Start = CInt(314 * ScreenScale.HeightRatio)
                    End If

                End If
            End If
            If SubIndex > -1 Then
                ChangeSubType(CInt(sender.Tag))
            End If

            '========================
            '-------------clear good item

            ItemMaxLeft = 0
            ItemMinLeft = Data.Canvas_Width
            ' Cards are gathered first and removed afterwards, because removing items from
            ' Children while enumerating it would raise an exception.
            Dim Ucolst As New List(Of Canvas)()
            For Each Co As Canvas In MainCanvas.Children.OfType(Of Canvas)()
                If Co.Name = "UCGood" Then
                    Ucolst.Add(Co)
                End If
            Next
            For i As Integer = 0 To Ucolst.Count - 1
                MainCanvas.Children.Remove(Ucolst(i))
            Next
            '========================


            ShowListDesc = False
            ' A type with type_code 0 gets the ImgBtn_Container highlight; any other type gets the
            ' IBtn_AllProductLeft button. Either is placed over the tapped image and made 1.2
            ' times its height.
            If Data.GoodType(GoodsIndex).type_code = 0 Then
                ImgBtn_Container.Visibility = Visibility.Visible

                ImgBtn_Container.Margin = New Thickness(sender.Margin.Left + TypeCanvas.Margin.Left, sender.Margin.Top - TypeTopOffset, 0, 0)

                ' Finds the first subtype of this type; the subtype row is hidden when that
                ' subtype has no goods.
                Dim SubIndexFirstRecord As Integer = Data.SubType.ToList.FindIndex(Function(az) az.type_name = sender.Tag)

                If Data.SubType_Good_List(SubIndexFirstRecord).Count = 0 Then
                    SubTypeCanvas.Visibility = Visibility.Hidden
                    IBtn_AllProductLeft.Visibility = Visibility.Hidden
                Else
                    SubTypeCanvas.Visibility = Visibility.Visible
                End If
                IBtn_AllProductLeft.Visibility = Visibility.Hidden
                ImgBtn_Container.Height = sender.Height * 1.2
                ImgBtn_Container.Tag = GoodsIndex
            Else
                IBtn_AllProductLeft.Margin = New Thickness(sender.Margin.Left + TypeCanvas.Margin.Left, sender.Margin.Top - TypeTopOffset, 0, 0)
                IBtn_AllProductLeft.Visibility = Visibility.Visible
                SubTypeCanvas.Visibility = Visibility.Visible
                IBtn_AllProductLeft.Height = sender.Height * 1.2
                IBtn_AllProductLeft.Tag = GoodsIndex
                ImgBtn_Container.Tag = GoodsIndex
            End If

            Dim ArrowVisibility As Visibility = Visibility.Hidden
            Ibtn_Next.Visibility = ArrowVisibility
            Icbo_Next.Visibility = ArrowVisibility
            Chk_Rotate.Visibility = ArrowVisibility
            Icbo_Prv.Visibility = ArrowVisibility

            GoodItem_LoadAllQty(IsGoodLoaded)
            ' An empty type with no subtype goods shows the empty detail and stops here. Goods in
            ' the subtype alone go past both branches without starting a load.
            If (Data.Good(GoodsIndex) Is Nothing OrElse Data.Good(GoodsIndex).Count = 0) And SubIndexdCnt = 0 Then
                '-------------------------clear
                MyDispatcher.Invoke(Windows.Threading.DispatcherPriority.Background, New ArgDelegate(AddressOf Me.ShowEmptyItemDetail), DetailAction.Empty)
                Exit Sub
            End If
            If Not (Data.Good(GoodsIndex) Is Nothing OrElse Data.Good(GoodsIndex).Count = 0) Then


                HintGrid.Margin = New Thickness(0, 0, 0, 0)
                HintGrid.Visibility = Visibility.Visible
                da_Finished = False
                RotateNo_Max = 0
                ' da_Finished is False until GoodType_DownMore runs, and the hint grid stays up
                ' while the worker thread fills the list.
                da_Completed(Nothing, Nothing)
                ' Removing before adding keeps a single subscription when categories are tapped
                ' again before the previous load ends.
                RemoveHandler Good_Loaded, AddressOf Me.GoodType_DownMore
                AddHandler Good_Loaded, AddressOf Me.GoodType_DownMore
                Dim thdWorker As New Thread(AddressOf Me.GoodItem_AddListText)
                thdWorker.Start(GoodsIndex)
            End If
        Catch ex As Exception
            ex.Source = "Button_Down_Type"
            KioskModule.LogError(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on Good_Loaded and first unsubscribes itself, so each category tap ends at most one
    ''' wait.
    ''' </summary>
    Private Sub GoodType_DownMore()
        Try
            RemoveHandler Me.Good_Loaded, AddressOf GoodType_DownMore
            da_Finished = True
            HintGrid.Visibility = Visibility.Hidden

        Catch ex As Exception
            ex.Source = "Button_Down_Type"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
