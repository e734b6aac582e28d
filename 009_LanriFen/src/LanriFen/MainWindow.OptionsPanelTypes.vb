Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The options' panel of a good (SelectedGood_Down)"

    ''' <summary>
    ''' The good being ordered as the options' panel works on it.
    ''' </summary>
    Private Class OrderInProgress
        Public Options As ItemOption()
        Public SelectedOptions As New List(Of ItemOption)
        Public Quantity As Integer
        Public Goods As Image()
        Public GoodsCount As Integer
        Public CurrentGoodChanger As Integer
        Public Comment As String
        Public ColorTextID As String
    End Class

    Private Structure GoodTypeState
        Public Enabled As Boolean
    End Structure

    Private Structure OrderSetting
        ''' <summary>
        ''' 2: the goods of an order are changed from one picker in the middle.
        ''' </summary>
        Public OrderType As Integer
    End Structure

    ''' <summary>
    ''' The options met so far, the good types with their sizes, and how an order is taken.
    ''' </summary>
    Private Class MenuData
        Public AllOptions As ItemOption() = New ItemOption() {}
        Public GoodTypeList As GoodTypeState() = New GoodTypeState() {}
        Public GoodSizes As Integer()() = New Integer()() {}
        Public Setting As OrderSetting
    End Class

    Private NotInheritable Class Workers
        Public Delegate Sub WorkHandler(ByVal _Arg As Object)
        Public Enum UiAction
            Refresh
            Reset
            Update
        End Enum
        Public Enum UiState
            Idle
        End Enum
    End Class

    Dim DataOrder As New OrderInProgress
    Dim MainData As New MenuData
    Dim ColorGrid As Grid
    Dim SelectRotateGrid As New Grid
    Dim DefaultGridTop As Integer = 255
    Dim v_GoodCount As Integer
    Dim AddTextButton As New Image With {.Name = "AddTextButton"}
    Dim AddTextArgs As EventArgs = EventArgs.Empty
    ' The crop view of a good's picture (the "MiniImage" branch closes it).
    Dim TrueCrop, TrueCropY, TrueCropTouch, TrueCrop_Y_Top As Boolean
    Dim GalleryImages As New Canvas
    Dim CenterImage As New Image
    Dim MainList As New ListBox
    Dim CropImage As New Image
    Dim EditImageBorderBackground As New Border
    Dim CropImgHOne As MediaClock = New MediaTimeline().CreateClock()

    ''' <summary>
    ''' The options of the good the panel opens for join those met before, so a tap finds its
    ''' option by id.
    ''' </summary>
    Private Sub PrepareOptionGrid(ByVal _Arg As Object)
        If DataOrder.Options Is Nothing Then Exit Sub
        MainData.AllOptions = MainData.AllOptions.Where(Function(o) Not DataOrder.Options.Any(Function(p) p.ID = o.ID)).Concat(DataOrder.Options).ToArray()
    End Sub

    Private Sub RefreshOptionGrid(ByVal _Arg As Object)
        If ColorGrid IsNot Nothing Then ColorGrid.UpdateLayout()
    End Sub

    Private Sub RefreshSelection(ByVal _Arg As Object)
        If DataOrder.SelectedOptions Is Nothing Then DataOrder.SelectedOptions = New List(Of ItemOption)
    End Sub

    Private Sub ResetMiniImage(ByVal _Arg As Object)
        CenterImage.Source = Nothing
    End Sub

    ''' <summary>
    ''' A tapped option toggles, and the basket's last line (the good the panel opened for)
    ''' takes the options now chosen.
    ''' </summary>
    Private Sub ColorItem_MouseDown(sender As Object, e As EventArgs)
        SelectedGood_Down(sender, Nothing)
        If theFoodCart.Count = 0 Then Exit Sub
        Dim line As KioskModule.BasketLine = theFoodCart(theFoodCart.Count - 1)
        line.OptionList = DataOrder.SelectedOptions.Select(Function(o) New KioskModule.GoodOption With {.RecordId = o.ID, .DisplayName = o.Title, .UnitPrice = CStr(o.Price)}).ToList()
        theFoodCart(theFoodCart.Count - 1) = line
        HintPrice = POSTotalPrice.ToString("N0")
        If hintPriceText IsNot Nothing Then hintPriceText.Text = HintPrice
    End Sub

    Private Sub ColorItem_TouchDown(sender As Object, e As TouchEventArgs)
        ColorItem_MouseDown(sender, e)
    End Sub

    ' The good picker's pieces: no screen of this version makes the images ("SelectRotate",
    ' "RotateGridLeft", "AddText", "MiniImage") whose taps reach them.
    Private Function IsCurrentGoodType(ByVal _Type As GoodTypeState) As Boolean
        Return _Type.Enabled
    End Function

    Private Function IsCurrentGoodSize(ByVal _Size As Integer) As Boolean
        Return _Size = DataOrder.Quantity
    End Function

    Private Sub GoodChanger_MouseDown(ByVal _Location As Point, ByVal _Count As Integer)
        SelectRotateGrid.Margin = New Thickness(_Location.X, _Location.Y, 0, 0)
        If Not MainCanvas.Children.Contains(SelectRotateGrid) Then MainCanvas.Children.Add(SelectRotateGrid)
    End Sub

    Private Sub CenterGoodChanger_MouseDown(ByVal _Location As Point)
        GoodChanger_MouseDown(_Location, DataOrder.GoodsCount)
    End Sub

    Private Sub GoodChange()
        RotateImageInSelectedGoodList()
    End Sub

    Private Sub RotateImageInSelectedGoodList()
        If DataOrder.Goods Is Nothing OrElse DataOrder.CurrentGoodChanger < 1 OrElse DataOrder.CurrentGoodChanger > DataOrder.Goods.Length Then Exit Sub
        Dim good As Image = DataOrder.Goods(DataOrder.CurrentGoodChanger - 1)
        Dim turn As RotateTransform = TryCast(good.LayoutTransform, RotateTransform)
        good.LayoutTransform = New RotateTransform(If(turn Is Nothing, 90, turn.Angle + 90))
    End Sub

    Private Sub AddText_MouseDown(ByVal _Good As Image, ByVal e As EventArgs)
        _Good.ToolTip = DataOrder.Comment
    End Sub

#End Region

End Class
End Namespace
