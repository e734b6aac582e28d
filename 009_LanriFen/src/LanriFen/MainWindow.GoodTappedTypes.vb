Imports System.Windows.Media.Imaging
Imports System.Windows.Threading
Imports IxmeVan

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "A good tapped (GoodCan_Down)"

    ''' <summary>
    ''' An option of a good (one of its differences): its id, title and price, whether it is
    ''' fixed and whether it comes chosen.
    ''' </summary>
    Private Structure ItemOption
        Public ID As Integer
        Public Title As String
        Public Price As Integer
        Public Locked As Boolean
        Public IsDefault As Boolean
    End Structure

    ''' <summary>
    ''' A good of the menu as the goods' cards take it: codes, name, price and tax, its options,
    ''' how it is sold (by weight or by the unit) and its stock.
    ''' </summary>
    Private Structure ProductDetail
        Public Code As Integer
        Public PapCode As Integer
        Public Name As String
        Public PageNo As Integer
        Public Price As Decimal
        Public NetItemPrice As Decimal
        Public VatItem As Decimal
        Public Discount As Decimal
        Public ImageAddress As String
        Public CommandID As Integer
        Public Barcode As Integer()
        Public HasOptions As Boolean
        Public OptionGroups As List(Of ItemOption)
        Public Toppings As List(Of ItemOption)
        Public WeightItem As Boolean
        Public WeightAmount As Decimal
        Public UnitSaleType As Integer
        Public UnitQty As Decimal
        Public Qty As Decimal
        Public ItemTare As Decimal
        Public StockFlag As Integer
        Public WarehouseId As Integer
    End Structure

    ''' <summary>
    ''' The good on its way to the basket, with the options chosen for it.
    ''' </summary>
    Private Structure OrderItem
        Public SelectedOptions As List(Of ItemOption)
        Public OptionGroups As ItemOption()
        Public Toppings As ItemOption()
        Public ItemCode As Integer
        Public PapCode As Integer
        Public ItemName As String
        Public PageNo As Integer
        Public ItemPrice As Decimal
        Public VatItem As Decimal
        Public ImageAddress As String
        Public CommandID As Integer
        Public HasOptions As Boolean
        Public WeightItem As Boolean
        Public WeightAmount As Decimal
        Public UnitSaleType As Integer
        Public UnitQty As Decimal
        Public Qty As Decimal
        Public StockFlag As Integer
        Public ItemTare As Decimal
        Public NetItemPrice As Decimal
    End Structure

    Private Structure CategoryState
        Public CategoryIndex As Integer
        ''' <summary>
        ''' 1: a good of the category is ordered through its options.
        ''' </summary>
        Public OrderType As Integer
        Public HasOptions As Boolean
    End Structure

    Private Const IS_INVENTORY As Integer = 1
    Private Const WAREHOUSE_ID As Integer = 1

    Dim TempItem As OrderItem
    Dim ItemSelected As Image
    Dim ProductSelectedToBeOrder As Boolean
    Dim SemiautomaticStatus As Boolean
    Dim GoodImageCan As New Canvas

    Private NotInheritable Class CanvasDelegates
        Public Delegate Sub HideCanvasesHandler(ByVal _Scope As CanvasScope)
        Public Enum CanvasScope
            All
            Options
        End Enum
    End Class

    ''' <summary>
    ''' The goods of category index as ProductDetail, from the menu's goods: a good with
    ''' differences has options; one sold by the kilo is a weight item.
    ''' </summary>
    Private Function ProductsInfo(ByVal _CategoryIndex As Integer) As ProductDetail()
        If _CategoryIndex < 0 OrElse _CategoryIndex >= Data.Good.Length OrElse Data.Good(_CategoryIndex) Is Nothing Then Return New ProductDetail() {}
        Return Data.Good(_CategoryIndex).Select(Function(good) ToProductDetail(good)).ToArray()
    End Function

    Private Shared Function ToProductDetail(ByVal good As Model.Good) As ProductDetail
        Dim options As New List(Of ItemOption)
        If good.GoodDifferences IsNot Nothing Then
            For Each difference As Model.Difference In good.GoodDifferences
                options.Add(New ItemOption With {.ID = difference.DifferenceCode, .Title = difference.DifferenceName, .Price = difference.DifferenceCost})
            Next
        End If
        Dim byWeight As Boolean = good.Unit IsNot Nothing AndAlso (good.Unit.ToLower() = "kg" OrElse good.Unit = "کیلوگرم")
        Return New ProductDetail With {
            .Code = good.GoodCode, .PapCode = good.GoodCode, .Name = good.GoodNameFa,
            .Price = CDec(good.SellPrice), .NetItemPrice = CDec(good.SellPrice), .Discount = CDec(good.GoodDiscount),
            .VatItem = If(good.GoodTaxSale, 9D, 0D), .ImageAddress = "images/uploaded/" & good.GoodCode & ".png",
            .Barcode = New Integer() {}, .HasOptions = options.Count > 0, .OptionGroups = options, .Toppings = New List(Of ItemOption),
            .WeightItem = byWeight, .WeightAmount = If(byWeight, 1D, 0D), .Qty = 1D, .UnitQty = 1D,
            .StockFlag = IS_INVENTORY, .WarehouseId = WAREHOUSE_ID}
    End Function

    ''' <summary>
    ''' The categories' way of ordering: through the options when their goods have any.
    ''' </summary>
    Private Function CategoryOrderState() As CategoryState()
        Dim states(Data.Good.Length - 1) As CategoryState
        For i As Integer = 0 To states.Length - 1
            states(i).CategoryIndex = i
            states(i).OrderType = 1
            states(i).HasOptions = ProductsInfo(i).Any(Function(p) p.HasOptions)
        Next
        Return states
    End Function

    Private Function IsCurrentCategory(ByVal _State As CategoryState) As Boolean
        Return _State.CategoryIndex = CInt(ImgBtn_Container.Tag)
    End Function

    ''' <summary>
    ''' Takes the menus and panels a good opens off the screen.
    ''' </summary>
    Private Sub HideAllAllImageCanvases(ByVal _Scope As CanvasDelegates.CanvasScope)
        If ColorGrid IsNot Nothing Then MainCanvas.Children.Remove(ColorGrid)
        If SelectRotateGrid IsNot Nothing Then MainCanvas.Children.Remove(SelectRotateGrid)
        If _Scope = CanvasDelegates.CanvasScope.All AndAlso ItemSelected IsNot Nothing Then ItemSelected.Visibility = Visibility.Hidden
    End Sub

    ''' <summary>
    ''' A good with barcoded variants: the first one goes into the basket.
    ''' </summary>
    Private Sub HideCanvas(ByVal _Location As Point, ByVal _Product As ProductDetail)
        AddToBasket(_Product.Code, _Product.Name, _Product.Price, If(_Product.WeightItem, _Product.WeightAmount, _Product.Qty), _Product.WeightItem, _Product.Discount, _Product.VatItem, New List(Of ItemOption))
    End Sub

    ''' <summary>
    ''' A good of a category ordered without options goes straight into the basket.
    ''' </summary>
    Private Sub HideCanvas(ByVal _Tag As Integer, ByVal _GroupIndex As Integer, ByVal _CategoryIndex As Integer)
        Dim products As ProductDetail() = ProductsInfo(_CategoryIndex)
        If _GroupIndex < 0 OrElse _GroupIndex >= products.Length Then Return
        HideCanvas(New Point(), products(_GroupIndex))
        SemiautomaticStatus = False
    End Sub

    ''' <summary>
    ''' A good with options: it goes into the basket with the options that come chosen, and its
    ''' options' panel opens to change them (SelectedGood_Down).
    ''' </summary>
    Private Sub ShowOptionsCanvas(ByVal _Location As Point)
        Dim chosen As List(Of ItemOption) = TempItem.OptionGroups.Where(Function(o) o.IsDefault).ToList()
        AddToBasket(TempItem.ItemCode, TempItem.ItemName, TempItem.ItemPrice, If(TempItem.WeightItem, TempItem.WeightAmount, TempItem.Qty), TempItem.WeightItem, 0D, TempItem.VatItem, chosen)
        DataOrder.Options = TempItem.OptionGroups
        DataOrder.SelectedOptions = chosen
        DataOrder.Quantity = 1
        SelectedGood_Down(New Image With {.Name = "Colors"}, Nothing)
    End Sub

    Private Sub ShowItemDetails(ByVal _Location As Point, ByVal _ImageAddress As String)
        ShowOptionsCanvas(_Location)
    End Sub

    ''' <summary>
    ''' Adds a line to the basket (AddCurrentGoodToBasket): the good's code, name, price, count
    ''' (kilos for a weight item), discount, tax and the options chosen with their prices.
    ''' </summary>
    Private Sub AddToBasket(ByVal _Code As Integer, ByVal _Name As String, ByVal _Price As Decimal, ByVal _Count As Decimal, ByVal _ByWeight As Boolean, ByVal _Discount As Decimal, ByVal _Tax As Decimal, ByVal _Options As List(Of ItemOption))
        Dim line As New KioskModule.BasketLine
        line.GoodId = _Code
        line.DisplayName = _Name
        line.LineTitle = _Name
        line.UnitPrice = CULng(_Price)
        line.ItemCount = _Count
        line.UnitKind = If(_ByWeight, 1, 0)
        line.DiscountRate = CShort(_Discount)
        line.ItemTaxRate = _Tax
        line.OptionList = _Options.Select(Function(o) New KioskModule.GoodOption With {.RecordId = o.ID, .DisplayName = o.Title, .UnitPrice = CStr(o.Price)}).ToList()
        stCurrentGood = line
        AddCurrentGoodToBasket()
        isGoodAdded = True
        AddedGoodsCount = theFoodCart.Count
        HintTitle = _Name
        If hintThinText IsNot Nothing Then hintThinText.Text = HintTitle
    End Sub

#End Region

End Class
End Namespace
