' Loads a chosen archived order into the form's goods grid and detail fields, numbers and colours
' the goods rows, and opens the special-order dialog for a good. A click or cell entry on the
' archive grid copies the row's columns into the one-row summary grid and its text fields into the
' text boxes. It then builds the goods table for the current invoice kind and renumbers it through
' ResetRadif. The shared catchRowChange flag lets one archive event do the work and makes the next
' one only re-arm it. LastBespoken is rebuilt by ShowSearchSpecialOrder before the dialog reads
' it.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports RenreNo.MainForm.SelectedOrder
Imports System.Runtime.CompilerServices
Imports RenreNo.MainForm.ClsStyle
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Diagnostics.Eventing
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports SergeUtils
Imports TaxCollectData.Library

Namespace RenreNo
Partial Public Class SelectedOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the numeric type to a short title: 1 gives "W", 2 "P", 3 "OI", 4 "&amp;", 5 "I". Any
    ''' other value, including 0, gives an empty string.
    ''' </summary>
    Private Function Facture_Title(ByVal tmp_type As Integer) As String
        If tmp_type = 4 Then
            Return "&"
        ElseIf tmp_type = 2 Then
            Return "P"
        ElseIf tmp_type = 1 Then
            Return "W"
        ElseIf tmp_type = 5 Then
            Return "I"
        ElseIf tmp_type = 3 Then
            Return "OI"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Writes 1..n into the RowNum field of the grid's bound table in table order, then sorts the
    ''' grid on the Radif column. The DataSource must expose Rows, so it needs to be a DataTable.
    ''' Any exception goes to MOB.ShowMessage and is not rethrown.
    ''' </summary>
    Public Sub ResetRadif(ByVal DGV As DataGridView)
        Try
            ' This local shadows the Radif column field, so the column is reached through Me.Radif
            ' below.
            Dim Radif As Integer = 0

            For Each row As DataRow In DGV.DataSource.Rows
                DGV.DataSource.Rows(Radif).Item("RowNum") = Radif + 1
                Radif = Radif + 1
            Next row
            DGV.Sort(DGV.Columns(Me.Radif.Name), System.ComponentModel.ListSortDirection.Ascending)

            ' Colouring always runs over DGVGoods, whatever grid was passed in. In special-order
            ' search, rows with a BespokenIDs value turn lime. All other rows return to white with
            ' blue selection.
            For Radif = 0 To DGVGoods.Rows.Count - 1
                If SearchSpecialOrder Then
                    If Not DGVGoods.Rows(Radif).Cells(BespokenIDsCol_.Name).Value Is DBNull.Value Then
                        For c = 0 To DGVGoods.Columns.Count - 1
                            DGVGoods.Rows(Radif).Cells(c).Style.BackColor = Color.Lime
                            DGVGoods.Rows(Radif).Cells(c).Style.SelectionBackColor = Color.Lime
                        Next
                    Else
                        For c = 0 To DGVGoods.Columns.Count - 1
                            DGVGoods.Rows(Radif).Cells(c).Style.BackColor = Color.White
                            DGVGoods.Rows(Radif).Cells(c).Style.SelectionBackColor = Color.Blue
                        Next
                    End If
                Else
                    For c = 0 To DGVGoods.Columns.Count - 1
                        DGVGoods.Rows(Radif).Cells(c).Style.BackColor = Color.White
                        DGVGoods.Rows(Radif).Cells(c).Style.SelectionBackColor = Color.Blue
                    Next
                End If
            Next
        Catch ex As Exception
            MOB.ShowMessage(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The order ID is appended to the confirmation text. The success box shows only if ShowMessage
    ''' returns True.
    ''' </summary>
    Private Sub PayButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PayButt.Click
        If ShowMessage("آیا از پرداخت این فاکتور اطمینان دارید؟" & 1 & "" & OrderID.ToString & "", False, True, True, 30UI, False, True) Then
            MsgBox("موفقیت آمیز", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "پیام")
        End If
    End Sub

#Region "Selected Order"
    ''' <summary>
    ''' Handles both CellClick and CellEnter. Passing Nothing for e acts on row 0, so the method can
    ''' be called directly to load the first order.
    ''' </summary>
    Private Sub DGVOrderArchive_CellClick(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVOrderArchive.CellClick, DGVOrderArchive.CellEnter
        Dim rowindex As Integer
        If e Is Nothing Then
            rowindex = 0
        Else
            rowindex = e.RowIndex
        End If
        ' Of two events in a row, only the first does the work: it clears catchRowChange, and the
        ' next event takes the ElseIf branch and sets it back. Row -1 (the header) never loads.
        If rowindex > -1 And catchRowChange Then

            ' Copies each summary-grid column from the archive column with the same data property
            ' into the summary grid. DGVSelectedOrderRow must already hold one row, and columns
            ' missing from the archive are left unchanged.
            For Each c As DataGridViewColumn In DGVSelectedOrderRow.Columns
                Dim tmpdatacol As String = ""
                If c.DataPropertyName = GoodIDsCol.DataPropertyName Then
                    tmpdatacol = GoodIDsCol.Name
                ElseIf c.DataPropertyName = NumberCol.DataPropertyName Then
                    tmpdatacol = NumberCol.Name
                ElseIf c.DataPropertyName = PriceCol.DataPropertyName Then
                    tmpdatacol = PriceCol.Name
                ElseIf c.DataPropertyName = DiscountPersCol.DataPropertyName Then
                    tmpdatacol = DiscountPersCol.Name
                ElseIf c.DataPropertyName = BespokenIDsCol.DataPropertyName Then
                    tmpdatacol = BespokenIDsCol.Name
                ElseIf c.DataPropertyName = DiscountCol.DataPropertyName Then
                    tmpdatacol = DiscountCol.Name
                End If
                If tmpdatacol <> "" Then
                    If DGVOrderArchive.Columns.Contains(tmpdatacol) Then
                        DGVSelectedOrderRow.Rows(0).Cells(c.Name).Value = DGVOrderArchive.Rows(rowindex).Cells(tmpdatacol).Value
                    End If
                End If
            Next

            catchRowChange = False
            ' Address, description and support text are overwritten only when the cell is not
            ' DBNull, so a null keeps the previous order's text.
            If sender.Columns.Contains(Col_Address.Name) Then
                If Not sender.Rows(rowindex).Cells(Col_Address.Name).Value Is DBNull.Value Then
                    Txt_Address.Text = sender.Rows(rowindex).Cells(Col_Address.Name).Value
                End If
            End If
            If sender.Columns.Contains(Col_Des.Name) Then
                If Not sender.Rows(rowindex).Cells(Col_Des.Name).Value Is DBNull.Value Then
                    Txt_Des.Text = sender.Rows(rowindex).Cells(Col_Des.Name).Value
                End If
            End If
            If sender.Columns.Contains(Col_SupportDes.Name) Then
                If Not sender.Rows(rowindex).Cells(Col_SupportDes.Name).Value Is DBNull.Value Then
                    Txt_SupportDes.Text = sender.Rows(rowindex).Cells(Col_SupportDes.Name).Value
                End If
            End If

            ' Discount, tax and courier-cost columns are read without a Contains check, so they
            ' must exist in the archive grid.
            Me.DiscountTxt.Text = sender.Rows(rowindex).Cells(DiscountCol.Name).FormattedValue

            Me.TaxTxt.Text = sender.Rows(rowindex).Cells(TaxCol.Name).FormattedValue
            Me.CourierCostTxt.Text = sender.Rows(rowindex).Cells(CourierCostCol.Name).FormattedValue


            If sender.Columns.Contains(OrderTypeIDCol.Name) Then
                If Not sender.Rows(rowindex).Cells(OrderTypeIDCol.Name).Value Is DBNull.Value Then
                    LbOrderType.Text = sender.Rows(rowindex).Cells(OrderTypeIDCol.Name).FormattedValue & " " & sender.Rows(rowindex).Cells(PersonalID_KioskIDCol.Name).FormattedValue
                End If
            End If

            Dim SelectedRow = CType(sender.Rows(rowindex).DataBoundItem, DataRowView)
            Dim tmpGoodFactureItem As New List(Of GoodFactureItem)
            Dim tmpTable As DataTable

            ' Purchase and Order load items through GetOrderItems, which is handed the total,
            ' discount and tax boxes to fill; Order also passes True. The other kinds convert the
            ' bound DataRow into GoodFactureItem objects and then into a table. An unmatched kind
            ' leaves tmpTable as Nothing.
            If theFacture_Type = Facture_Type.Purchase Then
                tmpTable = GetOrderItems("", sender.Rows(rowindex), DGVGoods, Me.StatusTxt, Me.TotalPriceTxt, Me.DiscountTxt, Me.OrderNumberTxt, Me.TaxTxt)
            ElseIf theFacture_Type = Facture_Type.Order Then
                tmpTable = GetOrderItems("", sender.Rows(rowindex), DGVGoods, Me.StatusTxt, Me.TotalPriceTxt, Me.DiscountTxt, Me.OrderNumberTxt, Me.TaxTxt, True)
            ElseIf theFacture_Type = Facture_Type.Waste Then
                tmpGoodFactureItem = ConvertToGoodFactureItem(SelectedRow.Row, True)
                tmpTable = If(tmpGoodFactureItem Is Nothing, Nothing, ConvertToGoodFactureItemToDatatable(tmpGoodFactureItem.ToArray, True))
            ElseIf theFacture_Type = Facture_Type.Invoice Then
                tmpGoodFactureItem = ConvertToGoodFactureItem(SelectedRow.Row, False)
                tmpTable = If(tmpGoodFactureItem Is Nothing, Nothing, ConvertToGoodFactureItemToDatatable(tmpGoodFactureItem.ToArray, True))
            ElseIf theFacture_Type = Facture_Type.OfficialInvoice Then
                tmpGoodFactureItem = ConvertToGoodFactureItem(SelectedRow.Row, False)
                tmpTable = If(tmpGoodFactureItem Is Nothing, Nothing, ConvertToGoodFactureItemToDatatable(tmpGoodFactureItem.ToArray, True))
            ElseIf theFacture_Type = Facture_Type.Contract Then
                tmpGoodFactureItem = ConvertToGoodFactureItem(SelectedRow.Row, False)
                tmpTable = If(tmpGoodFactureItem Is Nothing, Nothing, ConvertToGoodFactureItemToDatatable(tmpGoodFactureItem.ToArray, True))
            End If

            ' The total is recomputed only for the converted kinds, using Int64 to hold large
            ' sums. For example, 2 × 15000 plus 1 × 5000 gives "35000". The "###" format renders a
            ' zero total as an empty string.
            Dim tmpPrice As Int64 = 0
            If tmpGoodFactureItem IsNot Nothing AndAlso tmpGoodFactureItem.Count > 0 Then
                For index = 0 To tmpGoodFactureItem.Count - 1
                    tmpPrice += tmpGoodFactureItem.Item(index).Number * tmpGoodFactureItem.Item(index).CustomerPrice
                Next

                TotalPriceTxt.Text = tmpPrice.ToString("###")

            End If

            ' A Nothing table leaves the grid's previous source in place, but rows are still
            ' renumbered and recoloured.
            If Not tmpTable Is Nothing Then
                DGVGoods.DataSource = tmpTable
            End If
            ResetRadif(DGVGoods)

        ElseIf catchRowChange = False Then
            catchRowChange = True
        End If
    End Sub

    ''' <summary>
    ''' Applies only in special-order search mode. With goods and a loaded Bespokens list, it
    ''' re-opens the basket dialog for the clicked good. Otherwise it marks the last row's
    ''' BespokenIDs as "0" and warns that the customer registered no product or count.
    ''' </summary>
    Private Sub DGVGoods_CellClick(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVGoods.CellClick
        If e.RowIndex > -1 Then
            If SearchSpecialOrder Then
                If DGVGoods.RowCount > 0 And Bespokens IsNot Nothing AndAlso Bespokens.Length > 0 Then
                    If SearchSpecialOrder Then
                        If DGVGoods.SelectedCells.Count > 0 Then
                            DGVGoods_Basket_Frm.Close()
                            ' Finds the basket entry whose GoodID equals the integer in the
                            ' selected row's Topic cell. A non-numeric Topic throws here.
                            Dim findtmpGoodRow As Integer = DGVGoods_Basket.ToList.FindIndex(Function(x) CInt(x.GoodID) = CInt(DGVGoods.Rows(DGVGoods.SelectedCells.Item(0).RowIndex).Cells(TopicCol_.Name).Value & ""))
                            If findtmpGoodRow > -1 Then
                                ' Basket bespoken IDs are comma-separated, while the grid cell
                                ' read below uses backticks.
                                DGVGoods_Basket_Frm.GoodBespoken = If(DGVGoods_Basket(findtmpGoodRow).BespokenIDs IsNot Nothing, DGVGoods_Basket(findtmpGoodRow).BespokenIDs.Split(","c), Nothing)
                            End If
                            Dim Topic As String = DGVGoods.Rows(DGVGoods.SelectedCells.Item(0).RowIndex).Cells(TopicCol_.Name).Value
                            DGVGoods_Basket_Frm.GoodTopic = Topic

                            LastBespoken = New List(Of Bespoken_Obj)
                            ' The dialog opens only when the cell holds something other than
                            ' backticks. LastBespoken is filled by ShowSearchSpecialOrder, and its
                            ' IDs are copied into the dialog before it opens modally.
                            If Not DGVGoods.Rows(e.RowIndex).Cells(BespokenIDsCol_.Name).Value Is Nothing AndAlso Not DGVGoods.Rows(e.RowIndex).Cells(BespokenIDsCol_.Name).Value Is DBNull.Value AndAlso DGVGoods.Rows(e.RowIndex).Cells(BespokenIDsCol_.Name).Value.ToString.Replace("`", "") <> "" Then
                                ShowSearchSpecialOrder(DGVGoods.Rows(e.RowIndex).Cells("BespokenIDs").Value.ToString)
                                DGVGoods_Basket_Frm.LastBespokenID = New List(Of Integer)
                                For index = 0 To LastBespoken.Count - 1
                                    DGVGoods_Basket_Frm.LastBespokenID.Add(LastBespoken.Item(index).BespokenID)
                                Next
                                Dim dia = DGVGoods_Basket_Frm.ShowDialog(sender)
                            End If
                        End If
                    End If
                Else
                    DGVGoods.Rows(DGVGoods.RowCount - 1).Cells("BespokenIDs").Value = "0"
                    MsgBox("مشتری محصول و تعداد را ثبت نکرده است.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading)
                End If

                DGVGoods.Focus()

            End If

        End If
        ' Re-renders the total as a plain number through implicit numeric conversion. This runs on
        ' every click, and text that is not numeric throws because no handler surrounds it.
        If Me.TotalPriceTxt.Text <> "" Then
            Me.TotalPriceTxt.Text = (Me.TotalPriceTxt.Text * 1).ToString("")
        End If
    End Sub

    ''' <summary>
    ''' Splits the backtick-separated list and skips empty pieces. Each piece that parses as an
    ''' integer and matches a loaded Bespoken adds that object. Any other piece adds a placeholder
    ''' with ID 0 and the piece as its title. For example, "`12`abc`" gives the Bespoken with ID 12,
    ''' if loaded, and a placeholder titled "abc".
    ''' </summary>
    Private Sub ShowSearchSpecialOrder(ByVal BespokenIDs As String)
        LastBespoken = New List(Of Bespoken_Obj)
        Dim FoundIndex As Integer
        For index = 0 To BespokenIDs.Split("`"c).Length - 1
            If BespokenIDs.Split("`"c)(index).Replace("`", "") = "" Then
                Continue For
            End If
            Try
                ' A parse failure lands in the Catch and is treated the same as not found.
                Dim tmpBespokenID As Integer = CInt(BespokenIDs.ToString.Split("`"c)(index))
                FoundIndex = Bespokens.ToList.FindIndex(Function(x) x.BespokenID = tmpBespokenID)
            Catch ex As Exception
                FoundIndex = -1
            End Try
            If FoundIndex = -1 Then
                Dim tmpBespoken As New Bespoken_Obj
                tmpBespoken.BespokenID = 0
                tmpBespoken.Title = BespokenIDs.Split("`"c)(index)
                LastBespoken.Add(tmpBespoken)
            Else
                LastBespoken.Add(Bespokens(FoundIndex))
            End If
        Next
    End Sub

    ''' <summary>
    ''' A bad value in the PersonalID_KioskID column is replaced with 0 instead of raising a
    ''' message. Errors in every other column show the exception text.
    ''' </summary>
    Private Sub SelectedOrder_DonError(sender As System.Windows.Forms.DataGridView, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVOrderArchive.DataError
        If sender.Columns(e.ColumnIndex).Name = PersonalID_KioskIDCol.Name Then
            DGVOrderArchive.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
        Else
            MsgBox(e.Exception.Message)

        End If

    End Sub

    ''' <summary>
    ''' Shows the offending cell value followed by the exception message.
    ''' </summary>
    Private Sub DGVGoods_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVGoods.DataError
        MsgBox(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & e.Exception.Message)
    End Sub


#End Region

End Class
End Namespace
