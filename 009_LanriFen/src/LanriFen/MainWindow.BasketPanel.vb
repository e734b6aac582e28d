Imports System.Data.SqlClient

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The basket's panel (AddCurrentGoodToBasket, LoadBasketGood)"

    ''' <summary>
    ''' The line on its way into the basket (AddCurrentGoodToBasket), the one its card shows
    ''' (LoadBasketGood).
    ''' </summary>
    Dim stCurrentGood As Flags

    Private Enum enBasketSide
        Bottom
        Right
        Left
    End Enum

    Private Enum enGoodPanelState
        Opened
        Closed
    End Enum

    Private Enum enBasketPanelState
        Opened
        Closed
    End Enum

    Private Delegate Sub OneArgDelegate(ByVal _Arg As Object)

    ''' <summary>
    ''' Where the basket's panel opens and its handle shows, whether it opens the checkout on its
    ''' own, the basket the server keeps the order's lines in.
    ''' </summary>
    Private NotInheritable Class clsSetting
        Public Shared BasketSide As enBasketSide = enBasketSide.Bottom
        Public Shared ShowBasketHandle As Boolean
        Public Shared AutoOpenBasket As Boolean
        Public Shared nBasketId As Integer
    End Class

    ''' <summary>
    ''' Whether the shop's server answers, and whether the basket's pictures lie in one folder.
    ''' </summary>
    Private NotInheritable Class clbFacility
        Public Shared bServerStatus As Boolean
        Public Shared bFlatImageFolder As Boolean
    End Class

    ''' <summary>
    ''' The good's panels the add closes (detail, options, extras, note, count) and whether they
    ''' are open.
    ''' </summary>
    Dim bGoodDetailOpen, bGoodOptionOpen, bGoodExtraOpen, bGoodNoteOpen As Boolean
    Dim scvGoodDetail As New Canvas
    Dim scvGoodDetailShadow As New Canvas
    Dim scvGoodOption As New Canvas
    Dim scvGoodExtra As New Canvas
    Dim scvGoodCount As New Canvas

    ''' <summary>
    ''' The basket's panel, made with its first line: its lines' frame and collection, its
    ''' ground and cross, the widths and gaps its lines are laid out by.
    ''' </summary>
    Dim scvCBasketGoodShow As Canvas
    Dim scvCBasketGoodColl As Canvas
    Dim mimgSecondGroundBorder As Border
    Dim mimgGround As Image
    Dim mimgCross As Image
    Dim dcBasketGoodWidthTextBlock As TextBlock
    Dim dcBasketGoodWidth As Decimal
    Dim dcFoodNameGapWith As Decimal
    Dim scvBasketAllWidth As Decimal
    Dim dcBasketStartWidth As Decimal
    Dim nBasketTop As Double
    Dim stFoodNumberEachLine As Integer
    Dim stTempFoodWidth As Integer
    Dim stBasketSlideInWidth As Integer
    Dim stMenuOfBasketFood_Errors As String = ""

    ''' <summary>
    ''' Options in the order of their ids, so a line's options read the same however they were
    ''' picked.
    ''' </summary>
    Private Function CompareGoodOption(ByVal x As KioskModule.GoodOption, ByVal y As KioskModule.GoodOption) As Integer
        Return x.RecordId.CompareTo(y.RecordId)
    End Function

    ''' <summary>
    ''' The basket's line of the same good with the same options as the one being added.
    ''' </summary>
    Private Function IsSameBasketGood(ByVal _Line As Flags) As Boolean
        If _Line.nGoodId <> stCurrentGood.nGoodId Then Return False
        Dim ids As IEnumerable(Of Integer) = If(_Line.lstOptions, New List(Of KioskModule.GoodOption)).Select(Function(o) o.RecordId)
        Dim currentIds As IEnumerable(Of Integer) = If(stCurrentGood.lstOptions, New List(Of KioskModule.GoodOption)).Select(Function(o) o.RecordId)
        Return ids.SequenceEqual(currentIds)
    End Function

    ''' <summary>
    ''' The first line closes the good's panel and opens the basket's.
    ''' </summary>
    Private Sub RefreshGoodPanel(ByVal _State As Object)
        ClearItemDetail(DetailAction.Clear)
    End Sub

    Private Sub RefreshBasketPanel(ByVal _State As Object)
        ImageMoveBasket(_State = enBasketPanelState.Opened)
    End Sub

    ''' <summary>
    ''' Slides the basket's panel in (True) or out.
    ''' </summary>
    Private Sub ImageMoveBasket(ByVal _Show As Boolean)
        If scvCBasketGoodShow Is Nothing Then Return
        scvCBasketGoodShow.Visibility = If(_Show, Visibility.Visible, Visibility.Hidden)
        imgBasketShow.Visibility = If(_Show, Visibility.Hidden, Visibility.Visible)
    End Sub

    ''' <summary>
    ''' The basket's lines are two a row: the collection is as high as its rows.
    ''' </summary>
    Private Sub nBasketGoodTotalHeight()
        If scvCBasketGoodColl Is Nothing Then Return
        scvCBasketGoodColl.Height = Math.Max(scvCBasketGoodColl.Height, Math.Ceiling(theFoodCart.Count / 2) * CDbl(dcFoodNameGapWith))
    End Sub

    ''' <summary>
    ''' The basket's end line goes to the checkout; its handle and ground slide the panel in and
    ''' out, its cross puts it away.
    ''' </summary>
    Private Sub EnLine_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ShopEnd_Down(New Image With {.Name = "OrderButton"}, e)
    End Sub

    Private Sub EnLine_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ShopEnd_Down(New Image With {.Name = "OrderButton"}, e)
    End Sub

    Private Sub EnLineRight_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        EnLine_TouchDown(sender, e)
    End Sub

    Private Sub EnLineRight_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        EnLine_MouseDown(sender, e)
    End Sub

    Private Sub mimgHand_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ImageMoveBasket(scvCBasketGoodShow.Visibility <> Visibility.Visible)
    End Sub

    Private Sub mimgHand_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ImageMoveBasket(scvCBasketGoodShow.Visibility <> Visibility.Visible)
    End Sub

    Private Sub mimgGround_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ImageMoveBasket(True)
    End Sub

    Private Sub mimgGround_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ImageMoveBasket(True)
    End Sub

    Private Sub mimgGroundRight_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ImageMoveBasket(True)
    End Sub

    Private Sub mimgGroundRight_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ImageMoveBasket(True)
    End Sub

    Private Sub mimgCross_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ImageMoveBasket(False)
    End Sub

    Private Sub mimgCross_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ImageMoveBasket(False)
    End Sub

    Private Sub mimgCrossRight_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        ImageMoveBasket(False)
    End Sub

    Private Sub mimgCrossRight_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ImageMoveBasket(False)
    End Sub

    ''' <summary>
    ''' The basket's lines as the shop's server keeps them (table T0421): its procedure
    ''' T0421_BasketLineItem_s adds a line of a good to a basket and answers with the new line's
    ''' id (nNewBasketLineItemId, -1 when refused) or the server's error (xError). Nothing when
    ''' the server cannot be reached; _Errors then holds why.
    ''' </summary>
    Private NotInheritable Class c_T0421_BasketLineItem
        Public Shared Function T0421_BasketLineItem_s(ByVal nGoodId As Integer, ByVal nBasketId As Integer, ByVal dcCount As Decimal, ByVal tLineGuid As Guid, ByVal tParentGuid As Guid, ByVal nPrice As Long, ByVal nDiscount As Long, ByVal bDelete As Boolean, ByRef _Errors As String, ByVal _Transaction As SqlTransaction) As DataTable
            Try
                Using connection As New SqlConnection(ConnectionString)
                    connection.Open()
                    Using command As New SqlCommand("T0421_BasketLineItem_s", connection)
                        command.CommandType = CommandType.StoredProcedure
                        command.Parameters.AddWithValue("@nGoodId", nGoodId)
                        command.Parameters.AddWithValue("@nBasketId", nBasketId)
                        command.Parameters.AddWithValue("@dcCount", dcCount)
                        command.Parameters.AddWithValue("@tLineGuid", tLineGuid)
                        command.Parameters.AddWithValue("@tParentGuid", tParentGuid)
                        command.Parameters.AddWithValue("@nPrice", nPrice)
                        command.Parameters.AddWithValue("@nDiscount", nDiscount)
                        command.Parameters.AddWithValue("@bDelete", bDelete)
                        Dim table As New DataTable
                        Using adapter As New SqlDataAdapter(command)
                            adapter.Fill(table)
                        End Using
                        Return table
                    End Using
                End Using
            Catch ex As Exception
                _Errors = ex.Message
                ex.Source = "T0421_BasketLineItem_s"
                KioskModule.LogError(ex, False)
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' A basket line's card (LoadBasketGood): the count's unit, and the gift card its good earns
    ''' when the kiosk gives gift cards (the gift of the line's good, by its unit, else the last
    ''' one given for it).
    ''' </summary>
    Private Const BasketUnitTextEn As String = "Pcs."
    Private Const BasketUnitTextFa As String = "عدد"

    Private Enum GateGiftType
        Fix
        Percent
    End Enum

    Private Structure GiftListPosItem
        Public PosID As Integer
        Public UnitType As Integer
        Public GiftType As GateGiftType
    End Structure

    Dim currentGiftUnitList As GiftListPosItem() = New GiftListPosItem() {}
    Dim currentGiftList As GiftListPosItem()() = New GiftListPosItem()() {}
    Dim LastGiftList As New List(Of GiftListPosItem)

    Private Function P01_Find_GiftList_PosID_Byt_UnitType(ByVal _Gift As GiftListPosItem) As Boolean
        Return _Gift.UnitType = stCurrentGood.UnitKind
    End Function

    Private Function Find_GiftList_PosID_By_GiftType(ByVal _Gift As GiftListPosItem) As Boolean
        Return _Gift.PosID = stCurrentGood.SetID
    End Function

    Private Function Find_LastGiftList_PosID_By_GiftType(ByVal _Gift As GiftListPosItem) As Boolean
        Return _Gift.PosID = stCurrentGood.SetID
    End Function

    ''' <summary>
    ''' A line's card tapped: the number pickers work on that line (its Tag: the good's code).
    ''' </summary>
    Private Sub BasketSelectUnit(ByVal sender As Object, ByVal e As EventArgs)
        Dim code As Integer = CInt(CStr(CType(sender, Image).Tag).Split("\"c)(0))
        Dim index As Integer = theFoodCart.FindIndex(Function(line) line.SetID = code)
        If index > -1 Then Select_Item = theFoodCart(index)
    End Sub

    ''' <summary>
    ''' The card's minus takes one off the line's count; a line at none leaves the basket.
    ''' </summary>
    Private Sub ReduceSelectedUnitCount(ByVal sender As Object, ByVal e As EventArgs)
        Dim code As Integer = CInt(CStr(CType(sender, Image).Tag).Split("\"c)(0))
        Dim index As Integer = theFoodCart.FindIndex(Function(line) line.SetID = code)
        If index = -1 Then Return
        Dim reduced As Flags = theFoodCart(index)
        reduced.SetCount -= 1
        If reduced.SetCount <= 0 Then
            theFoodCart.RemoveAt(index)
        Else
            theFoodCart(index) = reduced
        End If
        Current_Price = POSTotalPrice
        ShowTotalPrice(Current_Price)
    End Sub

#End Region

End Class
End Namespace
