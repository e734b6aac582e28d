''' <summary>
''' The basket's total (c88e0e7a…, as the pay page and the order's price take it) over the
''' basket's lines as the kiosk adds them (MainWindow.AddToBasket).
''' </summary>
Public Class BasketTests
    Implements IDisposable

    Private Shared Function Line(ByVal price As ULong, ByVal count As Decimal, Optional ByVal discount As Short = 0, Optional ByVal tax As Decimal = 0, Optional ByVal options As Integer() = Nothing) As KioskModule.BasketLine
        Dim l As New KioskModule.BasketLine
        l.UnitPrice = price
        l.ItemCount = count
        l.DiscountRate = discount
        l.ItemTaxRate = tax
        If options IsNot Nothing Then l.OptionList = options.Select(Function(p) New KioskModule.GoodOption With {.UnitPrice = CStr(p)}).ToList()
        Return l
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        KioskModule.ExtraSwitches = Nothing
        KioskModule.ShopSettings = Nothing
    End Sub

    <Fact>
    Public Sub Options_add_to_the_price_the_line_discount_takes_off_and_a_weight_counts_in_kilos()
        ' (250 + 30 + 20) x 2 less 10%, and 1.5 kg at 1000.
        Dim total = KioskModule.BasketTotal({Line(250, 2, discount:=10, options:={30, 20}), Line(1000, 1.5D)}, 0)

        Assert.Equal(540L + 1500L, total)
    End Sub

    ''' <summary>
    ''' With tax on, each line's own rate applies when taxed by the good, else the shop's one rate
    ''' on the whole order.
    ''' </summary>
    <Theory>
    <InlineData(True, 2500 + 180 + 50)>
    <InlineData(False, 2500 + 250)>
    Public Sub Tax_is_added_by_the_goods_rates_or_the_shops_rate(ByVal byGood As Boolean, ByVal expected As Long)
        KioskModule.ExtraSwitches.TaxEnabled = True
        KioskModule.ExtraSwitches.TaxPerItem = byGood
        KioskModule.ShopSettings.TaxRate = 10

        Dim tax As ULong
        Dim total = KioskModule.BasketTotal({Line(1000, 2, tax:=9), Line(500, 1, tax:=10)}, 0, tax)

        Assert.Equal(expected, total)
        Assert.Equal(CULng(expected - 2500), tax)
    End Sub
End Class
