Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    Private EditingDT As Boolean
    Dim DTPurchase As DataTable
    Private MoreThanOneBarcode As Boolean
    Private blnWithOutBarcode As Boolean
    Public Sub ResetRadif(ByVal DGV As DataGridView)
        Try
            Dim i As Integer = 0
            If DGV_SelectedStuffs.Rows.Count > 0 Then
                EditingDT = True
                For Each DTR As DataRow In DGV.DataSource.Rows
                    DGV.DataSource.Rows(i).Item(RadifCol.DataPropertyName) = i + 1
                    i += 1

                Next
                EditingDT = False
                DGV.Sort(DGV.Columns(RadifCol.Name), System.ComponentModel.ListSortDirection.Ascending)
            End If

            For i = 0 To DGV_SelectedStuffs.Rows.Count - 1
                For j As Integer = 0 To DGV_SelectedStuffs.Columns.Count - 1
                    DGV_SelectedStuffs.Rows(i).Cells(j).Style.BackColor = Color.White
                    DGV_SelectedStuffs.Rows(i).Cells(j).Style.SelectionBackColor = Color.Blue
                Next
            Next
        Catch ex As Exception
            LogError(ex, True)
        End Try
    End Sub
#Region "Methods"
    Private Sub SearchStuffTxt_KeyDown(sender As TextBox, e As KeyEventArgs) Handles SearchStuffTxt.KeyDown
        Dim msgType As String

        If e Is Nothing OrElse e.KeyCode = Keys.Enter Then
            If sender.Name = SearchStuffTxt.Name Then
                Dim dt As DataTable = New DataTable
                Dim SearchStr As String = ""
                Dim SearchText As String = Replace(sender.Text, "'", "''")
                If StuffUnitsDT.Select("UnitLevel='1'").Length > 0 Then
                    If sender.Text IsNot Nothing AndAlso sender.Text <> "" Then SearchStr = " and (Barcode.Barcode = '" & UCase(SearchText) & "' OR UCASE(Barcode.Barcode)='" & UCase(SearchText) & "' OR [Stuff Units].UnitCaption='" & SearchText & "')"
                    dt = ValtetecDataBase.GetData(DefaultQueries(2) & " where StuffCategories.TypeID ='2' and Isnull([Stuff Units].UnatLevel,1)=1 and [Stuff].typeid=2 and [stuff].active=1 " & SearchStr, True, True, True, 30, False, True)
                    If sender.Text IsNot Nothing AndAlso sender.Text <> "" Then SearchStr = " and (Barcode.Barcode = '" & UCase(SearchText) & "' OR UCASE(Barcode.Barcode)='" & UCase(SearchText) & "' OR [Stuff].stuffcaption='" & SearchText & "')"
                    If dt IsNot Nothing Then dt.Merge(CType(ValtetecDataBase.GetData(DefaultQueries(2) & " where StuffCategories.TypeID ='2' and Isnull([Stuff Units].UnatLevel,1)>1 and Active=1 and unitid=1 " & SearchStr, True, True, True, 30, False, True), DataTable))
                Else
                    If CompanySetting.EnableMultiBarcodes Then
                        If sender.Text IsNot Nothing AndAlso sender.Text <> "" Then SearchStr &= " and (Barcode.Barcode = '" & UCase(SearchText) & "' OR UCASE(Barcode.Barcode)='" & UCase(SearchText) & "' OR [Stuff Units].UnitCaption='" & SearchText & "')"
                        dt = ValtetecDataBase.GetData(DefaultQueries(2) & " where StuffCategories.TypeID ='2' and Isnull([Stuff Units].UnatLevel,1)=1 and [Stuff].typeid=2 and [stuff].active=1 " & SearchStr, True, True, True, 30, False, True)
                    Else
                        SearchStr &= "" & Hex(CompanySetting.CurrentStore.StoreID) & ""
                        If sender.Text IsNot Nothing AndAlso sender.Text <> "" Then SearchStr &= " and (Barcode.Barcode = '" & UCase(SearchText) & "' OR UCASE(Barcode.Barcode)='" & UCase(SearchText) & "' OR [Stuff Units].UnitCaption='" & SearchText & "')"
                        dt = ValtetecDataBase.GetData(DefaultQueries(2) & " where StuffCategories.TypeID ='2' and Isnull([Stuff Units].UnatLevel,1)>0 and [stuff].active=1 " & SearchStr, True, True, True, 30, False, True)
                    End If

                End If
                Dim Dr = DTPurchase.NewRow

                If dt Is Nothing And ErrorMessage <> "" Then
                    Dim result As MsgBoxResult = MsgBox(ErrorMessage, MsgStyle, MsgCaption)
                Else
                    If dt IsNot Nothing AndAlso dt.Rows.Count = 1 Then
                        Dim Barcode As Byte()
                        If Not dt.Rows(0)("Barcode") Is DBNull.Value Then Barcode = CType(dt.Rows(0)("Barcode"), Byte())
                        If Barcode IsNot Nothing AndAlso Barcode.Length = 1 Then
                            Dim Added As Boolean
                            For i As Integer = 0 To DTPurchase.Rows.Count - 1
                                If DTPurchase.Rows(i)("StuffID") = dt.Rows(0)("StuffID") Then
                                    Dim blnResult2 As String
                                    If blnWithOutBarcode AndAlso (FactoreTypeID = 2 Or FactoreTypeID = 3 Or FactoreTypeID = 5 Or FactoreTypeID = 7 Or FactoreTypeID = 8 Or FactoreTypeID = 12 Or FactoreTypeID = 11) AndAlso ((FactureDate <> TodayDate AndAlso CheckStock(dt.Rows(0)("StuffID"), Barcode(0), DTPurchase.Rows(i)("ProductQuantity") + 1, blnResult2, 0, FactureDate, FactureTime) = False) OrElse CheckStock(dt.Rows(0)("StuffID"), Barcode(0), DTPurchase.Rows(i)("ProductQuantity") + 1, blnResult2, 0, 0, 0) = False) Then
                                        Dim result As MsgBoxResult = MsgBox(blnResult2, vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, MsgCaption)
                                        Exit Sub
                                    End If
                                    DTPurchase.Rows(i)("ProductQuantity") += 1
                                    DTPurchase.Rows(i)("TotalAmount") = DTPurchase.Rows(i)("ProductQuantity") * DTPurchase.Rows(i)("Amount") * (1 - (DTPurchase.Rows(i)("Discount") / 100))
                                    Added = True
                                End If
                            Next
                            If Not Added Then
                                Dr("StuffID") = dt.Rows(0)("StuffID")
                                Dr("Amount") = dt.Rows(0)("Amount")
                                Dr("Barcode") = Barcode(0) * 10 + If(dt.Rows(0)("StuffID") Mod 10 = 0, 0, 1)
                                Dr("StuffCaption") = dt.Rows(0)("StuffCaption")
                                Dr("ProductQuantity") = 1
                                Dr("Offered") = 0
                                Dr("Discount") = 0
                                Dr("TotalAmount") = dt.Rows(0)("Amount")
                                Dr("FactureStoreID") = 0
                                Dr("AmountDiff") = 0
                                Dr("UnitPrice") = dt.Rows(0)("Amount")
                                Dr("NewPrice") = dt.Rows(0)("Amount")
                                If blnWithOutBarcode AndAlso (FactoreTypeID = 2 Or FactoreTypeID = 3 Or FactoreTypeID = 5 Or FactoreTypeID = 7 Or FactoreTypeID = 8 Or FactoreTypeID = 12 Or FactoreTypeID = 11) AndAlso ((FactureDate <> TodayDate AndAlso CheckStock(dt.Rows(0)("StuffID"), Barcode(0), 1, msgType, 0, FactureDate, FactureTime) = False) OrElse CheckStock(dt.Rows(0)("StuffID"), Barcode(0), 1, msgType, 0, 0, 0) = False) Then
                                    Dim result As MsgBoxResult = MsgBox(msgType, vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, MsgCaption)
                                    Exit Sub
                                End If
                                DTPurchase.Rows.Add(Dr)
                            End If
                        ElseIf Barcode Is Nothing Then
                            Dr("StuffID") = dt.Rows(0)("StuffID")
                            Dr("Amount") = dt.Rows(0)("Amount")
                            Dr("Barcode") = 0
                            Dr("StuffCaption") = dt.Rows(0)("StuffCaption")
                            Dr("ProductQuantity") = 1
                            Dr("Offered") = 0
                            Dr("Discount") = 0
                            Dr("TotalAmount") = dt.Rows(0)("Amount")
                            Dr("FactureStoreID") = 0
                            Dr("AmountDiff") = 0
                            Dr("UnitPrice") = dt.Rows(0)("Amount")
                            Dr("NewPrice") = dt.Rows(0)("Amount")
                            DTPurchase.Rows.Add(Dr)
                        Else
                            DGVStuff.DataSource = dt
                        End If
                    ElseIf dt IsNot Nothing AndAlso dt.Rows.Count > 1 Then
                        DGVStuff.DataSource = dt
                    Else
                        If MoreThanOneBarcode Then
                            DGVStuff.DataSource = dt
                            Dim result As MsgBoxResult = MsgBox("این اجناس مشابه بارکد وارد شده دارند لطفا یکی را انتخاب کنید", vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, MsgCaption)
                        Else
                            MsgBox("این جنس در قاعده اطلاعاتی موجود نمیباشد", vbCritical + vbQuestion + vbMsgBoxRight + vbMsgBoxRtlReading, MsgCaption)
                            Exit Sub
                        End If
                    End If
                End If
                DGV_SelectedStuffs.DataSource = DTPurchase
                ResetRadif(DGV_SelectedStuffs)
                If FactoreTypeID = 2 Then
                    For i As Integer = 0 To DTPurchase.Rows.Count - 1
                        FactorDtgr_CellValueChanged(DGV_SelectedStuffs, New DataGridViewCellEventArgs(DGV_SelectedStuffs.Columns(StoreIDCol.Name).Index, i))
                    Next
                End If
                CalFacture(0)
                sender.Text = ""
                CBType.SelectedValue = DBNull.Value
                CBParentType.SelectedValue = DBNull.Value
            End If
        End If
    End Sub

    Private Sub cStoreIDCol_MenuitemClick(ToolStripMenuItem As ToolStripMenuItem, e As EventArgs)
        Dim rowindex As Integer = ToolStripMenuItem.Tag
        DGV_SelectedStuffs.Rows(CInt(ToolStripMenuItem.Tag.ToString.Split(",")(0))).Cells(StoreIDCol.Name).Value = ToolStripMenuItem.Tag.ToString.Split(",")(1)
    End Sub
    Private Sub cUnitIDCol_MenuitemClick(ToolStripMenuItem As ToolStripMenuItem, e As EventArgs)
        Dim rowindex As Integer = ToolStripMenuItem.Tag
        DGV_SelectedStuffs.Rows(CInt(ToolStripMenuItem.Tag.ToString.Split(",")(0))).Cells(UnitIDCol.Name).Value = ToolStripMenuItem.Tag.ToString.Split(",")(1)
    End Sub
#End Region
End Class
End Namespace
