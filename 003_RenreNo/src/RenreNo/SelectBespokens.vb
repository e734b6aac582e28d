' Lets the user pick bespokens for a stuff item, set how many of each they want and edit the price
' of each. It reads the caller's inputs, builds a grid, and on OK writes the selection back into
' the same public fields. The load step matches each of StuffBespokenIDs against BespokenList and
' pre-ticks those found in SelectedBespokenIDs. OK rebuilds SelectedBespokenIDs, Prices and TPrice
' from the ticked rows. A count above one is packed into an ID as ID + BToAdd × (count − 1), and
' load unpacks it with Mod and integer division.
Option Explicit On
Imports CalraRel

Namespace RenreNo
Public Class SelectBespokens

    ''' <summary>
    ''' Sum over ticked rows of price × count, recomputed from zero on each OK.
    ''' </summary>
    Public TPrice As Integer
    Public StuffTopic As String
    Public StuffBespokenIDs As String()
    Public Prices As New List(Of Integer)
    ''' <summary>
    ''' Read on load to pre-tick rows and replaced on OK, so the caller gets back strings that may
    ''' carry a packed count.
    ''' </summary>
    Public SelectedBespokenIDs As List(Of String)
    ''' <summary>
    ''' Packing multiplier: plain bespoken IDs must stay below it, or Mod BToAdd would merge
    ''' different bespokens.
    ''' </summary>
    Dim BToAdd As Integer = 1000000
    Public FactureDate As Integer
    ''' <summary>
    ''' Stays zero when vReserveCompensationDays returns no rows, which makes PriceInfoInFactureDate
    ''' return an empty string.
    ''' </summary>
    Dim ReserveCompensationDays As Integer

    Private Sub SelectBespokens_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds one "Topic#rent*base" entry per contract of status under 4 on the bespoken, joined by
    ''' " + ". Rent is divided by ConRentFrac and BaseRent (null counts as 0) is multiplied by it.
    ''' For example, Rent 3,000,000 and fraction 0.5 give 6,000,000. The second argument is compared
    ''' with facture StartDate, and the contract's own StartDate is compared with facture EndDate.
    ''' </summary>
    Private Function PriceInfoInFactureDate(ByVal BConID As Integer, ByVal BespokenID As Integer) As String
        Dim TBConDates As DataTable = TableFromSql("SELECT * FROM vBespokenContractsWithStatuses WHERE Status < 4 AND BespokenID = " & BConID, True, True, True, 30, False, True)

        Dim Result As String = ""
        For Each BCRow As DataRow In TBConDates.Rows
            If ReserveCompensationDays > 0 Then
                Dim TFromReserve As DataTable = TableFromSql("SELECT * FROM vFacturesInfoCumulated WHERE FactureTypeID < 4 AND (BespokenID = " & BConID & " AND StartDate <= " & BespokenID & " AND EndDate >= " & BCRow("StartDate") & " AND IsInitialCondition = 0)", True, True, True, 30, False, True)
                ' The separator is added whenever earlier text exists, even if this contract's
                ' facture query comes back empty.
                If Result <> "" Then
                    Result += " + "
                Else
                    Result += ""
                End If
                If TFromReserve.Rows.Count > 0 Then
                    Dim CurPrice As Decimal = CType(TFromReserve.Rows(0)("Rent") / BCRow("ConRentFrac"), Decimal)
                    Dim CurPriceLong = CType(If(TFromReserve.Rows(0)("BaseRent") Is DBNull.Value, 0, TFromReserve.Rows(0)("BaseRent")) * BCRow("ConRentFrac"), Long)
                    Result += BCRow("Topic") & "#" & CurPrice.ToString("#,#") & "*" & CurPriceLong.ToString("#,###")
                End If
            End If
        Next
        Return Result

    End Function


    Private Sub SelectBespokens_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim TReserveCompensationDays As DataTable = TableFromSql("SELECT * FROM vReserveCompensationDays", True, True, True, 30, False, True)
            If TReserveCompensationDays.Rows.Count > 0 Then
                ReserveCompensationDays = TReserveCompensationDays.Rows(0)(0)
            End If

            ' Lets the form's KeyDown see Escape before the grid takes the key.
            Me.KeyPreview = True
            Me.Text = "غرفه های پیشنهادی " + Me.StuffTopic
            Dim TNew As New DataTable
            Call TNew.Columns.Add("Topic")
            Call TNew.Columns.Add("BespokenID", GetType(Integer))
            Call TNew.Columns.Add("Select", GetType(Boolean))
            Call TNew.Columns.Add("Price", GetType(Integer))
            Call TNew.Columns.Add("Count", GetType(Integer))

            If Not StuffBespokenIDs Is Nothing Then
                For i = 0 To StuffBespokenIDs.Count - 1
                    Dim BespokenRow = TNew.NewRow()
                    ' Stuff IDs may be packed, so Mod BToAdd recovers the plain ID before the
                    ' lookup, and IDs not in BespokenList are skipped.
                    Dim Index As Integer = BespokenList.ToList.FindIndex(Function(c As Bespoken) c.BespokenID = CInt(StuffBespokenIDs(i)) Mod BToAdd)
                    If Index > -1 Then
                        ' The bespoken number's own "number#" prefix is removed from the price
                        ' info so the number is not repeated after the one already prepended.
                        BespokenRow("Topic") = BespokenList(Index).BespokenNumber & PriceInfoInFactureDate(BespokenList(Index).BespokenID Mod BToAdd, FactureDate).Replace(BespokenList(Index).BespokenNumber & "#", "")
                        BespokenRow("BespokenID") = BespokenList(Index).BespokenID Mod BToAdd
                        BespokenRow("Price") = BespokenList(Index).BespokenRent
                        Dim SelectedIndex As Integer = -1
                        If Not SelectedBespokenIDs Is Nothing Then
                            SelectedIndex = SelectedBespokenIDs.FindIndex(Function(c As String) CInt(c) Mod BToAdd = CStr(BespokenList(Index).BespokenID))
                        End If
                        If Not Prices Is Nothing AndAlso Prices.Count > i Then
                            ' Prices is indexed by the position in StuffBespokenIDs, and it
                            ' overrides the list rent only when that position exists.
                            BespokenRow("Price") = Prices(i)
                        End If
                        If SelectedIndex > -1 Then
                            ' Unpacks the count: for 2000045, the bespoken is 45 and the count is
                            ' 2000045 \ 1000000 + 1 = 3.
                            BespokenRow("Count") = CInt(SelectedBespokenIDs(SelectedIndex)) \ BToAdd + 1
                            BespokenRow("Select") = True
                        Else
                            BespokenRow("Count") = 1
                            BespokenRow("Select") = False
                        End If
                        TNew.Rows.Add(BespokenRow)
                    End If
                Next
            End If
            ' Sorts the Topic text column as strings, so the row order differs from the
            ' StuffBespokenIDs order.
            TNew.DefaultView.Sort = "Topic"
            DGVBespokens.DataSource = TNew
            Me.AcceptButton = OKButt
        Catch ex As Exception
            ShowError(ex, True)
        End Try
    End Sub

    Private Sub DGVBespokens_EditingControlShowing(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGVBespokens.EditingControlShowing
        Dim colHeading As String = sender.Columns(sender.CurrentCell.ColumnIndex).Name
        ' The grid reuses editing controls across columns, so the handler is always removed first.
        ' It is re-added only for the count column, which stops handlers from stacking and leaves
        ' other columns unfiltered.
        RemoveHandler e.Control.KeyDown, AddressOf DGVClients_KeyDown
        If colHeading = NumberCol.Name Then
            AddHandler e.Control.KeyDown, AddressOf DGVClients_KeyDown
        End If
    End Sub
    Private Sub DGVClients_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Allows only top-row digits, keypad digits, the keypad decimal key, Backspace and Delete.
        If Not Char.IsNumber(ChrW(e.KeyValue)) AndAlso Not ((e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) OrElse e.KeyCode = Keys.Decimal) AndAlso
            e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Delete Then
            ' Supress character but let some special characters through. This is mainly to catch the NumLock key and those pesky arrow keys
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub DGVBespokens_CellClick(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVBespokens.CellClick
        If e.RowIndex = -1 Then
            If sender.ReadOnly = False AndAlso sender.Columns.Item(SelectCol.Name).Index = e.ColumnIndex Then
            End If
        End If
    End Sub

    Private Sub OKButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButt.Click
        TPrice = 0
        SelectedBespokenIDs = New List(Of String)
        Prices = New List(Of Integer)
        For i = 0 To DGVBespokens.RowCount - 1
            If CType(DGVBespokens.Rows(i).Cells(SelectCol.Name).Value, Boolean) = True Then
                ' A count of one or an empty count keeps the plain ID and the unmultiplied price.
                If DGVBespokens.Rows(i).Cells(NumberCol.Name).Value IsNot DBNull.Value AndAlso DGVBespokens.Rows(i).Cells(NumberCol.Name).Value > 1 Then
                    Prices.Add(DGVBespokens.Rows(i).Cells(PriceCol.Name).Value * DGVBespokens.Rows(i).Cells(NumberCol.Name).Value)
                    TPrice += DGVBespokens.Rows(i).Cells(PriceCol.Name).Value * DGVBespokens.Rows(i).Cells(NumberCol.Name).Value
                    ' Packs the count: ID 45 with count 3 becomes 45 + 1000000 × 2 = 2000045, and
                    ' a price of 500 adds 1500 to Prices and to TPrice.
                    SelectedBespokenIDs.Add((DGVBespokens.Rows(i).Cells(BespokenIDCol.Name).Value) + BToAdd * (DGVBespokens.Rows(i).Cells(NumberCol.Name).Value - 1))
                Else
                    Prices.Add(DGVBespokens.Rows(i).Cells(PriceCol.Name).Value)
                    TPrice += DGVBespokens.Rows(i).Cells(PriceCol.Name).Value
                    SelectedBespokenIDs.Add(DGVBespokens.Rows(i).Cells(BespokenIDCol.Name).Value)
                End If

            End If
        Next
        ' Setting DialogResult closes a modal form and tells the caller to read the updated
        ' fields.
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
