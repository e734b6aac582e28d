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
