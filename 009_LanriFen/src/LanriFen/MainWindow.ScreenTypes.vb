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

#Region "The start screen of lines (BuildMainScreen)"

    ''' <summary>
    ''' The start screen's texts and switches: which of its lines show (bit i of intStep for line
    ''' i), whether the print icon shows, whether the captions are left blank (languageList), the
    ''' captions' font, and the film's message (strTextLine over VideoText) and name. It hides
    ''' the window's own Language, which the kiosk does not use.
    ''' </summary>
    Private Class StartScreenTexts
        Public intStep As Integer
        Public chPrtAvbl As Boolean
        Public languageList As Boolean
        Public strTextLine As String = ""
        Public VideoText As String = ""
        Public VideoNameVar As String = ""

        Public ReadOnly Property font0 As String
            Get
                Return Config.FontName
            End Get
        End Property
    End Class

    Private Shadows language As New StartScreenTexts

    ''' <summary>
    ''' The start screen's lines: the folder of each one's pictures (Pic\line\&lt;folder&gt;\) and
    ''' its button's name.
    ''' </summary>
    Dim blckList As String() = New String() {}
    Dim blckNames As String() = New String() {}

    ''' <summary>
    ''' The buttons' opacity (low while a film plays behind them), and the film's message and
    ''' name in the top bar.
    ''' </summary>
    Dim opZoom As Decimal
    Dim hintTextHint As TextBox
    Dim hintTextVideo As TextBox

    ''' <summary>
    ''' A line's button opens the menu; the print icon shows the hand hint under it.
    ''' </summary>
    Private Sub OnImgPlayTouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        background_Loaded()
    End Sub

    Private Sub OnImgPlayMouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        background_Loaded()
    End Sub

    Private Sub OnItemHintTouchDown(ByVal sender As Object, ByVal e As TouchEventArgs)
        OnItemHintMouseDown(sender, Nothing)
    End Sub

    Private Sub OnItemHintMouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        Dim icon As Image = CType(sender, Image)
        HintPlay(HintImage, CInt(icon.Margin.Left + icon.Width / 2 - HintImage.Width / 2), CInt(icon.Margin.Top + icon.Height), 3, 0, -25, 0.25, Canvas.TopProperty, True, Nothing, 1)
    End Sub

#End Region

#Region "A group's goods screen (InitializeScreenBoughtedBooks)"

    ''' <summary>
    ''' The goods screen's groups (their menu group numbers) and, parallel to them, each group's
    ''' tiles: the good's name, picture and code.
    ''' </summary>
    Private Structure BookGroup
        Public MenuGroup As Integer
    End Structure

    Private Structure BookFavorite
        Public Name As String
        Public ImageNameCategoryGroup As String
        Public ProductID As Integer
    End Structure

    Dim ListImageSelectBookFavorite As New List(Of BookGroup)
    Dim StructImageSelectBookFavorite As New List(Of List(Of BookFavorite))
    ''' <summary>
    ''' The menu bar's buttons, and the program's pictures kept in memory by their number.
    ''' </summary>
    Dim ListMenuBarItems As New List(Of Image)
    Dim ListImageApplication As New Dictionary(Of Integer, String)

    Private Function GetFileImageApplicationFromMemory(ByVal _List As Dictionary(Of Integer, String), ByVal _Id As Integer) As String
        Dim path As String = Nothing
        _List.TryGetValue(_Id, path)
        Return path
    End Function

    ''' <summary>
    ''' The folder of the goods' pictures.
    ''' </summary>
    Private Function GetImageInTextPath() As String
        Return BaseImageLocation
    End Function

    ''' <summary>
    ''' The highest menu group number; the screen's page counts back from it.
    ''' </summary>
    Private Function GetMaxGroupId() As Integer
        Return If(ListImageSelectBookFavorite.Count = 0, 0, ListImageSelectBookFavorite.Max(Function(g) g.MenuGroup))
    End Function

    ''' <summary>
    ''' A good's tile tapped (its Tag: the good's code): the good goes into the basket.
    ''' </summary>
    Private Sub OpenSelectedBook(ByVal sender As Object, ByVal e As EventArgs)
        Dim code As Integer = CInt(CType(sender, Image).Tag)
        Dim good As IxmeVan.Model.Good = Data.Good.SelectMany(Function(category) category).FirstOrDefault(Function(g) g.GoodCode = code)
        If good IsNot Nothing Then HideCanvas(New Point(), ToProductDetail(good))
    End Sub

#End Region

End Class
End Namespace
