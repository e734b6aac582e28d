Imports System.Data.SqlClient
Imports CalraRel.DataSetMainTableAdapters
Imports LanviRa.FormPrintManager
Imports System.Math
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports SergeUtils.Pritelio

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Private FListOfFacutre As List(Of String)
    Private FListOfFactureRow As List(Of DataGridViewRow)

    Private Sub CBDetailAccounts1_Doc_Click(sender As ComboBox, e As System.EventArgs) Handles CBDetailAccounts1_Doc.Click, CBDetailAccounts2_Doc.Click
        ' The shared default instance is closed before any property is set, so the settings below
        ' apply to the instance that ShowDialog opens.
        My.Forms.SearchJorName.Close()
        My.Forms.SearchJorName.IDType = False
        If My.Forms.SearchJorName.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' An ID of 0 means nothing was chosen. It is stored as DBNull so the combo box is left
            ' empty instead of looking up key 0.
            sender.SelectedValue = IIf(My.Forms.SearchJorName.DetailAccountID = 0, DBNull.Value, My.Forms.SearchJorName.DetailAccountID)
        End If
    End Sub
    Private Sub DGV_Treasury_CellDoubleClick(sender As DataGridView, e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' A header click gives RowIndex -1, and Rows(-1) would throw.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        My.Forms.SearchJorName.Close()
        My.Forms.SearchJorName.OnlyActive = True
        If sender.Columns(e.ColumnIndex).Name = LedgerIDColPrimary.Name Then
            My.Forms.SearchJorName.IDType = True
            My.Forms.SearchJorName.ParentID = False
            If My.Forms.SearchJorName.ShowDialog = Windows.Forms.DialogResult.OK Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(My.Forms.SearchJorName.LedgerID = 0, DBNull.Value, My.Forms.SearchJorName.LedgerID)
            End If
        ElseIf sender.Columns(e.ColumnIndex).Name = ParentDetailAccountIDColPrimaryDetail.Name Then
            My.Forms.SearchJorName.IDType = False
            My.Forms.SearchJorName.ParentID = True
            If My.Forms.SearchJorName.ShowDialog = Windows.Forms.DialogResult.OK Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(My.Forms.SearchJorName.DetailAccountID = 0, DBNull.Value, My.Forms.SearchJorName.DetailAccountID)
            End If
        ElseIf sender.Columns(e.ColumnIndex).Name = UserIDsCol.Name Or sender.Columns(e.ColumnIndex).Name = FullUserIDsCol.Name Or sender.Columns(e.ColumnIndex).Name = AmountUserIDsCol.Name Then
            My.Forms.SearchJoringName.Close()
            ' A DBNull cell does not assign UserIDs here.
            If Not sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then
                My.Forms.SearchJoringName.UserIDs = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If
            If My.Forms.SearchJoringName.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' An empty selection is stored as DBNull, not as an empty value.
                If My.Forms.SearchJoringName.UserIDs Is Nothing OrElse My.Forms.SearchJoringName.UserIDs.Length = 0 Then
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                Else
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = My.Forms.SearchJoringName.UserIDs
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by six grids, and columns are matched by name only. Resetting the cell keeps the grid
    ''' from raising the same error again for the bad value.
    ''' </summary>
    Private Sub DGV_DataError(sender As DataGridView, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
        Handles DGV_Treasury.DataError, DGVDoc_Doc.DataError, DGV_Stuff.DataError, DGVPrimaryCode.DataError, DGV_Facture.DataError, DGV_Inventory.DataError
        ' Any exception raised inside this handler goes to HandleException instead of escaping the
        ' grid event.
        Try
            If sender.Columns(e.ColumnIndex).Name = CustomerNameCol.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Guid.Empty
            ElseIf sender.Columns(e.ColumnIndex).Name = CustomerIDCol.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Guid.Empty
            ElseIf sender.Columns(e.ColumnIndex).Name = RecorderIDCol_Doc.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            ElseIf sender.Columns(e.ColumnIndex).Name = Col_ReceivedDate_Treasury.Name Then
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                ' Drops the pending edit as well. The returned result is not used.
                Dim Ret As Boolean = sender.CancelEdit()
            Else
                ' Shows the column name, the error text and the raw value before the cell is
                ' cleared.
                MsgBox(sender.Columns(e.ColumnIndex).Name & " : " & e.Exception.Message & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            End If
        Catch ex As Exception
            HandleException(ex, True)
        End Try
    End Sub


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

    Private Sub Butt_Porsant_Click(sender As Object, e As System.EventArgs) Handles Butt_Porsant.Click
        ' Closed first so the modal dialog opens from its default instance again.
        My.Forms.PorsantForm.Close()
        Dim Result As DialogResult = My.Forms.PorsantForm.ShowDialog()
    End Sub

End Class
End Namespace
