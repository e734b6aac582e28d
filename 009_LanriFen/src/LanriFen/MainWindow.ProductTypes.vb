Imports System.Windows.Media.Imaging
Imports IxmeVan

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "A category's goods (LoadProducts)"

    Private Enum GoodCardType
        Small
        Large
    End Enum

    Private Enum ProductLayout
        Normal
        Wide
        Narrow
    End Enum

    ''' <summary>
    ''' How the goods' cards are laid out: their width and whether they rise from the bottom.
    ''' </summary>
    Private NotInheritable Class G_Setting
        Public Shared Layout As ProductLayout = ProductLayout.Normal
        Public Shared MoveFromBottom As Boolean
        ''' <summary>
        ''' 2 shows a good's options on a panel of their own, otherwise beside its details.
        ''' </summary>
        Public Shared OptionDisplayMode As Integer = 1
    End Class

    ''' <summary>
    ''' A good's card: its code, name and prices, the seller's discount, its label and card size.
    ''' </summary>
    Private Class ProductOffer
        Public goodCode As Integer
        Public goodName As String
        Public subTitle As String
        Public priceBuy As Decimal
        Public priceBuyDiscounted As Decimal
        ''' <summary>
        ''' The price after the good's own discount, 0 when it has none.
        ''' </summary>
        Public priceBuyDiscounted1 As Decimal
        Public SellerOfoghDiscount As Decimal
        Public priceMessage As String = ""
        Public labelIndex As Integer
        Public isNew As Boolean
        Public isSpecial As Boolean
        Public CardType As GoodCardType = GoodCardType.Small
    End Class

    ''' <summary>
    ''' The cards of category at, made from its goods.
    ''' </summary>
    Private Function G_OfferData(ByVal at As Integer) As List(Of ProductOffer)
        Dim offers As New List(Of ProductOffer)
        If at < 0 OrElse at >= Data.Good.Length OrElse Data.Good(at) Is Nothing Then Return offers
        For Each good As Model.Good In Data.Good(at)
            offers.Add(New ProductOffer With {
                .goodCode = good.GoodCode,
                .goodName = If(Config.Language = Languages.En, good.GoodNameEn, good.GoodNameFa),
                .subTitle = good.GoodDescription,
                .priceBuy = CDec(good.SellPrice),
                .priceBuyDiscounted = CDec(good.SellPrice * (1 - good.GoodDiscount / 100)),
                .priceBuyDiscounted1 = If(good.GoodDiscount > 0, CDec(good.SellPrice * (1 - good.GoodDiscount / 100)), 0D),
                .SellerOfoghDiscount = CDec(good.GoodDiscount)})
        Next
        Return offers
    End Function

    ''' <summary>
    ''' The labels a card can carry (its labelIndex; 0 is none).
    ''' </summary>
    Private ReadOnly G_LabelTexts As String() = {"", "جدید", "ویژه", "پرفروش"}

    ''' <summary>
    ''' Where the goods' pictures are, beside the program.
    ''' </summary>
    Private Const BaseImageLocation As String = "images"
    Private Const ResourceImageDefaultPath As String = "images/resources"
    Private Const ImageDefaultPath As String = "images/uploaded/"

    ''' <summary>
    ''' The goods' grid: cards a column, its top, the first column's left and the row's ends.
    ''' </summary>
    Dim FirstProductCount As Integer = 3
    Dim GoodContainerTop As Double = 200
    Dim ScrollLeftPos As Double
    Dim MinGoodLeft As Double
    Dim MaxGoodLeft As Double
    Dim offsetGoodContainer_ArabicProducts As Double
    ''' <summary>
    ''' The size of one good's card.
    ''' </summary>
    Dim wGoodContienr As New Canvas With {.Width = 300, .Height = 420}
    Dim goodBackImage As Image
    Dim isBrandFirstLoad As Boolean = True
    Dim isBrandLoaded As Boolean
    Dim SearchLoading As Boolean
    Dim goodsLoaded As Boolean

    ''' <summary>
    ''' Queued behind the cards' drawing, so that it runs when they are on screen.
    ''' </summary>
    Private Sub DoEvents()
        goodsLoaded = True
    End Sub

#End Region

End Class
End Namespace
