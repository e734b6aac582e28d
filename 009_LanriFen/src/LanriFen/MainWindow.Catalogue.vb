Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports IxmeVan

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The catalogue"

    ''' <summary>
    ''' A tile of the category menu (background_Loaded): shown or not, its name, picture and
    ''' group code.
    ''' </summary>
    Private Structure CategoryTile
        Public Show As Boolean
        Public goodname As String
        Public goodimage As String
        Public goodtypeid As Integer
    End Structure

    Private Structure GoodTypeInfo
        Public type_name As String
        Public type_code As Integer
    End Structure

    Private Structure SubTypeInfo
        Public sub_type_name As String
        Public type_name As String
    End Structure

    ''' <summary>
    ''' The goods of the menu, by category (Good), with the categories (GoodType), their
    ''' subcategories (SubType) and the goods of each subcategory (SubType_Good_List), and the
    ''' width the goods' row scrolls in.
    ''' </summary>
    Private NotInheritable Class CatalogueData
        Public GoodType As GoodTypeInfo() = New GoodTypeInfo() {}
        Public Good As List(Of Model.Good)() = New List(Of Model.Good)() {}
        Public SubType As SubTypeInfo() = New SubTypeInfo() {}
        Public SubType_Good_List As List(Of Model.Good)() = New List(Of Model.Good)() {}
        Public Canvas_Width As Integer
    End Class

    Private Data As New CatalogueData
    Private PCData_GoodList As CategoryTile() = New CategoryTile() {}
    Private PCData_CategoryList As New List(Of CategoryTile)

    ''' <summary>
    ''' Loads the menu from the order service (ClsOrder): its groups become the category tiles and
    ''' each group's goods the goods of its category.
    ''' </summary>
    Private Sub LoadCatalogue()
        Try
            Dim order As New ClsOrder()
            Dim groups As Model.GoodGroup() = order.GetAllGoodGroups()
            If groups Is Nothing Then groups = New Model.GoodGroup() {}
            ReDim PCData_GoodList(groups.Length - 1)
            Dim types(groups.Length - 1) As GoodTypeInfo
            Dim goods(groups.Length - 1) As List(Of Model.Good)
            For i As Integer = 0 To groups.Length - 1
                PCData_GoodList(i).Show = True
                PCData_GoodList(i).goodname = If(Config.Language = Languages.En, groups(i).GroupNameEn, groups(i).GroupNameFa)
                PCData_GoodList(i).goodimage = groups(i).GroupCode & ".png"
                PCData_GoodList(i).goodtypeid = groups(i).GroupCode
                types(i).type_name = CStr(groups(i).GroupCode)
                types(i).type_code = groups(i).GroupCode
                Dim inGroup As Model.Good() = order.GetGoodsInGroup(groups(i).GroupCode)
                goods(i) = If(inGroup Is Nothing, New List(Of Model.Good), inGroup.ToList())
            Next
            Data.GoodType = types
            Data.Good = goods
            Data.Canvas_Width = ScreenWidth
            PCData_CategoryList = PCData_GoodList.ToList()
        Catch ex As Exception
            ex.Source = "LoadCatalogue"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

#End Region

#Region "The category menu (background_Loaded)"

    Private Enum Kiosklayout
        Portrait
        Landscape
        Compact
    End Enum

    ''' <summary>
    ''' How the kiosk's screen stands.
    ''' </summary>
    Private NotInheritable Class ShopData
        Public Shared LocalReadKiosklayout As Kiosklayout = Kiosklayout.Portrait
        ''' <summary>
        ''' Whether the basket's lines run across or down the screen.
        ''' </summary>
        Public Shared BasketScroll As ScrollType = ScrollType.Horizontal
    End Class

    Private NotInheritable Class DispatcherHelper
        Public Delegate Sub ActionCallback(ByVal _Mode As CallMode)
        Public Enum CallMode
            Wait
            NoWait
        End Enum
    End Class

    ''' <summary>
    ''' The category menu's layout: tiles a column, button and image heights and offsets, in
    ''' design pixels until scaled.
    ''' </summary>
    Dim g_counttoshowpercolumn As Integer
    Dim g_imageheight As Double
    Dim g_categoryfontsize As Double
    Dim g_categoryheigth As Double
    Dim g_categoryimagetop As Double
    Dim G_BtnHeigth As Double
    Dim G_BtnFirstTop As Double
    Dim G_BtnFirstTextTop As Double
    Dim G_CatBtnHeigth As Double
    Dim G_categoryfirstimage As Double
    Dim G_GoodtypeCanvasWidth As Double
    Dim G_returnbtntop As Double
    Dim TopImage As Double
    Dim TotalGoodCount As Integer
    Dim InitialLoad As Boolean
    Dim IsGoodTypeSelected As Boolean
    Dim flowgoto As Boolean
    Dim GoodtypeCanvas As Canvas
    Dim MainImageCanvas As Canvas
    Dim MainLayoutTop As Image
    Dim MainLayoutDown As Image
    Dim img_leftarrow As Image
    Dim img_bottomboxleft As Image
    Dim img_bottomboxright As Image
    Dim Img_bottom_Main As BitmapImage

    ''' <summary>
    ''' The spinning hint stays while the categories load; goodtypeendoffunction puts it away.
    ''' </summary>
    Private Sub ShowWaitImage(ByVal _Mode As DispatcherHelper.CallMode)
        If _Mode <> DispatcherHelper.CallMode.Wait OrElse HintGrid Is Nothing Then Return
        HintGrid.Visibility = Visibility.Visible
        da_Finished = False
        RotateNo_Max = 0
        da_Completed(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The menu is built: its tiles are shown and the wait ends.
    ''' </summary>
    Private Sub goodtypeendoffunction()
        If GoodtypeCanvas IsNot Nothing Then GoodtypeCanvas.Visibility = Visibility.Visible
        If HintGrid IsNot Nothing Then HintGrid.Visibility = Visibility.Hidden
        da_Finished = True
    End Sub

    ''' <summary>
    ''' The left arrow moves the category tiles one column on.
    ''' </summary>
    Private Sub GoodLeft_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ShiftCategories()
    End Sub

    Private Sub GoodLeft_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ShiftCategories()
    End Sub

    Private Sub ShiftCategories()
        If MainImageCanvas Is Nothing OrElse g_counttoshowpercolumn = 0 Then Return
        Dim columnWidth As Integer = CInt(ScreenWidth / Math.Max(1, Math.Min(g_counttoshowpercolumn, Math.Max(TotalGoodCount, 1))))
        Dim left As Double = MainImageCanvas.Margin.Left - columnWidth
        If left < -(TotalGoodCount * columnWidth - ScreenWidth) OrElse left > 0 Then left = 0
        CustomAnimation(MainImageCanvas, CInt(left), CInt(MainImageCanvas.Margin.Top), 1, CInt(MainImageCanvas.Margin.Left - left), 0, 0.4, Canvas.LeftProperty, False, Nothing, 0D, -1, -1.0, False)
    End Sub

    ''' <summary>
    ''' The logo on the left asks whether to leave the order; the one on the right goes to the
    ''' checkout.
    ''' </summary>
    Private Sub MainLayoutTop_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ExiteIma_Down(New Image With {.Name = "Exite_Free1"}, Nothing)
    End Sub

    Private Sub MainLayoutTop_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ExiteIma_Down(New Image With {.Name = "Exite_Free1"}, Nothing)
    End Sub

    Private Sub MainLayoutDown_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ShopEnd_Down(New Image With {.Name = "OrderButton"}, e)
    End Sub

    Private Sub MainLayoutDown_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ShopEnd_Down(New Image With {.Name = "OrderButton"}, e)
    End Sub

#End Region

#Region "A category's goods (GoodType_Down)"

    Private Delegate Sub ArgDelegate(ByVal _Arg As Object)

    Private Enum RotateAction
        Clear
        NextItem
    End Enum

    Private Enum DetailAction
        Clear
        Empty
    End Enum

    Private Enum AppFontSize
        Small
        Large
    End Enum

    ''' <summary>
    ''' How the goods' row moves and is laid out: arrow steps a tap, font size, and whether a
    ''' mobile's scan is taken beside the row.
    ''' </summary>
    Private NotInheritable Class Tmr_AppSetup
        Public Shared RotateCount As Integer = 1
        Public Shared cFontSize As AppFontSize = AppFontSize.Large
        Public Shared EnableScanMobile As Boolean
    End Class

    ''' <summary>
    ''' Raised when a category's goods are on screen (LoadProducts).
    ''' </summary>
    Private Event Good_Loaded As Good_LoadedEventHandler

    ''' <summary>
    ''' Runs on its own thread: puts the category's goods on screen on the window's thread.
    ''' </summary>
    Private Sub GoodItem_AddListText(ByVal _GoodsIndex As Object)
        Dispatcher.Invoke(DispatcherPriority.Background, New ArgDelegate(Sub(i) LoadProducts(CInt(i))), _GoodsIndex)
    End Sub

    ''' <summary>
    ''' The arrow of the goods' row turns a step while the row moves, and back when it is cleared.
    ''' </summary>
    Private Sub RotateNextItem(ByVal _Action As Object)
        Dim turn As Double = If(TypeOf Chk_Rotate.RenderTransform Is RotateTransform, CType(Chk_Rotate.RenderTransform, RotateTransform).Angle, 0)
        Chk_Rotate.RenderTransformOrigin = New Point(0.5, 0.5)
        Chk_Rotate.RenderTransform = New RotateTransform(turn + 90)
    End Sub

    Private Sub ClearRotationImage(ByVal _Action As Object)
        Chk_Rotate.RenderTransform = Nothing
    End Sub

    ''' <summary>
    ''' Takes the open good's detail off the screen.
    ''' </summary>
    Private Sub ClearItemDetail(ByVal _Action As Object)
        If SelectedGoodGrid IsNot Nothing Then MainCanvas.Children.Remove(SelectedGoodGrid)
    End Sub

    ''' <summary>
    ''' A category with no goods: the customer is told so.
    ''' </summary>
    Private Sub ShowEmptyItemDetail(ByVal _Action As Object)
        MsgShow(If(Config.Language = Languages.En, "There is nothing in this group now.", "در این گروه کالایی موجود نیست"), MsgBoxStyle.Exclamation, "")
    End Sub

    ''' <summary>
    ''' Shows the subcategories of the category tapped.
    ''' </summary>
    Private Sub ChangeSubType(ByVal _TypeCode As Integer)
        SubTypeCanvas.Tag = _TypeCode
        SubTypeCanvas.Visibility = Visibility.Visible
    End Sub

    ''' <summary>
    ''' Brings the goods' stock up to date (GetGoodMojoodi) the first time the goods' row loads.
    ''' </summary>
    Private Sub GoodItem_LoadAllQty(ByVal _IsLoaded As Boolean)
        If _IsLoaded Then Return
        Try
            Dim stock As Model.Good() = New ClsOrder().GetGoodMojoodi()
            If stock Is Nothing Then Return
            For Each goods As List(Of Model.Good) In Data.Good
                For Each good As Model.Good In goods
                    Dim counted As Model.Good = stock.FirstOrDefault(Function(s) s.GoodCode = good.GoodCode)
                    If counted IsNot Nothing Then good.GoodAmount = counted.GoodAmount
                Next
            Next
        Catch ex As Exception
            ex.Source = "GoodItem_LoadAllQty"
            KioskModule.LogError(ex, False)
        End Try
    End Sub

#End Region

#Region "The home screen (stagesetUp)"

    ''' <summary>
    ''' The top bar's title and price: the good the customer looks at.
    ''' </summary>
    Dim HintTitle As String = ""
    Dim HintPrice As String = ""

    ''' <summary>
    ''' The start button of the home screen opens the menu.
    ''' </summary>
    Private Sub daccancharg_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        background_Loaded()
    End Sub

    Private Sub daccancharg_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        background_Loaded()
    End Sub

    ''' <summary>
    ''' The second button, shown in Persian only, opens the menu in English.
    ''' </summary>
    Private Sub dochardaccancheck_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        SetLangEn()
        background_Loaded()
    End Sub

    Private Sub dochardaccancheck_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        SetLangEn()
        background_Loaded()
    End Sub

#End Region

End Class
End Namespace
