' Validates and saves one good from this form, as a new record or as an edit of an existing one.
' The save handler checks the name, the unit type, the prices, the tax and the price unit. It then
' packs the selected weekdays, stores, printers and extra price records into values and passes
' them to SaveGood. The text-changed handlers cap the tax at 100 and reformat the price boxes with
' thousand separators and two decimals, which is why every later read strips commas before
' converting. After a successful save, UpdateDBVal runs before the form is reset or closed.
Imports Microsoft.Win32
Imports Newtonsoft.Json.Linq
Imports RenreNo.ServiceReference1
Imports OnBarcode.Barcode
Imports NorberiaUtils
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Net.NetworkInformation
Imports System.ServiceModel
Imports System.ServiceModel.Description

Namespace RenreNo
Partial Public Class AddGood
    Inherits Form

#Region "Events"
    ''' <summary>
    ''' Each check shows a right-to-left message and returns before anything is written, so a failed
    ''' check leaves the database and the form's state untouched.
    ''' </summary>
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click

        ' Removing the spaces first means a name made only of spaces is refused like an empty one.
        If TopicTxt.Text.Replace(" ", "") = "" Then
            MsgBox("فضلا ادخل اسم السلعة.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
            Exit Sub
        End If
        If CBGoodTypeID.SelectedValue Is Nothing Then
            MsgBox("فضلا ادخل نوع الوحدة.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
            Exit Sub
        End If
        Try
            ' The converted value is used only for the range check. SaveGood receives the
            ' comma-stripped text multiplied by PriceMultiplier, so text that fails the Integer
            ' conversion is caught here before it reaches that multiplication.
            Dim P As Integer = PriceTxt.Text.Replace(",", "")
            If P < 0 Then
                MsgBox("فضلا ادخل سعر صحيح.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                Exit Sub
            End If
        Catch Ex As Exception
            MsgBox("فضلا ادخل ارقام فقط.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
            Exit Sub
        End Try
        Try
            ' The kiosk price is never refused. Anything below -1 or not convertible becomes "-1".
            ' Setting the text fires PriceNumberTxt_TextChanged, which turns it into "-1.00"
            ' before it is multiplied below.
            Dim P As Integer = PriceKioskTxt.Text.Replace(",", "")
            If P < -1 Then
                PriceKioskTxt.Text = "-1"
            End If
        Catch Ex As Exception
            PriceKioskTxt.Text = "-1"
        End Try

        Try
            Dim P As Integer = OldPriceTxt.Text.Replace(",", "")
            If P < 0 Then
                MsgBox("فضلا ادخل سعر صحيح.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                Exit Sub
            End If
        Catch Ex As Exception
            MsgBox("فضلا ادخل ارقام فقط.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
            Exit Sub
        End Try

        ' Only values above 100 are refused here. TaxTxt_TextChanged also caps typed values at
        ' 100.
        Try
            Dim P As Integer = TaxTxt.Text.Replace(",", "")
            If P > 100 Then
                MsgBox("فضلا ادخل نسبة صحيحة للضريبة.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("فضلا ادخل رقم صحيح.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
            Exit Sub
        End Try

        If CBUnit.SelectedValue Is Nothing Then
            MsgBox("فضلا ادخل وحدة سعر صحيحة.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
            Exit Sub
        End If


        ' A day counts as selected when its button colour differs from the form's, and day i sets
        ' bit i. For example, selecting the first and third buttons gives 1 + 4 = 5.
        Dim Days() As Button = {DayofWeek1, DayofWeek2, DayofWeek3, DayofWeek4, DayofWeek5, DayofWeek6, DayofWeek7}

        Dim DayOfWeeks As UInt16
        For i As Integer = 0 To 6
            If Days(i).BackColor <> Me.BackColor Then
                DayOfWeeks += 2 ^ i
            End If
        Next

        ' The IDs are read from the checked rows' columns and stored as Byte, so an ID above 255
        ' fails the conversion.
        Dim StoreIDs As New List(Of Byte)
        For I As Integer = 0 To CLB_Stores.CheckedItems.Count - 1
            StoreIDs.Add(CLB_Stores.CheckedItems(I)("StoreID"))
        Next

        Dim PrinterIDs As New List(Of Byte)
        For I As Integer = 0 To CLB_Printers.CheckedItems.Count - 1
            PrinterIDs.Add(CLB_Printers.CheckedItems(I)("ID"))
        Next

        ' Each price's byte block is copied end to end into one array, and the total size comes
        ' from the first block's length. With three blocks of 8 bytes the array holds 24 bytes,
        ' and the second price occupies bytes 8 to 15. When Prices is Nothing, Nothing is passed
        ' on.
        Dim AddPriceBytes() As Byte
        If Prices IsNot Nothing Then
            Dim PricesBytes = Prices.Select(Function(T) T.GetBytes()).ToArray()
            ReDim AddPriceBytes(PricesBytes.GetLength(0) * PricesBytes(0).GetLength(0) - 1)
            For i As Integer = 0 To PricesBytes.GetLength(0) - 1
                For j As Integer = 0 To PricesBytes(i).GetLength(0) - 1
                    ' The offset is the block index times the block length plus the byte index,
                    ' for example i = 2, j = 3 with 8-byte blocks lands at 19.
                    AddPriceBytes((i * PricesBytes(i).GetLength(0)) + j) = PricesBytes(i)(j)
                Next
            Next
        End If

        ' An empty GoodIDTxt selects the insert path, and any text in it selects an update of that
        ' ID.
        If GoodIDTxt.Text = "" Then
            ' Only active goods are compared. The stored topic is trimmed and lower-cased, the
            ' typed topic is trimmed and lower-cased too, and the brand must match too.
            If ServerGoods IsNot Nothing AndAlso ServerGoods.ToList.FindIndex(Function(T) T.Active AndAlso T.Topic.Trim(" ").ToLower = TopicTxt.Text.Trim(" ").ToLower AndAlso T.BrandID = BrandTxt.Text) > -1 Then
                MsgBox("لا يمكنك ادخال سلعة متكررة ولها نفس المعلومات.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                Exit Sub
            End If
            Dim DT As DataTable
            Dim NextIncrementNum As Integer = 1
            ' The query takes the number before the first '-' of every barcode and returns the
            ' largest one, or @Zero when there are none. If the largest prefix is 41, the new good
            ' gets 42. If no table comes back, the default of 1 is kept.
            DT = GetDataTableTimeout("SELECT coalesce((MAX(CAST(LEFT(G.BarCode, CHARINDEX('-', G.BarCode) - 1) AS INT))), @Zero) FROM Goods G", True, True, True, 30, False, True)
            If DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
                NextIncrementNum = DT.Rows(0).Item(0) + 1
            End If
            ' For an insert, the increment number is passed in the slot where the edit path passes
            ' DBNull.Value, and the skipped optional arguments keep their defaults. Both price
            ' fields are scaled by PriceMultiplier.
            If SaveGood(TopicTxt.Text, TopicEnTxt.Text, TopicArTxt.Text, BrandTxt.Text, PriceTxt.Text.Replace(",", "") * PriceMultiplier, OldPriceTxt.Text.Replace(",", "") * PriceMultiplier, TaxTxt.Text.Replace(",", ""), CBGoodTypeID.SelectedValue, If(CBLayOutID.SelectedValue Is Nothing, 0, CBLayOutID.SelectedValue), PrinterIDs.ToArray, SizeTypeIDVal.Value, NUDStoreMinVal.Value, NUDStoreKioskMinVal.Value, NUDSellingMinVal.Value, NUDSellingMaxVal.Value, PicM.Image, CBActive.Checked, CBActiveKiosk.Checked, CBActiveNet.Checked, CBBestSelling.Checked, CBProPosed.Checked, UserID, LastImageUpdate, NextIncrementNum, CBUnit.SelectedValue, BarcodeTxt.Text, Butt_Bespoken.Tag, DesTxt.Text, DesEnTxt.Text, DesArTxt.Text, CBSelecteble.Checked, CBSerialize.Checked, CBShowBespoken.Checked, StoreIDs.ToArray, NUDScoopNumber.Value, PicL.Image, NUDDiscountPer.Value, NUDSpecialDiscountPer.Value, DayOfWeeks, NUDPreparationTime.Value, , , , , PriceKioskTxt.Text.Replace(",", "") * PriceMultiplier, KioskIDs, VendingIDs, DiscountPers, AddPriceBytes) Then
                Dim Result As MsgBoxResult = MsgBox("تمت الاضافة بنجاح. هل تريد اضافة سلعة اخرى؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ناجح")

                ' UpdateDBVal runs right after a successful save, before the user's answer is
                ' acted on.
                UpdateDBVal(True, True)
                If Result = MsgBoxResult.Yes Then
                    ' Clearing the ID keeps the next save on the insert path. Only the weekdays
                    ' are reset, so the other fields stay filled in for the next good.
                    GoodIDTxt.Text = ""
                    InitDayOfWeeks()
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                    Exit Sub
                End If
            Else
                Dim Result As MsgBoxResult = MsgBox(SharedModule.General_Error_Message_Arabic & vbCrLf & SharedModule.General_Error_Message_English, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, SharedModule.General_Error_Message_Title)
            End If

        Else

            ' The edit path passes GoodIDTxt.Text as the ID and DBNull.Value instead of an
            ' increment number. A DBNull bespoken tag is turned into Nothing before being passed.
            If SaveGood(TopicTxt.Text, TopicEnTxt.Text, TopicArTxt.Text, BrandTxt.Text, PriceTxt.Text.Replace(",", "") * PriceMultiplier, OldPriceTxt.Text.Replace(",", "") * PriceMultiplier, TaxTxt.Text.Replace(",", "").Replace("%", "%"), CBGoodTypeID.SelectedValue, If(CBLayOutID.SelectedValue Is Nothing, 0, CBLayOutID.SelectedValue), PrinterIDs.ToArray, SizeTypeIDVal.Value, NUDStoreMinVal.Value, NUDStoreKioskMinVal.Value, NUDSellingMinVal.Value, NUDSellingMaxVal.Value, PicM.Image, CBActive.Checked, CBActiveKiosk.Checked, CBActiveNet.Checked, CBBestSelling.Checked, CBProPosed.Checked, UserID, LastImageUpdate, DBNull.Value, CBUnit.SelectedValue, BarcodeTxt.Text, If(Butt_Bespoken.Tag Is DBNull.Value, Nothing, Butt_Bespoken.Tag), DesTxt.Text, DesEnTxt.Text, DesArTxt.Text, CBSelecteble.Checked, CBSerialize.Checked, CBShowBespoken.Checked, StoreIDs.ToArray, NUDScoopNumber.Value, PicL.Image, NUDDiscountPer.Value, NUDSpecialDiscountPer.Value, DayOfWeeks, NUDPreparationTime.Value, GoodIDTxt.Text, , , , PriceKioskTxt.Text.Replace(",", "") * PriceMultiplier, KioskIDs, VendingIDs, DiscountPers, AddPriceBytes) Then
                Dim Result As MsgBoxResult = MsgBox("تم التعديل بنجاح", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ناجح")

                UpdateDBVal(True, True)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Exit Sub
            Else
                Dim Result As MsgBoxResult = MsgBox(SharedModule.General_Error_Message_Arabic & vbCrLf & SharedModule.General_Error_Message_English, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, SharedModule.General_Error_Message_Title)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The value is checked only once the text is longer than one character. Writing 100 back fires
    ''' this handler again, and that run passes the check.
    ''' </summary>
    Private Sub TaxTxt_TextChanged(sender As TextBox, e As EventArgs) Handles TaxTxt.TextChanged
        If sender.TextLength > 1 Then
            Try
                Dim Num As Integer = sender.Text.Replace(",", "")
                If Num > 100 Then
                    MsgBox("فضلا ادخل نسبة صحيحة للضريبة.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                    sender.Text = 100
                End If
            Catch ex As Exception
                MsgBox(sender.Text & "فضلا ادخل رقم صحيح.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                sender.Text = ""
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shared by the three price boxes. Once more than one character is typed, text that does not
    ''' convert to Integer is cleared with a message. Otherwise the text is rewritten with the "n2"
    ''' format, so typing 12345 gives "12,345.00".
    ''' </summary>
    Private Sub PriceNumberTxt_TextChanged(sender As TextBox, e As EventArgs) Handles PriceTxt.TextChanged, OldPriceTxt.TextChanged, PriceKioskTxt.TextChanged
        If sender.TextLength > 1 Then
            Dim Num As Integer
            Try
                Num = sender.Text.Replace(",", "")
            Catch ex As Exception
                MsgBox(sender.Text & "فضلا ادخل رقم صحيح.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Title)
                sender.Text = ""
                Exit Sub
            End Try
            Dim Position As Integer = sender.SelectionStart
            Dim Text As String = sender.Text.Replace(",", "")
            ' The number is reformatted from the comma-free text, so existing separators never
            ' confuse the conversion.
            sender.Text = CDbl(Text).ToString("n2")
            ' Replacing Text moves the caret, so it is put back just before the decimal part.
            sender.SelectionStart = sender.TextLength - 3
        End If
    End Sub

    ''' <summary>
    ''' Starts the Windows on-screen keyboard for touch input, and the returned process is not used
    ''' further.
    ''' </summary>
    Private Sub VirtualKeyboardButt_Click(sender As System.Object, e As System.EventArgs) Handles VirtualKeyboardButt.Click
        Dim P As Process = Process.Start("osk")
    End Sub
#End Region

End Class
End Namespace
