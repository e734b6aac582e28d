Imports System.Windows.Media

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "A good's detail panel (createButton)"

    ''' <summary>
    ''' The good the detail panel shows: its name, English description or free items (each by
    ''' name), price, old price, guarantee rate, and whether it comes chosen.
    ''' </summary>
    Private Structure InventoryDetail
        Public Name As String
    End Structure

    Private Structure GoodDetail
        Public Name As String
        Public DescEN As String
        Public InventoryDetails As InventoryDetail()
        Public Price As Decimal
        Public Price2 As String
        Public DamanatRate As Decimal
        Public IsSelected As Boolean
    End Structure

    Dim CurrentGood As New GoodDetail With {.InventoryDetails = New InventoryDetail() {}}

    ''' <summary>
    ''' A good's advertisement (Advertises\&lt;good&gt;\): one tall picture or a wide one, by
    ''' order (a category) and position.
    ''' </summary>
    Private Enum PicsCountType
        One
        Two
    End Enum

    Private Structure GoodAdvertise
        Public PicsCount As PicsCountType
    End Structure

    Dim goods As New List(Of List(Of GoodAdvertise))

    ''' <summary>
    ''' The panel (MainGrid), its background banner and discount tag, its top, the overlays'
    ''' opacity while a film plays, the film's player and drawing.
    ''' </summary>
    Dim MainGrid As Grid
    Dim MyGoods As Image
    Dim PriceBoxDEn As Image
    Dim DefaultMarginTop As Integer
    Dim CorrectRatio As Decimal
    Dim player As MediaPlayer
    Dim mediaClock As MediaClock
    Dim videoDrawing As New VideoDrawing

    ''' <summary>
    ''' The panel's price box, discount tag and old price choose the good, as its options' panel
    ''' does.
    ''' </summary>
    Private Sub PriceBox_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        SelectedGood_Down(sender, e)
    End Sub

    Private Sub PriceBox_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        SelectedGood_Down(sender, e)
    End Sub

    Private Sub PriceTag_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        SelectedGood_Down(sender, e)
    End Sub

    Private Sub PriceTag_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        SelectedGood_Down(sender, e)
    End Sub

    Private Sub PriceKolFar_TouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        SelectedGood_Down(sender, e)
    End Sub

    Private Sub PriceKolFar_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        SelectedGood_Down(sender, e)
    End Sub

    ''' <summary>
    ''' The text with its digits written in Persian.
    ''' </summary>
    Private Function farsituner(ByVal _Text As String) As String
        Dim digits As Char() = "۰۱۲۳۴۵۶۷۸۹".ToCharArray()
        Return New String(_Text.Select(Function(c) If(Char.IsDigit(c) AndAlso c <= "9"c, digits(AscW(c) - AscW("0"c)), c)).ToArray())
    End Function

#End Region

End Class
End Namespace
