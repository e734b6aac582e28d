' Handles presses on the on-screen keypad used to enter a basket number: digit keys append to a
' typed buffer, one key deletes the last digit and another confirms the entry. The buffer
' numberBasket_CheckedWithCode holds only the typed digits, while textboxButtonSefareshi shows
' them left-padded with zeros to its MaxLength, and corectnumberbasket records whether that padded
' text is free of zeros. Confirming looks the number up in theFoodCart, relabels the matching
' basket canvas, re-lays out every canvas in menunumberbasket, recomputes the total price, sets
' SelectedBasket.Tagcanvas and removes the inputbasket overlay.
Imports LanriFen.Common.GlobalModule
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Shapes
Imports System.Windows.Threading
Imports System.Windows.Documents
Imports System.Windows.Forms.Integration
Imports System.Windows.Media.Animation

Namespace LanriFen
    Partial Public Class MainWindow
        Inherits Window

        ''' <summary>
        ''' Set to False once a number is confirmed; this handler never reads it.
        ''' </summary>
        Dim changeNumberBasketHand As Boolean


        ''' <summary>
        ''' Smallest canvas offset met during the last layout pass, seeded from totalwidthbascket.
        ''' </summary>
        Dim numberbasketTOP As Integer
        ''' <summary>
        ''' Largest canvas offset met during the last layout pass, seeded from StandardWidthbasket.
        ''' </summary>
        Dim countpaint As Integer
        ''' <summary>
        ''' Layout inputs read here: totalwidthbascket is the base offset, changewidthbasket the
        ''' step per basket, and StandardWidthbasket only seeds countpaint.
        ''' </summary>
        Dim totalwidthbascket As Decimal
        Dim StandardWidthbasket As Decimal
        Dim changewidthbasket As Decimal

        ''' <summary>
        ''' Digits typed so far, unpadded; the digit branch keeps it no longer than
        ''' textboxButtonSefareshi.MaxLength.
        ''' </summary>
        Dim numberBasket_CheckedWithCode As String

        ''' <summary>
        ''' True only when the padded display contains no zero character.
        ''' </summary>
        Dim corectnumberbasket As Boolean


        ''' <summary>
        ''' The sender Tag has the form "command;rest": the part before the first semicolon selects
        ''' the action, and the rest identifies the basket canvas to relabel on confirm.
        ''' </summary>
        Private Sub NumberBasketGreate_Down(sender As Rectangle, e As EventArgs)
            Try
                MyDispatcher.Invoke(DispatcherPriority.Background, New System.Action(AddressOf MethodDoNothing)) ' To ensure that UI is updated

                ' Acts as backspace: drops the last typed digit, or does nothing to the buffer
                ' when it is already empty.
                If sender.Tag.ToString.Split(";")(0) = "NumberChange" Then
                    If numberBasket_CheckedWithCode.Length > 0 Then
                        numberBasket_CheckedWithCode = numberBasket_CheckedWithCode.Substring(0, numberBasket_CheckedWithCode.Length - 1)
                    End If
                    textboxButtonSefareshi.Text = numberBasket_CheckedWithCode

                    ' Left-pads with zeros up to MaxLength, e.g. MaxLength 3 and buffer "1"
                    ' display as "001".
                    For countItemChachingScreen = textboxButtonSefareshi.Text.Length To textboxButtonSefareshi.MaxLength - 1
                        textboxButtonSefareshi.Text = "0" & textboxButtonSefareshi.Text
                    Next
                    ' Any padding zero means the entry is incomplete, so the number is marked not
                    ' correct.
                    If textboxButtonSefareshi.Text.Contains("0") Then
                        corectnumberbasket = False
                    End If
                ElseIf sender.Tag.ToString.Split(";")(0) = "NumberClear" Then
                    ' Removes every zero character from the display, padding or not, e.g. "007"
                    ' becomes "7".
                    numberBasket_CheckedWithCode = textboxButtonSefareshi.Text.Replace("0", "")
                    ' With nothing left the overlay stays open and no basket changes.
                    If numberBasket_CheckedWithCode.Replace(" ", "") = "" Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New System.Action(AddressOf MethodDoNothing)) ' To ensure that UI is updated
                    Else
                        MyDispatcher.Invoke(DispatcherPriority.Background, New System.Action(AddressOf MethodDoNothing)) ' To ensure that UI is updated

                        ' Finds the first basket that has ordered items and whose Tagcanvas equals
                        ' the entered number, or -1 if none does.
                        Dim index As Integer = theFoodCart.FindIndex(Function(xx) xx.ListitemOrdered.Count > 0 AndAlso xx.Tagcanvas = numberBasket_CheckedWithCode)
                        ' The string is converted implicitly to a number for this test; a number
                        ' above a positive bascketLength shows a language-dependent warning and
                        ' returns, leaving the overlay open.
                        If SelectedBasket.bascketLength > 0 AndAlso numberBasket_CheckedWithCode > SelectedBasket.bascketLength Then
                            If Config.Language = Languages.Ar Then
                                MsgShow("شماره سبد کالا غلط است", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "اعلان")
                            ElseIf Config.Language = Languages.En Then
                                MsgShow("این شماره سبد لغو شده است", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Attension")
                            Else
                                MsgShow("سبد کالا خالی است", MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "اعلان")
                            End If
                            Return
                        End If
                        If index <> -1 Then
                            ' The basket is read out, updated and stored back into the list at the
                            ' same index.
                            Dim basketOrder As OrderBasket = theFoodCart(index)
                            basketOrder.Tagcanvas = numberBasket_CheckedWithCode
                            theFoodCart(index) = basketOrder
                            For Each child As Canvas In menunumberbasket.Children.OfType(Of Canvas)()
                                ' Only the canvas named NameofCanvasNumberBasket whose Tag equals
                                ' the sender Tag without its command part is relabeled.
                                If child.Name = NameofCanvasNumberBasket And child.Tag = sender.Tag.ToString.Replace(sender.Tag.ToString.Split(";")(0) & ";", "") Then
                                    For Each DeleteNumber As TextBlock In child.Children.OfType(Of TextBlock)()
                                        If DeleteNumber.Name = "Price_NumberBasket" Then
                                            DeleteNumber.Inlines.Clear()
                                            ' Formats with thousands separators, e.g. 12500 shows
                                            ' as 12,500; a zero price yields an empty string with
                                            ' this format.
                                            Dim Fragment As Run = New Run With {
                        .Text = theFoodCart(index).PriceOrder.ToString("#,###")
                        }


                                            Dim deletFrag As Run = New Run
                                            ' English shows the short currency name at the same
                                            ' size as the price; other languages show the full
                                            ' name in a smaller font.
                                            If Config.Language = Languages.En Then

                                                deletFrag.Text = MoneyUnitShortName
                                                deletFrag.FontSize = 22 * ScreenScale.WidthRatio
                                                Fragment.FontSize = 22 * ScreenScale.WidthRatio

                                            Else
                                                deletFrag.Text = MoneyUnitName
                                                deletFrag.FontSize = 14.11 * ScreenScale.WidthRatio
                                                Fragment.FontSize = 17.64 * ScreenScale.WidthRatio

                                            End If

                                            DeleteNumber.Inlines.Add(Fragment)
                                            DeleteNumber.Inlines.Add(deletFrag)
                                        ElseIf DeleteNumber.Name = "NumberBasket" Then
                                            DeleteNumber.Inlines.Clear()
                                            Dim Fragment As Run = New Run
                                            Fragment.Text = theFoodCart(index).Tagcanvas
                                            Dim deletFrag As Run = New Run
                                            ' English puts the label before the number; other
                                            ' languages add the number first, then the label.
                                            If Config.Language = Languages.En Then
                                                deletFrag.Text = "Basket:"
                                                deletFrag.FontSize = 17 * ScreenScale.WidthRatio
                                                Fragment.FontSize = 28 * ScreenScale.WidthRatio
                                                DeleteNumber.Inlines.Add(deletFrag)
                                                DeleteNumber.Inlines.Add(Fragment)
                                            Else
                                                deletFrag.Text = "سبد"
                                                deletFrag.FontSize = 17 * ScreenScale.WidthRatio
                                                Fragment.FontSize = 28 * ScreenScale.WidthRatio
                                                DeleteNumber.Inlines.Add(Fragment)
                                                DeleteNumber.Inlines.Add(deletFrag)
                                            End If

                                        End If
                                    Next
                                End If
                            Next

                            ' Seeds the running maximum and minimum before every canvas is
                            ' repositioned.
                            countpaint = Convert.ToInt32(StandardWidthbasket)


                            numberbasketTOP = Convert.ToInt32(totalwidthbascket)

                            ' Counts down from theFoodCart.Count, so the first child gets the
                            ' highest index and the offset furthest from totalwidthbascket.
                            Dim numberbasket As Integer = theFoodCart.Count
                            For Each child As Canvas In menunumberbasket.Children.OfType(Of Canvas)()

                                If ShopData.BasketScroll = ScrollType.Horizontal Then
                                    ' Horizontal mode uses two rows: each pair of counter values
                                    ' shares a column at totalwidthbascket minus ceil(n/2) steps,
                                    ' and odd n sits 100 scaled units lower. E.g. total 1000, step
                                    ' 200: n=3 gives left 600 on the lower row, n=2 gives left 800
                                    ' on the upper row.
                                    child.Margin = New Thickness((totalwidthbascket - Math.Ceiling(numberbasket / 2) * changewidthbasket), (50 * ScreenScale.HeightRatio) + (((100 * (numberbasket Mod 2)) * ScreenScale.HeightRatio)), 0, 0)
                                    ' Tracks the smallest and largest left offsets in
                                    ' numberbasketTOP and countpaint.
                                    If totalwidthbascket - Math.Ceiling(numberbasket / 2) * changewidthbasket < numberbasketTOP Then
                                        numberbasketTOP = totalwidthbascket - Math.Ceiling(numberbasket / 2) * changewidthbasket
                                    End If
                                    If totalwidthbascket - Math.Ceiling(numberbasket / 2) * changewidthbasket > countpaint Then
                                        countpaint = totalwidthbascket - Math.Ceiling(numberbasket / 2) * changewidthbasket
                                    End If
                                Else
                                    ' Vertical mode stacks one basket per step, e.g. total 1000,
                                    ' step 200 and n=3 give a top margin of 400.
                                    child.Margin = New Thickness(0, totalwidthbascket - (numberbasket * changewidthbasket), 0, 0)

                                    If totalwidthbascket - (numberbasket * changewidthbasket) < numberbasketTOP Then
                                        numberbasketTOP = totalwidthbascket - (numberbasket * changewidthbasket)
                                    End If
                                    If totalwidthbascket - (numberbasket * changewidthbasket) > countpaint Then
                                        countpaint = Convert.ToInt32(totalwidthbascket - (numberbasket * changewidthbasket))
                                    End If
                                End If
                                numberbasket = numberbasket - 1
                            Next
                            Dim ArrayNumberBasketOrderByNumber As OrderBasket() = theFoodCart.ToArray
                            ' Recomputes the total over every basket with the configured tax
                            ' percent; the remaining arguments are passed as zero.
                            Current_Price = KioskModule.BasketTotal(ArrayNumberBasketOrderByNumber, theSecuritySettings.TaxPercent, 0, 0, 0, 0, 0, 0, 0)
                            ShowTotalPrice(Current_Price)
                        End If
                        ' Runs whether or not a matching basket was found, so SelectedBasket takes
                        ' the number either way before the input overlay is removed.
                        SelectedBasket.Tagcanvas = numberBasket_CheckedWithCode
                        changeNumberBasketHand = False
                        Totalbasket.Children.Remove(inputbasket)
                        Exit Sub
                    End If
                Else
                    ' Digit key: the digit is the Tag command with NameofCanvas_Click_Keyboard
                    ' removed; presses beyond MaxLength are ignored, but the check below still
                    ' runs.
                    If numberBasket_CheckedWithCode.Length < textboxButtonSefareshi.MaxLength Then
                        numberBasket_CheckedWithCode = numberBasket_CheckedWithCode & sender.Tag.ToString.Split(";")(0).Replace(NameofCanvas_Click_Keyboard, "")
                        textboxButtonSefareshi.Text = numberBasket_CheckedWithCode
                        For count = textboxButtonSefareshi.Text.Length To textboxButtonSefareshi.MaxLength - 1
                            textboxButtonSefareshi.Text = "0" & textboxButtonSefareshi.Text
                        Next
                    End If

                    ' The entry counts as complete only when no padding zero remains.
                    If Not textboxButtonSefareshi.Text.Contains("0") Then
                        MyDispatcher.Invoke(DispatcherPriority.Background, New System.Action(AddressOf MethodDoNothing)) ' To ensure that UI is updated
                        corectnumberbasket = True
                    Else
                        corectnumberbasket = False
                    End If
                End If


            Catch ex As Exception
                ' Errors are logged with the function name instead of being rethrown, so state
                ' changed before the failure stays as it is.
                ex.Source = NameOfFunction()
                KioskModule.LogError(ex, False)
            End Try
        End Sub
    End Class
End Namespace
