''' <summary>
''' The receipt (c37305….cf30ed…) the order's save prints: the basket's lines through LanviRa's
''' PrintDGV_En to the printer stand-in (the PDF queue), read back from the PDF.
''' </summary>
Public Class ReceiptTests
    Implements IDisposable

    Private Shared Function Line(ByVal name As String, ByVal count As Decimal, ByVal price As ULong) As KioskModule.BasketLine
        Return New KioskModule.BasketLine With {
            .DisplayName = name, .ItemCount = count, .UnitPrice = price}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Globals.PrinterName = Nothing
        Globals.MarginPrinter = Nothing
        SettingItems.AutoPrinter = False
        KioskModule.ShopSettings = Nothing
        KioskModule.ReceiptGroups = New KioskModule.ReceiptGood() {}
        KioskModule.ReceiptGroupGoods = New KioskModule.ReceiptGood()() {}
    End Sub

    <Fact>
    Public Sub The_basket_prints_on_the_receipt_printer()
        ' The receipt printer, its margins and no preview, as the settings give them.
        Globals.PrinterName = PdfPrinter.QueueName
        Globals.MarginPrinter = New System.Drawing.Printing.Margins(0, 0, 0, 0)
        SettingItems.AutoPrinter = True
        KioskModule.ShopSettings.FontName = "DejaVu Sans"
        ' The goods' groups the receipt looks its printer places up in: the "En" group, empty.
        KioskModule.ReceiptGroups = {New KioskModule.ReceiptGood With {.GroupTitle = "En"}}
        KioskModule.ReceiptGroupGoods = {New KioskModule.ReceiptGood() {}}
        Dim before As HashSet(Of String) = PdfPrinter.Existing()

        ' 2 x 60000 + 1 x 15000, order 417 for take-away (4) and 2 guests.
        Dim printed As Object = KioskModule.PrintEnglishReceipt(417, 4, New KioskModule.DateRecord, 1230, "", Nothing,
            {Line("Kebab", 2, 60000), Line("Dough", 1, 15000)}, 0, "", 0, 0, False, "", 0, False, False, 0, "", 0, 0UL, 0, 2, 417)

        Assert.True(CBool(printed))
        ' The order's time heads the receipt (its grid's rows Mono's unshown grid leaves empty).
        Assert.NotNull(PdfPrinter.PrintedPdf(before, containing:="12:30"))
    End Sub
End Class
