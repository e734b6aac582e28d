''' <summary>
''' The receipt (c37305….cf30ed…) the order's save prints: the basket's lines through LanviRa's
''' PrintDGV_En to the printer stand-in (the PDF queue), read back from the PDF.
''' </summary>
Public Class ReceiptTests
    Implements IDisposable

    Private Shared Function Line(ByVal name As String, ByVal count As Decimal, ByVal price As ULong) As c37305d5e78dc1217ff6dc7284aa61855.cc3043767e7723d33b021cb7e628b39ee
        Return New c37305d5e78dc1217ff6dc7284aa61855.cc3043767e7723d33b021cb7e628b39ee With {
            .c582e13d3c77db126587dbb5a136882e5 = name, .c17b864043a3cd167d3bc1fa445a33460 = count, .c3fc189dfdee798c01dc55d4925f9b58a = price}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Globals.PrinterName = Nothing
        Globals.MarginPrinter = Nothing
        SettingItems.AutoPrinter = False
        c37305d5e78dc1217ff6dc7284aa61855.cf2c726005d70f0d41903b7308749b340 = Nothing
        c37305d5e78dc1217ff6dc7284aa61855.cc4f17f14c42039c100eca754f27a684e = New c37305d5e78dc1217ff6dc7284aa61855.ReceiptGood() {}
        c37305d5e78dc1217ff6dc7284aa61855.caca7d146fc9bcd41f6ed88574fe9099c = New c37305d5e78dc1217ff6dc7284aa61855.ReceiptGood()() {}
    End Sub

    <Fact>
    Public Sub The_basket_prints_on_the_receipt_printer()
        ' The receipt printer, its margins and no preview, as the settings give them.
        Globals.PrinterName = PdfPrinter.QueueName
        Globals.MarginPrinter = New System.Drawing.Printing.Margins(0, 0, 0, 0)
        SettingItems.AutoPrinter = True
        c37305d5e78dc1217ff6dc7284aa61855.cf2c726005d70f0d41903b7308749b340.c76b0c453fe8562d933449239c1ce31ef = "DejaVu Sans"
        ' The goods' groups the receipt looks its printer places up in: the "En" group, empty.
        c37305d5e78dc1217ff6dc7284aa61855.cc4f17f14c42039c100eca754f27a684e = {New c37305d5e78dc1217ff6dc7284aa61855.ReceiptGood With {.c133317b455a3326a633f9fbf9cc4ff6f = "En"}}
        c37305d5e78dc1217ff6dc7284aa61855.caca7d146fc9bcd41f6ed88574fe9099c = {New c37305d5e78dc1217ff6dc7284aa61855.ReceiptGood() {}}
        Dim before As HashSet(Of String) = PdfPrinter.Existing()

        ' 2 x 60000 + 1 x 15000, order 417 for take-away (4) and 2 guests.
        Dim printed As Object = c37305d5e78dc1217ff6dc7284aa61855.cf30ed602100c62facc88a6c952e31aa3(417, 4, New c37305d5e78dc1217ff6dc7284aa61855.c93b0db8d2e30c388867becf3d741c48f, 1230, "", Nothing,
            {Line("Kebab", 2, 60000), Line("Dough", 1, 15000)}, 0, "", 0, 0, False, "", 0, False, False, 0, "", 0, 0UL, 0, 2, 417)

        Assert.True(CBool(printed))
        ' The order's time heads the receipt (its grid's rows Mono's unshown grid leaves empty).
        Assert.NotNull(PdfPrinter.PrintedPdf(before, containing:="12:30"))
    End Sub
End Class
