' Handles a click on a goods tile in the touch sales screen, whose Tag holds semicolon-separated
' fields describing the good. A tile with a stock field of -1 is passed on to Grid_Click.
' Otherwise the good is looked up in LIBSale.Goods by its ID. A right click, when a database
' setting allows it, fills GoodEditor from that good, shows it modally, then reloads the goods
' list and restores barcode focus. Any other click computes a quantity and an optional bespoke
' extra and calls AddGoodToSell, opening the kiosk dialog first in kiosk mode.
Imports System.Data.SqlClient
Imports System.Deployment.Internal
Imports System.ServiceModel
Imports RenreNo.A
Imports RenreNo.B
Imports RenreNo.C
Imports NorberiaUtils.A

Namespace RenreNo
Partial Public Class TouchView
    Inherits Form

    ''' <summary>
    ''' Control passed to SetFocus or RemoveFocus after the editor closes, according to the barcode
    ''' focus setting.
    ''' </summary>
    Private FocusButton As Button

    Private Sub Grid_MouseClick(sender As Object, e As MouseEventArgs)
        Try

            ' The Tag must hold at least five fields, read as ID;stock;code;barcode;unit. Fewer
            ' fields, or non-numeric text in the numeric ones, throws here and is handled by the
            ' Catch below.
            Dim GoodID As Integer = sender.Tag.ToString().Split(";")(0)
            Dim Stock As Integer = sender.Tag.ToString().Split(";")(1)
            Dim Goodcode = sender.Tag.ToString().Split(";")(2)
            Dim Barcode As ULong = sender.Tag.ToString().Split(";")(3)
            Dim UnitID As Integer = sender.Tag.ToString().Split(";")(4)
            ' The sixth and seventh fields are optional and stay Nothing when the Tag is shorter.
            Dim IsKg = If(sender.Tag.ToString().Split(";").Length > 5, sender.Tag.ToString().Split(";")(5), Nothing)
            Dim BespokenID = If(sender.Tag.ToString().Split(";").Length > 6, sender.Tag.ToString().Split(";")(6), Nothing)

            If Stock = -1 Then

                Grid_Click(sender, e)

            Else

                ' FindIndex returns -1 when no good has this ID, so the next line throws and the
                ' error goes to the handler. The value called Price is read from TaxCoodClassID
                ' and is passed to AddGoodToSell as the last argument.
                Dim ItemIndex As Integer = LIBSale.Goods.ToList().FindIndex(Function(x) x.GoodID = GoodID)
                Dim Price As Integer = LIBSale.Goods(ItemIndex).TaxCoodClassID
                Dim GoodUnitID As Integer = LIBSale.Goods(ItemIndex).UnitID



                ' Because And does not short-circuit, the database setting is read on every click,
                ' left clicks included.
                If e.Button = MouseButtons.Right And Utils.getValueFromDataBase(Anui(2183)) Then

                    Dim SelectedGood As LIBSale.Good = LIBSale.Goods(LIBSale.Goods.ToList().FindIndex(Function(x) x.GoodID = GoodID))

                    ' The editor is closed before its combo boxes and fields are refilled, so the
                    ' ShowDialog call below opens it with this good's data.
                    GoodEditor.Close()
                    Dim cblayoutDTab As DataTable = LIBSale.getTableFromDataBase(Anui(89151), True, True, True, 30, False, True)

                    GoodEditor.CBLayOutID.DataSource = cblayoutDTab
                    GoodEditor.CBLayOutID.DisplayMember = Anui(10565)
                    GoodEditor.CBLayOutID.ValueMember = Anui(89230)

                    Dim cblayoutDTab1 As DataTable = LIBSale.getTableFromDataBase(Anui(89247), True, True, True, 30, False, True)

                    GoodEditor.CBGoodTypeID.DataSource = cblayoutDTab1
                    GoodEditor.CBGoodTypeID.DisplayMember = Anui(10565)
                    GoodEditor.CBGoodTypeID.ValueMember = Anui(89324)

                    GoodEditor.CBUnit.DataSource = Utils.getCDictTable()
                    GoodEditor.CBUnit.DisplayMember = Anui(10565)
                    GoodEditor.CBUnit.ValueMember = Anui(89345)

                    GoodEditor.PicM.Image = Nothing
                    GoodEditor.TopicTxt.Text = ""
                    GoodEditor.BrandTxt.Text = ""

                    GoodEditor.SizeTypeIDVal.Value = 0
                    GoodEditor.Text = Anui(592064)
                    GoodEditor.GoodIDTxt.Text = SelectedGood.GoodID
                    GoodEditor.LastImageUpdate = SelectedGood.LastImageUpdate


                    GoodEditor.TopicTxt.Text = SelectedGood.Topic
                    GoodEditor.TopicEnTxt.Text = SelectedGood.TopicEn
                    GoodEditor.TopicArTxt.Text = SelectedGood.TopicAr

                    ' Stored prices are divided by LIBSale.TotalPriceX for display. A negative
                    ' kiosk price is shown as an empty box.
                    GoodEditor.PriceTxt.Text = SelectedGood.Price / LIBSale.TotalPriceX
                    GoodEditor.PriceKioskTxt.Text = If(SelectedGood.PriceKiosk < 0, "", SelectedGood.PriceKiosk / LIBSale.TotalPriceX)
                    GoodEditor.OldPriceTxt.Text = SelectedGood.OldPrice / LIBSale.TotalPriceX
                    GoodEditor.TaxTxt.Text = SelectedGood.TaxCoodClassID.ToString(Anui(592085))
                    GoodEditor.BarcodeTxt.Text = SelectedGood.Barcode

                    GoodEditor.CBUnit.SelectedValue = SelectedGood.UnitID
                    GoodEditor.CBLayOutID.SelectedValue = SelectedGood.LayOutID
                    ' Only the first type ID is selected. An empty TypeIDs array throws here.
                    GoodEditor.CBGoodTypeID.SelectedValue = SelectedGood.TypeIDs(0)
                    GoodEditor.PrinterIDs = SelectedGood.PrinterIDs
                    GoodEditor.StoreIDs = SelectedGood.StoreIDs
                    GoodEditor.CBActive.Checked = SelectedGood.Active
                    GoodEditor.CBActiveKiosk.Checked = SelectedGood.ActiveKiosk
                    GoodEditor.CBActiveNet.Checked = SelectedGood.ActiveNet
                    GoodEditor.CBProPosed.Checked = SelectedGood.ProposedKiosk
                    GoodEditor.CBBestSelling.Checked = SelectedGood.BestSelling
                    GoodEditor.CBSerialize.Checked = SelectedGood.CanSerialize
                    GoodEditor.CBShowBespoken.Checked = SelectedGood.HaveBespoken

                    ' The query is built by appending the good's ID and expects at least one row.
                    ' Rows(0) throws if none comes back.
                    Dim ImgTab As DataTable = LIBSale.getTableFromDataBase(Anui(892267) & SelectedGood.GoodID, True, True, True, 30, False, True)

                    ' Each image column is turned into an Image only when it is not DBNull.
                    If Not ImgTab.Rows(0).Item(Anui(220263)) Is System.DBNull.Value Then
                        Dim MyImage As Byte() = DirectCast(ImgTab.Rows(0).Item(Anui(220263)), Byte())
                        Dim mstream As New System.IO.MemoryStream(MyImage)
                        Dim Vbimage As Image = Image.FromStream(mstream)
                        GoodEditor.PicM.Image = Vbimage
                    End If

                    If Not ImgTab.Rows(0).Item(Anui(569566)) Is System.DBNull.Value Then
                        Dim MyImage As Byte() = DirectCast(ImgTab.Rows(0).Item(Anui(569566)), Byte())
                        Dim mstream As New System.IO.MemoryStream(MyImage)
                        Dim Vbimage As Image = Image.FromStream(mstream)
                        GoodEditor.PicL.Image = Vbimage
                    End If

                    GoodEditor.Butt_Bespoken.Tag = SelectedGood.BespokenID

                    GoodEditor.DesTxt.Text = SelectedGood.Description
                    GoodEditor.DesEnTxt.Text = SelectedGood.DescriptionEn
                    GoodEditor.DesArTxt.Text = SelectedGood.DescriptionAr
                    GoodEditor.CBSelecteble.Checked = SelectedGood.Selectable

                    GoodEditor.NUDSellingMaxVal.Value = SelectedGood.SellMaxVal
                    GoodEditor.NUDSellingMinVal.Value = SelectedGood.SellMinVal
                    GoodEditor.NUDStoreMinVal.Value = SelectedGood.StoreMinVal
                    GoodEditor.NUDStoreKioskMinVal.Value = SelectedGood.StoreMinValKisk
                    GoodEditor.NUDScoopNumber.Value = SelectedGood.ScoopNumber
                    GoodEditor.StoreIDs = SelectedGood.StoreIDs
                    GoodEditor.NUDDiscountPer.Value = SelectedGood.DiscountPer
                    GoodEditor.NUDPreparationTime.Value = SelectedGood.PrepTime
                    GoodEditor.NUDSpecialDiscountPer.Value = SelectedGood.DiscountSpecialPer
                    GoodEditor.WeekPlan = SelectedGood.WeekPlan

                    GoodEditor.KioskIDs = SelectedGood.KioskIDs
                    GoodEditor.VendingIDs = SelectedGood.VendingIDs
                    GoodEditor.DiscountPers = SelectedGood.DiscountPers
                    GoodEditor.Prices = SelectedGood.Prices
                    ' ShowDialog blocks until the editor closes. Reloading the goods list
                    ' afterwards lets later lookups see any saved changes.
                    GoodEditor.ShowDialog(Me)
                    LIBSale.FillGoodsList(True, True)
                    If LIBSale.Setting.BarcodeFocus = LIBSale.FocusMode.Keep Then
                        SetFocus(FocusButton, Nothing)
                    Else
                        RemoveFocus(FocusButton, Nothing)
                    End If

                Else

                    ' Starting value for the quantity. For goods whose list unit is 2 it is
                    ' divided by 1000 in AddGoodToSell's arguments, and a matching bespoke extra
                    ' price is subtracted from it first.
                    Dim Discount As Integer = 500
                    Dim BespokenPrice As Integer = 0
                    Dim BespokenNumber As Integer = 0

                    ' The bespoke search runs only for unit-2 goods, with the package-bespoke
                    ' setting on and the RadioPakat option checked.
                    If GoodUnitID = 2 AndAlso LIBSale.Setting.PackageBespoke AndAlso RadioPakat.Checked Then

                        For ishaBespoken As Integer = 0 To LIBSale.BespokeItems.Length - 1
                            ' Only bespoke items whose topic contains the given text and that
                            ' carry a positive extra price are considered.
                            If LIBSale.BespokeItems(ishaBespoken).Topic.Contains("اشا") And LIBSale.BespokeItems(ishaBespoken).ExtraPrice > 0 Then
                                ' The range excludes MinVal and includes MaxVal. Worked example:
                                ' MinVal 0, MaxVal 1000 and ExtraPrice 50 match 500, leaving
                                ' Discount 450. The first match ends the loop.
                                If Discount > LIBSale.BespokeItems(ishaBespoken).MinVal And Discount <= LIBSale.BespokeItems(ishaBespoken).MaxVal Then
                                    BespokenPrice = LIBSale.BespokeItems(ishaBespoken).ExtraPrice
                                    BespokenNumber = LIBSale.BespokeItems(ishaBespoken).GoodID
                                    Discount -= BespokenPrice
                                    Exit For
                                End If
                            End If
                        Next

                    End If

                    If LIBSale.Setting.AppMode = LIBSale.AppModes.Kiosk Then

                        ' In kiosk mode the sale is reset before the kiosk dialog opens. If
                        ' OpenKiosk returns False, nothing is added.
                        Reset_Click()

                        Dim IsOkay = Utils.OpenKiosk(IsKg)
                        If Not IsOkay Then Exit Sub
                        Utils.Kiosk.BespokenID = BespokenID

                    End If

                    ' Continuing the example, a unit-2 good is added with quantity 0.45 and
                    ' bespoke price 0.05. Any other unit gets quantity 1, and its bespoke price
                    ' stays 0 because the search did not run.
                    AddGoodToSell(GoodID, Stock, Goodcode, Barcode, UnitID, If(GoodUnitID = 2, Discount / 1000, 1), BespokenNumber, BespokenPrice / 1000, GoodUnitID, New Decimal(Price))

                End If

            End If
        Catch ex As Exception
            ' Source is overwritten with a fixed tag before the exception goes to the shared error
            ' handler.
            ex.Source = Anui(892376)
            LIBSale.STR_Error_Handler(ex, True)
        End Try
    End Sub

End Class
End Namespace
