''' <summary>
''' The basket's total (c88e0e7a…, as the pay page and the order's price take it) over the
''' basket's lines as the kiosk adds them (MainWindow.AddToBasket).
''' </summary>
Public Class BasketTests
    Implements IDisposable

    Private Shared Function Line(ByVal price As ULong, ByVal count As Decimal, Optional ByVal discount As Short = 0, Optional ByVal tax As Decimal = 0, Optional ByVal options As Integer() = Nothing) As c37305d5e78dc1217ff6dc7284aa61855.cc3043767e7723d33b021cb7e628b39ee
        Dim l As New c37305d5e78dc1217ff6dc7284aa61855.cc3043767e7723d33b021cb7e628b39ee
        l.c3fc189dfdee798c01dc55d4925f9b58a = price
        l.c17b864043a3cd167d3bc1fa445a33460 = count
        l.c9f74ae424541aa3534825799ea83723a = discount
        l.ce142246fe283a06cf1618ec38599fd46 = tax
        If options IsNot Nothing Then l.cc2d9e2ad302417bb3e44b196bb7406dc = options.Select(Function(p) New c37305d5e78dc1217ff6dc7284aa61855.c6ed0e2505af5371bc22b21aae59f94d3 With {.c3fc189dfdee798c01dc55d4925f9b58a = CStr(p)}).ToList()
        Return l
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        c37305d5e78dc1217ff6dc7284aa61855.c0ac79750c9bb08e99216a3073b2b5976 = Nothing
        c37305d5e78dc1217ff6dc7284aa61855.cf2c726005d70f0d41903b7308749b340 = Nothing
    End Sub

    <Fact>
    Public Sub Options_add_to_the_price_the_line_discount_takes_off_and_a_weight_counts_in_kilos()
        ' (250 + 30 + 20) x 2 less 10%, and 1.5 kg at 1000.
        Dim total = c37305d5e78dc1217ff6dc7284aa61855.c88e0e7a1fa87afaf48cb31547123e00b({Line(250, 2, discount:=10, options:={30, 20}), Line(1000, 1.5D)}, 0)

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
        c37305d5e78dc1217ff6dc7284aa61855.c0ac79750c9bb08e99216a3073b2b5976.cf5793b142ba9b6f53a44550e6cecd4c8 = True
        c37305d5e78dc1217ff6dc7284aa61855.c0ac79750c9bb08e99216a3073b2b5976.ceefaa5cc16655e6c29c0f8400b094b4c = byGood
        c37305d5e78dc1217ff6dc7284aa61855.cf2c726005d70f0d41903b7308749b340.c7634d00f8eab43aa1c40d75eed6ac605 = 10

        Dim tax As ULong
        Dim total = c37305d5e78dc1217ff6dc7284aa61855.c88e0e7a1fa87afaf48cb31547123e00b({Line(1000, 2, tax:=9), Line(500, 1, tax:=10)}, 0, tax)

        Assert.Equal(expected, total)
        Assert.Equal(CULng(expected - 2500), tax)
    End Sub
End Class
