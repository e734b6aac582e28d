' Turns keyboard-wedge barcode scans on the read-barcode page into product entries. Digit keys are
' buffered in ScanProductList until Return arrives. The handler then joins the digits into a
' barcode, looks it up in DiscountCnf by GTIN, rejects products already present in pohCnf, and
' otherwise fills PohProductCurrent before calling PohProductsAdd. Each Return clears the buffer,
' so every scan starts empty.
Imports System.ServiceModel
Imports System.Drawing.Printing
Imports System.Threading
Imports Newtonsoft.Json
Imports System.Timers
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Interop

Namespace LanriFen
Partial Public Class MainWindow
    Inherits Window

    ' Barcod Page Events
    Dim ReadBarcodePageCounter As Integer
    ''' <summary>
    ''' Compared with Page.Non on Return; while it equals Page.Non, scans are refused with an error
    ''' message.
    ''' </summary>
    Dim currentPage As Page
    ''' <summary>
    ''' Shared message overlay; if it is still visible when a scan completes, it is dismissed before
    ''' the scan is processed.
    ''' </summary>
    Public Shared MsgGrid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Holds one scan's digits, each a value 0 to 9, until Return; it is replaced with a new list
    ''' after every Return.
    ''' </summary>
    Dim ScanProductList As New List(Of Byte)

    ''' <summary>
    ''' Return finishes a scan. It is processed only when a page is set and tim is enabled;
    ''' otherwise an error message is shown. Either way the digit buffer is reset.
    ''' </summary>
    Private Sub ReadBarcodePage_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            ' The scanner types digits on the top row (D0 to D9) or the keypad (NumPad0 to
            ' NumPad9); each is buffered as its value 0 to 9 and every other key is left out.
            If e.Key >= Key.D0 AndAlso e.Key <= Key.D9 Then
                ScanProductList.Add(e.Key - Key.D0)
            ElseIf e.Key >= Key.NumPad0 AndAlso e.Key <= Key.NumPad9 Then
                ScanProductList.Add(e.Key - Key.NumPad0)
            End If
            If e.Key = Windows.Input.Key.Return Then
                If currentPage = Page.Non Or tim.Enabled = False Then
                    If Config.Language = Languages.Ar Then
                        MsgShow("خطا در ارتباط با دستگاه", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")
                    ElseIf Config.Language = Languages.En Then
                        MsgShow("خطا در ارتباط با دستگاه", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")

                    Else
                        MsgShow("خطا در برقراری ارتباط با دستگاه", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")

                    End If
                Else
                    Dim barcode As String

                    ' A fresh scan closes any open message first, so a new message can replace it.
                    If MsgGrid.Visibility = Visibility.Visible Then
                        Me.MsgOk_Down(Nothing, Nothing)
                    End If

                    barcode = ""
                    ' Each buffered value is a single digit, so the string gets one character per
                    ' key. For example, buffered 4,0,1 gives "401".
                    For i = 0 To ScanProductList.Count - 1
                        barcode = barcode & ScanProductList.Item(i)
                    Next

                    ' Only barcodes longer than 12 digits are looked up. Shorter non-empty scans
                    ' fall to the not-purchasable message below.
                    If barcode.Length > 12 AndAlso IsNumeric(barcode.Replace("E = mc2", "")) Then

                        For i = 0 To DiscountCnf.Count - 1

                            ' A 13-digit barcode is compared whole with Gtin. An 18-digit barcode
                            ' is compared using its last 11 digits (from index 7). Lengths 14 to
                            ' 17 or above 18 match nothing.
                            Dim indx = DiscountCnf.FindIndex(Function(p)
                                                                 If (((barcode.Length = 13) AndAlso (p.Gtin = barcode.Substring(0, 13))) OrElse ((barcode.Length = 18) AndAlso (p.Gtin = barcode.Substring(7)))) Then
                                                                     Return True
                                                                 Else
                                                                     Return False
                                                                 End If
                                                             End Function)

                            ' The first match is handled and the loop exits. If no entry matches,
                            ' no message is shown and the buffer is simply reset.
                            If indx > -1 Then
                                ' A product whose Id already appears in pohCnf is refused with an
                                ' error message instead of being added again.
                                Dim pohItm = pohCnf.FindIndex(Function(p) p.ProductId.Equals(DiscountCnf.Item(indx).Id))
                                If pohItm > -1 AndAlso (pohCnf(pohItm)).ProductId = DiscountCnf.Item(indx).Id Then
                                    If Config.Language = Languages.Ar Then
                                        MsgShow("خطا در ارتباط با دستگاه", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")
                                    ElseIf Config.Language = Languages.En Then
                                        MsgShow("خطا در ارتباط با دستگاه", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")

                                    Else
                                        MsgShow("خطا در برقراری ارتباط با دستگاه", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")

                                    End If
                                Else
                                    ' Options starts as a new empty list, and every other field is
                                    ' copied from the matched entry. PohProductCurrent is the
                                    ' record that PohProductsAdd then works with.
                                    PohProductCurrent.Options = New List(Of ProductOption)
                                    PohProductCurrent.itmSerialExtract = DiscountCnf.Item(indx).itmSerialExtract.ToArray
                                    PohProductCurrent.itmGtin = DiscountCnf.Item(indx).itmGtin.ToArray
                                    PohProductCurrent.ProductId = DiscountCnf.Item(indx).Id
                                    PohProductCurrent.Description = DiscountCnf.Item(indx).Description
                                    PohProductCurrent.itmTitle = DiscountCnf.Item(indx).itmName
                                    PohProductCurrent.itmPOSTitle = DiscountCnf.Item(indx).itmPOSTitle
                                    PohProductCurrent.itmPrice = DiscountCnf.Item(indx).Price
                                    PohProductCurrent.itmDate = DiscountCnf.Item(indx).itmDate
                                    PohProductCurrent.itmCode = DiscountCnf.Item(indx).itmCode
                                    PohProductCurrent.itmCodeApiKey = DiscountCnf.Item(indx).itmCodeApiKey
                                    PohProductCurrent.CurrentBrand = DiscountCnf.Item(indx).CurrentBrand
                                    PohProductCurrent.itmType = DiscountCnf.Item(indx).itmType
                                    PohProductCurrent.WeightTitle = DiscountCnf.Item(indx).WeightTitle
                                    PohProductCurrent.Quantity = DiscountCnf.Item(indx).Quantity
                                    PohProductCurrent.MaxWeight = DiscountCnf.Item(indx).MaxWeight
                                    PohProductCurrent.MinWeight = DiscountCnf.Item(indx).MinWeight
                                    ' Weight comes from the six digits at index 7, divided by
                                    ' 1000. For example, 2000123001250 gives "001250", so 1250 /
                                    ' 1000 = 1.25.
                                    PohProductCurrent.Weight = CInt(barcode.Substring(7, 6)) / 1000
                                    PohProductCurrent.DiscountRate = DiscountCnf.Item(indx).DiscountRate
                                    PohProductCurrent.ClaimCode = DiscountCnf.Item(indx).ClaimCode
                                    PohProductCurrent.ApiKey = DiscountCnf.Item(indx).ApiKey
                                    PohProductsAdd()
                                End If
                                Exit For
                            End If
                        Next

                    ElseIf barcode.Length > 0 Then

                        If Config.Language = Languages.Ar Then
                            MsgShow("کالایی با این کالای موجود بین کالاهای قابل خرید قرار ندارد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")
                        ElseIf Config.Language = Languages.En Then
                            MsgShow("کالایی با این کالای موجود بین کالاهای قابل خرید قرار ندارد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")

                        Else
                            MsgShow("کالایی با این کالای موجود بین کالاهای قابل خرید قرار ندارد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical + MsgBoxStyle.Question, "خطا")
                        End If
                    End If
                End If


                ' Runs after every Return, whatever the outcome, so leftover digits never join the
                ' next scan. An exception skips this reset.
                ReadBarcodePageCounter = 0
                ScanProductList = New List(Of Byte)
            End If

        Catch ex As Exception
            ' Tags the exception with this handler's name and shows its full text. The key event
            ' is not rethrown.
            ex.Source = "ReadBarcodePage_KeyDown"
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
End Namespace
