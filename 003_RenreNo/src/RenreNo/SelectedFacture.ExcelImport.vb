Imports System.Data.OleDb

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

#Region " Variables "
    Dim DT_SelectedStuffs As DataTable

#End Region

#Region " Private Sub "
    Private Sub Butt_DelRegStore_Click(sender As Object, e As EventArgs) Handles Butt_DelRegStore.Click
        Dim Result As Boolean
        If FactoreTypeID = 14 Then
            Dim dt As DataTable = Database.ExecuteQuery("SELECT * FROM GoodsOutput WHERE Parent='" + ro(Col_Output_Mony).ToString + "'", True, True, True, 30, False, True)
            If dt.Rows.Count > 0 Then
                MsgBox(r_Ghabz_MoshtarakRa_DarKholase, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_DabMalPardakht)
            Else
                If ro(col_OutputFacture_FactorePurchaseDate) IsNot DBNull.Value Then
                    Dim MSGRES As DialogResult = MsgBox(r_AlaratEnsraf_Des, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_DabMalPardakht)
                    If MSGRES = DialogResult.Yes Then
                        Result = CBool(Database.ExecuteQuery("UPDATE GoodsOutput SET OutputFactorIDBuy=NULL WHERE StoreID=" + CStr(CurrentStore.ID) + " AND OutputFactorIDBuy='" + ro(Col_Output_Mony).ToString + "'", False, True, True, 30, False, True))
                    Else
                        Exit Sub
                    End If
                Else
                    Result = CBool(Database.ExecuteQuery("UPDATE GoodsOutput SET OutputFactorIDBuy=NULL WHERE OutputFactorIDBuy='" + ro(Col_Output_Mony).ToString + "'", False, True, True, 30, False, True))
                End If
            End If
        ElseIf FactoreTypeID = 15 Then
            If ro(Col_input_IsRequestOff) IsNot DBNull.Value AndAlso ro(Col_input_IsRequestOff) Then
                Result = CBool(Database.ExecuteQuery("UPDATE GoodsInput SET InputFactorRejoiID=NULL WHERE InputFactorRejoiID='" + ro(Col_Output_Mony).ToString + "'", False, True, True, 30, False, True))
            Else
                Result = CBool(Database.ExecuteQuery("UPDATE GoodsInput SET InputFactorIDSell=NULL WHERE InputFactorIDSell='" + ro(Col_Output_Mony).ToString + "'", False, True, True, 30, False, True))
            End If
        Else
            If ro(col_OutputFacture_FactorePurchaseIsCount) IsNot DBNull.Value AndAlso ro(col_OutputFacture_FactorePurchaseIsCount) Then
                Result = CBool(Database.ExecuteQuery("UPDATE GoodsInput SET InputFactorIDSellCount=NULL WHERE (InputFactorIDSellCount=" + ro(Col_Output_Mony).ToString + ") AND (StoreID=" + CStr(CurrentStore.ID) + ")", False, True, True, 120, False, True))
            Else
                Dim dr As MsgBoxResult = MsgBox(r_Ghabz_KharejiRa_DarKholase, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_DabMalPardakht)

                Exit Sub
            End If
        End If
        If Result Then
            Dim dr As MsgBoxResult = MsgBox(r_EdameTahvilMal & vbCrLf & r_DabDeRFactoreDigar, MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_Tahvil_Mojadad)
            DialogResult = DialogResult.OK
            Close()
        Else
            MsgBox(r_Tahvil_Mojushoakhar_Nashod, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_DabMalPardakht)
        End If
    End Sub

    Private Sub Butt_Excel_Import_Click(sender As Object, e As EventArgs) Handles Butt_Excel_Import.Click

        Dim excelFiles As OpenFileDialog = New OpenFileDialog()
        excelFiles.Filter = "Excel ('97-'03) (*.xls)|*.xls|Excel ('07-) (*.xlsx)|*.xlsx|All Files (*.*)|*.*"
        excelFiles.FilterIndex = 3
        excelFiles.RestoreDirectory = True

        If excelFiles.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim exceltb As New DataTable
            Dim oledbConn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + excelFiles.FileName + ";Extended Properties='Excel 12.0 Xml;HDR=No';")
            Dim sheetsName As String
            Dim oleda As OleDb.OleDbDataAdapter
            Try
                oledbConn.Open()
            Catch ex As Exception
                Dim dr As MsgBoxResult = MsgBox("Can not Read this file , please select anoher file", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_DabMalPardakht)
                Exit Sub
            End Try
            For Each sheet As DataRow In oledbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, {Nothing, Nothing, Nothing, "TABLE"}).Rows
                sheetsName = sheet.Item("TABLE_NAME").ToString()
                If Not sheetsName.EndsWith("_") Then
                    Try
                        oleda = New OleDbDataAdapter("select * from [" + sheetsName + "]", oledbConn)
                        oleda.Fill(exceltb)
                        Dim Res As MsgBoxResult = MsgBox(exceltb.Rows.Count)

                        Exit For
                    Catch ex As Exception
                        Dim dr As MsgBoxResult = MsgBox("Can not Read this file , please select anoher file", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_DabMalPardakht)
                        oledbConn.Dispose()
                        Exit Sub
                    End Try
                End If
            Next
            oledbConn.Dispose()
            For i As Integer = 0 To exceltb.Rows.Count - 1
                Dim Ro1 As DataRow = DT_SelectedStuffs.NewRow
                Ro1(Col_Stuff_Cmn_Radif) = i + 1
                If exceltb.Columns.Contains(Col_Stuff_Cmn_ID) Then
                    Ro1(Col_Stuff_Cmn_ID) = exceltb.Rows(i).Item(Col_Stuff_Cmn_ID)
                ElseIf exceltb.Columns.Contains(Col_Stuff_Cmn_Name) Then
                    Dim res = ListCommodity.ToList.FindIndex(Function(c As clsCommodity) CBool(IIf(c.Name = CStr(IIf(exceltb.Rows(i).Item(Col_Stuff_Cmn_Name) Is DBNull.Value, "0", exceltb.Rows(i).Item(Col_Stuff_Cmn_Name))), True, False)))
                    If res = -1 Then Continue For
                    Ro1(Col_Stuff_Cmn_ID) = ListCommodity(res).ID * 10
                End If
                If exceltb.Columns.Contains(Col_InputOutput_BarcodeID) Then
                    Ro1(Col_InputOutput_BarcodeID) = exceltb.Rows(i).Item(Col_InputOutput_BarcodeID)
                ElseIf exceltb.Columns.Contains("Col_Stuff_Cmn_BarCode") Then
                    Dim Rows As DataRow() = DT_Stuffs.Select("" & Col_InputOutput_ProductName & " = '" & FilterLiteral(exceltb.Rows(i).Item("Col_Stuff_Cmn_BarCode")) & "'")
                    Ro1(Col_InputOutput_BarcodeID) = Rows(0).Item(Col_InputOutput_BarcodeID)
                End If
                Ro1(Col_InputOutput_ProductName) = exceltb.Rows(i).Item(Col_InputOutput_ProductName)
                Ro1(Col_InputOutput_Count) = If(exceltb.Rows(i).Item(Col_InputOutput_Count) Is DBNull.Value, 0, exceltb.Rows(i).Item(Col_InputOutput_Count))
                If exceltb.Columns.Contains("PriceOfOneProduct") Then
                    Ro1("PriceOfOneProduct") = exceltb.Rows(i).Item("PriceOfOneProduct")
                ElseIf exceltb.Columns.Contains(SalafiDoreh_PriceOfOneProduct) Then
                    Dim Rows As DataRow() = EXCELTBPriceWithOffActually.Select("" & Col_InputOutput_ProductName & " = '" & FilterLiteral(exceltb.Rows(i).Item(SalafiDoreh_PriceOfOneProduct)) & "'")
                    Ro1("PriceOfOneProduct") = Rows(0).Item("PriceOfOneProduct")
                End If
                If exceltb.Columns.Contains(Col_Sanad_RagmBaseMablagh) Then
                    Ro1(Col_Sanad_RagmBaseMablagh) = exceltb.Rows(i).Item(Col_Sanad_RagmBaseMablagh)
                Else
                    Ro1(Col_Sanad_RagmBaseMablagh) = Ro1(Col_InputOutput_Count) * If(Ro1("PriceOfOneProduct") Is DBNull.Value, 0, Ro1("PriceOfOneProduct"))
                End If
                Ro1(Col_InputOutput_PriceWithOffActually) = If(exceltb.Columns.Contains(Col_InputOutput_PriceWithOffActually), exceltb.Rows(i).Item(Col_InputOutput_PriceWithOffActually), 0)
                Ro1(Col_InputOutput_TotalPrice) = If(exceltb.Columns.Contains(Col_InputOutput_TotalPrice), exceltb.Rows(i).Item(Col_InputOutput_TotalPrice), 0)
                Ro1(Col_InputOutput_TotalPriceWithOff) = If(exceltb.Columns.Contains(Col_InputOutput_TotalPriceWithOff), exceltb.Rows(i).Item(Col_InputOutput_TotalPriceWithOff), 0)
                Ro1(Col_Stuff_Cmn_ComboName) = If(exceltb.Columns.Contains(Col_Stuff_Cmn_ComboName), exceltb.Rows(i).Item(Col_Stuff_Cmn_ComboName), DBNull.Value)
                DT_SelectedStuffs.Rows.Add(Ro1)

            Next

            DGV_SelectedStuffs.DataSource = DT_SelectedStuffs
            DGV_SelectedStuffs_Change = True
            ResetRadif(DGV_SelectedStuffs)
            If FactoreTypeID = 2 Then
                For i As Integer = 0 To DT_SelectedStuffs.Rows.Count - 1
                    Dim eee As New DataGridViewCellEventArgs(DGV_SelectedStuffs.Columns(StoreIDCol.Name).Index, i)
                    FactorDtgr_CellValueChanged(DGV_SelectedStuffs, eee)
                Next
            End If

            CalFacture(0)
        End If
    End Sub

    Private Shared Function FilterLiteral(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
#End Region
End Class
End Namespace
