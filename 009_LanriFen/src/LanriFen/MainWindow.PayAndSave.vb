' Turns the kiosk cart and the chosen payment amounts into a list of payment lines on the shared
' SaadatDarkhast request, then hands that request to a background thread or to OrderManager.
' PayPrice prepares a reserved, unpaid request, opens a PayBillPage, subscribes OrderReserved to
' OrderManager.Reserve and starts PayBill on its own thread. SaveOrder builds the lines from the
' good code and price arguments, optionally registers the order through IxmeVan and fills the
' request. It then either starts SaveOrderThread with OrderSaved subscribed or returns the result
' of OrderManager.SaveFactor directly. Both methods store the previous page in LastPage, switch
' CurrentPage to Page.Non and use the same line layout, where bone-card lines carry PayType 1 and
' cash lines PayType 2.
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ''' <summary>
    ''' Holds the page that was current when PayPrice or SaveOrder took over, before CurrentPage is
    ''' set to Page.Non.
    ''' </summary>
    Private LastPage As Page
    ''' <summary>
    ''' Set once PayPrice has started the PayBill thread; while it is True, further PayPrice calls
    ''' return at once without touching the request.
    ''' </summary>
    Private PayBillActive As Boolean

    ''' <summary>
    ''' The bone and cash line amounts come from SaadatDarkhast rather than from the arguments; only
    ''' the flags, theTprice, CourierCost and BoneCode reach the PayBillPage.
    ''' </summary>
    Private Sub PayPrice(ByVal BoneActive As Boolean, ByVal theTprice As Long, ByVal POSActive As Boolean, ByVal CashActive As Boolean, Optional BonePrice As Integer = 0, Optional CourierCost As Integer = 0, Optional BoneCode As String = "")
        Try
            If PayBillActive Then Exit Sub
            Dim PayFaVals As New List(Of PayFaVal)
            Dim NewPayFaVal As PayFaVal
            ' The first line always carries the whole POS total under FaCode 0, and later lines
            ' copy its FaCode so all lines of one payment share it.
            NewPayFaVal = Nothing
            NewPayFaVal.FaCode = 0
            NewPayFaVal.PayPrice = POSTotalPrice
            PayFaVals.Add(NewPayFaVal)
            ' Example: BoneCardPrice 5000 and CashPrice 2000 give three lines, (0, POSTotalPrice),
            ' (0, 5000, PayType 1) and (0, 2000, PayType 2); an amount of zero or less adds no
            ' line.
            If SaadatDarkhast.BoneCardPrice > 0 Then
                NewPayFaVal = New PayFaVal
                NewPayFaVal.PayPrice = CULng(SaadatDarkhast.BoneCardPrice)
                NewPayFaVal.Desc = ""
                NewPayFaVal.PayType = 1
                NewPayFaVal.FaCode = PayFaVals(0).FaCode
                PayFaVals.Add(NewPayFaVal)
            End If
            If SaadatDarkhast.CashPrice > 0 Then
                NewPayFaVal = New PayFaVal
                NewPayFaVal.FaCode = PayFaVals(0).FaCode
                NewPayFaVal.PayPrice = CULng(SaadatDarkhast.CashPrice)
                NewPayFaVal.Desc = ""
                NewPayFaVal.PayType = 2
                PayFaVals.Add(NewPayFaVal)
            End If
            ' Each line is written as FaCode,PayPrice,Desc,PayType, and lines are joined with
            ' CRLF, the same layout SaveOrder appends to WholeNote.
            Dim SaveInfo As String = ""
            For i As Integer = 0 To PayFaVals.Count - 1
                If i > 0 Then SaveInfo += vbCrLf
                SaveInfo += PayFaVals(i).FaCode & "," & PayFaVals(i).PayPrice & "," & PayFaVals(i).Desc & "," & PayFaVals(i).PayType
            Next
            LastPage = CurrentPage
            CurrentPage = Page.Non
            SaadatDarkhast.IsPaid = False
            ' The request starts out reserved and unpaid; SaveOrder later clears Reserve and sets
            ' IsPaid from the good code.
            SaadatDarkhast.Reserve = True
            SaadatDarkhast.PayFaVals = PayFaVals.ToArray()
            ' The request gets arrays built from the lists at this moment rather than the lists
            ' themselves.
            SaadatDarkhast.NomayandeGoodList = theFoodCart.ToArray()
            HintGrid.Margin = New Thickness(0, 0, 0, 0)
            HintGrid.Visibility = Visibility.Visible
            da_Finished = False
            RotateNo_Max = 1 : da_Completed(Nothing, Nothing)
            ' OrderReserved stays attached until SaveOrder removes it.
            AddHandler OrderManager.Reserve, AddressOf OrderReserved
            Dim ThreadPayBill As New Thread(AddressOf PayBill)
            thePayBillPage = New PayBillPage
            thePayBillPage.theTprice = CULng(theTprice)
            ' RefahiDiscount is copied only when it is non-zero; the courier cost shown includes
            ' the bone card price.
            If Not CBool(SaadatDarkhast.RefahiDiscount = 0) Then thePayBillPage.RefahiDiscount = SaadatDarkhast.RefahiDiscount
            thePayBillPage.CourierCost = CULng(CourierCost + SaadatDarkhast.BoneCardPrice)
            thePayBillPage.POSActive = POSActive
            thePayBillPage.CashActive = CashActive
            thePayBillPage.BoneActive = BoneActive
            If Not BoneCode = "" Then thePayBillPage.BoneCode = BoneCode
            ' The page is fully set up before the thread starts, and the request itself is the
            ' thread argument. PayBillActive is set only after Start returns, so an error before
            ' this point leaves it False and a later call can try again.
            ThreadPayBill.Start(SaadatDarkhast)
            PayBillActive = True
        Catch ex As Exception
            ' Errors are logged rather than rethrown, so the caller sees a normal return.
            ex.Source = "Public Sub PayPrice"
            KioskModule.LogError(ex, False)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the SaveFactor row for orders that are not take-away. Take-away orders and any
    ''' caught error return Nothing; the take-away outcome arrives through OrderSaved instead.
    ''' </summary>
    Private Function SaveOrder(ByVal PersonelCode As String, ByVal PersonelPlace As Integer, ByVal PersonelFloor As Integer, ByVal JensiatGoodCode As UInt16, ByVal GoodAmounts As String(), ByVal BoneCode As String, ByVal Ph As UInt32, ByVal Mob As UInt32, ByVal CardPrice1003 As ULong, ByVal CashPrice1002 As ULong, ByVal BonePrice1004 As ULong, ByVal GPrice1005 As ULong, ByVal TakeAway As Boolean) As DataRow
        Try
            ' Null codes become empty strings before they are stored on the request.
            If PersonelCode Is Nothing Then PersonelCode = ""
            If BoneCode Is Nothing Then BoneCode = ""
            Dim CashPrice As Integer = 0
            Dim PayFaVals As New List(Of PayFaVal)
            Dim NewPayFaVal As PayFaVal
            ' JensiatGoodCode picks the first line: 1 gives FaCode 0 with the POS total, and 2
            ' gives FaCode 2 with the configured PayType and GoodAmounts(0).
            If JensiatGoodCode = 1 Then
                NewPayFaVal = Nothing
                NewPayFaVal.FaCode = 0
                NewPayFaVal.PayPrice = POSTotalPrice
                PayFaVals.Add(NewPayFaVal)
            End If
            If JensiatGoodCode = 2 Then
                NewPayFaVal = Nothing
                NewPayFaVal.PayType = KioskConfig.PayType
                NewPayFaVal.FaCode = 2
                NewPayFaVal.PayPrice = POSTotalPrice
                NewPayFaVal.Desc = GoodAmounts(0)
                PayFaVals.Add(NewPayFaVal)
            End If
            ' A positive GPrice1005 adds a FaCode 4 line for that amount with GoodAmounts(1), so
            ' GoodAmounts then needs two entries; code 4 without it uses the POS total and
            ' GoodAmounts(0). Example: code 2 with GPrice1005 3000 yields a FaCode 2 line and a
            ' FaCode 4 line at 3000.
            If JensiatGoodCode = 4 Or GPrice1005 > 0 Then
                NewPayFaVal = Nothing
                NewPayFaVal.FaCode = 4
                If GPrice1005 > 0 Then
                    NewPayFaVal.PayPrice = GPrice1005
                    NewPayFaVal.Desc = GoodAmounts(1)
                Else
                    NewPayFaVal.PayPrice = POSTotalPrice
                    NewPayFaVal.Desc = GoodAmounts(0)
                End If
                PayFaVals.Add(NewPayFaVal)
            End If
            ' Bone and cash lines reuse the first line's FaCode, so at least one line must already
            ' exist. With any other code and no GPrice1005, PayFaVals(0) throws, the error is
            ' logged and Nothing is returned.
            If BonePrice1004 > 0 Then
                NewPayFaVal = Nothing
                NewPayFaVal.PayPrice = BonePrice1004
                NewPayFaVal.Desc = ""
                NewPayFaVal.PayType = 1
                NewPayFaVal.FaCode = PayFaVals(0).FaCode
                PayFaVals.Add(NewPayFaVal)
            End If
            If CashPrice1002 > 0 Then
                NewPayFaVal = Nothing
                NewPayFaVal.FaCode = PayFaVals(0).FaCode
                NewPayFaVal.PayPrice = CashPrice1002
                NewPayFaVal.Desc = ""
                NewPayFaVal.PayType = 2
                PayFaVals.Add(NewPayFaVal)
            End If

            Dim PayFaVals_Str As String = ""
            For i As Integer = 0 To PayFaVals.Count - 1
                If i > 0 Then PayFaVals_Str += vbCrLf
                PayFaVals_Str += PayFaVals(i).FaCode & "," & PayFaVals(i).PayPrice & "," & PayFaVals(i).Desc & "," & PayFaVals(i).PayType
            Next

            ' With IxmeVan enabled, the cart is also registered there as a factor, and the
            ' returned value becomes CashPrice and cAmount.
            If SettingItems.IsIxmeVan Then
                Dim POSObject As New IxmeVan.ClsOrder
                ' Both arrays are declared with an upper bound of Count - 1, so an empty cart, or
                ' an item without differences, gives a zero-length array.
                Dim Goods(theFoodCart.Count - 1) As IxmeVan.Model.Good
                Dim Major As New IxmeVan.OrderReference.ServePlace
                For i As Integer = 0 To Goods.Length - 1
                    Goods(i) = New IxmeVan.Model.Good
                    Goods(i).GoodAmount = CDbl(theFoodCart(i).ItemCount)
                    Goods(i).GoodCode = theFoodCart(i).GoodId
                    Goods(i).GoodGroup = theFoodCart(i).GroupCode
                    Goods(i).SellPrice = CDbl(theFoodCart(i).UnitPrice)
                    Dim Differences(theFoodCart(i).DifferenceList.Count - 1) As IxmeVan.Model.Difference
                    For j As Integer = 0 To Differences.Length - 1
                        Differences(j) = New IxmeVan.Model.Difference
                        Differences(j).DifferenceCode = theFoodCart(i).DifferenceList(j).RecordId
                        Differences(j).DifferenceCost = CInt(theFoodCart(i).DifferenceList(j).UnitPrice)
                        Differences(j).DifferenceName = theFoodCart(i).DifferenceList(j).DisplayName
                    Next
                    Goods(i).GoodDifferences = Differences
                Next
                ' PersonelPlace 2 maps to serve place 4, and every other value maps to 1.
                Major.intServePlace = 0
                If PersonelPlace = 2 Then
                    Major.intServePlace = 4
                Else
                    Major.intServePlace = 1
                End If
                Dim SumPrice As Double = 0
                Dim TaxPrice As Double = 0
                Dim DiscountPrice As Double = 0
                Dim FinalPrice As Double = 0
                ' The SumPrice variable passed here is the total that AddNewFactor receives next.
                POSObject.GetPriceInfo(Goods, SumPrice, TaxPrice, 0, DiscountPrice, FinalPrice)
                ' Payment type is 5 for good code 2 and 1 otherwise; CInt on a Ph or Mob above
                ' Integer.MaxValue throws an OverflowException, which the Catch logs.
                CashPrice = CInt(POSObject.AddNewFactor(Goods, Major.intServePlace, SumPrice, CType(If(JensiatGoodCode = 2, 5, 1), IxmeVan.PaymentType), PersonelCode, CInt(Ph), CInt(Mob)))
                SaadatDarkhast.cAmount = CashPrice
            End If

            ' Appends the lines and a NOTE marker with the current time of day to WholeNote, with
            ' no line break between the last line and the marker.
            Dim Wholemsg As String() = {WholeNote, vbCrLf, PayFaVals_Str, "NOTE   : ", Now.TimeOfDay.ToString()}
            WholeNote = String.Concat(Wholemsg)
            RotateNo = 0

            LastPage = CurrentPage
            CurrentPage = Page.Non
            SaadatDarkhast.PersonelCode = PersonelCode
            SaadatDarkhast.BoneCode = BoneCode
            ' CInt on these ULong amounts throws an OverflowException above Integer.MaxValue.
            SaadatDarkhast.CardPrice = CInt(CardPrice1003)
            SaadatDarkhast.PersonelFloor = PersonelFloor
            SaadatDarkhast.Mob = CInt(Mob)
            SaadatDarkhast.BoneCardPrice = CInt(BonePrice1004)
            SaadatDarkhast.PersonelPlace = PersonelPlace
            SaadatDarkhast.PayFaVals = PayFaVals.ToArray()
            ' Only good codes 2 and 4 mark the order paid; a GPrice1005 line on its own does not.
            SaadatDarkhast.IsPaid = JensiatGoodCode = 2 Or JensiatGoodCode = 4
            SaadatDarkhast.NomayandeGoodList = theFoodCart.ToArray()
            SaadatDarkhast.CashPayPrice = CashPrice1002
            SaadatDarkhast.RefahiDiscount = GPrice1005
            SaadatDarkhast.Desc = GoodAmounts
            SaadatDarkhast.Reserve = False

            If TakeAway Then
                HintGrid.Margin = New Thickness(0, 0, 0, 0)
                HintGrid.Visibility = Visibility.Visible
                da_Finished = False
                RotateNo_Max = 1 : da_Completed(Nothing, Nothing)
            End If
            ' Detaches the handler that PayPrice attached; removing a handler that is not attached
            ' has no effect.
            RemoveHandler OrderManager.Reserve, AddressOf OrderReserved
            If TakeAway Then
                AddHandler OrderManager.Reserve, AddressOf OrderSaved
                Dim ThreadSaveOrder As New Thread(AddressOf SaveOrderThread)
                ' The request is saved on its own thread, and execution falls through to Return
                ' Nothing.
                ThreadSaveOrder.Start(SaadatDarkhast)
            Else
                ' Orders that are not take-away are saved synchronously on the calling thread.
                Return OrderManager.SaveFactor(SaadatDarkhast)
            End If
        Catch ex As Exception
            ' Uses the same source label as PayPrice, so log entries from both methods carry it.
            ex.Source = "Public Sub PayPrice"
            KioskModule.LogError(ex, False)
        End Try
        Return Nothing
    End Function
End Class
End Namespace
