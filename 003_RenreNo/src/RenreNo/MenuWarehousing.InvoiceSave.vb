' Saves and checks the data behind several warehousing grids on this form. One Click handler works
' out which of five buttons raised it, validates that button's grid, pushes the grid's bound
' DataTable through DataModule.UpdateDataTable, reports the result and reloads the grid through
' Search_Click or CreateTableStore. The transfer-request branch first inserts or updates a
' Warehousing_Relation header, keeps its ID in PurchaseID_, and copies that ID into the grid rows
' before saving. The shared InLoadThread flag chooses between alternate paths: the date check, the
' status cleanup before a receipt save, and which view GetStuffID queries.
Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

#Region "Invoice"
    ''' <summary>
    ''' Acts only when InLoadThread is set: it asks a Yes/No question showing the chosen year, month
    ''' and day, then checks that date against the store selected in CBStoreReport.
    ''' </summary>
    Private Sub CalculateTotal_Invoice(sender As Object, e As EventArgs) Handles ResetStore.Click
        Try
            If InLoadThread Then
                If MsgBox("آیا مایل به اعمال تغییر تاریخ بر روی فاکتور جاری به  " & CBYearI.Text & "-" & CBMonthI.Text & "-" & CBDayI.Text & " میباشید؟", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "تغییر تاریخ") = MsgBoxResult.Yes Then
                    ' The date is packed as a yyyymmdd integer, e.g. year 1400, month 7, day 3
                    ' gives 14000000 + 700 + 3 = 14000703. The combo texts are converted by late
                    ' binding, so non-numeric text throws and the Catch reports it.
                    If DataModule.CheckDateLastAvailable(CInt(CBStoreReport.SelectedValue), CInt(CBYearI.Text * 10000 + CBMonthI.Text * 100 + CBDayI.Text)) Then
                        MsgBox("این تاریخ سند اشتباه مالی دارد ، کوشنید تاریخ حسابداری پس از این تاریخ ثبت شود ", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                    Else
                        ' When the check returns False, the text, style and title that DataModule
                        ' left in its message fields are shown.
                        MsgBox(DataModule.MessageBox, DataModule.MessageStyle, DataModule.MessageTitle)
                    End If
                End If
            End If
        Catch ex As Exception
            DataModule.ShowEx(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves five buttons. The branch is picked by comparing sender.Name with each
    ''' button's Name. Each branch saves one grid's DataSource and shows a success or failure
    ''' message.
    ''' </summary>
    Private Sub SaveRowInvoice(ByVal sender As Button, ByVal e As System.EventArgs) Handles Save.Click, SavePurchase.Click, SaveStoreButt.Click, SaveStoreGood.Click, SaveStoreIngredient.Click
        Try
            If sender.Name = Save.Name Then
                'ذخیره فاکتور ثبت رسید کالا و ذخیره قطعی کاﻻ
                DataModule.MessageBox = ""
                Dim Done As Boolean
                ' MessageBox was cleared just above, so any text found in it after the save comes
                ' from this save attempt.
                If InLoadThread = True Then
                    Done = DataModule.UpdateDataTable(DGVRecieveGood.DataSource, "رکوردی برای ذخیره شدن وجود ندارد", False, Nothing)
                Else


                    ' Outside load-thread mode, status cells that hold 0 are set to DBNull before
                    ' saving, so the row stores a null status instead of 0. Cells that are already
                    ' DBNull are skipped before the numeric comparison.
                    For I = 0 To DGVRecieveGood.RowCount - 1
                        If Not DGVRecieveGood.Rows(I).Cells(Col_StatusID.Name).Value Is DBNull.Value Then
                            If DGVRecieveGood.Rows(I).Cells(Col_StatusID.Name).Value = 0 Then
                                DGVRecieveGood.Rows(I).Cells(Col_StatusID.Name).Value = DBNull.Value
                            End If
                        End If
                    Next
                    ' Processes pending window messages before UpdateDataTable reads the grid's
                    ' data source.
                    Application.DoEvents()
                    Done = DataModule.UpdateDataTable(DGVRecieveGood.DataSource, "رکوردی برای ذخیره شدن وجود ندارد", False, Nothing)
                End If

                If Done Then
                    MsgBox("ذخیره با موفقیت انجام شد ", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                    ' Reloads the receipt grid by calling the search handler directly, with the
                    ' Search button as sender.
                    Search_Click(Search, Nothing)
                Else
                    ' Shows the save's own message when one was set; otherwise shows a generic
                    ' failure text.
                    If DataModule.MessageBox <> "" Then
                        MsgBox(DataModule.MessageBox, MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                    Else
                        MsgBox("عملیات ذخیره سازی با مشکل مواجه شد ، از درستی و کامل بودن اطلاعات سطرها و داده های جدول بالای صفحه اطمینان حاصل نمایید", MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                    End If
                End If
            ElseIf sender.Name = SavePurchase.Name Then
                'ذخیر سند مالی خرید
                If CB_fromStore_Request.SelectedValue = CB_toStore_Request.SelectedValue Then
                    ' The sending and receiving stores must differ; when they match, nothing is
                    ' written.
                    MsgBox("علت اشتباه : فروشگاه فرستنده و گیرنده باید متفاوت باشند ", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                Else
                    ' A header row is inserted only when PurchaseID_ holds no ID yet. Otherwise
                    ' the existing header gets the currently selected store IDs.
                    Dim IsNewHeader = PurchaseID_ = Nothing
                    If IsNewHeader Then
                        ' OUTPUT INSERTED.ID returns the new header's ID as the first cell of the
                        ' result. Keeping it in PurchaseID_ makes later saves of the same request
                        ' update the header instead of inserting another.
                        Dim tblHeader As DataTable = DataModule.DoStandardProcedure("INSERT INTO Warehousing_Relation (Store_FromID, Store_ToID, Date_Relation, Time_Relation, UserID) OUTPUT INSERTED.ID SELECT " _
                                                                & CB_fromStore_Request.SelectedValue & "," & CB_toStore_Request.SelectedValue & "," & DataModule.TodayDate & "," & DataModule.CurrentTime & "," & PermisionModule.CurrentUser.UserID & " ", True, True, True, 30, False, True)
                        PurchaseID_ = tblHeader.Rows(0).Item(0)
                    Else
                        Dim InsertPuchase = DataModule.DoStandardProcedure("UPDATE Warehousing_Relation SET Store_FromID= " & CB_fromStore_Request.SelectedValue & ",Store_ToID= " & CB_toStore_Request.SelectedValue _
                                        & " WHERE Warehousing_Relation.ID='" & PurchaseID_.ToString & "' ", False, True, True, 30, False, True)
                    End If
                    ' Validation and stamping happen in one pass. A row with an empty quantity
                    ' (Nothing, DBNull, or empty once commas are removed, so "1,000" counts as
                    ' filled) ends the whole save at that row. By then the header has already been
                    ' written and the earlier rows stamped.
                    For Each CurrentRow As DataGridViewRow In DGV_PurchaseOrder.Rows
                        If CurrentRow.Cells(Col_Quantity_Request.Name).Value Is Nothing OrElse CurrentRow.Cells(Col_Quantity_Request.Name).Value Is DBNull.Value OrElse CurrentRow.Cells(Col_Quantity_Request.Name).Value.ToString.Replace(",", "") = "" Then
                            Dim Chk = MsgBox("خطا : در لیست موجودی کل قفای کالا خطا وجود دارد ، آیا مایل به استعلام مجدد هستید ؟", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                            Exit Sub
                        End If

                        ' Each row receives the header ID and both store IDs, which links the
                        ' saved rows to their Warehousing_Relation header.
                        CurrentRow.Cells(Col_PurchaseOrderID_.Name).Value = PurchaseID_
                        CurrentRow.Cells(Col_FromStoreID_Request_.Name).Value = CB_fromStore_Request.SelectedValue
                        CurrentRow.Cells(Col_ToStoreID_Request_.Name).Value = CB_toStore_Request.SelectedValue
                    Next

                    If DataModule.UpdateDataTable(DGV_PurchaseOrder.DataSource, "رکوردی برای ذخیره شدن وجود ندارد  پیغام سیستم " & PurchaseID_.ToString & "' ", False, Nothing) Then
                        MsgBox("ذخیره با موفقیت انجام شد ", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                        ' On success the request grid is reloaded through the search handler, with
                        ' SearchPurchase as sender.
                        Search_Click(SearchPurchase, Nothing)
                    Else
                        MsgBox("عملیات ذخیره سازی با مشکل مواجه شد ، از درستی و کامل بودن اطلاعات سطرها و داده های جدول بالای صفحه اطمینان حاصل نمایید", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                    End If
                End If
            ElseIf sender.Name = SaveStoreButt.Name Then

                ' The inventory grid is saved the same way in both modes, and this branch does not
                ' reload it afterwards.
                Dim Done As Boolean
                If InLoadThread = True Then
                    Done = DataModule.UpdateDataTable(DGV_Inventory.DataSource, "رکوردی برای ذخیره شدن وجود ندارد", False, Nothing)
                Else
                    Done = DataModule.UpdateDataTable(DGV_Inventory.DataSource, "رکوردی برای ذخیره شدن وجود ندارد", False, Nothing)
                End If


                If Done Then
                    MsgBox("ذخیره با موفقیت انجام شد ", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                Else
                    MsgBox("عملیات ذخیره سازی با مشکل مواجه شد ، از درستی و کامل بودن اطلاعات سطرها و داده های جدول بالای صفحه اطمینان حاصل نمایید", MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                End If
            ElseIf sender.Name = SaveStoreGood.Name Then
                ' Every row except the grid's uncommitted new-row placeholder must have a value in
                ' the TopicCol1 column. The first empty one stops the save before anything is
                ' written.
                For Each CurrentROw As DataGridViewRow In DGVStoreGood.Rows
                    If CurrentROw.IsNewRow Then
                        Continue For
                    End If
                    If CurrentROw.Cells(TopicCol1.Name).Value Is DBNull.Value OrElse CurrentROw.Cells(TopicCol1.Name).Value.ToString.Replace(",", "") = "" Then
                        MsgBox("خطا : قفسه وارد شده برای سطر صحیح نمی باشد", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                        Exit Sub
                    End If
                Next
                Dim Done As Boolean = DataModule.UpdateDataTable(DGVStoreGood.DataSource, "رکوردی برای ذخیره شدن وجود ندارد", False, Nothing)
                If Done Then
                    MsgBox("ذخیره با موفقیت انجام شد ", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                    ' After a successful save the store tables are rebuilt by CreateTableStore.
                    CreateTableStore()
                Else
                    MsgBox("عملیات ذخیره سازی با مشکل مواجه شد ، از درستی و کامل بودن اطلاعات سطرها و داده های جدول بالای صفحه اطمینان حاصل نمایید", MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                End If
            ElseIf sender.Name = SaveStoreIngredient.Name Then
                ' Same rule as the goods branch, applied to the ingredient grid's TopicCol3
                ' column.
                For Each CurrentROw As DataGridViewRow In DGVStoreIngredient.Rows
                    If CurrentROw.IsNewRow Then
                        Continue For
                    End If
                    If CurrentROw.Cells(TopicCol3.Name).Value Is DBNull.Value OrElse CurrentROw.Cells(TopicCol3.Name).Value.ToString.Replace(",", "") = "" Then
                        MsgBox("خطا : قفسه وارد شده برای سطر صحیح نمی باشد", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                        Exit Sub
                    End If
                Next
                Dim Done As Boolean = DataModule.UpdateDataTable(DGVStoreIngredient.DataSource, "رکوردی برای ذخیره شدن وجود ندارد", False, Nothing)
                If Done Then
                    MsgBox("ذخیره با موفقیت انجام شد ", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                    CreateTableStore()
                Else
                    MsgBox("عملیات ذخیره سازی با مشکل مواجه شد ، از درستی و کامل بودن اطلاعات سطرها و داده های جدول بالای صفحه اطمینان حاصل نمایید", MsgBoxStyle.MsgBoxRtlReading, "پیغام سیستم")
                End If
            End If

        Catch ex As Exception
            DataModule.ShowEx(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Checking GoodGroup hides Save and the specific-item controls. Unchecking shows them again,
    ''' but shows Save only if the user has access to at least one of the five listed forms; all
    ''' five checks are evaluated because Or does not short-circuit.
    ''' </summary>
    Private Sub SaveAllRowInvoice(ByVal sender As CheckBox, ByVal e As System.EventArgs) Handles GoodGroup.CheckedChanged
        If sender.Checked = True Then
            Save.Visible = False
            SpecificGood.Enabled = False
            CBSpecificStuff.Visible = False
            SerialTxt.Visible = False
        Else
            CBSpecificStuff.Visible = True
            SerialTxt.Visible = True
            SpecificGood.Enabled = True
            If PermisionModule.HasAccessToForm("dbo.Warehousing_Invoice") Or PermisionModule.HasAccessToForm("dbo.Warehousing_Invoice_Temp") Or PermisionModule.HasAccessToForm("dbo.Warehousing_StoreGood") Or PermisionModule.HasAccessToForm("dbo.Warehousing_StoreIngredient") Or PermisionModule.HasAccessToForm("dbo.Warehousing_Invoice_DeleteTemp") Then
                Save.Visible = True
            Else
                Save.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the specific-item combo and serial box together and clears the serial
    ''' text in both states. LB_Search is hidden only when the box is unchecked.
    ''' </summary>
    Private Sub SpecificGoodsInvoice(ByVal sender As CheckBox, ByVal e As System.EventArgs) Handles SpecificGood.CheckedChanged
        If sender.Checked Then
            CBSpecificStuff.Enabled = True
            SerialTxt.Enabled = True
            SerialTxt.Text = ""
        Else
            CBSpecificStuff.Enabled = False
            LB_Search.Visible = False
            SerialTxt.Enabled = False
            SerialTxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns the first matching row of one of two views, chosen by InLoadThread, filtered by
    ''' store and either by barcode (when StuffID is 0) or by StuffID. The function has no As
    ''' clause, so callers receive an Object. On error it reports the exception and returns Nothing.
    ''' </summary>
    Public Function GetStuffID(ByVal _StoreID As Integer, ByVal Barcode As String, Optional ByVal StuffID As Integer = 0)
        Try
            DataModule.MessageBox = ""
            Dim _searchStuff As DataTable
            Dim Condition As String
            If InLoadThread = True Then
                If StuffID = 0 Then
                    ' Single quotes in the barcode are doubled so the value stays inside the SQL
                    ' literal, e.g. A'1 becomes 'A''1'.
                    Condition = " AND vwWarehousing_KartableStuffOrder.Barcode='" & Replace(Barcode, "'", "''") & "' "
                Else
                    Condition = " AND vwWarehousing_KartableStuffOrder.StuffID=" & StuffID
                End If
                _searchStuff = DataModule.DoStandardProcedure("Select Top 1 * From vwWarehousing_KartableStuffOrder where vwWarehousing_KartableStuffOrder.StoreID=" & _StoreID & " " & Condition, True, True, True, 30, False, True)
            Else
                If StuffID = 0 Then
                    Condition = " AND vwWarehousing_KartableStuffInvoiceStore.Barcode='" & Replace(Barcode, "'", "''") & "' "
                Else
                    Condition = " AND vwWarehousing_KartableStuffInvoiceStore.StuffID=" & StuffID
                End If
                _searchStuff = DataModule.DoStandardProcedure("Select Top 1 * From vwWarehousing_KartableStuffInvoiceStore where vwWarehousing_KartableStuffInvoiceStore.StoreID=" & _StoreID & " " & Condition, True, True, True, 30, False, True)
            End If

            ' A missing table together with a stored message becomes an exception that the Catch
            ' reports. A missing table with no message is returned as Nothing without any report.
            If _searchStuff Is Nothing And DataModule.MessageBox <> "" Then
                Throw New Exception(DataModule.MessageBox)
            End If

            Return _searchStuff
        Catch ex As Exception
            DataModule.ShowEx(ex, True)
            Return Nothing
        End Try
    End Function

    Private Sub Controls_GotFocus(sender As Object, e As EventArgs) Handles CBSpecificStuff.GotFocus, SearchTxtIngredient.GotFocus, CBDetailAccountFacture.GotFocus, CBSpecificStuffInventory.GotFocus, CBDetailAccountFacture_.GotFocus
    End Sub

#End Region

End Class
End Namespace
