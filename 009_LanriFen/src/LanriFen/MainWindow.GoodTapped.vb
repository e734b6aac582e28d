' Handles a tap on a product tile, hides any open image canvases and opens the next pop-up beside
' the tile. The tile's Tag is looked up in the product group at index ImgBtn_Container.Tag. A
' product with a Barcode list goes to HideCanvas with a screen point. Any other product is copied
' into the shared TempItem and then either shown with its options or details, or passed to
' HideCanvas by index for direct ordering. Positions start from the tile's margins and are offset
' by amounts scaled with ScreenScale. Once this handler sets SemiautomaticStatus, every later tap
' returns at once.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Web
Imports System.Windows.Threading
Imports System.Xml.Serialization
Imports System.Runtime.CompilerServices
Imports System.Security
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation.SplineDoubleKeyFrame
Imports System.Windows.Media.Animation
Imports Newtonsoft.Json
Imports System.Windows.Forms
Imports WpfPageTransitions
Imports System.IO.Ports
Imports LanriFen.Pec.Driver
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports LanriFen.OmidServices
Imports Sadad
Imports PecServicesNameSpace
Imports System.Security.Cryptography
Imports SadadService
Imports LanriFen.clsMethods
Imports LanriFen.ACTPECPOS
Imports LanriFen.PacPosRef
Imports LanriFen.SicaPayDll

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Any exception is logged with the source label set in the Catch and then swallowed, so a
    ''' failed tap leaves no pop-up open.
    ''' </summary>
    Private Sub GoodCan_Down(Sender As Object, e As EventArgs)
        Dim WinSender As Canvas
        ' Declared outside the Try and starting at 0 on each call; it holds how many of the
        ' product's barcodes match a product in the same group.
        Dim Counter As Integer
        Try
            Dim Coordinates As Point
            Dim CanvasSize As Size
            Dim PosX As Integer
            Dim PosY As Integer
            Dim CategoryIndex As Integer
            ' This handler sets the flag on the direct-order path below but never clears it.
            If SemiautomaticStatus = True Then
                Exit Sub
            End If
            If TypeOf Sender Is Canvas Then
                WinSender = Sender
                Coordinates = New Point(WinSender.Margin.Left, WinSender.Margin.Top)
                CanvasSize = New Size(WinSender.Width, WinSender.Height)
            Else
                ' Late binding converts Sender.Name to a number here and in the later comparisons,
                ' so a Name that will not convert throws and ends up in the Catch.
                Coordinates = New Point(GoodImageCan.Margin.Left + Sender.Name, GoodImageCan.Margin.Top + Sender.Name)
                CanvasSize = New Size(GoodImageCan.Width, GoodImageCan.Height)
            End If
            ' Invoke waits until HideAllAllImageCanvases has run, so any earlier pop-up is gone
            ' before the new position is worked out.
            MyDispatcher.Invoke(DispatcherPriority.Background, New CanvasDelegates.HideCanvasesHandler(AddressOf HideAllAllImageCanvases), CanvasDelegates.CanvasScope.All)

            Dim RadIndex As Integer = CInt(ImgBtn_Container.Tag)
            ' Only the tapped product, and only with the inventory flag and this warehouse, is used.
            ' When none matches, the tap does nothing after the canvases are hidden.
            Dim TileCode As Integer = CInt(Sender.Tag)
            Dim GroupIndex As Integer = ProductsInfo(RadIndex).ToList.FindIndex(Function(x) x.Code = TileCode AndAlso x.StockFlag = IS_INVENTORY AndAlso x.WarehouseId = WAREHOUSE_ID)
            If GroupIndex <> -1 Then
                ' A null or empty Barcode list sends the product down the single-item path in the
                ' Else branch.
                If ProductsInfo(RadIndex)(GroupIndex).Barcode IsNot Nothing AndAlso ProductsInfo(RadIndex)(GroupIndex).Barcode.Length > 0 Then
                    ' With ScreenWidth 1920 and WidthRatio 1 the threshold is 1470, so a tile at
                    ' 1500 opens its pop-up 400 to the left of its X.
                    If Sender.Name > ScreenWidth - (450 * ScreenScale.WidthRatio) Then
                        PosX = Coordinates.X - (400 * ScreenScale.WidthRatio)
                    Else
                        If TypeOf Sender Is Canvas Then
                            PosX = Coordinates.X + (100 * ScreenScale.WidthRatio)
                        Else
                            PosX = Coordinates.X - (50 * ScreenScale.WidthRatio)
                        End If
                    End If

                    ' A barcode counts only when some product in this group has it as PapCode, so
                    ' unmatched barcodes do not move the pop-up.
                    For I = 0 To ProductsInfo(RadIndex)(GroupIndex).Barcode.Length - 1
                        If ProductsInfo(RadIndex).ToList.FindIndex(Function(x) x.PapCode = ProductsInfo(RadIndex)(GroupIndex).Barcode(I)) > -1 Then Counter += 1
                    Next
                    If Counter < 4 Then
                        ' Below 4 linked items the pop-up is raised 40 per item from a base 80
                        ' below the tile: with 2 items and ScreenScale.HeightRatio 1 it opens level with the tile
                        ' (Y - 80 + 80). From 4 items it is raised 80 per item from a base 250
                        ' below.
                        PosY = Coordinates.Y - (Counter * 40 * ScreenScale.HeightRatio) + (80 * ScreenScale.HeightRatio)
                    Else
                        ' The pop-up is kept at least 50 from the top: with Counter 5 and ratio 1,
                        ' Y 600 gives 600 - 400 + 250 = 450, while Y 150 gives 0 and falls back to
                        ' Y - 100.
                        If Coordinates.Y - (Counter * 80 * ScreenScale.HeightRatio) + (250 * ScreenScale.HeightRatio) > 50 Then
                            PosY = Coordinates.Y - (Counter * 80 * ScreenScale.HeightRatio) + (250 * ScreenScale.HeightRatio)
                        Else
                            PosY = Coordinates.Y - (100 * ScreenScale.HeightRatio)
                        End If
                    End If

                    ' WinSender is set only for Canvas senders, so image tiles get no selection
                    ' marker and ItemSelected is left unchanged.
                    If WinSender IsNot Nothing Then
                        For Each img In WinSender.Children.OfType(Of Image)
                            If img.Name = "ItemSelectedImage" Then
                                img.Visibility = Visibility.Visible
                                ItemSelected = img
                            End If
                        Next
                    End If

                    ' This path stops here; TempItem is not touched.
                    HideCanvas(New Point(PosX, PosY), ProductsInfo(RadIndex)(GroupIndex))
                Else
                    If TypeOf Sender Is Canvas Then
                        ' With ScreenWidth 1920 and ratio 1, a Name above 1520 opens the pop-up
                        ' 300 to the left; otherwise it opens 100 to the right.
                        If Sender.Name > ScreenWidth - (400 * ScreenScale.WidthRatio) Then
                            PosX = Coordinates.X - (300 * ScreenScale.WidthRatio)
                        Else
                            PosX = Coordinates.X + (100 * ScreenScale.WidthRatio)
                        End If
                        ' This gives three tiers: near the bottom outside the Compact layout the
                        ' pop-up is raised 395, lower than ScreenHeight - 350 it is raised 275,
                        ' and otherwise 80.
                        If Sender.Name > ScreenHeight - (230 * ScreenScale.WidthRatio) And Not (ShopData.LocalReadKiosklayout = Kiosklayout.Compact) Then
                            PosY = Coordinates.Y - (395 * ScreenScale.WidthRatio)
                        ElseIf Sender.Name > ScreenHeight - 350 Then
                            PosY = Coordinates.Y - (275 * ScreenScale.WidthRatio)
                        Else
                            PosY = Coordinates.Y - (80 * ScreenScale.WidthRatio)
                        End If
                    Else
                        ' Image tiles add GoodImageCan's own margin before the edge test, because
                        ' their Name is measured inside that canvas.
                        If Sender.Name + GoodImageCan.Margin.Left > ScreenWidth - (400 * ScreenScale.WidthRatio) Then
                            PosX = Coordinates.X - (300 * ScreenScale.WidthRatio)
                        Else
                            PosX = Coordinates.X
                        End If

                        If Sender.Name + GoodImageCan.Margin.Top > 350 * ScreenScale.HeightRatio Then
                            PosY = Coordinates.Y - (370 * ScreenScale.WidthRatio)
                        Else
                            PosY = Coordinates.Y - (70 * ScreenScale.WidthRatio)
                        End If
                    End If

                    ' The product is not marked for ordering until a later step sets this flag.
                    ProductSelectedToBeOrder = False
                    ' TempItem is shared with the option and detail screens, so every field is
                    ' overwritten here. SelectedOptions starts as an empty list, so choices from
                    ' an earlier tap do not carry over. ToArray gives TempItem its own
                    ' OptionGroups and Toppings arrays.
                    With TempItem
                        .SelectedOptions = New List(Of ItemOption)
                        .OptionGroups = ProductsInfo(RadIndex)(GroupIndex).OptionGroups.ToArray()
                        .Toppings = ProductsInfo(RadIndex)(GroupIndex).Toppings.ToArray()
                        .ItemCode = ProductsInfo(RadIndex)(GroupIndex).Code
                        .PapCode = ProductsInfo(RadIndex)(GroupIndex).PapCode
                        .ItemName = ProductsInfo(RadIndex)(GroupIndex).Name
                        .PageNo = ProductsInfo(RadIndex)(GroupIndex).PageNo
                        .ItemPrice = ProductsInfo(RadIndex)(GroupIndex).Price
                        .VatItem = ProductsInfo(RadIndex)(GroupIndex).VatItem
                        .ImageAddress = ProductsInfo(RadIndex)(GroupIndex).ImageAddress
                        .CommandID = ProductsInfo(RadIndex)(GroupIndex).CommandID
                        .HasOptions = ProductsInfo(RadIndex)(GroupIndex).HasOptions
                        .WeightItem = ProductsInfo(RadIndex)(GroupIndex).WeightItem
                        .WeightAmount = ProductsInfo(RadIndex)(GroupIndex).WeightAmount
                        .UnitSaleType = ProductsInfo(RadIndex)(GroupIndex).UnitSaleType
                        .UnitQty = ProductsInfo(RadIndex)(GroupIndex).UnitQty
                        .Qty = ProductsInfo(RadIndex)(GroupIndex).Qty
                        .StockFlag = ProductsInfo(RadIndex)(GroupIndex).StockFlag
                        .ItemTare = ProductsInfo(RadIndex)(GroupIndex).ItemTare
                        .NetItemPrice = ProductsInfo(RadIndex)(GroupIndex).NetItemPrice
                    End With

                    ' When OrderType is 1 the item is first shown for choice; any other value
                    ' orders it directly through HideCanvas.
                    If CategoryOrderState(RadIndex).OrderType = 1 Then
                        CategoryIndex = CategoryOrderState.ToList.FindIndex(AddressOf IsCurrentCategory)
                        ' If neither the item nor its category has options, nothing opens, yet
                        ' TempItem stays filled.
                        If TempItem.HasOptions OrElse CategoryOrderState(CategoryIndex).HasOptions Then
                            If G_Setting.OptionDisplayMode = 2 Then
                                ShowOptionsCanvas(New Point(PosX, PosY))
                            Else
                                ShowItemDetails(New Point(PosX, PosY), TempItem.ImageAddress)
                            End If
                            If WinSender IsNot Nothing Then
                                For Each img In WinSender.Children.OfType(Of Image)
                                    If img.Name = "ItemSelectedImage" Then
                                        img.Visibility = Visibility.Visible
                                        ItemSelected = img
                                    End If
                                Next
                            End If
                        End If
                    Else
                        ' GoodImageCan is removed from MainCanvas, and SemiautomaticStatus blocks
                        ' any new tap while the direct order runs.
                        MainCanvas.Children.Remove(GoodImageCan)
                        SemiautomaticStatus = True
                        HideCanvas(CInt(Sender.Tag), GroupIndex, RadIndex)
                    End If
                End If
            End If
        Catch ex As Exception
            ' The fixed Source text marks the error in the log as coming from this tile handler.
            ex.Source = "Stock Good Clicked "
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class
End Namespace
