Imports System.Data.SqlClient
Imports System.IO.Ports

Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits Form

    Private Sub ConfirmDataButt_Click(sender As Button, e As EventArgs) Handles SaveBespoken.Click, SaveGood.Click, SaveGoodType.Click, SaveGood_Ingredient.Click, SaveIngredientButt.Click, SaveIngredientTypeButt.Click, SavePackage.Click, SavePackage_Good.Click, SavePacking.Click, SaveScoop.Click
        Me.Cursor = Cursors.WaitCursor
        Try
        If sender.Name = SaveGoodType.Name Then
            For Each item As DataGridViewRow In DGVGoodType.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicCol1.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicCol1.Name).Value.ToString().Replace(".", "") = "") Then

                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
                If GlobalSetting.Settings.Ima_GoodType = True AndAlso item.Cells(ImaCol1.Name).Value Is DBNull.Value Then
                    MsgBox("รูปภาพ รายการ ไม่สมบูรณ์ ไม่สามารถบันทึกได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
            Next
            If GlobalSetting.GetChangedRows(DGVGoodType.DataSource, "", False, Nothing) Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_SizeType_DataGridView(True, True)
                GlobalSetting.Set_Good_DataGridView(True, True)
                SearchTxtGoodType_TextChanged(SearchTxtGoodType, Nothing)
                Dim dt As DataTable = GlobalSetting.ReadDataTable("Select * From GoodType", True, True, True, 30, False, True)
                Create_Good_Type_Butt(dt)
            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SaveIngredientButt.Name Then
            For Each item As DataGridViewRow In DGVIngredient.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicCol2.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicCol2.Name).Value.ToString().Replace(".", "") = "") Then
                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
            Next
            If DGVIngredient.RowCount > 0 Then
                For i As Integer = 0 To DGVIngredient.RowCount - 1
                    If Not DGVIngredient.Rows(i).IsNewRow AndAlso Not DGVIngredient.Rows(i).Cells(IngredientIDCol2.Name).Value Is DBNull.Value AndAlso Not DGVIngredient.Rows(i).Cells(PriceCol2.Name).Value Is DBNull.Value Then
                        DGVIngredient.Rows(i).Cells(PriceCol2.Name).Value *= GlobalSetting.DigitShow
                    End If

                Next
            End If
            Dim Saved As Boolean = GlobalSetting.GetChangedRows(DGVIngredient.DataSource, "", False, Nothing)
            SearchTxtGoodType_TextChanged(SearchTxtIngredient, Nothing)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Ingredient_DatagridView(True, True)
            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SaveIngredientTypeButt.Name Then
            For Each item As DataGridViewRow In DGVIngredientType.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicColIngredientType.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicColIngredientType.Name).Value.ToString().Replace(".", "") = "") Then
                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
            Next
            Dim Saved As Boolean = GlobalSetting.GetChangedRows(DGVIngredientType.DataSource, "", False, Nothing)
            SearchTxtGoodType_TextChanged(SearchTxtIngredientType, Nothing)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Ingredient_DatagridView(True, True)

            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SaveGood.Name Then
            Dim Dct As New List(Of String)
            For Each item As DataGridViewRow In DGVGood.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicCol3.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicCol3.Name).Value.ToString().Replace(".", "") = "") Then
                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                If CBPicShow.Checked AndAlso GlobalSetting.Settings.Ima_GoodType = True AndAlso item.Cells(ImaCol3.Name).Value Is DBNull.Value Then
                    MsgBox(item.Cells(TopicCol3.Name).Value & " รูปภาพรายการไม่สมบูรณ์ ไม่สามารถบันทึกได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                If (item.Cells(PriceCol3.Name).Value Is DBNull.Value) OrElse (item.Cells(PriceCol3.Name).Value.ToString().Replace(".", "") = "") Then
                    MsgBox(item.Cells(TopicCol3.Name).Value & " กรุณาตั้งราคาก่อนบันทึก", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                If item.Cells(GoodTypeIDCol3.Name).Value Is DBNull.Value Then
                    MsgBox(item.Cells(TopicCol3.Name).Value & " กรุณาเลือกประเภทสินค้า", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                If item.Cells(LayOutIDCol3.Name).Value Is DBNull.Value Then
                    MsgBox(item.Cells(TopicCol3.Name).Value & " กรุณาเลือกที่จัดเก็บสินค้า", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Try
                    Dim x As Int64 = Convert.ToInt64(item.Cells(PriceCol3.Name).Value)
                    If x < 0 Then
                        MsgBox(item.Cells(TopicCol3.Name).Value & " ไม่สามารถบันทึกราคาติดลบได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(item.Cells(TopicCol3.Name).Value & " ราคาไม่ถูกต้อง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Try
                    If Not item.Cells(SizeTypeIDCol3.Name).Value Is DBNull.Value Then
                        Dim x As Int64 = Convert.ToInt64(item.Cells(SizeTypeIDCol3.Name).Value)
                        If x > 2 Then
                            MsgBox(item.Cells(TopicCol3.Name).Value & " ไม่พบประเภท", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    If item.Cells(SizeTypeIDCol3.Name).Value <> "" Then
                        MsgBox(item.Cells(TopicCol3.Name).Value & " ไม่พบประเภท", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End Try
                If Dct.FindIndex(Function(ByVal s As String) s = item.Cells(TopicCol3.Name).Value) > -1 Then
                    MsgBox("ชื่อรายการ (" & item.Cells(TopicCol3.Name).Value & ") ถูกใช้งานอยู่ " & vbCrLf & "ไม่สามารถใช้ชื่อนี้ในรายการใหม่ได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    Dct.Add(item.Cells(TopicCol3.Name).Value)
                End If
            Next
            Dim GoodTable As DataTable = DGVGood.DataSource
            If GoodTable.Rows.Count > 0 Then
                For i As Integer = 0 To GoodTable.Rows.Count - 1
                    If GoodTable.Rows(i).RowState = DataRowState.Deleted Then Continue For
                    If Not GoodTable.Rows(i).Item(PriceCol3.DataPropertyName) Is DBNull.Value Then
                        GoodTable.Rows(i).Item(PriceCol3.DataPropertyName) *= GlobalSetting.DigitShow
                    End If
                    If Not GoodTable.Rows(i).Item(TaxCol3.DataPropertyName) Is DBNull.Value Then
                        GoodTable.Rows(i).Item(TaxCol3.DataPropertyName) *= GlobalSetting.DigitShow
                    End If
                    If Not GoodTable.Rows(i).Item(OldPriceCol.DataPropertyName) Is DBNull.Value Then
                        GoodTable.Rows(i).Item(OldPriceCol.DataPropertyName) *= GlobalSetting.DigitShow
                    End If
                Next
            End If
            Dim LimitTxt As String = " "
            If RBOffLine Then
                LimitTxt += " AND Count<>-2 AND Count<>-3"
            End If
            Dim Saved As Boolean = GlobalSetting.GetChangedRows(GoodTable, "Select * From Good Where (Status='1')" & LimitTxt & "", False, Nothing)
            SearchTxtGoodType_TextChanged(SearchTxtGood, Nothing)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Good_DataGridView(True, True)
            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SaveGood_Ingredient.Name Then
            For Each item As DataGridViewRow In DGVGood_Ingredient.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If item.Cells(QuantityCol4.Name).Value Is DBNull.Value OrElse item.Cells(QuantityCol4.Name).Value.ToString().Replace(".", "") = "" OrElse item.Cells(QuantityCol4.Name).Value <= 0 Then

                    MsgBox("จำนวนไม่สามารถต่ำกว่า 1 ได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
            Next
            If RBGood.Checked Then
                If GlobalSetting.GetChangedRows(DGVGood_Ingredient.DataSource, "", False, Nothing) Then
                    Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                    CBGood_SelectedIndexChanged(CBGood, Nothing)
                Else
                    MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                End If
            ElseIf RBBespoken.Checked Then
                If GlobalSetting.GetChangedRows(DGVGood_Ingredient.DataSource, "", False, Nothing) Then
                    Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                    CBGood_SelectedIndexChanged(CBGood, Nothing)
                Else
                    MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                End If
            ElseIf RBIngredient.Checked Then
                If GlobalSetting.GetChangedRows(DGVGood_Ingredient.DataSource, "", False, Nothing) Then
                    Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                    CBGood_SelectedIndexChanged(CBGood, Nothing)
                Else
                    MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                End If
            End If
        ElseIf sender.Name = SaveBespoken.Name Then
            For Each item As DataGridViewRow In DGVBespoken.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicCol_Bes.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicCol_Bes.Name).Value.ToString().Replace(".", "") = "") Then

                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
                Try
                    If item.Cells(PriceCol_Bes.Name).Value Is DBNull.Value Then
                        item.Cells(PriceCol_Bes.Name).Value = 0
                    End If
                    Dim x As Int64 = Convert.ToInt64(item.Cells(PriceCol_Bes.Name).Value)
                    If x < 0 Then
                        MsgBox(item.Cells(TopicCol_Bes.Name).Value & " ไม่สามารถบันทึกราคาติดลบได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(item.Cells(TopicCol_Bes.Name).Value & " ราคาไม่ถูกต้อง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")

                    Exit Sub
                End Try
            Next
            If DGVBespoken.RowCount > 0 Then
                For i As Integer = 0 To DGVBespoken.RowCount - 1
                    If DGVBespoken.Rows(i).IsNewRow = False AndAlso DGVBespoken.Rows(i).Cells(BespokenIDCol.Name).Value IsNot DBNull.Value Then
                        DGVBespoken.Rows(i).Cells(PriceCol_Bes.Name).Value *= GlobalSetting.DigitShow
                    End If

                Next
            End If
            Dim Saved As Boolean = GlobalSetting.GetChangedRows(DGVBespoken.DataSource, "", False, Nothing)
            SearchTxtGoodType_TextChanged(SearchTxtBespoken, Nothing)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Bespoken_DataGridView(True, True)

            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SaveScoop.Name Then
            For Each item As DataGridViewRow In DGVScoops.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicCol6.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicCol6.Name).Value.ToString().Replace(".", "") = "") Then
                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
                If item.Cells(ImaCol6.Name).Value Is DBNull.Value Then
                    MsgBox(item.Cells(TopicCol6.Name).Value & " รูปภาพ (นม) ไม่สมบูรณ์ ไม่สามารถบันทึกได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
                If item.Cells(ImaFruitCol6.Name).Value Is DBNull.Value Then
                    MsgBox(item.Cells(TopicCol6.Name).Value & " รูปภาพ ไม่สมบูรณ์ ไม่สามารถบันทึกได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
            Next
            Dim Saved As Boolean = GlobalSetting.GetChangedRows(DGVScoops.DataSource, "", False, Nothing)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Scoops_DatagridView(True, True)
            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SavePacking.Name Then
            For Each item As DataGridViewRow In DGVPackings.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicCol7.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicCol7.Name).Value.ToString().Replace(".", "") = "") Then
                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
                If item.Cells(ImaCol7.Name).Value Is DBNull.Value Then
                    MsgBox(item.Cells(TopicCol7.Name).Value & " รูปภาพ ไม่สมบูรณ์ ไม่สามารถบันทึกได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
            Next
            Dim Saved As Boolean = GlobalSetting.GetChangedRows(DGVPackings.DataSource, "", False, Nothing)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Packing_DatagridView(True, True)
            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SavePackage.Name Then
            For Each item As DataGridViewRow In DGVPackage.Rows
                If item.IsNewRow Then
                    Continue For
                End If
                If (item.Cells(TopicColPackage.Name).Value Is DBNull.Value) OrElse (item.Cells(TopicColPackage.Name).Value.ToString().Replace(".", "") = "") Then
                    MsgBox("กรุณาเลือกรายการให้ครสมบูรณ์", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End If
                Try
                    Dim x As Int64 = Convert.ToInt64(item.Cells(PriceColPackage.Name).Value)
                    If x < 0 Then
                        MsgBox(item.Cells(TopicColPackage.Name).Value & " ไม่สามารถบันทึกราคาติดลบได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(item.Cells(TopicColPackage.Name).Value & " ราคาไม่ถูกต้อง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End Try
            Next
            If DGVPackage.RowCount > 0 Then
                For i As Integer = 0 To DGVPackage.RowCount - 1
                    If DGVPackage.Rows(i).IsNewRow = False AndAlso DGVPackage.Rows(i).Cells(PackageIDCol.Name).Value IsNot DBNull.Value Then
                        DGVPackage.Rows(i).Cells(PriceColPackage.Name).Value *= GlobalSetting.DigitShow
                    End If

                Next
            End If
            Dim Saved As Boolean = GlobalSetting.GetChangedRows(DGVPackage.DataSource, "", False, Nothing)
            SearchTxtGoodType_TextChanged(SearchTxtPackage, Nothing)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Package_DataGridView(True, True)

            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        ElseIf sender.Name = SavePackage_Good.Name Then
            Dim BTxt As String = "", NTxt As String = "", PriceTxt As String = "", PerTxt As String = ""
            Dim i As Integer = 0
            For Each item As DataGridViewRow In DGVPackageGood.Rows
                BTxt &= item.Cells(GoodIDCol6.Name).Value
                NTxt &= item.Cells(NumberCol6.Name).Value
                PriceTxt &= If(item.Cells(PriceCol6.Name).Value Is DBNull.Value, 0, item.Cells(PriceCol6.Name).Value * GlobalSetting.DigitShow)
                PerTxt &= If(item.Cells(DiscountPerCol6.Name).Value Is DBNull.Value, 0, item.Cells(DiscountPerCol6.Name).Value)
                If (i < DGVPackageGood.RowCount - 1) Then
                    BTxt &= "|"
                    NTxt &= "|"
                    PriceTxt &= "|"
                    PerTxt &= "|"
                End If
                Try
                    Dim x As Int64 = Convert.ToInt64(item.Cells(PriceCol6.Name).Value)
                    If x < 0 Then
                        MsgBox(item.Cells(TopicCol6.Name).Value & " ไม่สามารถบันทึกราคาติดลบได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(item.Cells(PriceCol6.Name).Value & " ราคาไม่ถูกต้อง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End Try
                Try
                    Dim x As Int64 = Convert.ToInt64(item.Cells(NumberCol6.Name).Value)
                    If x < 0 Then
                        MsgBox(item.Cells(TopicCol6.Name).Value & " ไม่สามารถบันทึกจำนวนติดลบได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(item.Cells(TopicCol6.Name).Value & " จำนวนไม่ถูกต้อง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End Try
                Try
                    Dim x As Int64 = Convert.ToInt64(item.Cells(DiscountPerCol6.Name).Value)
                    If x < 0 Then
                        MsgBox(item.Cells(DiscountPerCol6.Name).Value & " ติดลบไม่ได้", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Exit Sub
                    ElseIf x > 100 Then
                        MsgBox(item.Cells(DiscountPerCol6.Name).Value & " ค่าสูงสุด เท่ากับ 100", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(item.Cells(DiscountPerCol6.Name).Value & " % ส่วนลดไม่ถูกต้อง", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
                    Exit Sub
                End Try
                i += 1
            Next
            Dim Saved As Boolean = GlobalSetting.ReadDataTable("Call PackageGoodSet('" & BTxt.Replace("\", "\\").Replace("'", "''") & "','" & NTxt & "','" & PriceTxt & "','" & PerTxt & "', " & CBPackage.SelectedValue & ")", False, True, True, 30, False, True)
            If Saved Then
                Dim Rel = MsgBox("บันทึกรายการสำเร็จ", vbMsgBoxRight + vbMsgBoxRtlReading, "ยืนยันการบันทึก")
                GlobalSetting.Set_Package_DataGridView(True, True)
            Else
                MsgBox("ไม่มีการเปลี่ยนแปลง หรือไม่สามารถบันทึกได้ เนื่องจากรายการใหม่มีบาร์โค้ดซ้ำ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "เกิดข้อผิดพลาด")
            End If
        End If
        Finally
        Me.Cursor = Cursors.Default
        ConfirmDataButt_Run = False
        End Try
    End Sub
End Class
End Namespace
