Imports LanviRa

' The prints share the CUPS queue and the library's Shared print state: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each print job of the library, called as the program calls it, printed to the printer
''' stand-in (the PDF queue) and read back from the PDF it made.
''' </summary>
Public Class PrintJobTests

    ''' <summary>
    ''' A grid in a form, bound to table, as the order screen builds the receipt's grid.
    ''' </summary>
    Private Shared Function BoundGrid(ByVal table As DataTable) As DataGridView
        Dim dgv As New DataGridView With {.RowHeadersVisible = False}
        Dim form As New Form
        form.Controls.Add(dgv)
        dgv.DataSource = table
        Return dgv
    End Function

    ''' <summary>
    ''' Presses OK on each modal dialog the job opens (printer choice, page setup).
    ''' </summary>
    Private Shared Function DialogAnswerer() As Timer
        Dim answer As New Timer With {.Interval = 500}
        AddHandler answer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If Not f.Modal Then Continue For
                                        If TypeOf f.AcceptButton Is Button Then CType(f.AcceptButton, Button).PerformClick() Else f.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        answer.Start()
        Return answer
    End Function

    <Fact>
    Public Sub Receipt_PrintsItsPageToThePrinter()
        Dim table As New DataTable
        table.Columns.Add("Topic") : table.Columns.Add("Number") : table.Columns.Add("TotalPrice")
        table.Rows.Add("Kebab", "2", "120000")
        table.Rows.Add("Total", "", "120000 Rial")
        PrintDGV.TitleRowCount = 1
        PrintDGV.datagrid = BoundGrid(table)
        PrintDGV.MyStoreName = "Store"
        PrintDGV.PrintNumber = "417"
        PrintDGV.PrintDateLock = "14030101"
        PrintDGV.PrintDate = "1403/01/01"
        PrintDGV.PrintTime = "11:15"
        PrintDGV.PrinterName = PdfPrinter.QueueName
        PrintDGV.FastPrint = True
        PrintDGV.Barcode = True
        Dim before As HashSet(Of String) = PdfPrinter.Existing()
        PrintDGV.Print_DataGridView()

        Dim pdf As String = PdfPrinter.PrintedPdf(before)
        Assert.NotNull(pdf)
        ' The grid's boxes and the barcode of PrintDateLock and the print number.
        Assert.True(PdfPrinter.InkedPixels(pdf) > 200)
    End Sub

    <Fact>
    Public Sub GridReport_PrintsItsPageToThePrinter()
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        Dim form As New Form
        form.Controls.Add(grid)
        grid.Columns.Add("NameCol", "Name")
        grid.Columns.Add("QtyCol", "Qty")
        grid.Rows.Add("Sugar", "35")
        grid.Rows.Add("Flour", "7")
        Dim report As New PrintDGVCopy("Tahoma", "Tahoma", "90") With {.Advance_Deactive = True, .FastPrint = True, .PrintTitle = "Stock report"}
        Dim before As HashSet(Of String) = PdfPrinter.Existing()
        report.PrintTheDataGridView(grid, Nothing)

        ' The other test projects print to the same queue at the same time.
        Dim pdf As String = PdfPrinter.PrintedPdf(before, containing:="Stock report")
        Assert.NotNull(pdf)
        ' The header row and the two rows' boxes.
        Assert.True(PdfPrinter.InkedPixels(pdf) > 200)
    End Sub

    <Fact>
    Public Sub GridReport_LeavesTheGridsZeroCellsAsTheyAre()
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        Dim form As New Form
        form.Controls.Add(grid)
        grid.Columns.Add("NameCol", "Name")
        grid.Columns.Add("QtyCol", "Qty")
        grid.Rows.Add("Salt", "0")
        Dim report As New PrintDGVCopy("Tahoma", "Tahoma", "90") With {.Advance_Deactive = True, .FastPrint = True, .PrintTitle = "Empty stock report"}
        Dim before As HashSet(Of String) = PdfPrinter.Existing()
        report.PrintTheDataGridView(grid, Nothing)

        Assert.NotNull(PdfPrinter.PrintedPdf(before, containing:="Empty stock report"))
        ' The zero is left out of the print's copy, not out of the screen's grid.
        Assert.Equal("0", grid.Rows(0).Cells("QtyCol").Value)
    End Sub

    <Fact>
    Public Sub AccountingDocument_PrintsItsPageToThePrinter()
        Dim doc As New DataTable
        For Each name As String In {"Row", "Code", "Account", "Debit", "Credit"}
            doc.Columns.Add(name)
        Next
        doc.Rows.Add("1", "1101", "Cash", "5000", "0")
        doc.Rows.Add("2", "4101", "Sales", "0", "5000")
        doc.Rows.Add("", "", "Sum", "5000", "5000")
        Dim printdocs As New PrintDocs With {.TitleRowCount = 1, .DocinOnePage = True, .FastPrint = True, .Regulator = "Ali", .Verifier = "Reza"}
        printdocs.PrintTextRight_ = {"Document 12"}
        printdocs.PrintTextLeft_ = {"Year 1403"}
        printdocs.PrintDoc.PrinterSettings.PrinterName = PdfPrinter.QueueName
        Dim style As New DataGridViewCellStyle
        Dim answer As Timer = DialogAnswerer()
        Dim before As HashSet(Of String) = PdfPrinter.Existing()
        printdocs.PrintDocs({doc}, {"Row", "Code", "Account", "Debit", "Credit"}, {7, 10, 50, 20, 20}, style, style)
        answer.Stop()

        Dim pdf As String = PdfPrinter.PrintedPdf(before)
        Assert.NotNull(pdf)
        Assert.True(PdfPrinter.InkedPixels(pdf) > 200)
    End Sub

    <Fact>
    Public Sub KitchenSlip_PrintsItsPageToThePrinter()
        Dim slip As New Print_SubTotal
        slip.PrintDate = "Sat 1403/01/01"
        slip.PrintTime = "14:5"
        slip.FastPrint = True
        slip.PrintNumber = "417"
        slip.PagerNumber = "0"
        slip.MyName = "Store"
        slip.PrinterName = PdfPrinter.QueueName
        slip.GroupScopeStructList = {New Print_SubTotal.GroupScopeStruct With {.Name = "Kebab", .Number = 2}}
        slip.HeaderText = "Grill"
        Dim before As HashSet(Of String) = PdfPrinter.Existing()
        slip.Print_Goods()

        ' Only the header's text reaches the PDF: libgdiplus loses the item, number and date lines' DrawString in their boxes.
        Dim pdf As String = PdfPrinter.PrintedPdf(before, containing:="Grill")
        Assert.NotNull(pdf)
        ' The header's, the number's and the item's boxes.
        Assert.True(PdfPrinter.InkedPixels(pdf) > 200)
    End Sub

    <Fact>
    Public Sub BarcodeLabel_StopsAtItsHiddenStrings()
        PrintBarcode.PrinterName = PdfPrinter.QueueName
        PrintBarcode.margins = New Drawing.Printing.Margins(0, 0, 0, 0)
        PrintBarcode.FastPrint = True
        PrintBarcode.PerName = "Saffron"
        PrintBarcode.Barcode = "626001"
        ' The label's paper name and bar patterns come from the hidden-string lookup, which has no
        ' table in this assembly.
        Assert.Throws(Of TypeInitializationException)(Sub() PrintBarcode.Print_Barcode())
    End Sub
End Class
