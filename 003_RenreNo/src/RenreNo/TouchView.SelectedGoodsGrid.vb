' Handles clicks on the selected-goods grid, keeping the running total in TotalPriceTxt in step
' with each row's price, count and discount percent. The delete, decrement and add columns change
' or remove rows; rows whose UnitID is 2 are instead recomputed through CalcTotal with a step of
' ±500 (±0.5 after dividing by 1000). Clicks on other columns load the row's bespoken items
' through selectedBespoken and SetSelectedBespoken, which rebuild Bespokenlist and BespokenTxt
' from the row's backtick-separated text.
Imports RenreNo.DataBase
Imports RenreNo.CreditCartForm
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports RenreNo.Paziresh
Imports LanviRa
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports RenreNo.Cafe_Operations
Imports System.Drawing.Printing
Imports RenreNo.TouchView.PacketClass
Imports System.Media
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilt from scratch on every row selection: matched entries from listofBespoken, plus a
    ''' zero-price Bespokens for each token that has no matching Id.
    ''' </summary>
    Private Bespokenlist As List(Of Bespokens)

    ''' <summary>
    ''' Wired to CellClick despite its name; the clicked column's name picks the action.
    ''' </summary>
    Private Sub DGVSelectedGoods_CellContentClick(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVSelectedGoods.CellClick

        Dim _discount As Decimal

        ' Header clicks arrive with RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then

            ' An empty BespokenIDs string becomes 0 so the later multiplication by sessionid does
            ' not fail converting an empty string.
            If TypeOf sender.DataSource.Rows(e.RowIndex).Item("BespokenIDs") Is String AndAlso sender.DataSource.Rows(e.RowIndex).Item("BespokenIDs") = "" Then

                sender.DataSource.Rows(e.RowIndex).Item("BespokenIDs") = 0

            End If

            ' The total text is used in late-bound arithmetic, where an empty string cannot
            ' convert to a number, so it is seeded with 0.
            If TotalPriceTxt.Text = "" Then
                TotalPriceTxt.Text = 0
            End If

            ' Multiplier from the discount percent; 10 gives 0.9, so Price 20000 at Number 3
            ' counts as 54000.
            _discount = CDec((1 - sender.Rows(e.RowIndex).Cells(DiscountPerCol_.Name).Value / 100))


            If sender.Columns(e.ColumnIndex).Name = "DeleteCol_" Then

                ' Takes the row's whole discounted amount off the total before the row disappears.
                TotalPriceTxt.Text -= sender.Rows(e.RowIndex).Cells(PriceCol_.Name).Value * sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value * _discount
                sender.Rows.Remove(sender.Rows(e.RowIndex))

                ResetRadif(DGVSelectedGoods)

                FooterBottoms.CheckFooterBottoms = True
                ' Multiplying by 1 forces the text back to a number before N0 adds group
                ' separators; Exit Sub skips the identical reformat at the end.
                TotalPriceTxt.Text = (TotalPriceTxt.Text * 1).ToString("N0")
                Exit Sub

            ElseIf sender.Columns(e.ColumnIndex).Name = "DecrementCol_" Then


                ' Order matters: with the restaurant bit, a count below 1 drops the row without
                ' touching the total, and the later branches only apply without that bit.
                If sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value < 1 And ActivPermission._RestaurantBit Then


                    sender.Rows.Remove(sender.Rows(e.RowIndex))
                ElseIf sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value < 1 And sender.Rows(e.RowIndex).Cells(UnitIDCol_.Name).Value = 2 And Not ActivPermission._RestaurantBit Then

                    ' Without the restaurant bit, a UnitID 2 row below 1 loses its remaining
                    ' amount and is removed.
                    TotalPriceTxt.Text -= sender.Rows(e.RowIndex).Cells(PriceCol_.Name).Value * sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value * _discount

                    sender.Rows.Remove(sender.Rows(e.RowIndex))
                ElseIf sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value < 2 And sender.Rows(e.RowIndex).Cells(UnitIDCol_.Name).Value <> 2 And Not ActivPermission._RestaurantBit Then

                    ' Any other unit at a count below 2 is removed, so decrementing from 1 removes
                    ' the row rather than leaving 0.
                    TotalPriceTxt.Text -= sender.Rows(e.RowIndex).Cells(PriceCol_.Name).Value * sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value * _discount

                    sender.Rows.Remove(sender.Rows(e.RowIndex))
                ElseIf sender.Rows(e.RowIndex).Cells(UnitIDCol_.Name).Value = 2 Then


                    ' The grid is bound to a DataTable, so the underlying DataRow is reached
                    ' through the DataRowView in DataBoundItem.
                    Dim rowview1 As DataRow = sender.Rows(e.RowIndex).DataBoundItem.Row

                    Dim discountcatch As Integer = 0
                    Dim optioncatch As Integer = 0


                    ' One decrement step; CalcTotal receives it as -0.5.
                    Dim Weight As Integer = -500

                    ' Packet pricing only applies to PacketType 2, with SellLimitChk on and
                    ' RadioPakat checked.
                    If (rowview1("PacketType") = 2) Then

                        If (SystemSetting.SellLimitChk) Then

                            If (RadioPakat.Checked) Then


                                For i = 0 To ListOfValuePacket.Length - 1

                                    ' The first entry in group AllMenuGroups_(127) with a positive
                                    ' MaxWeight and StartWeight < Weight <= EndWeight wins. With
                                    ' Start -1000, End 0 and MaxWeight 200, Weight -500 becomes
                                    ' -700.
                                    If (ListOfValuePacket(i).MenuGroupID.Contains(AllMenuGroups_(127))) Then
                                        If (ListOfValuePacket(i).MaxWeight > 0) Then

                                            If (Weight > ListOfValuePacket(i).StartWeight) And (Weight <= ListOfValuePacket(i).EndWeight) Then


                                                discountcatch = ListOfValuePacket(i).MaxWeight
                                                optioncatch = ListOfValuePacket(i).OptionBit
                                                Weight -= discountcatch
                                                Exit For
                                            End If

                                        End If

                                    End If

                                Next
                            End If

                        End If

                    End If

                    ' This branch leaves TotalPriceTxt alone and hands the step and the packet
                    ' amount, both divided by 1000, to CalcTotal.
                    CalcTotal(rowview1("MenuID"), rowview1("UnitID"), rowview1("MenuName"), rowview1("BespokenIDs") * sessionid, rowview1("Number"), Weight / 1000, If(rowview1("Discount") Is DBNull.Value, 0, rowview1("Discount")), discountcatch / 1000, rowview1("PacketType"), rowview1("Price"))

                Else


                    ' Plain rows with a count of 2 or more drop by one; the row total is
                    ' recomputed and one discounted unit is subtracted, e.g. 18000 for Price 20000
                    ' at 10%.
                    sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value += -1


                    sender.Rows(e.RowIndex).Cells(TotalPrice.Name).Value = sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value * sender.Rows(e.RowIndex).Cells(PriceCol_.Name).Value * _discount


                    TotalPriceTxt.Text -= sender.Rows(e.RowIndex).Cells(PriceCol_.Name).Value * _discount


                End If

                FooterBottoms.CheckFooterBottoms = True


            ElseIf sender.Columns(e.ColumnIndex).Name = "AddCol_" Then

                If sender.Rows(e.RowIndex).Cells(UnitIDCol_.Name).Value = 2 Then

                    Dim rowview1 As DataRow = sender.Rows(e.RowIndex).DataBoundItem.Row

                    Dim discountcatch As Integer = 0
                    Dim optioncatch As Integer = 0



                    ' One increment step; with a packet range Start 0, End 1000 and MaxWeight 200,
                    ' CalcTotal gets 0.3 and 0.2.
                    Dim Weight As Integer = 500

                    If (rowview1("PacketType") = 2) Then

                        If (SystemSetting.SellLimitChk) Then

                            If (RadioPakat.Checked) Then

                                For i = 0 To ListOfValuePacket.Length - 1

                                    If (ListOfValuePacket(i).MenuGroupID.Contains(AllMenuGroups_(127))) Then
                                        If (ListOfValuePacket(i).MaxWeight > 0) Then

                                            If (Weight > ListOfValuePacket(i).StartWeight) And (Weight <= ListOfValuePacket(i).EndWeight) Then


                                                discountcatch = ListOfValuePacket(i).MaxWeight
                                                optioncatch = ListOfValuePacket(i).OptionBit
                                                Weight -= discountcatch
                                                Exit For
                                            End If

                                        End If

                                    End If

                                Next
                            End If

                        End If

                    End If

                    CalcTotal(rowview1("MenuID"), rowview1("UnitID"), rowview1("MenuName"), rowview1("BespokenIDs") * sessionid, rowview1("Number"), Weight / 1000, If(rowview1("Discount") Is DBNull.Value, 0, rowview1("Discount")), discountcatch / 1000, rowview1("PacketType"), rowview1("Price"))

                Else
                    ' The added unit price is rounded by CInt before it joins the total, whereas
                    ' the decrement subtracts it unrounded.
                    sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value += 1

                    TotalPriceTxt.Text += CInt(sender.Rows(e.RowIndex).Cells(PriceCol_.Name).Value * _discount)

                End If

                ' Runs for both branches, so the row total always reflects the current Number.
                sender.Rows(e.RowIndex).Cells(TotalPrice.Name).Value = sender.Rows(e.RowIndex).Cells(NumberCol_.Name).Value * sender.Rows(e.RowIndex).Cells(PriceCol_.Name).Value * _discount


                FooterBottoms.CheckFooterBottoms = True
            ElseIf sender.Columns(e.ColumnIndex).Name = NumberCol_.Name Then
                ' Choosing the count or the discount cell only records which one was chosen in
                ' pressstatus.
                pressstatus = PressStatuse.Number
            ElseIf sender.Columns(e.ColumnIndex).Name = DiscountPerCol_.Name Then
                pressstatus = PressStatuse.Discount
            Else

                ' Any other column opens the bespoken panel when permitted, hides the text box,
                ' then reloads it for this row.
                If ActivPermission._BespokenBit Then

                    BespokenButt_Click(BespokenButt, Nothing)

                End If
                BespokenTxt.Visible = False

                selectedBespoken(e.RowIndex)

            End If
            TotalPriceTxt.Text = (TotalPriceTxt.Text * 1).ToString("N0")
        End If
    End Sub

    ''' <summary>
    ''' Clears the list and text, then loads names only when BespokenIDs is non-null and holds more
    ''' than hyphens; the names themselves come from the BespokenText column.
    ''' </summary>
    Private Sub selectedBespoken(ByVal rowindex As Integer)

        Bespokenlist = New List(Of Bespokens)

        BespokenTxt.Text = ""


        If (Not DGVSelectedGoods.Rows(rowindex).Cells(BespokenIDsCol_.Name).Value Is Nothing) AndAlso Not (DGVSelectedGoods.Rows(rowindex).Cells(BespokenIDsCol_.Name).Value Is DBNull.Value) AndAlso (DGVSelectedGoods.Rows(rowindex).Cells(BespokenIDsCol_.Name).Value.ToString().Replace("-", "") <> "") Then

            SetSelectedBespoken(DGVSelectedGoods.Rows(rowindex).Cells("BespokenText").Value.ToString())

        End If

    End Sub

    Private Sub SetSelectedBespoken(ByVal bespokenname As String)

        BespokenTxt.Text = ""

        ' BespokenTxt is shown again only with the bespoken permission, undoing the hide done by
        ' the click handler.
        If ActivPermission._BespokenBit Then
            BespokenTxt.Visible = True
        End If

        Bespokenlist = New List(Of Bespokens)

        BespokenTxt.Text = ""
        For i = 0 To bespokenname.Split("`").Length - 1

            ' Empty or hyphen-only tokens are skipped.
            If bespokenname.Split("`")(i).Replace("-", "") = "" Then

            Else
                Dim foundIndex As Integer

                Try

                    ' CInt throws on non-numeric tokens; the catch sets -1, so such a token is
                    ' treated as free text.
                    Dim bespokenId As Integer = CInt(bespokenname.ToString.Split("`")(i))

                    foundIndex = listofBespoken.ToList.FindIndex(Function(b) b.Id = bespokenId)

                Catch ex As Exception

                    foundIndex = -1

                End Try


                ' For "12`abc", 12 is looked up by Id, while "abc" is shown as typed and added as
                ' a new Bespokens with Price 0.
                If foundIndex = -1 Then

                    BespokenTxt.Text += bespokenname.Split("`")(i)

                    Dim newBespoken As New Bespokens
                    newBespoken.Price = 0
                    newBespoken.Name = bespokenname.Split("`")(i)
                    Bespokenlist.Add(newBespoken)

                Else
                    BespokenTxt.Text += listofBespoken(foundIndex).Name

                    Bespokenlist.Add(listofBespoken(foundIndex))
                End If


                ' A space separates names but is not appended after the last token.
                If Not (i = bespokenname.Split("`").Length - 1) Then
                    BespokenTxt.Text += " "
                End If
            End If
        Next

    End Sub


End Class
End Namespace
