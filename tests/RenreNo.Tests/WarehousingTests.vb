Imports RenreNo

''' <summary>
''' The warehousing screen (MenuWarehousing) through the SQL Server stand-in and the printer
''' stand-in, signed in as a user with every right (access level 0), behind the licence check.
''' </summary>
Public Class WarehousingTests

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
        GB.CurrentUser = New GB.UserInfo With {.UserName = "manager", .UserP = "all", .AccessLevel = 0, .PersonalID = 7}
        GB.LoginOK = True
    End Sub

    ''' <summary>A new store, numbered with no hex letters (kept from when the requests tab put a receiving store's number in its SQL in hex, MenuWarehousing.StoreCombos.vb).</summary>
    Private Shared Function AddStore(ByVal name As String, ByVal goods As Boolean) As Integer
        Dim id As Integer = CInt(Scalar("SELECT COALESCE(MAX(ID), 0) + 1 FROM Stores"))
        While Hex(id).Any(AddressOf Char.IsLetter)
            id += 1
        End While
        Scalar("INSERT INTO Stores (ID, Name, StoreType) VALUES (@p0, @p1, @p2)", id, name, If(goods, 2, 1))
        Return id
    End Function

    <Fact>
    Public Sub Stock_list_shows_what_follows_a_receipt_and_a_transfer_is_exported_and_prints_with_barcodes()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim main As Integer = AddStore("Main " & tag, False)
        Dim bar As Integer = AddStore("Bar " & tag, False)
        Dim kg As Integer = CInt(Scalar("INSERT INTO unit (name) VALUES ('kg'); SELECT CAST(SCOPE_IDENTITY() AS int)"))
        Dim rice As Integer = CInt(Scalar("INSERT INTO stuff (name, barcode, unitid) VALUES (@p0, '626001', @p1); SELECT CAST(SCOPE_IDENTITY() AS int)", "Rice " & tag, kg))
        ' Received 10 into the main store, then 4 moved on to the bar.
        Scalar("INSERT INTO Quexry_Total_Inventory (ProductID, StoreID, USED, quan) VALUES (@p0, @p1, 0, 10), (@p0, @p1, 1, 4), (@p0, @p2, 0, 4)", rice, main, bar)
        Dim frm As New MenuWarehousing
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            ' The stock tab's store list (its own filling reads emptied column names).
            frm.CBStoreInventory.DisplayMember = "StoreName"
            frm.CBStoreInventory.ValueMember = "Id"
            frm.CBStoreInventory.DataSource = GoodsData.Query("SELECT ID AS Id, Name AS StoreName FROM Stores")
            MessageBoxes.Answer(Sub() frm.TabControl1.SelectedTab = frm.TabStore)
            Application.DoEvents()
            For Each store As Integer In {main, bar}
                MessageBoxes.Answer(Sub() frm.CBStoreInventory.SelectedValue = store)
                MessageBoxes.Answer(Sub() frm.Butt_Search_Inventory.PerformClick())
                Dim row As DataRow = CType(frm.DGV_Inventory.DataSource, DataTable).Rows.Cast(Of DataRow).Single(Function(r) CStr(r("Col_Name")) = "Rice " & tag)
                Assert.Equal(If(store = main, 6D, 4D), CDec(row("RealQuantity")))
            Next
            Assert.IsType(Of Drawing.Bitmap)(frm.DGV_Inventory.Rows(0).Cells(frm.BarImageCol_.Name).Value)

            ' The list's export: tab-separated UTF-16 text under the name given in the save dialog.
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "stock-" & tag & ".xls")
            Answering(file, Sub() frm.Butt_Export_Excel.PerformClick())
            Dim exported As String() = IO.File.ReadAllLines(file, Text.Encoding.Unicode)
            IO.File.Delete(file)
            Assert.Contains(frm.RealQuantityCol.HeaderText, exported(0).Split(ControlChars.Tab))
            Dim fields As String() = exported.Single(Function(l) l.Contains("Rice " & tag)).Split(ControlChars.Tab)
            Assert.Equal("4", fields(Array.IndexOf(exported(0).Split(ControlChars.Tab), frm.RealQuantityCol.HeaderText)))

            Interaction.SaveSetting("RenreNo", "Settings", "FastPrint", "True")
            Dim before As HashSet(Of String) = PdfPrinter.Existing()
            ' Printed as a user without both price rights sees it (the Load hides the row headers
            ' then): with row headers, LanviRa's PrintDGVCopy takes an image column's pictures from
            ' the column beside it (its list of columns has the row number first), and stops.
            frm.DGV_Inventory.RowHeadersVisible = False
            ' Its one question (change the printer's settings?) is answered no: straight to the printer.
            Assert.Single(MessageBoxes.Answer(Sub() frm.PrintButt.PerformClick()))
            ' The list comes out under its title (a storage note).
            Assert.NotNull(PdfPrinter.PrintedPdf(before, containing:="مذكرة تخزين"))
        Finally
            Interaction.SaveSetting("RenreNo", "Settings", "FastPrint", "False")
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    ''' <summary>Saves a request of 4 of a stuff from one store to another through the purchase tab; returns the request.</summary>
    Private Shared Function SaveRequest(ByVal fromStore As Integer, ByVal toStore As Integer) As Integer
        Dim frm As New MenuWarehousing
        Try
            MessageBoxes.Answer(Sub()
                                    frm.Show()
                                    frm.TabControl1.SelectedTab = frm.TabPurchase
                                    Application.DoEvents()
                                End Sub)
            ' The requests' store lists: the screen reads them on a tab change that comes before the
            ' window's first paint (which turns that reading off), here the painted window's own.
            For Each box As ComboBox In {frm.CB_fromStore_Request, frm.CB_toStore_Request}
                box.BindingContext = New BindingContext()
                box.ValueMember = "Value"
                box.DisplayMember = "Report"
                Dim list As DataTable = GoodsData.Query("SELECT ID AS Value, Name AS Report FROM Stores")
                Assert.Empty(MessageBoxes.Answer(Sub() box.DataSource = list))
            Next
            frm.CB_fromStore_Request.SelectedValue = fromStore
            Assert.Empty(MessageBoxes.Answer(Sub() frm.CB_toStore_Request.SelectedValue = toStore))
            MessageBoxes.Answer(Sub() frm.Butt_Reset_Request.PerformClick())
            Dim lines As DataTable = frm.DGV_PurchaseOrder.DataSource
            Dim line As DataRow = lines.NewRow()
            line("IngredientID") = 42
            line("Quantity") = 4
            lines.Rows.Add(line)
            MessageBoxes.Answer(Sub() frm.SavePurchase.PerformClick())
            Return CInt(Scalar("SELECT ID FROM Warehousing_Relation WHERE Store_FromID = @p0 AND Store_ToID = @p1", fromStore, toStore))
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Function

    <Fact>
    Public Sub Request_to_move_stock_between_two_stores_is_saved_with_both_stores()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim kitchen As Integer = AddStore("Kitchen " & tag, False)
        Dim shop As Integer = AddStore("Shop " & tag, True)
        Dim request As Integer = SaveRequest(kitchen, shop)
        Assert.Equal(4D, CDec(Scalar("SELECT Quantity FROM request_stuff WHERE PurchaseOrderID = @p0 AND FromStoreID = @p1 AND ToStoreID = @p2", request, kitchen, shop)))
    End Sub

    <Fact>
    Public Sub Request_between_two_stores_is_saved_with_its_time()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim before As Integer = Now.Hour * 100 + Now.Minute
        Dim request As Integer = SaveRequest(AddStore("Cellar " & tag, False), AddStore("Counter " & tag, True))
        ' The time as HHmm, the day apart in Date_Relation.
        Assert.InRange(CInt(Scalar("SELECT Time_Relation FROM Warehousing_Relation WHERE ID = @p0", request)), before, Now.Hour * 100 + Now.Minute)
    End Sub

    <Fact>
    Public Sub Stock_list_serial_cell_opens_the_receipts_report_of_that_serial()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim store As Integer = AddStore("Hall " & tag, False)
        Dim piece As Integer = CInt(Scalar("INSERT INTO unit (name) VALUES ('pc'); SELECT CAST(SCOPE_IDENTITY() AS int)"))
        Dim lamp As Integer = CInt(Scalar("INSERT INTO stuff (name, barcode, unitid) VALUES (@p0, '626002', @p1); SELECT CAST(SCOPE_IDENTITY() AS int)", "Lamp " & tag, piece))
        Scalar("INSERT INTO Quexry_Total_Inventory (ProductID, StoreID, USED, quan) VALUES (@p0, @p1, 0, 2)", lamp, store)
        Dim frm As New MenuWarehousing
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            frm.CBStoreInventory.DisplayMember = "StoreName"
            frm.CBStoreInventory.ValueMember = "Id"
            frm.CBStoreInventory.DataSource = GoodsData.Query("SELECT ID AS Id, Name AS StoreName FROM Stores")
            ' The report tab was seen before (its first opening sets its own filters).
            MessageBoxes.Answer(Sub() frm.TabControl1.SelectedTab = frm.TabReport)
            MessageBoxes.Answer(Sub() frm.TabControl1.SelectedTab = frm.TabStore)
            Application.DoEvents()
            MessageBoxes.Answer(Sub() frm.CBStoreInventory.SelectedValue = store)
            MessageBoxes.Answer(Sub() frm.Butt_Search_Inventory.PerformClick())
            Dim row As DataGridViewRow = frm.DGV_Inventory.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(frm.TopicCol_.Name).Value) = "Lamp " & tag)
            row.Cells(frm.Col_SN_Inventory.Name).Value = "SN-" & tag
            MessageBoxes.Answer(Sub() ClickCell(frm.DGV_Inventory, frm.Col_SN_Inventory.Index, row.Index))
            Assert.Same(frm.TabReport, frm.TabControl1.SelectedTab)
            Assert.Equal("SN-" & tag, frm.SerialTxt.Text)
            Assert.True(frm.CBSN.Checked AndAlso frm.SpecificGood.Checked)
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub Requests_of_a_store_numbered_with_hex_letters_are_listed()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim id As Integer = CInt(Scalar("SELECT COALESCE(MAX(ID), 0) + 1 FROM Stores"))
        While Not Hex(id).Any(AddressOf Char.IsLetter)
            id += 1
        End While
        ' A goods store (type 2): the receiving store list holds those.
        Scalar("INSERT INTO Stores (ID, Name, StoreType) VALUES (@p0, @p1, 2)", id, "Depot " & tag)
        Scalar("INSERT INTO Store_Request (ID_toStore_Request, Topic) VALUES (@p0, @p1)", id, "Flour " & tag)
        Dim frm As New MenuWarehousing
        Try
            ' The screen reads its store lists on a tab change before its first paint (the tabs'
            ' drawing turns that off): the tabs get their window first, the form is shown after.
            MessageBoxes.Answer(Sub()
                                    Dim tabs As IntPtr = frm.TabControl1.Handle
                                    frm.TabControl1.SelectedTab = frm.TabPurchase
                                    frm.Show()
                                    Application.DoEvents()
                                End Sub)
            MessageBoxes.Answer(Sub() frm.CB_toStore_Request.SelectedValue = id)
            Assert.Single(CType(frm.DGVPurchase.DataSource, DataTable).Rows.Cast(Of DataRow)().Where(Function(r) CStr(r("Topic")) = "Flour " & tag))
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub Partner_screen_counts_only_whole_units_producible_from_the_stock()
        ' The rows as the receipt's partner query reads them (GetTableUseTypeID): 7 in stock, 2 a unit.
        Dim dt As New DataTable
        For Each c As String In {"IngredientTypeID", "IngredientID", "Teammatable"}
            dt.Columns.Add(c, GetType(Integer))
        Next
        dt.Columns.Add("Topic")
        For Each c As String In {"Cost", "Quantity", "Store", "Inventory"}
            dt.Columns.Add(c, GetType(Decimal))
        Next
        dt.Columns.Add("SelectCol")
        dt.Rows.Add(1, 5, 1, "Flour", 0D, 2D, 7D, 7D, "x")
        Dim frm As New SelectTeammate With {.DT = dt}
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            Assert.Equal("3", frm.Lb_ProducibleQuantity.Text)
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub
End Class

