Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The idle timer's pages (TheMain_Hint_MovingBackComplete)"

    ''' <summary>
    ''' The hint a keypad page has reached while the customer waits: the first repeats the
    ''' page's prompt (the national code page has its own), the second says the entry is not
    ''' complete while HintPlay points the hand at the page's box.
    ''' </summary>
    Private Enum HintStep
        First
        Second
        MelliCodeFirst
    End Enum

    Private Delegate Sub HintDelegate(ByVal _Step As HintStep)

    Private Sub PhoneFirstHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.EnterPhone)
    End Sub

    Private Sub PhoneHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.Incomplete)
    End Sub

    Private Sub MelliCodeFirstHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.PageLoad)
    End Sub

    Private Sub MelliCodeHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.Incomplete)
    End Sub

    Private Sub BoneCodeFirstHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.EnterBoneCode)
    End Sub

    Private Sub BoneCodeHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.Incomplete)
    End Sub

    Private Sub TableFirstHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.TableEmpty)
    End Sub

    Private Sub TableHint(ByVal _Step As HintStep)
        Sound.PlaySound(Sound.VoiceName.Incomplete)
    End Sub

    ''' <summary>
    ''' What the main page has open over it, which the timer closes before it shows the hint or
    ''' the exit menu: the full-screen payment, the customers' bills and tables menu (its page
    ''' number), a customer's report, the bespoke-item notice for a non-member, a delivery
    ''' member's page, or another active page.
    ''' </summary>
    Dim FullScreen As Boolean
    Dim PayBillShow As Boolean
    Dim BillandTableMenueShow As Boolean
    Dim BillandTableMenueShowNonExisted As Boolean
    Dim MenuePageNum As Integer
    Dim CustomerReportExited As Boolean
    Dim CustomerReportPage As New UserControl
    Dim BespokenToNotMemberExist As Boolean
    Dim DeliveryMember As Boolean
    Dim CActivePage As Boolean

    ''' <summary>
    ''' The customers of the bills menu; IsExisted is 1 for a customer the shop knows.
    ''' </summary>
    Private Structure CustomerBill
        Public IsExisted As Integer
    End Structure
    Dim CustomersDataSet As New List(Of CustomerBill)

#End Region

#Region "The offers (PrepareTakhfif, ShowTakhfif)"

    ''' <summary>
    ''' The offers the announcement opens, and the one the customer took.
    ''' </summary>
    Dim TakhfifOffers As New TakhfifGroup
    Dim ChosenOffer As TakhfifOffer

    ''' <summary>
    ''' The announcement's button opens the offers' panel over the main canvas where it was
    ''' touched.
    ''' </summary>
    Private Sub TakhfifImage_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        OfferHostCanvas = MainCanvas
        ShowTakhfif(TakhfifOffers, e.GetTouchPoint(MainCanvas).Position)
    End Sub

    Private Sub TakhfifImage_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        OfferHostCanvas = MainCanvas
        ShowTakhfif(TakhfifOffers, e.GetPosition(MainCanvas))
    End Sub

    ''' <summary>
    ''' An offer's row (Tag: its row, text and value) is taken, and the panel closes.
    ''' </summary>
    Private Sub Mycode_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As Integer = CInt(CStr(CType(sender, Image).Tag).Split(","c)(0))
        ChosenOffer = TakhfifOffers.Offers(row)
        OfferHostCanvas.Children.Remove(TakhfifCanvas)
    End Sub

    Private Overloads Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        Mycode_Click(sender, e)
    End Sub

#End Region

#Region "The basket's number pickers (NumberBasket*_Down)"

    Private Enum ScrollType
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' The basket line the number picker is open for, and the order's total as it last counted
    ''' it.
    ''' </summary>
    Dim Select_Item As Flags
    Dim SelectedBasket As OrderBasket
    Dim Current_Price As Decimal

    ''' <summary>
    ''' The names of a basket's card in menunumberbasket, and the prefix of a digit key's Tag
    ''' on the basket-number keypad (NumberKey1;...).
    ''' </summary>
    Private Const NameofCanvasNumberBasket As String = "NumberBasketCanvas"
    Private Const NameofCanvas_Click_Keyboard As String = "NumberKey"

    ''' <summary>
    ''' Queued on the window's thread so that what was queued before it (the screen's updates)
    ''' has run when Invoke returns.
    ''' </summary>
    Private Sub MethodDoNothing()
    End Sub

    ''' <summary>
    ''' The name of the method that calls it, for the error log's source.
    ''' </summary>
    Private Function NameOfFunction(<System.Runtime.CompilerServices.CallerMemberName> Optional ByVal _Name As String = "") As String
        Return _Name
    End Function

    ''' <summary>
    ''' Shows the order's total in the top bar's price box.
    ''' </summary>
    Private Sub ShowTotalPrice(ByVal _Total As Decimal)
        HintPrice = _Total.ToString("N0")
        If hintPriceText IsNot Nothing Then hintPriceText.Text = HintPrice
    End Sub

#End Region

#Region "The good's number pickers (GoodSelecteNumber*_Down)"

    ''' <summary>
    ''' The count typed on the good's keypad is taken: the good goes into the basket with it and
    ''' the options chosen for it.
    ''' </summary>
    Private Sub GoToDuringPurchaseFunc()
        AddToBasket(TempItem.ItemCode, TempItem.ItemName, TempItem.ItemPrice, DataOrder.Quantity, TempItem.WeightItem, 0D, TempItem.VatItem, DataOrder.SelectedOptions)
    End Sub

    Private Delegate Sub MakeWorkingClick(ByVal _State As Object)

    Private Enum GiftComboState
        Initial
    End Enum

    Private Enum RowListState
        Initial
    End Enum

    ''' <summary>
    ''' The weight picker's rows (the weights chosen so far) and the gift chooser that opens with
    ''' its first row.
    ''' </summary>
    Dim mldatanew As New List(Of Decimal)
    Dim GiftCombo As ComboBox

    Private Sub ComboID_Gift(ByVal _State As Object)
        GiftCombo = New ComboBox With {.Name = "ComboID_Gift", .Visibility = Visibility.Hidden}
        windowContent.Children.Add(GiftCombo)
    End Sub

    Private Sub addNewRow_ToList(ByVal _State As Object)
        mldatanew.Add(TempItem.WeightAmount)
    End Sub

#End Region

#Region "The nested categories' menu (CreateGoodMenu)"

    ''' <summary>
    ''' The categories that hold nested ones, and each one's nested categories (parallel to
    ''' them): its code, Persian name, price and discount, and whether its button is pressed.
    ''' </summary>
    Private Enum ListenerStates
        Released
        Pressed
    End Enum

    Private Structure NestedCategory
        Public Name As String
    End Structure

    Private Structure NestedGroup
        Public cNestedCode As String
        Public cFarsiName As String
        Public fPrice As Decimal
        Public fDisount As Decimal
        Public ListenerState As ListenerStates
    End Structure

    Dim AllTheCategories_CAN As NestedCategory() = New NestedCategory() {}
    Dim AllTheNested_CAN As NestedGroup()() = New NestedGroup()() {}

#End Region

#Region "The good groups' list (Good_Load)"

    ''' <summary>
    ''' A group of goods as the list FltGoodGroup holds it; Good_Load shows the groups of one
    ''' category (GoodType).
    ''' </summary>
    Private Class GoodGroup
        Public Property GoodType As Integer
    End Class

#End Region

End Class
End Namespace
