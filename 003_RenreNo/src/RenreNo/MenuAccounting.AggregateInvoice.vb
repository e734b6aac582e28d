' Moved out of MenuAccounting.SettingGrids.vb: the aggregate invoice, which opens SelectedFacture.
Imports System.Data.SqlClient

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one combined sales invoice from the checked rows of DGV_Facture. CurrentMainData is
    ''' replaced before any check, so a rejected selection still leaves a fresh MainData with
    ''' FactureType 14.
    ''' </summary>
    Private Sub AddFacture_Clicked(sender As Button, e As EventArgs) _
        Handles Butt_AggregateInvoice.Click
        CurrentMainData = New MainData
        CurrentMainData.FactureType = 14
        FListOfFacutre = New List(Of String)
        Dim RepetitiveNum As New List(Of String)
        Dim CanceledNum As New List(Of String)
        Dim ReservedNum As New List(Of String)
        FListOfFactureRow = New List(Of DataGridViewRow)
        For I As Integer = 0 To DGV_Facture.RowCount - 1
            Dim Row = DGV_Facture.Rows(I)
            ' A row counts as selected only when both its check box and its facture ID hold a
            ' value. A DBNull in either one skips the row.
            Dim SelFacture As Boolean = If(Row.Cells(Col_SelFacture.Name).Value Is DBNull.Value OrElse _
                Row.Cells(FactureIDCol.Name).Value Is DBNull.Value, False, _
                CBool(Row.Cells(Col_SelFacture.Name).Value))
            If SelFacture Then
                FListOfFacutre.Add(Row.Cells(FactureIDCol.Name).Value.ToString)
                FListOfFactureRow.Add(Row)
                ' A set Col_Reserved flag puts the row under the "repeated" message. A true
                ' Col_InvoiceNumber value puts it under the third message, and CancelCol under the
                ' cancelled one.
                If Not Row.Cells(Col_Reserved.Name).Value Is DBNull.Value AndAlso _
                    Row.Cells(Col_Reserved.Name).Value Then
                    RepetitiveNum.Add(Row.Cells(FactureNumberInYearCol.Name).Value.ToString)
                End If
                If Not Row.Cells(Col_InvoiceNumber.Name).Value Is DBNull.Value AndAlso _
                    Row.Cells(Col_InvoiceNumber.Name).Value Then
                    ReservedNum.Add(Row.Cells(FactureNumberInYearCol.Name).Value.ToString)
                End If
                If Not Row.Cells(CancelCol.Name).Value Is DBNull.Value AndAlso _
                    Row.Cells(CancelCol.Name).Value Then
                    CanceledNum.Add(Row.Cells(FactureNumberInYearCol.Name).Value.ToString)
                End If
            End If
        Next
        ' The checks run in a fixed order: nothing selected, then Col_Reserved, then cancelled,
        ' then Col_InvoiceNumber. Only the first one that matches is reported.
        If FListOfFacutre.Count = 0 Then
            MsgBox("هیچ فاکتوری برای صدور فاکتور فروش تجمیعی انتخاب نشده است!", _
                 MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                 MsgTitle)
        ElseIf RepetitiveNum.Count > 0 Then
            ' Each number is followed by a tab, and numbers after the first are preceded by "، ".
            ' For example, 12 and 15 give "12" tab "، 15" tab.
            Dim FNum$ = "عملیات انجام نشد. شماره های فاکتور " & vbCr
            For I As Integer = 0 To RepetitiveNum.Count - 1
                If I > 0 Then FNum &= "، "
                FNum &= RepetitiveNum(I) & vbTab
            Next
            Dim Result As MsgBoxResult = MsgBox(FNum & vbCr & "تکراری می باشند", _
                MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                MsgTitle)
        ElseIf CanceledNum.Count > 0 Then
            Dim FNum$ = "عملیات انجام نشد. شماره های فاکتور " & vbCr
            For I As Integer = 0 To CanceledNum.Count - 1
                If I > 0 Then FNum &= "، "
                FNum &= CanceledNum(I) & vbTab
            Next
            Dim Result As MsgBoxResult = MsgBox(FNum & vbCr & "باطل شده اند", _
                MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                MsgTitle)
        ElseIf ReservedNum.Count > 0 Then
            Dim FNum$ = "عملیات انجام نشد. شماره های فاکتور " & vbCr
            For I As Integer = 0 To ReservedNum.Count - 1
                If I > 0 Then FNum &= "، "
                FNum &= ReservedNum(I) & vbTab
            Next
            Dim Result As MsgBoxResult = MsgBox(FNum & vbCr & "احکام شده اند", _
                MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                MsgTitle)
        Else
            CurrentMainData.ListOfNum = New List(Of ListOfNum)
            ' This starts as Guid.Empty, so the first row sets the reference and every later row
            ' must share its BuyFactureID.
            Dim ReferenceBuyFactureID As Guid
            For I As Integer = 0 To FListOfFactureRow.Count - 1
                Dim DataAdd As DataRow = DirectCast(FListOfFactureRow(I).DataBoundItem, DataRowView).Row
                Dim TmpTableAddFacture As List(Of ListOfNum) = GetListOfNum(DataAdd)
                If ReferenceBuyFactureID <> Guid.Empty AndAlso ReferenceBuyFactureID <> CType(DataAdd("BuyFactureID"), Guid) Then
                    Dim Result As MsgBoxResult = MsgBox("نمی توان فاکتورهای فروش انتخاب شده مربوط به دو فاکتور خرید می باشند", _
                        MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                        MsgTitle)
                    ' Leaving here keeps the items already added from earlier rows in
                    ' CurrentMainData.ListOfNum.
                    Exit Sub
                End If
                ReferenceBuyFactureID = CType(DataAdd("BuyFactureID"), Guid)
                ' Every item returned for a row gets that row's count, price and codes. A DBNull
                ' count or price becomes 0.
                For J As Integer = 0 To TmpTableAddFacture.Count - 1
                    TmpTableAddFacture(J).ProductCount = If(DataAdd("ProductCount") Is DBNull.Value, 0, DataAdd("ProductCount"))
                    TmpTableAddFacture(J).BuyFacturePriceForEach = If(DataAdd("BuyFacturePriceForEach") Is DBNull.Value, 0, DataAdd("BuyFacturePriceForEach"))
                    ' With NumCode "A1" and GoodsNumCode "B2" this gives "کد وزارت : A1،کد کالا :
                    ' B2". If only GoodsNumCode is set, the text starts with "،".
                    TmpTableAddFacture(J).NumCode = If(DataAdd("NumCode") Is DBNull.Value, "", "کد وزارت : " & DataAdd("NumCode"))
                    TmpTableAddFacture(J).NumCode &= If(DataAdd("GoodsNumCode") Is DBNull.Value, "", "،کد کالا : " & DataAdd("GoodsNumCode"))
                Next
                CurrentMainData.ListOfNum.AddRange(TmpTableAddFacture)
            Next
            CBFactoreType.SelectedValue = FactureType.Invoice
            CurrentMainData.CurrentFacture = New SQLFacture
            CurrentMainData.CurrentFacture.BuyFactureID = ReferenceBuyFactureID
            CurrentMainData.CurrentBuyFacture = SelectedFacture.BuyFactureID
            CurrentMainData.NewFacture = True
            ' Reuses the customer cell handler, passing the button as sender and Nothing as the
            ' event arguments.
            CustomerName_Facture_Cell_CellMouseDoubleClick(AddFactureButt, Nothing)
        End If
    End Sub
End Class
End Namespace
