' Lists stock balances, prints inventory and purchase notes, formats typed quantities and draws
' barcode images for the warehousing form. A radio change rebuilds the store lookup from the
' cached dt and dtProductUnits tables. It then queries per-product balances up to @moveDate,
' appends a grand-total row, binds the result to DGVInventory and reruns the inventory search. The
' print handler prints DGV_Inventory directly, or copies the filled rows of DGVPurchase into a
' temporary grid first, and hides Using_frmMainPOS while it does so. Each binding of DGV_Inventory
' regenerates its barcode images.
Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Selects which of the two query branches RadioGoods_CheckedChanged runs.
    ''' </summary>
    Dim DailyOrMonthly As Boolean
    ''' <summary>
    ''' While True, RadioGoods_CheckedChanged returns at once and rebuilds nothing.
    ''' </summary>
    Dim CheckOnce As Boolean
    ''' <summary>
    ''' Merged with dtProductUnits into the store lookup, so both tables need StoreID and StoreTitle
    ''' columns.
    ''' </summary>
    Dim dt As DataTable
    Dim dtProductUnits As DataTable
    ''' <summary>
    ''' Shared by all three radio buttons, so any of them rebuilds the lookup and the balances.
    ''' </summary>
    Private Sub RadioGoods_CheckedChanged(sender As Object, e As EventArgs) Handles RadioGoods.CheckedChanged, RadioMinVal.CheckedChanged, RadioAlarmVal.CheckedChanged
        Try
            If CheckOnce Then Exit Sub
            Dim tdt As New DataTable
            ' Merging into a new table leaves dt and dtProductUnits unchanged when the extra store
            ' row is added below.
            tdt.Merge(dt)
            tdt.Merge(dtProductUnits)
            ' The StoreID 0 row is added only when the merged table has two or more rows, so a
            ' single-store setup gets no extra entry.
            If tdt.Rows.Count > 1 Then
                Dim Row As DataRow = tdt.NewRow
                Row("StoreID") = 0
                Row("StoreTitle") = "مخزن رئيسي"
                tdt.Rows.Add(Row)
            End If
            StoreIDIDCol_.DataSource = tdt
            StoreIDIDCol_.ValueMember = "StoreID"
            StoreIDIDCol_.DisplayMember = "StoreTitle"
            Dim vv As String = ""
            Dim extraFilter As String = ""
            Dim stoReLisT As String = ""
            ' Builds the store filter as a SQL product. If mainadmin converts to -1 (VB True), it
            ' yields StoreID=1 * ID_Store. If it converts to 0, it yields StoreID=0 * ID_Store,
            ' which matches only StoreID 0.
            vv = " AND    StoreID=" & -CInt(mainadmin) & " * " & ID_Store & " "
            If DailyOrMonthly Then
                ' The innermost select negates quantities whose USED is 1, then sums per ProductID
                ' and StoreID up to @moveDate. The result is joined to Stores for the title and to
                ' Products, and ordered by ProductTitle.
                tdt = GetQuery("SELECT ProductID as ProductsID ,StoreID,quan,parchaseFatora,MinQuantity,alarmQuantity,LimitValueNo,StoreTitle FROM (Select *from(select * from(Select *from(select ProductID,StoreID,SUM(quan) AS quan from(Select ProductID,StoreID,CASE USED WHEN 1 Then  quan*(-1) Else quan end As quan from Quexry_Total_Inventory Where moveDate<=@moveDate " & vv & ") AS FATURA group By ProductID ,StoreID)AS Quata )As paechaseFatoraTbel INNER JOIN Stores ON paechaseFatoraTbel.StoreID=Stores.ID)AS paechase_top )as ForeginTable ON ForeginTable.ProductsID=Products.ID WHERE 0=0 " & stoReLisT & " order by ProductTitle; ", True, True, True, 30, False, True)
            Else
                tdt = GetQuery("SELECT ProductID as ProductsID ,StoreID,quan,parchaseFatora,MinQuantity,alarmQuantity,LimitValueNo,StoreTitle FROM (Select *from(select * from(Select *from(select ProductID,StoreID,SUM(quan) AS quan from(Select ProductID,StoreID,CASE USED WHEN 1 Then  quan*(-1) Else quan end As quan from Quexry_Total_Inventory Where moveDate<=@moveDate " & vv & ") AS FATURA group By ProductID ,StoreID)AS Quata )As paechaseFatoraTbel INNER JOIN Stores ON paechaseFatoraTbel.StoreID=Stores.ID)AS paechase_top )as ForeginTable ON ForeginTable.ProductsID=Products.ID WHERE 0=0 " & stoReLisT & " order by ProductTitle; ", True, True, True, 30, False, True)
            End If


            ' Holds the total quantity across all returned rows, not an identifier.
            Dim id As Decimal = 0

            For i = 0 To tdt.Rows.Count - 1

                ' DBNull counts as zero, so quantities 5, null and -2 total 3.
                id += If(tdt.Rows(i)("quan") Is DBNull.Value, 0, tdt.Rows(i)("quan"))
            Next
            ' The total row is appended after the ordered rows, so it shows last, with ProductsID
            ' 0.
            Dim nRow As DataRow = tdt.NewRow
            nRow("ProductsID") = 0
            nRow("StoreTitle") = "مجموع الكلي"
            nRow("quan") = id
            tdt.Rows.Add(nRow)
            DGVInventory.DataSource = tdt
            ' Clearing the text and the product selection means the search handler called next
            ' sees no filter values.
            SearchTxtIngredient.Text = ""
            CBSpecificStuffInventory.SelectedValue = DBNull.Value
            Butt_Search_Inventory_Click(Butt_Search_Inventory, Nothing)


        Catch ex As Exception
            ' Any failure while building or querying goes to Danger_Corner instead of escaping the
            ' event handler.
            Danger_Corner(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Serves both print buttons and tells them apart by sender.Name.
    ''' </summary>
    Private Sub PrintButt_Click(sender As Button, e As EventArgs) Handles PrintButt.Click, PrintPurchase.Click
        Try
            ' Hidden during printing and shown and brought to front once either branch finishes.
            Using_frmMainPOS.Visible = False
            Dim Prnt As New LanviRa.PrintDGVCopy("Blue Highway Linocut", "Blue Highway Linocut", "76")
            Prnt.Logo = frmMainPOS.Facture_Logo
            Prnt.Facture_Ima = frmMainPOS.Facture_Ima
            Prnt.Facture_Ima_Off = frmMainPOS.Facture_Ima_Off
            Prnt.PrintFooterRight = ""
            Prnt.FastPrint = FastPrintEnabled
            Prnt.PrintTextRight = ""
            If sender.Name = PrintButt.Name Then
                If DGV_Inventory.Rows.Count > 0 Then
                    Prnt.PrintTitle = "مذكرة تخزين"
                    Prnt.PrintTheDataGridView(DGV_Inventory, Nothing)
                Else
                    MsgBox("لايحتوي على مواد مخزنة", MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                End If
            ElseIf sender.Name = PrintPurchase.Name Then
                Dim JDT As New DataTable
                ' Quan is typed Double so the printed column holds numbers, while the other two
                ' columns hold text.
                Dim OnCol1 = JDT.Columns.Add("StoreTitle")
                Dim OnCol2 = JDT.Columns.Add("UnitID")
                Dim OnCol4 = JDT.Columns.Add("Quan", Type.GetType("System.Double"))
                If DGVPurchase.Rows.Count > 0 Then
                    ' If neither RBDaily nor RBMonthly is checked, no title or date text is set.
                    If RBDaily.Checked Then
                        Prnt.PrintTitle = "مذكرة مشتريات"
                        Prnt.PrintTextRight = " ليوم " & CBYearI.Text & "/" & CBMonthI.Text & "/" & CBDayI.Text & " "
                    ElseIf RBMonthly.Checked Then
                        Prnt.PrintTitle = "مذكرة مشتريات بين تاريخ"
                        Prnt.PrintTextRight = " من / " & CBYearI.Text & "/" & CBMonthI.Text & "/" & CBDayI.Text & "  / الى / " & CBYearF.Text & "/" & CBMonthF.Text & "/" & CBDayF.Text & " "
                    End If
                    ' Adds a second line built from CalendarYear and CalendarDate. Adding 100 and
                    ' dropping the first character pads to two digits, so CalendarYear 1445 gives
                    ' "14/45" and CalendarDate 20240315 gives 2024/3/15.
                    Prnt.PrintTextRight &= " " & vbCrLf & (Math.Floor(CalendarYear / 100) + 100).ToString.Substring(1) & "/" & ((CalendarYear Mod 100) + 100).ToString.Substring(1) & " " & " / " & Math.Floor(CalendarDate / 10000) & "/" & Math.Floor(CalendarDate / 100) Mod 100 & "/" & CalendarDate Mod 100
                    Dim i As Integer = 0
                    For Each row As DataGridViewRow In DGVPurchase.Rows
                        ' Skips the grid's placeholder row for new entries.
                        If row.IsNewRow Then
                            Continue For
                        End If
                        ' A row is copied only if its quantity is not Nothing, not DBNull and not
                        ' empty once dots are removed, so a lone "." is skipped.
                        If Not row.Cells(QuantityCol2.Name).Value Is Nothing AndAlso Not row.Cells(QuantityCol2.Name).Value Is DBNull.Value AndAlso row.Cells(QuantityCol2.Name).Value.ToString.Replace(".", "") <> "" Then
                            Dim JRow As DataRow = JDT.NewRow
                            JRow("StoreTitle") = row.Cells(Col_Topic_Request.Name).Value
                            JRow("Quan") = row.Cells(QuantityCol2.Name).Value
                            ' FormattedValue copies the unit's displayed text rather than its
                            ' stored value.
                            JRow("UnitID") = row.Cells(UnitIDCol2.Name).FormattedValue
                            JDT.Rows.Add(JRow)

                        End If
                        i += 1
                    Next
                    ' The grid is placed on a throwaway Form, which gives it a binding context so
                    ' that setting DataSource creates rows.
                    Dim dtg As New DataGridView
                    dtg.RowHeadersVisible = DGVPurchase.RowHeadersVisible
                    Dim frm As New Form
                    frm.Controls.Add(dtg)
                    ' Prevents an extra blank row from being counted and printed.
                    dtg.AllowUserToAddRows = False
                    dtg.Columns.Add("ProductID", "المادة")
                    dtg.Columns(0).DataPropertyName = "StoreTitle"
                    dtg.Columns(0).Width = 100
                    dtg.Columns.Add("UnitID", "الوحدة")
                    dtg.Columns(1).DataPropertyName = "UnitID"
                    dtg.Columns(1).Width = 40
                    dtg.Columns.Add("Quan", "الكمية")
                    dtg.Columns(2).DataPropertyName = "Quan"
                    dtg.Columns(2).Width = 40
                    dtg.DataSource = JDT
                    dtg.RowTemplate.Height = 12
                    If dtg.Rows.Count > 0 Then
                        Prnt.NewFontRows = New Font("Blue Highway Linocut", 12, FontStyle.Regular)
                        Prnt.PrintTheDataGridView(dtg, Nothing)
                        ' The row font is only needed for this print, so it is disposed right
                        ' after.
                        Prnt.NewFontRows.Dispose()
                    Else
                        MsgBox("لايوجد الى عمليات بيع بالجملة في هذا الفترة الزمنية", MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
                    End If
                    ' Disposing the form also disposes the temporary grid it contains.
                    frm.Dispose()
                End If
            End If
            Using_frmMainPOS.Visible = True
            Using_frmMainPOS.BringToFront()
        Catch ex As Exception
            Danger_Corner(ex, True)
        End Try
    End Sub

    Private Sub AddedQuantityTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles AddedQuantityTxt.KeyDown
        ' Key code 13 is Enter, so pressing Enter in the box acts like clicking AddQuantity.
        If e.KeyCode = 13 Then
            AddQuantity_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Runs on every TextChanged and reformats only once the text has at least two characters.
    ''' </summary>
    Private Sub AddedQuantityTxt_LostFocus(sender As TextBox, e As EventArgs) Handles AddedQuantityTxt.TextChanged
        If sender.TextLength > 1 Then
            Dim cur As Integer = sender.SelectionStart
            ' Dots are treated as group separators and stripped, and the comma is kept as the
            ' decimal mark.
            Dim nText As String = sender.Text.Replace(".", "")
            Try

                ' A trailing comma gets a "0" appended so the conversion below can parse it.
                If nText.Substring(nText.Length - 1) = "," Then
                    nText &= "0"
                End If
                ' The conversion acts as validation: non-numeric text throws, and the catch clears
                ' the box.
                Dim theValue = Convert.ToDecimal(nText.Replace(".", ""))

                ' Reformats only when the integer part has more than three digits. The number of
                ' decimal digits picks N1 to N4, so "1234,5" is formatted with N1.
                If nText.Split(","c)(0).Length > 3 Then
                    If nText.Split(","c).Length > 1 Then
                        If nText.Split(","c)(1).Length = 0 Then
                            sender.Text = (nText * 1).ToString("N0") & ","
                        ElseIf nText.Split(","c)(1).Length = 1 Then
                            sender.Text = (nText * 1).ToString("N1")
                        ElseIf nText.Split(","c)(1).Length = 2 Then
                            sender.Text = (nText * 1).ToString("N2")
                        ElseIf nText.Split(","c)(1).Length = 3 Then
                            sender.Text = (nText * 1).ToString("N3")
                        Else
                            sender.Text = (nText * 1).ToString("N4")
                        End If
                    Else
                        ' With no comma present, the value is formatted with four decimals.
                        sender.Text = (nText * 1).ToString("N4")
                    End If
                End If
                ' Moves the caret to the end, since replacing the text would otherwise reset its
                ' position.
                sender.SelectionStart = sender.TextLength
            Catch ex As Exception
                ' Clearing the text raises TextChanged again, but the length check skips the empty
                ' text.
                sender.Text = ""
                MsgBox("يجب ان تكون البيانات رقمية فقط !! ", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبيه")
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Activates this window, then sends keys through Return_Enter. NumBack sends a backspace, and
    ''' a button named NumBtn7 sends "{END}7".
    ''' </summary>
    Private Sub NumBack_Click(sender As Button, e As EventArgs)
        Dim ITHINK As Long = SetActiveWindow(Handle.ToInt64())
        If sender.Name = NumBack.Name Then
            Return_Enter("{BACKSPACE}")
        Else
            Return_Enter("{END}" & sender.Name.Replace("NumBtn", ""))
        End If
    End Sub
    ''' <summary>
    ''' Renders a linear barcode for barcodeText at 1-pixel module width with text shown underneath.
    ''' It returns a 200x60 Bitmap that the caller owns.
    ''' </summary>
    Private Shared Function GenerateBarcodeImage(ByVal barcodeText As String)
        Dim Barcode As OnBarcode.Barcode.Linear = New OnBarcode.Barcode.Linear()
        Barcode.Data = barcodeText
        Barcode.UOM = OnBarcode.Barcode.UnitOfMeasure.PIXEL
        Barcode.X = 1
        Barcode.Y = 80
        Barcode.LeftMargin = 0
        Barcode.RightMargin = 0
        Barcode.TopMargin = 0
        Barcode.BottomMargin = 0
        Barcode.Resolution = 90
        Barcode.BarcodeWidth = 200
        Barcode.BarcodeHeight = 80
        Barcode.BarAlignment = OnBarcode.Barcode.AlignmentHori.CENTER
        Barcode.AutoResize = True
        Barcode.Rotate = OnBarcode.Barcode.Rotate.Rotate0
        Barcode.ShowText = True
        Barcode.TextFont = New System.Drawing.Font("Blue Highway Linocut", 8, FontStyle.Regular)
        Barcode.TextMargin = 6
        Barcode.Format = System.Drawing.Imaging.ImageFormat.Gif
        ' The barcode is drawn onto a white 200x100 canvas first, so the crop below has a fixed
        ' source size.
        Dim img As Bitmap = New Bitmap(200, 100, Imaging.PixelFormat.Format24bppRgb)

        Dim g As Graphics = Drawing.Graphics.FromImage(img)
        g.Clear(Color.White)
        Barcode.drawBarcode(g)
        Dim dst As New Bitmap(200, 60, Imaging.PixelFormat.Format24bppRgb)
        Dim gg As Graphics = Drawing.Graphics.FromImage(dst)
        ' Copies the source strip from y=40 to y=100 into the 200x60 destination, dropping the top
        ' 40 pixels.
        gg.DrawImage(img, New Rectangle(0, 0, 200, 60), New Rectangle(0, 40, 200, 60), GraphicsUnit.Pixel)
        ' Only the intermediate canvas and its graphics are disposed; dst is returned undisposed.
        gg.Dispose()
        g.Dispose()
        img.Dispose()
        Return dst
    End Function
    ''' <summary>
    ''' Runs after every binding, so barcode images are regenerated whenever the grid is rebound.
    ''' </summary>
    Private Sub DGV_Inventory_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DGV_Inventory.DataBindingComplete
        For i = 0 To DGV_Inventory.Rows.Count - 1
            ' Draws an image only when the barcode cell holds a non-null, non-empty value and the
            ' image column is visible.
            If DGV_Inventory.Rows(i).Cells(BarcodeCol_.Name).Value IsNot DBNull.Value AndAlso DGV_Inventory.Rows(i).Cells(BarImageCol_.Name).Visible AndAlso Not DGV_Inventory.Rows(i).Cells(BarcodeCol_.Name).Value Is DBNull.Value AndAlso DGV_Inventory.Rows(i).Cells(BarcodeCol_.Name).Value.ToString <> "" Then
                DGV_Inventory.Rows(i).Cells(BarImageCol_.Name).Value = GenerateBarcodeImage(DGV_Inventory.Rows(i).Cells(BarcodeCol_.Name).Value)
            End If
        Next
    End Sub
End Class
End Namespace
